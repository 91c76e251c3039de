' Completes a retail sale order. OnSaleOrderComplete runs a chain of checks, and any one of them
' can stop the sale with a message. It then takes payment, processes vouchers, saves through
' UpdateSaleAll, resets the screen and hands control back to whichever form owns this one.
' ValidateLoyaltyDetails checks loyalty-card lines against the cached loyalty groups and the sale
' customer. The prepay helpers fill the form fields udtPrepaySIM, udtPrePayHandSet and
' udtPrepayTariff, and the first two open a picker dialog when no serial number or trackable item
' ID is set yet. Option Compare Text makes string comparisons in this file ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports BarTender
Imports CrystalDecisions.CrystalReports.Engine
Imports Guifreaks.NavigationBar
Imports Calritro.Cls
Imports Calritro.Cls.CommissionSchedule
Imports Calritro.Cls.ConnectionCharge
Imports Calritro.cMain
Imports Calritro.Reports
Imports Calritro.View.Commission
Imports Calritro.View.Common
Imports Calritro.View.Customer
Imports Calritro.View.Repair
Imports Calritro.View.StaffCommission
Imports Calritro.View.Stock
Imports Calritro.View.Utility

Partial Public Class frmRetailNew
    Inherits frmBase


    ''' <summary>
    ''' Checks run in a fixed order, and each failing one leaves through Exit Sub. Exit Sub leaves
    ''' the whole method, so ArchivePreviousSalesPrintStatus and SetPrintingOptions after End Try
    ''' run only when the code reaches the end.
    ''' </summary>
    Public Sub OnSaleOrderComplete()

        Try
            ' This flag is set before any check, and nothing in this method clears it, so it stays
            ' True even after an early exit.
            bOnSaleorderComplete = True


            ' Stays 0 unless the site runs a single shift, and the shift comparison further down
            ' reads 0 as "shift closed".
            Dim iMySiteShiftID As Integer = 0
            If cSession.bSingleShiftForSite Then
                iMySiteShiftID = cSession.ShiftID(True)
            End If

            ' The sale date is restamped to now unless the site runs a single shift and the order
            ' belongs to an older shift. Example: order ShiftID 12, site shift 14 gives 12 >= 14,
            ' which is false, so the original date is kept. A DBNull ShiftID counts as 0.
            If Not cSession.bSingleShiftForSite OrElse _
             CInt(IIf(IsDBNull(dtSaleOrder.Rows(0)("ShiftID")), 0, dtSaleOrder.Rows(0)("ShiftID"))) >= iMySiteShiftID Then
                ' Seconds are dropped, so 14:37:52 becomes 14:37:00.
                SaleOrderDate = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, Date.Now.Hour, Date.Now.Minute, 0)
            End If

            If Not Me.ValidateLoyaltyDetails Then Exit Sub
            If chkEmailReciept.Checked Then
                If Not ValidateEmailSettings() Then Exit Sub
            End If

            ' A customer is demanded only when none is attached and no receipt is being emailed,
            ' and only if some product in the sale requires one.
            If iCustomerID = 0 AndAlso chkEmailReciept.Checked = False Then
                If isCustomerMandatarProductsAvailable() Then
                    mCommon.MsgBox("Customer for this sale is mandatary. Please create a customer", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            End If


            ' Email settings are checked only when there is no customer or the customer's Email is
            ' null or blank.
            If chkPrintEmailInvoice.Checked Then
                If drSaleCustomer Is Nothing Then
                    If Not ValidateEmailSettings() Then Exit Sub
                Else
                    If IIf(IsDBNull(drSaleCustomer("Email")), "", drSaleCustomer("Email")) = "" Then
                        If Not ValidateEmailSettings() Then Exit Sub
                    End If
                End If

            End If


            ' The mandatory-field check is skipped for sale returns.
            If bCustomerMandetoryFieldValidation Then
                If bSaleReturn = False Then
                    If Not MandetoryFieldValidation() Then Exit Sub
                End If
            End If

            If Not ValidateMultipleSalesToSameMobile() Then Exit Sub

            If Not ValidateProductCost() Then Exit Sub

            If Not ValidateGPMargin() Then Exit Sub

            If Not SaleDate_Validated() Then
                Exit Sub
            End If


            If Not ProcessEuFees() Then Exit Sub

            If Not Provision() Then Exit Sub

            ' For a saved layaway order, the server copy is read again. Status 7 or 4 stops the
            ' sale, and the message tells the user that their local edits are lost.
            If CBool(IIf(IsDBNull(dtSaleOrder.Rows(0)("bLayaway")), 0, dtSaleOrder.Rows(0)("bLayaway")) = True And iSaleOrderID > 0) Then
                Dim ds As DataSet

                ds = oWS.SaleOrderList(iSaleOrderID, cSession.DealerCode)
                If Not (ds Is Nothing) AndAlso Not (ds.Tables Is Nothing) AndAlso ds.Tables.Count > 0 Then
                    If ds.Tables("tblSaleOrder").Rows.Count > 0 Then
                        Dim iSaleOrderStatusID As Integer = CInt(IIf(IsDBNull(ds.Tables("tblSaleOrder").Rows(0)("SaleOrderStatusID")), 0, ds.Tables("tblSaleOrder").Rows(0)("SaleOrderStatusID")))
                        If (iSaleOrderStatusID = 7) = True Or (iSaleOrderStatusID = 4) Then
                            mCommon.MsgBox("This sale order has been updated by another user. The sale will be reloaded and any changes done by you will be lost.", MsgBoxStyle.Information, "calritro connect")
                            Me.SaleOrderID(True) = iSaleOrderID
                            Exit Sub
                        End If
                    End If
                End If
            End If

            If bSaleReturn = False Then
                If Not ValidateTrakableCount() Then Exit Sub
            End If


            ' Payment is taken only when the sale is not on credit. When the total is zero, the
            ' payment screen is skipped, but mdecAmountPaid must still equal 0 to pass the check
            ' below.
            If Not bCreditPayment() Then
                If CDec(txtMainTotal.Text) <> 0 Then

                    Dim bDisplayFormResult As Boolean = True
                    ' Producttypeid 20 marks voucher lines. The same filter is run again later
                    ' because payment and return handling come in between.
                    Dim drVoucherDetails() As DataRow = dtSaleOrderDetail.Select("Producttypeid=20")
                    If IsVoucherMeAllowed AndAlso drVoucherDetails.Length > 0 Then
                        If Not ValidateVoucherProdutSupplier() Then Exit Sub
                    End If

                    ' On a return that has voucher lines, VoucherReturn must succeed before the
                    ' payment screen opens.
                    If IsVoucherMeAllowed AndAlso drVoucherDetails.Length > 0 AndAlso IsSaleReturn = True Then
                        bDisplayFormResult = VoucherReturn()

                        If bDisplayFormResult = False Then
                            Exit Sub
                        End If
                    End If

                    CallPaymentScreen()
                End If

                ' An exact match is required, so paying 99.99 against a total of 100.00 stops the
                ' sale.
                If Not CDec(txtMainTotal.Text) = mdecAmountPaid Then
                    mCommon.MsgBox(GetResourceString("frmSale_PaymentValidate"), MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If

                Dim bVoucherredeem As Boolean = True
                Dim drSalstarVoucherDetails() As DataRow = dtSaleOrderDetail.Select("Producttypeid=20")
                If IsVoucherMeAllowed AndAlso drSalstarVoucherDetails.Length > 0 AndAlso IsSaleReturn = True Then
                    bVoucherredeem = VoucherRedeem()
                    If Not bVoucherredeem Then Exit Sub
                End If

                If IsVoucherMeAllowed Then
                    ' After a partial redemption, the voucher print box is ticked only when some
                    ' balance is left over.
                    If xIsPartialyVoucherRedeemed Then
                        If xPartialyVoucherRedeemBalance > 0 Then
                            chkboxVoucherPrint.Checked = True
                        Else
                            chkboxVoucherPrint.Checked = False
                        End If
                    End If
                End If
            End If

            ' Voucher creation runs for any sale with voucher lines, whether or not it is on
            ' credit.
            Dim drVoucherProcessingDetails() As DataRow = dtSaleOrderDetail.Select("Producttypeid=20")
            If IsVoucherMeAllowed AndAlso drVoucherProcessingDetails.Length > 0 Then
                Dim bVoucherProcessCreate As Boolean = VoucherMeProcessCreate()
                If Not bVoucherProcessCreate Then Exit Sub
            End If

            ' Any voucher item not yet posted blocks completion until it is reposted.
            If Not dtSaleOrderVoucherItem Is Nothing Then
                Dim drVouchersNotPosted() As DataRow = dtSaleOrderVoucherItem.Select("bposted=false")
                If IsVoucherMeAllowed AndAlso drVouchersNotPosted.Length > 0 Then
                    mCommon.MsgBox("There are failed vouchers in saleorder. Please repost.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If

                If IsVoucherMeAllowed AndAlso drVouchersNotPosted.Length > 0 AndAlso IsSaleReturn = False Then
                    For Each drSaleOrderVoucherItem As DataRow In dtSaleOrderVoucherItem.Select
                        drSaleOrderVoucherItem("SaleorderDetailID") = ""
                    Next

                End If
            End If

            ' Runs after all voucher handling and before UpdateSaleAll saves the dataset.
            Me.RemapDatasetTemporyIDs()
            'delivery method
            Dim drKittedDetails() As DataRow = dtSaleOrderDetail.Select("bisIntangible=false and Quantity>0", Nothing, DataViewRowState.CurrentRows)


            ' A virtual site needs a delivery method, except on a return with no tangible line of
            ' positive quantity. Example: a return made only of intangible lines skips this check.
            If mbVirtualSite And Not (bSaleReturn AndAlso drKittedDetails.Length <= 0) Then
                If cmbDeliveryMethod.SelectedValue <= 0 Then
                    mCommon.MsgBox("Please select the delivery method.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            End If

            ' The kit fund discount is spread over the lines. Per the message, any gap between the
            ' amount asked for and the amount allocated means the discount is larger than the
            ' subtotal.
            If dDecKitFundDiscountAmount > 0 Then
                Call AllocateLineDiscountFromTotalKitFund(dDecKitFundDiscountAmount, True)
                If dDecKitFundDiscountAmount <> dDecKitFundDiscountAmountAllocated Then
                    mCommon.MsgBox("Cannot proceed as total kit fund discount is greater than the sub total", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            End If



            ' And, not AndAlso, so both checks run and both can show a message. If either fails,
            ' nothing is saved here, but the owner handling below still runs.
            If ValidateProductInStock() And ValidateCashBackPaymentTerm() Then
                ' Compares the site's current shift with the shift this form holds. Example: form
                ' shift 14 and site shift 15 means the form takes shift 15, then saves. A site
                ' shift lower than the form's takes neither branch, so nothing is saved.
                If Not iMySiteShiftID = _SiteShiftID Then
                    If iMySiteShiftID = 0 Then
                        mCommon.MsgBox("The shift is already closed for the site at one of the other workstations.", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    ElseIf iMySiteShiftID > _SiteShiftID Then
                        Me.fSiteShiftID = iMySiteShiftID
                        Me.UpdateSaleAll()
                    End If
                Else
                    ' EuFeeItems is cleared before saving only when the shifts match.
                    EuFeeItems.Clear()
                    Me.UpdateSaleAll()
                End If

                ' Runs after the save, so it works with the remapped IDs.
                VoucherMeProcess()


                ' A repair-order owner keeps the screen as it is, so that the "Fully Despatched"
                ' status set below stays visible.
                If Not TypeOf Me.CalritroOwner Is frmRepairOrder Then
                    ResetSummaryInformation()
                    ResetFotter()
                    ResetEditProductAll()
                    ResetAddress()
                    ResetLayaway()

                End If

            End If

            ' Once processed, a return always starts a fresh sale.
            If bSaleReturn Then
                InitializeNewSale()
            End If


            ' The campaign form is marked complete only when its customer ID is positive and
            ' equals iPreviousSaleCustomerID. The form closes either way.
            If TypeOf Me.CalritroOwner Is frmProcessCampaign Then
                If (DirectCast(Me.CalritroOwner, frmProcessCampaign).CampaignCustomerID > 0 AndAlso DirectCast(Me.CalritroOwner, frmProcessCampaign).CampaignCustomerID = iPreviousSaleCustomerID) Then
                    DirectCast(Me.CalritroOwner, frmProcessCampaign).SaleOrderRequirementCompleted = True
                    Me.Close()

                Else
                    Me.Close()


                End If

            ElseIf TypeOf Me.CalritroOwner Is frmCustomerCall Then
                ' Same rule as for a campaign owner, using the call's SaleCustomerID.
                If (DirectCast(Me.CalritroOwner, frmCustomerCall).SaleCustomerID > 0 AndAlso DirectCast(Me.CalritroOwner, frmCustomerCall).SaleCustomerID = iPreviousSaleCustomerID) Then
                    DirectCast(Me.CalritroOwner, frmCustomerCall).SaleOrderRequirementCompleted = True
                    Me.Close()
                Else
                    Me.Close()
                End If
            ElseIf TypeOf Me.CalritroOwner Is frmRepairOrder Then
                bRepairOrderProcessComplete = True
                lblStatus.Text = Calritro.View.Common.mCommon.TranslateText("Fully Despatched", "")
                Me.ToolTipForControls.SetToolTip(lblGP, "")
            Else
                ' With no special owner, the form reports OK to the code that opened it as a
                ' dialog.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If

        Catch ex As Exception
            Throw ex
        End Try

        ArchivePreviousSalesPrintStatus()
        SetPrintingOptions()

    End Sub

    ''' <summary>
    ''' Returns True when no loyalty products are configured. Otherwise it allows at most one
    ''' loyalty line with quantity 1, and that line needs a customer whose CustomerTypeID matches
    ''' the loyalty group.
    ''' </summary>
    Private Function ValidateLoyaltyDetails() As Boolean

        Dim lstProductId As String = ""

        If cSession.dsCache.Tables.Contains("tblLoyaltyGroup") Then
            For Each drLoyalties As DataRow In cSession.dsCache.Tables("tblLoyaltyGroup").Rows
                ' Null or blank ProductIDs are skipped so the IN list never contains ''.
                If IsDBNull(drLoyalties("ProductID")) Or drLoyalties("ProductID").ToString = "" Then Continue For
                ' Builds a quoted list for the Select filter. Example: products 101 and 205 give
                ' "'101','205',", and the trailing comma is removed next.
                lstProductId &= "'" & drLoyalties("ProductID").ToString & "',"
            Next
        End If

        If lstProductId.Length > 0 Then lstProductId = lstProductId.Remove(lstProductId.Length - 1)
        If lstProductId.Length = 0 Then Return True

        'Check in sale orrder
        Dim drSaleOrderDetails() As DataRow = dtSaleOrderDetail.Select("ProductID in (" & lstProductId & ")", Nothing, DataViewRowState.CurrentRows)
        If drSaleOrderDetails.Length > 0 And drSaleCustomer Is Nothing Then
            mCommon.MsgBox("Please select a customer to issue the loyalty card.", MsgBoxStyle.Information, "calritro connect")
            Return False
        End If
        ' A count check on lines, and the Quantity check below covers a single line with quantity
        ' 2 or more.
        If drSaleOrderDetails.Length > 1 Then
            mCommon.MsgBox("Multiple Loyalty cards cannot be issued.", MsgBoxStyle.Information, "calritro connect")
            Return False
        End If

        Dim dQuantity As Double
        If drSaleOrderDetails.Length > 0 Then
            dQuantity = drSaleOrderDetails(0)("Quantity")
        End If
        Dim iProductID As Integer
        Dim iCurrentCustomerTypeId As Integer = 0

        If drSaleOrderDetails.Length > 0 Then iProductID = CType(drSaleOrderDetails(0)("ProductID"), Integer)
        ' With no loyalty line, iProductID stays 0 and this Select is expected to match nothing,
        ' leaving the type at 0.
        Dim drLoyaltyType() As DataRow = cSession.dsCache.Tables("tblLoyaltyGroup").Select("ProductID=" & iProductID)
        If drLoyaltyType.Length > 0 Then
            iCurrentCustomerTypeId = drLoyaltyType(0)("CustomerTypeID")
        End If

        If drSaleOrderDetails.Length > 0 Then
            If dQuantity > 1 Then
                mCommon.MsgBox("Multiple loyalty cards cannot be issued.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If

            ' drSaleCustomer cannot be Nothing here, because the check above already returned when
            ' a loyalty line exists and no customer is set.
            If Not drSaleCustomer("CustomerTypeID") = iCurrentCustomerTypeId Then
                mCommon.MsgBox("Selected loyalty card is not compatible for the selected customer.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' The SIM picker opens only when neither a serial number nor a trackable item ID is set. The
    ''' picker gets Me and is expected to fill strPrepaySerialNo. Cancelling, or pressing OK with no
    ''' serial chosen, clears the SIM state and returns False.
    ''' </summary>
    Private Function GetPrePaySIMTrackable() As Boolean
        Try
            If String.IsNullOrEmpty(strPrepaySerialNo) AndAlso iPrepayTrackableItemID = 0 Then
                Dim frmSIM As frmSaleConnectionSims = New frmSaleConnectionSims(iPrepayConnectionDefinitionID, iPrepaySIMProductID, Me)
                frmSIM.CalritroOwner = Me
                frmSIM.StartPosition = FormStartPosition.CenterScreen
                If (frmSIM.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    If (String.IsNullOrEmpty(strPrepaySerialNo)) Then
                        Me.udtPrepaySIM = Nothing
                        iPrepayTrackableItemID = 0
                        frmSIM.Dispose()
                        Return False
                    End If
                Else
                    Me.udtPrepaySIM = Nothing
                    iPrepayTrackableItemID = 0
                    frmSIM.Dispose()
                    Return False
                End If
                frmSIM.Dispose()
            End If

            ' Loads the trackable item for the serial number, whether it was typed in earlier or
            ' chosen in the dialog.
            Me.udtPrepaySIM = GetPrePayTrackableItem(strPrepaySerialNo, iPrePayTrackableFormatTypeID, 5, False)

            ' Column name lookup for index 3. When the name is blank, strPrePayPhoneNo keeps its
            ' earlier value. A DBNull value becomes "".
            Dim strPhoneNoColumn As String = GetTrackableColmunName(3, Me.udtPrepaySIM.pProductClassID)
            If strPhoneNoColumn.Trim <> "" Then
                strPrePayPhoneNo = IIf(IsDBNull(Me.udtPrepaySIM.pTrackableFormatNumber(strPhoneNoColumn)), "", Me.udtPrepaySIM.pTrackableFormatNumber(strPhoneNoColumn))
            End If

            ' Column lookup for index 2 overwrites strPrepaySerialNo with the value stored on the
            ' item.
            Dim strSerialNoColumn As String = GetTrackableColmunName(2, Me.udtPrepaySIM.pProductClassID)
            If strSerialNoColumn.Trim <> "" Then
                strPrepaySerialNo = IIf(IsDBNull(Me.udtPrepaySIM.pTrackableFormatNumber(strSerialNoColumn)), "", Me.udtPrepaySIM.pTrackableFormatNumber(strSerialNoColumn))
            End If


            ' Success means the item was found and has a positive ProductID.
            If Not Common.IsNullOrEmpty(Me.udtPrepaySIM) AndAlso Me.udtPrepaySIM.pProductID > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The trackable search opens only when no item ID is set yet and a product row is given. Null
    ''' ProductID, ProductClassID or Name values in that row are passed as 0. The dialog is expected
    ''' to set iPrepayTrackableItemID.
    ''' </summary>
    Private Function GetPrePayHandsetTrackable(Optional drProduct As DataRow = Nothing) As Boolean
        Try
            If iPrepayTrackableItemID = 0 AndAlso Not drProduct Is Nothing Then
                Dim frmProdTrackableSearch As frmProductTrackableSearch
                frmProdTrackableSearch = New frmProductTrackableSearch(If(Common.IsNullOrEmpty(drProduct("ProductID")), 0, drProduct("ProductID")), If(Common.IsNullOrEmpty(drProduct("ProductClassID")), 0, drProduct("ProductClassID")), If(Common.IsNullOrEmpty(drProduct("Name")), 0, drProduct("Name")), 1, 0, "", Nothing)
                frmProdTrackableSearch.CalritroOwner = Me
                frmProdTrackableSearch.GetRetailPrePayTrackable = True
                frmProdTrackableSearch.StartPosition = FormStartPosition.CenterScreen
                If frmProdTrackableSearch.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If (iPrepayTrackableItemID = 0) Then
                        udtPrePayHandSet = Nothing
                        frmProdTrackableSearch.Dispose()
                        Return False
                    End If
                Else
                    Me.udtPrePayHandSet = Nothing
                    iPrepayTrackableItemID = 0
                    frmProdTrackableSearch.Dispose()
                    Return False
                End If
                frmProdTrackableSearch.Dispose()
            End If

            ' If the ID is still 0 at this point, for example because no product row was passed,
            ' no Return runs and the Boolean function yields False.
            If iPrepayTrackableItemID > 0 Then
                Me.udtPrePayHandSet = AddPrePayTrackableItem(iPrepayTrackableItemID, 0, -1D, -1D, -1D, -1D, -1D, -1D, -1, -1D)
                If Not Common.IsNullOrEmpty(Me.udtPrePayHandSet) AndAlso Me.udtPrePayHandSet.pProductID > 0 Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The result is stored in udtPrepayTariff. The function's own return value is never set, and
    ''' nothing happens when iPrepayTariffID is 0 or less.
    ''' </summary>
    Private Function GetPrePayTariff()
        Try
            If iPrepayTariffID > 0 Then
                Me.udtPrepayTariff = AddPrePayProduct(iPrepayTariffID, 0, -1D, -1D, -1D, False, -1D, -1D, -1D, -1, -1D, -1D, -1D, -1D)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
