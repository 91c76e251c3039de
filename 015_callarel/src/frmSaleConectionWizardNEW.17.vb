' Builds and maintains the wizard's credit-check data, settles a few checkbox flags from system
' settings, tidies proof rows, decides whether a cancel may go ahead, and resolves a chosen
' product into selected product or trackable IDs. setCreditCheckTable copies the customer panel
' and credit-check controls into a row of dtCreditCheck and points the current connection rows at
' that row. For eBusiness processes 11 and 13 it also pushes the chosen credit status onto other
' connections whose linked check uses the same process. Validate3SaleBeforeCancel can call
' setCreditCheckTable, and SearchDetails may open a trackable search dialog before it sets
' ProductIDs or TrackableItemIDs. Option Compare Text makes every string comparison below, such as
' the checks against "", case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.StaffCommission
Imports salestar.PDFGenarator.SalestarPDF
Imports System.Data.SqlClient
Imports callarel.My.Resources
Imports Calritro.View.Common.Message
Imports Calritro.View.Common.MobileBroadbandSoftwareClient
Imports Calritro.View.Common.PayMonthyBSSServiceClient
Imports Calritro.View.PaymentDetails
Imports System.Data.OleDb

Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

    ''' <summary>
    ''' Creates or updates one credit-check row for iConnectionID. If one of the connection rows
    ''' already holds a non-zero CreditCheckID that exists in dtCreditCheck, that row is overwritten
    ''' in place. Otherwise a new row is added and its CreditCheckID is written back to the
    ''' connection rows. Any exception is rethrown to the caller.
    ''' </summary>
    Private Sub setCreditCheckTable()
        Try

            Dim intCreditCheckID As Integer = 0
            Dim intCreditChechCompleteID As Integer = 0
            Dim intOtherCreditCheckID As Integer
            Dim objNewRow As DataRow
            ' The table is created lazily by cloning the schema of tblCreditCheck in the empty
            ' sale cache, so it starts with the right columns and no rows.
            If dtCreditCheck Is Nothing Then
                dtCreditCheck = cSession.dsSaleEmptyCache.Tables("tblCreditCheck").Clone()
            End If

            ' Only the first matching definition row is used; if none matches, indexing (0) throws
            ' and the catch rethrows it.
            Dim drow As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
            Dim drCreditCheck As DataRow()
            Dim drConnections As DataRow() = dtConnection.Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows)

            ' intCreditChechCompleteID is overwritten on each pass, so it ends up holding the
            ' value from the first row with a non-zero CreditCheckID, or from the last row if none
            ' has one. With no rows, both IDs stay 0.
            For j As Integer = 0 To drConnections.Length - 1
                Dim objConDet As DataRow = drConnections(j)
                intCreditChechCompleteID = CInt(IIf(IsDBNull(objConDet("CreditCheckCompletedID")), 0, objConDet("CreditCheckCompletedID")))
                If Not IsDBNull(objConDet("CreditCheckID")) AndAlso objConDet("CreditCheckID") <> 0 Then
                    intCreditCheckID = CInt(objConDet("CreditCheckID"))
                    Exit For
                End If
            Next

            ' Only processes 11 and 13 override mintEbuisnessProcessID; any other value leaves
            ' whatever the field already held, and that is what gets stored in EBusinessProcessID
            ' below.
            If intTariffEbusinessProcessID = 11 Then
                mintEbuisnessProcessID = 11
            ElseIf intTariffEbusinessProcessID = 13 Then
                mintEbuisnessProcessID = 13
            End If
            ' When intCreditCheckID is 5 and dtCreditCheck has a row with ID 5, that row is
            ' reused; when it is 0 or not found, a fresh row is built.
            drCreditCheck = dtCreditCheck.Select("CreditCheckID=" & intCreditCheckID)

            If drCreditCheck.Length = 0 Then
                objNewRow = dtCreditCheck.NewRow
            Else
                objNewRow = drCreditCheck(0)
            End If

            Dim blnIsPrePayTariff As Boolean = CBool(drow("bPrePay"))

            objNewRow("CreaditCheckDate") = Now
            objNewRow("CustomerID") = iCustomerID
            objNewRow("ServiceProviderID") = drow("ServiceProviderID")
            objNewRow("ConnectionDefinitionID") = iConnectionDefinitionID
            objNewRow("SiteID") = cSession.LogedInSiteID
            objNewRow("NumberOfHandsets") = 1
            ' Empty text counts as one connection; any other text goes through CInt, so
            ' non-numeric input throws.
            objNewRow("NumberOfConnection") = CInt(IIf(txtNumberOfConnectionsRequired.Text = "", 1, txtNumberOfConnectionsRequired.Text))
            objNewRow("Notes") = ""
            ' Prepay tariffs always store status 0, whatever is selected in the credit status
            ' combo.
            If blnIsPrePayTariff = True Then
                objNewRow("CreditCheckStatusID") = 0
            Else
                objNewRow("CreditCheckStatusID") = cmbCreditStatus.SelectedValue
            End If
            objNewRow("CreditChecked") = mboolCreditCheckSucsess
            objNewRow("PrepayRegisted") = mboolPrePayRegisterSucess
            objNewRow("PassReference") = 0
            objNewRow("ResidentialHistoryDetailID") = 0
            objNewRow("ResidentialStatus") = UcCustomerPanel2.ResidentialStatus
            objNewRow("EmploymentStatusID") = UcCustomerPanel2.EmploymentStatus
            objNewRow("MaritalStatusID") = UcCustomerPanel2.MaritialStatus
            objNewRow("Employer") = ""
            objNewRow("EmploymentDuration") = UcCustomerPanel2.mintTotalMonthsTimeWithEmployer
            objNewRow("NumberOfCreditCards") = 0
            objNewRow("BankAccountName") = UcCustomerPanel2.AccountHolderName
            objNewRow("BannkSortCode") = UcCustomerPanel2.BankSortCode
            objNewRow("BankAccountNumber") = UcCustomerPanel2.BankAccountNumber
            ' Bank duration is stored in months. For example, MonthsBank "3" and YearsBank "2"
            ' gives 3 + 2*12 = 27. When both are empty, BankDuration is not touched, so an
            ' existing row keeps its old value.
            If UcCustomerPanel2.MonthsBank <> "" Or UcCustomerPanel2.YearsBank <> "" Then
                Dim intDurationMonth As Integer = 0
                intDurationMonth = Convert.ToInt32(IIf(UcCustomerPanel2.MonthsBank = "", 0, UcCustomerPanel2.MonthsBank)) + Convert.ToInt32(IIf(UcCustomerPanel2.YearsBank = "", 0, UcCustomerPanel2.YearsBank)) * 12
                objNewRow("BankDuration") = intDurationMonth
            End If

            objNewRow("PurchaseOrderExists") = 0
            objNewRow("PaymentType") = IIf(optDirectDebit.Checked = True, "DirectDebit", "BillMe")
            objNewRow("TradingDuration") = ""
            objNewRow("DirectContactID") = 0
            objNewRow("DirectResidentialAddressHistoryID") = 0
            objNewRow("AccountNumber") = ""
            objNewRow("PhoneNumber") = UcCustomerPanel2.PhoneNo
            objNewRow("EBusinessCopy") = ""
            objNewRow("Title") = UcCustomerPanel2.Title
            objNewRow("Initials") = ""
            objNewRow("FirstName") = UcCustomerPanel2.FirstName
            objNewRow("MiddleName") = ""
            objNewRow("LastName") = UcCustomerPanel2.LastName
            objNewRow("Address1") = UcCustomerPanel2.mCurrentFullAddress
            objNewRow("Address2") = UcCustomerPanel2.mPreviousFullAddress
            objNewRow("Address3") = UcCustomerPanel2.mPreviousPreviousFullAddress
            objNewRow("EBusinessProcessID") = mintEbuisnessProcessID
            objNewRow("EmploymentTypeID") = UcCustomerPanel2.EmploymentType
            ' The credit-check row keeps no ConnectionID; the link runs from the connection rows
            ' through their CreditCheckID, set below.
            objNewRow("ConnectionID") = DBNull.Value
            objNewRow("NetworkSaleID") = mstrNetworkSaleID
            objNewRow("DepositTaken") = mboolDepositTakenSucsess
            objNewRow("RegisterdHandset") = mintRegisterdHandsetID
            objNewRow("RegisterdTariff") = mintRegisterdTariffID
            objNewRow("RegisterdCustomerID") = mintRegisteredCustomerID
            objNewRow("RegisterdAddtions") = mintRegisteredaddtionsCount
            objNewRow("UID") = mstrEbuisnessUID
            objNewRow("Pass") = mstrEbuisnessPass
            objNewRow("DepItem") = mDepItemID
            objNewRow("url") = mstrEBuisnessUrl
            objNewRow("isPrePay") = blnIsPrePayTariff
            objNewRow("iccid") = IIf(IsDBNull(strSerialNo), String.Empty, strSerialNo.ToString())
            objNewRow("msisdn") = txtPhoneNo.Text.ToString()
            objNewRow("imei") = strIMEI.ToString()
            ' Prepay tariffs take no deposit, so DepositAmt is forced to 0 and txtDepAmt is
            ' ignored.
            If blnIsPrePayTariff = True Then
                objNewRow("DepositAmt") = 0
            Else
                objNewRow("DepositAmt") = Convert.ToDecimal(IIf(txtDepAmt.Text = "", 0, txtDepAmt.Text))
            End If
            objNewRow("DepositRef") = DepRef.Text

            objNewRow("RoamingAuthorised") = chkRomingAuth.Checked
            objNewRow("MounthlyCreditLimit") = Convert.ToDecimal(IIf(txtCreditLimt.Text = "", 0, txtCreditLimt.Text))
            objNewRow("MaxHandSets") = CInt(IIf(txtMaxhandset.Text = "", 0, txtMaxhandset.Text))
            objNewRow("ReasonText") = txtreason.Text

            objNewRow("isManual") = mbooIsManualCreditCheck
            objNewRow("CreatedDate") = Now
            objNewRow("CreatedEmployeeID") = cSession.LogedInEmployeeID


            ' Only a newly built row is added. Its CreditCheckID is read back after Add, so the
            ' connections receive the value the row holds once it is in the table.
            If drCreditCheck.Length = 0 Then
                dtCreditCheck.Rows.Add(objNewRow)
                intCreditCheckID = objNewRow("CreditCheckID")
            End If


            ' Every current row of this connection is pointed at the credit check. For a reused
            ' row this writes back the same ID.
            Dim drCurrentConnection As DataRow()
            drCurrentConnection = dtConnection.Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
            For intCon As Integer = 0 To drCurrentConnection.Length - 1
                Dim drCurrentCon As DataRow = drCurrentConnection(intCon)
                drCurrentCon("CreditCheckID") = intCreditCheckID
            Next

            ' For process 11, when this connection is not type 2, it scans every non-type-2
            ' connection, which can include this one. Each connection whose linked credit check
            ' also uses process 11 receives the current status, references and settings.
            If intTariffEbusinessProcessID = 11 And iConnectionTypeID <> 2 Then
                Dim drOtherCon As DataRow()
                drOtherCon = dtConnection.Select("ConnectionTypeID<>" & 2, Nothing, DataViewRowState.CurrentRows)
                For intOtherCon As Integer = 0 To drOtherCon.Length - 1
                    Dim drOtherConSingle As DataRow = drOtherCon(intOtherCon)
                    ' Connections with no credit check, or with ID 0, are skipped, as are IDs that
                    ' have no row in dtCreditCheck.
                    If (Not IsDBNull(drOtherConSingle("CreditCheckID")) AndAlso drOtherConSingle("CreditCheckID") <> 0) Then
                        intOtherCreditCheckID = drOtherConSingle("CreditCheckID")
                        drCreditCheck = dtCreditCheck.Select("CreditCheckID=" & intOtherCreditCheckID)
                        If Not drCreditCheck.Length = 0 Then
                            objNewRow = drCreditCheck(0)
                            If objNewRow("EBusinessProcessID") = 11 Then
                                ' Nothing is propagated until a credit status above 0 is chosen.
                                If cmbCreditStatus.SelectedValue > 0 Then
                                    drOtherConSingle("CreditCheckCompletedID") = intCreditChechCompleteID
                                    drOtherConSingle("CreditCheckReference") = txtCreditReference.Text.Trim()
                                    drOtherConSingle("NetworkVendorTransactionID") = strVendorTransactionID
                                    ' Under process 11 Reference is always overwritten with
                                    ' strVendorTransactionID, even when it is empty.
                                    drOtherConSingle("Reference") = strVendorTransactionID
                                    objNewRow("NumberOfConnection") = CInt(IIf(txtNumberOfConnectionsRequired.Text = "", 1, txtNumberOfConnectionsRequired.Text))
                                    ' Prepay connections get result 0 and NumberOfConnection 0 on
                                    ' the connection row. The credit-check row still receives the
                                    ' requested count set just above.
                                    If blnIsPrePayTariff = True Then
                                        objNewRow("CreditCheckStatusID") = 0
                                        drOtherConSingle("CreditCheckResult") = 0
                                        drOtherConSingle("NumberOfConnection") = 0
                                    Else
                                        objNewRow("CreditCheckStatusID") = cmbCreditStatus.SelectedValue
                                        drOtherConSingle("CreditCheckResult") = cmbCreditStatus.SelectedValue
                                        drOtherConSingle("NumberOfConnection") = CInt(IIf(txtNumberOfConnectionsRequired.Text = "", 1, txtNumberOfConnectionsRequired.Text))
                                    End If
                                    objNewRow("CreditChecked") = mboolCreditCheckSucsess
                                    objNewRow("PaymentType") = IIf(optDirectDebit.Checked = True, "DirectDebit", "BillMe")
                                    objNewRow("DepositRef") = DepRef.Text
                                    objNewRow("RoamingAuthorised") = chkRomingAuth.Checked
                                    objNewRow("MounthlyCreditLimit") = Convert.ToDecimal(IIf(txtCreditLimt.Text = "", 0, txtCreditLimt.Text))
                                    objNewRow("MaxHandSets") = CInt(IIf(txtMaxhandset.Text = "", 0, txtMaxhandset.Text))
                                    objNewRow("ReasonText") = txtreason.Text
                                    objNewRow("isManual") = mbooIsManualCreditCheck
                                    objNewRow("CreatedDate") = Now
                                    objNewRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                    ' Unlike the first fill, which sets Notes to "", this pass
                                    ' copies txtNotes into every matching credit-check row.
                                    objNewRow("Notes") = txtNotes.Text
                                End If
                            End If
                        End If
                    End If
                Next
            End If

            ' Mirrors the process 11 block for process 13. The only difference is that Reference
            ' is written only when strVendorTransactionID is not empty, so an existing reference
            ' survives an empty transaction ID.
            If intTariffEbusinessProcessID = 13 And iConnectionTypeID <> 2 Then
                Dim drOtherCon As DataRow()
                drOtherCon = dtConnection.Select("ConnectionTypeID<>" & 2, Nothing, DataViewRowState.CurrentRows)
                For intOtherCon As Integer = 0 To drOtherCon.Length - 1
                    Dim drOtherConSingle As DataRow = drOtherCon(intOtherCon)
                    If (Not IsDBNull(drOtherConSingle("CreditCheckID")) AndAlso drOtherConSingle("CreditCheckID") <> 0) Then
                        intOtherCreditCheckID = drOtherConSingle("CreditCheckID")
                        drCreditCheck = dtCreditCheck.Select("CreditCheckID=" & intOtherCreditCheckID)
                        If Not drCreditCheck.Length = 0 Then
                            objNewRow = drCreditCheck(0)
                            If objNewRow("EBusinessProcessID") = 13 Then
                                If cmbCreditStatus.SelectedValue > 0 Then
                                    drOtherConSingle("CreditCheckCompletedID") = intCreditChechCompleteID
                                    drOtherConSingle("CreditCheckReference") = txtCreditReference.Text.Trim()
                                    drOtherConSingle("NetworkVendorTransactionID") = strVendorTransactionID
                                    If strVendorTransactionID <> "" Then
                                        drOtherConSingle("Reference") = strVendorTransactionID
                                    End If

                                    objNewRow("NumberOfConnection") = CInt(IIf(txtNumberOfConnectionsRequired.Text = "", 1, txtNumberOfConnectionsRequired.Text))
                                    If blnIsPrePayTariff = True Then
                                        objNewRow("CreditCheckStatusID") = 0
                                        drOtherConSingle("CreditCheckResult") = 0
                                        drOtherConSingle("NumberOfConnection") = 0
                                    Else
                                        objNewRow("CreditCheckStatusID") = cmbCreditStatus.SelectedValue
                                        drOtherConSingle("CreditCheckResult") = cmbCreditStatus.SelectedValue
                                        drOtherConSingle("NumberOfConnection") = CInt(IIf(txtNumberOfConnectionsRequired.Text = "", 1, txtNumberOfConnectionsRequired.Text))
                                    End If

                                    objNewRow("CreditChecked") = mboolCreditCheckSucsess
                                    objNewRow("PaymentType") = IIf(optDirectDebit.Checked = True, "DirectDebit", "BillMe")
                                    objNewRow("DepositRef") = DepRef.Text
                                    objNewRow("RoamingAuthorised") = chkRomingAuth.Checked
                                    objNewRow("MounthlyCreditLimit") = Convert.ToDecimal(IIf(txtCreditLimt.Text = "", 0, txtCreditLimt.Text))
                                    objNewRow("MaxHandSets") = CInt(IIf(txtMaxhandset.Text = "", 0, txtMaxhandset.Text))
                                    objNewRow("ReasonText") = txtreason.Text
                                    objNewRow("isManual") = mbooIsManualCreditCheck
                                    objNewRow("CreatedDate") = Now
                                    objNewRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                    objNewRow("Notes") = txtNotes.Text
                                End If
                            End If
                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            ' Any row changes made before a failure stay in the DataTables, since nothing here
            ' undoes them.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' mboolSetInvoiceCheckBox is True only when system setting 6 exists and its Value is above 0.
    ''' A missing row, a non-numeric Value or any other exception leaves it False.
    ''' </summary>
    Private Sub SetInvoiceCheckBox()
        Try
            Dim intSystemsetting As Integer
            ' The Length check guards the (0) index; the same Select is then run a second time to
            ' read Value.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
                intSystemsetting = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0)("Value"))
            Else
                intSystemsetting = 0
            End If

            If intSystemsetting > 0 Then
                mboolSetInvoiceCheckBox = True
            Else
                mboolSetInvoiceCheckBox = False

            End If

        Catch ex As Exception
            mboolSetInvoiceCheckBox = False
        End Try
    End Sub

    ''' <summary>
    ''' mboolSetInsuranceCheckBox needs both system setting 8 above 0 and at least one row in
    ''' dtInsurance. Any exception, such as dtInsurance being Nothing, gives False.
    ''' </summary>
    Private Sub SetInsuranceCheckBox()
        Try

            'Set the insurance to Not Selected If No instance Component is added.
            Dim intSystemsetting As Integer
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=8").Length > 0 Then
                intSystemsetting = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=8")(0)("Value"))
            Else
                intSystemsetting = 0
            End If
            If intSystemsetting > 0 Then
                If dtInsurance.Rows.Count > 0 Then
                    mboolSetInsuranceCheckBox = True
                Else
                    mboolSetInsuranceCheckBox = False

                End If
            Else
                mboolSetInsuranceCheckBox = False
            End If

        Catch ex As Exception
            mboolSetInsuranceCheckBox = False
        End Try
    End Sub

    ''' <summary>
    ''' mboolSetCashbackCheckBox needs system setting 7 above 0 and at least one connection
    ''' component with CashBack above 0. For example, setting 1 and one component with CashBack 25
    ''' gives True, while setting 0 gives False whatever the components hold.
    ''' </summary>
    Private Sub SetCashBackCheckBox()
        Try
            'Set the CashBack to Not Selected If No Casback Component is added.
            Dim intSystemsetting As Integer
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=7").Length > 0 Then
                intSystemsetting = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=7")(0)("Value"))
            Else
                intSystemsetting = 0
            End If
            If intSystemsetting > 0 Then
                If dtConnectionComponent.Select("CashBack>0").Length > 0 Then
                    mboolSetCashbackCheckBox = True
                Else
                    mboolSetCashbackCheckBox = False

                End If
            Else
                mboolSetCashbackCheckBox = False
            End If

        Catch ex As Exception
            mboolSetCashbackCheckBox = False
        End Try
    End Sub


    ''' <summary>
    ''' Removes proof rows that have no ConnectionID. DataRow.Delete drops rows added since the last
    ''' AcceptChanges outright and only marks other rows as Deleted. Errors are shown in a message
    ''' box and not rethrown.
    ''' </summary>
    Private Sub ClearNewlyAddedProof()
        Dim dr As DataRow

        Try

            'This removes no id field added newly and
            'then recalled for tariff change.
            Dim dataRows As DataRow() = dtProofConnection.Select("ConnectionID IS NULL")
            ' It loops over the array returned by Select rather than over the Rows collection, so
            ' deleting does not disturb the enumeration.
            For Each dr In dataRows
                dr.Delete()
            Next

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns whether the wizard may go on to cancel. For a new connection with a pending network
    ''' sale, it cancels that sale with "NOTRQ" and returns True. When editing a connection
    ''' registered with the network, it returns False and moves to the credit-check tab if no status
    ''' is chosen, and saves a manual check first. Every other path returns True, and exceptions are
    ''' rethrown.
    ''' </summary>
    Private Function Validate3SaleBeforeCancel() As Boolean
        Try
            If bIsEditConnection = False Then
                If mstrNetworkSaleID <> "" Then
                    ' The wait cursor is shown while Cancle3Sale runs and is set back to the arrow
                    ' afterwards.
                    Me.Cursor = Cursors.WaitCursor
                    Cancle3Sale(iNetworkID, "NOTRQ")
                    Me.Cursor = Cursors.Arrow
                    Return True 'clear and cancle
                End If

            Else
                If IsRegisterwith3Network(0) Then
                    If cmbCreditStatus.SelectedValue = 0 Then   'If No Credit Check is Selected.
                        mCommon.MsgBox("Credit check must be performed for the selected connection.", MsgBoxStyle.Information, "salestar connect")
                        tcConectionWizard.SelectedTab = Me.tpgCreditCheck
                        Return False
                    Else
                        ' Only a manual credit check is written through setCreditCheckTable here;
                        ' a non-manual one falls through to the final True without saving.
                        If mbooIsManualCreditCheck Then
                            setCreditCheckTable()
                            Return True
                        End If

                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Search for good and if it is trackable item then opens the form for selecting the trackable items
    ''' Other wise Adds to the procuct table variable if the stock item is good.
    ''' </summary>
    ''' <param name="ProductID">Product ID of the good.</param>
    ''' <param name="TrackableItemID">The trackable item ID.</param>
    ''' <param name="pProduct">Product object which contains all the information about the selected good</param>
    ''' <returns>True if successful</returns>
    ''' <remarks></remarks>
    Private Function SearchDetails(ByVal ProductID As Integer, Optional ByVal TrackableItemID As Integer = 0, Optional ByVal pProduct As Product = Nothing) As Boolean

        Try
            Dim drProduct As DataRow()
            ' An unknown ProductID, where Select returns an empty array, ends the search with
            ' False before any dialog opens.
            drProduct = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & ProductID)
            If drProduct Is Nothing OrElse drProduct.Length = 0 Then
                Return False
            End If

            Dim strTrackableFindString As String

            'Set SelectedTrackable items to trackable item, so that the show details will know to raise will search trackable item
            If TrackableItemID > 0 Then
                ' A caller-supplied trackable item is wrapped in a one-element array and stored,
                ' so the dialog is skipped.
                Dim arrTrackables(0) As Integer
                arrTrackables.SetValue(TrackableItemID, 0)
                SelectedTrackableItemIDs = arrTrackables
            Else
                If drProduct(0)("bTrackable") Then
                    ' A restricted supplier ID of -1 means no restriction, and iServiceProviderID
                    ' is passed to the dialog instead. For example, -1 passes iServiceProviderID,
                    ' while 42 passes 42.
                    Dim intRestrictedSupplierID As Integer = restrictedSupplierID(CInt(drProduct(0)("ProductClassID")))

                    ' The dialog's search text is the product code and name joined by " - ".
                    strTrackableFindString = drProduct(0)("ProductCode") & " - " & drProduct(0)("Name")
                    Dim frmNewTrackableProduct As New frmProductTrackableSearch(ProductID, CInt(drProduct(0)("ProductClassID")), strTrackableFindString, 1, CInt(IIf(intRestrictedSupplierID = -1, iServiceProviderID, intRestrictedSupplierID)), "", Nothing)
                    frmNewTrackableProduct.SalestarOwner = Me
                    frmNewTrackableProduct.FulfillmentSiteID = iFullFillmentSiteID
                    frmNewTrackableProduct.StartPosition = FormStartPosition.CenterParent
                    ' Cancelling the dialog clears the device held in cmbPhoneSearch.Tag and the
                    ' device text box, then returns False. The dialog is disposed on both
                    ' branches.
                    If frmNewTrackableProduct.ShowDialog <> Windows.Forms.DialogResult.OK Then
                        cmbPhoneSearch.Tag = Nothing
                        txtSelectedDevice.Text = ""
                        frmNewTrackableProduct.Dispose()
                        Return False
                    Else
                        frmNewTrackableProduct.Dispose()
                    End If
                Else
                    ' A non-trackable product becomes the single selected product ID directly,
                    ' with no dialog.
                    Me.iSelectedProductIDs = New Integer() {CInt(drProduct(0)("ProductID"))}
                End If
            End If
            'If trackable item then raise Validate and get Detials to Search again for stock and add
            If drProduct(0)("bTrackable") Then
                ' For trackable products, the held trackable IDs are assigned to the parameterised
                ' TrackableItemIDs property together with pProduct.
                If iSelectedTrackableItemIDs IsNot Nothing Then
                    Me.TrackableItemIDs(0D, -1D, -1D, False, -1D, -1D, -1D, -1D, -1D, pProduct) = iSelectedTrackableItemIDs
                End If
                ' A Product stored in cmbPhoneSearch.Tag replaces the pProduct argument and is the
                ' one passed to the ProductIDs assignment below.
                If cmbPhoneSearch.Tag IsNot Nothing Then
                    pProduct = CType(cmbPhoneSearch.Tag, Product)
                End If
            End If
            If iSelectedProductIDs IsNot Nothing Then
                ' The selected product IDs go to the parameterised ProductIDs property with
                ' iServiceProviderID and pProduct. This runs for trackable products too whenever
                ' iSelectedProductIDs is set.
                Me.ProductIDs(-1D, -1D, -1D, iServiceProviderID, False, -1D, -1D, -1D, -1D, pProduct) = iSelectedProductIDs
            End If
            Return True

        Catch ex As Exception
            ' Errors are shown upper-cased in an information box and reported as False instead of
            ' being rethrown.
            mCommon.MsgBox(ex.Message.ToUpper(), MsgBoxStyle.Information, "salestar connect")
            Return False

        End Try

    End Function

End Class
