' Supports a retail sale form: it reads product price, commission and cash back from the web
' service, rounds tax, reacts to product grid selection, shows staff commission from a module
' loaded at run time, resets the form for a new sale and cancels an order. The methods share form
' state: the dvSOD binding, iPrevSelectedRow, the sale order tables and the session cache tables.
' ResetControlsOnNew sets iPrevSelectedRow to -1, so the next OnSelectGridRow always rebuilds the
' edit panel through InitializeProductAll. Cancellation either cancels a saved order on the server
' or releases stock for an unsaved one, then refreshes the inventory cache. Option Compare Text
' makes string comparisons in the file case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Imports System.Reflection
Partial Public Class frmRetailNew
    Inherits frmBase

#Region "Connection"
    ''' <summary>
    ''' Returns True and fills the ByRef outputs only when the service returns at least one row, and
    ''' only the first row is read. With no rows the function reaches its end without a Return, so
    ''' it yields False and leaves the outputs unchanged. Any exception, such as a missing table or
    ''' a null RetailPrice or CostPrice, also gives False.
    ''' </summary>
    Private Function GetProductPriceCommissionCashBack(ByVal ProductID As Integer, ByVal CommissionProviderID As Integer, Optional ByRef dPrice As Decimal = 0, Optional ByRef dCommission As Decimal = 0, Optional ByRef dCashBack As Decimal = 0, Optional ByRef dCost As Decimal = 0) As Boolean
        Try
            Dim ds As DataSet
            Dim dt As DataTable
            Dim row As DataRow
            ds = oWS.ProductPriceCommissionCashBackList(cSession.CountryID, ProductID, CommissionProviderID, cSession.LogedInSiteID, 0, cSession.DealerCode)
            dt = ds.Tables("tblProductPriceCommissionCashBack")
            If dt.Rows.Count > 0 Then
                row = dt.Rows(0)
                dPrice = CDec(row.Item("RetailPrice"))
                ' Country commission wins over category commission, and 0 is the fallback. For
                ' example, a null CountryCommission with a CategoryCommission of 5 gives 5, and
                ' two nulls give 0.
                dCommission = IIf(IsDBNull(row.Item("CountryCommission")), IIf(IsDBNull(row.Item("CategoryCommission")), 0, row.Item("CategoryCommission")), row.Item("CountryCommission"))
                dCashBack = IIf(IsDBNull(row.Item("CashBack")), 0, row.Item("CashBack"))
                dCost = CDec(row.Item("CostPrice"))
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Treats the rate as a percentage and rounds to two places with Decimal.Round's default
    ''' to-even midpoint rule. For example, 19.99 at 20 gives 3.998, which becomes 4.00, and 10.25
    ''' at 10 gives 1.025, which becomes 1.02.
    ''' </summary>
    Private Function CalculateTax(ByVal dPrice As Decimal, ByVal dRate As Decimal) As Decimal
        Try
            CalculateTax = Decimal.Round(dPrice * dRate / 100, 2)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the edit controls only when the current row index differs from the last one
    ''' handled. Repeated selection events on the same row therefore do not wipe edits in progress.
    ''' </summary>
    Private Sub OnSelectGridRow()
        Try
            Dim iIndex As Integer
            If dgvProducts.Rows.Count > 0 AndAlso Not dgvProducts.CurrentRow Is Nothing Then
                iIndex = dgvProducts.CurrentRow.Index
                If iIndex <> iPrevSelectedRow Then
                    InitializeProductAll()
                    iPrevSelectedRow = iIndex
                End If
            End If

        Catch ex As Exception
           Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Requires at least one digit before an optional point. "12", "12." and "12.5" match, while
    ''' ".5", "-1" and "" do not. A Nothing input makes Regex.IsMatch throw, which the catch turns
    ''' into False.
    ''' </summary>
    Private Function IsDecimalNumber(ByVal strInput As String) As Boolean
        Try
            Dim regex As System.Text.RegularExpressions.Regex
            Dim strRegEx As String = "^[0-9]+(?:\.[0-9]*)?$"

            regex = New System.Text.RegularExpressions.Regex(strRegEx)
            If regex.IsMatch(strInput) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The panel is shown only when system setting 118 exists, its value converts to True, and the
    ''' user holds the place-sale-commission view right. Anything else hides it.
    ''' </summary>
    Private Sub ShowHideStaffCommission()
        Try
            If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso _
           cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118").Length > 0 AndAlso _
           CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118")(0)("value")) = True AndAlso _
           CheckUserRight(frmUserRightsValidate.enumFunctionTask.perViewPlaceSaleCommission, False, False) _
        Then
                pnlStaffCommission.Visible = True
            Else
                pnlStaffCommission.Visible = False
            End If
        Catch ex As Exception
            Throw ex

        End Try
    End Sub

    ''' <summary>
    ''' Connectable products are skipped here. For other products, the confirmation names the
    ''' product on the row that the CurrencyManager of dvSOD marks as current, and that row is
    ''' removed only on Yes.
    ''' </summary>
    Private Sub DeleteSaleProduct()
        Dim cur As CurrencyManager
        Dim drSOD As DataRowView
        Try
            If Not IsConnectableProduct() Then
                cur = CType(Me.BindingContext(dvSOD), CurrencyManager)
                drSOD = CType(cur.Current, DataRowView)
                If MessageBox.Show(String.Format(mCommon.GetResourceString("Product_Delete_Confirmation"), String.Format("{0}", drSOD("ProductName").ToString.Trim)), "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    RemoveSaleOrderDetail(True)
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same setting 118 and user-right gate as ShowHideStaffCommission. The figure is
    ''' computed only when both the order header and the detail tables have rows. If either is
    ''' empty, c stays 0 and a zero commission is still shown.
    ''' </summary>
    Private Sub CalculateStaffCommission()
        Dim c As Decimal
        Dim dll As Assembly
        Dim t As Type
        Dim HomeObj As Object
        Dim MethodName As String
        Try
            c = 0
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118").Length > 0 AndAlso _
          CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118")(0)("value")) = True AndAlso _
          CheckUserRight(frmUserRightsValidate.enumFunctionTask.perViewPlaceSaleCommission, False, False) _
      Then
                If (Not dtSaleOrder Is Nothing AndAlso dtSaleOrder.Rows.Count > 0) AndAlso (Not dtSaleOrderDetail Is Nothing AndAlso dtSaleOrderDetail.Rows.Count > 0) Then
                    dll = Nothing
                    t = Nothing
                    HomeObj = Nothing
                    MethodName = ""
                    Try
                        ' If the module cannot be loaded, a message is shown and the method exits
                        ' without showing any commission.
                        dll = Assembly.LoadFrom("Calritro.View.StaffCommission.dll")
                    Catch ex As Exception
                        MessageBox.Show("Staff commission module not found.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                    t = dll.GetType("Calritro.View.StaffCommission.CalculateStaffCommission")
                    ' HomeObj is typed Object, so the property sets and the method call below are
                    ' late bound and resolved at run time. A missing member throws, and the outer
                    ' catch rethrows it.
                    HomeObj = Activator.CreateInstance(t)
                    HomeObj.Com.DealerCode = cSession.DealerCode
                    HomeObj.Com.Username = cSession.UserName
                    HomeObj.Com.Password = cSession.Password
                    HomeObj.Com.EmployeeID = cSession.LogedInEmployeeID
                    HomeObj.dtSaleOrderDetail = dtSaleOrderDetail
                    HomeObj.dtConnectionComponent = dtConnectionComponent
                    HomeObj.bUpdateDataTable = False
                    ' The sale date comes from the first order header row only.
                    HomeObj.SaleDate = dtSaleOrder.Rows(0).Item("SaleDate")
                    c = HomeObj.CalculateSaleOrderStaffCommission()
                End If


                ' Rounds to two places and prefixes the session currency symbol. For example, c =
                ' 12.345 shows as the symbol followed by 12.34.
                MessageBox.Show(String.Format("{0}: {1}", "Staff Commission", Format(Decimal.Round(c, 2), cSession.CurrencySymbol & "#0.00")), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub ResetControlsOnNew()
        Try
            tsMenuBtnEditConnection.Text = "Edit"
            ResetSummaryInformation()
            ResetFotter()
            ResetEditProductAll()
            ResetAddress()
            ResetLayaway()
            ClearNotes()
            ConnectionIDs = Nothing

            ' -1 matches no grid row, so the next OnSelectGridRow reinitializes the edit panel
            ' even for row 0.
            iPrevSelectedRow = -1
            ClearPrePayDetails()
            pnlETopupVoucher.Visible = False
            chkETopupVoucher.Checked = False
            NetworkExistingNumbers = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' drSOD stays Nothing when the view has no current position, as with an empty view. In that
    ''' case nothing is reset. Otherwise the edit panel is cleared first, then filled from the
    ''' clicked row, and editing is disabled for returns.
    ''' </summary>
    Private Sub InitializeProductAll()
        Try
            Dim cur As CurrencyManager
            Dim drSOD As DataRowView
            cur = CType(Me.BindingContext(dvSOD), CurrencyManager)
            If Not cur Is Nothing AndAlso cur.Position >= 0 Then
                drSOD = CType(cur.Current, DataRowView)
            End If
            If Not drSOD Is Nothing Then
                ResetEditProductAll()
                SetEditProductControlsOnRowClick()
                InitializeEditQty()
                InitializeEditProduct()
                InitializeCBOne()
                InitializeAverageCost()
                EnableDisableEditProductAll(Not IsReturn())
                SetUpDownButtons()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

    Private Sub OnSaleOrderCancelled()
        Try
            Dim strConfirm As String = mCommon.GetResourceString("frmSale_CancelConfirm")
            Dim bConfirm As Boolean = True

            ' Lines with ProductTypeID 20 decide which confirmation path runs.
            Dim voucherMeRows As DataRow() = dtSaleOrderDetail.Select("ProductTypeID=20")
            ' When such lines exist on a non-return sale and the feature is allowed,
            ' VoucherMeCancel replaces the plain Yes/No prompt. A False result leaves before the
            ' cursor changes.
            If IsVoucherMeAllowed AndAlso voucherMeRows.Length > 0 AndAlso bSaleReturn = False Then
                bConfirm = VoucherMeCancel()
                If bConfirm = False Then Exit Sub
            Else
                bConfirm = mCommon.MsgBox(mCommon.GetResourceString("frmSale_CancelConfirm"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect") = Windows.Forms.DialogResult.Yes
                bConfirm = (bConfirm = True)
            End If


            If bConfirm Then
                Me.Cursor = cSession.BusyMousePointer
                ' mbDisplaySaleOrder selects between cancelling an order already saved on the
                ' server and discarding the sale being entered.
                If mbDisplaySaleOrder Then
                    Dim b As Boolean = frmUserRightsValidate.VerifyUserRight(mCommon.enumFunctionTask.perSaleOrdersCancel, , cSession.LogedInEmployeeID, True)
                    If b Then
                        ' The server must approve the cancellation before SaleOrderCancel is
                        ' called. A refusal produces the returned/redeemed/exchanged message.
                        Dim bCancelValid As Boolean = oWS.SaleOrderCancelValidate(iSaleOrderID, cSession.DealerCode)
                        If bCancelValid Then
                            Dim bCancel As Boolean = oWS.SaleOrderCancel(iSaleOrderID, Now, cSession.LogedInEmployeeID, cSession.DealerCode)
                            If bCancel Then
                            MessageBox.Show("Sale order cancelled.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            btnCancel.Enabled = False
                            SetFormTitle("Cancelled")
                            tsMenuBtnEditConnection.Enabled = False

                            If bAllowRetailKitFundSystemSetting = True And bAllowToAddKitFundkDiscount = True Then
                                txtKitfundAmount.Text = 0
                                lnkKitfundBalance.Text = "0.00"
                                btnApplyKitfund.Enabled = True
                                txtKitfundAmount.Enabled = True
                            Else
                                btnApplyKitfund.Enabled = False
                                txtKitfundAmount.Enabled = False
                            End If


                            ' Stock for a fulfilment site other than the logged-in one is
                            ' refreshed for that site explicitly. Otherwise the default refresh is
                            ' used.
                            If iFullfilmentSiteID <> 0 And iFullfilmentSiteID <> cSession.LogedInSiteID Then
                                mCommon.GetLatestInventoryAndTrackableItelListAll(iFullfilmentSiteID)
                            Else
                                mCommon.GetLatestInventoryAndTrackableItelListAll()
                            End If

                            ' Local table references are pointed again at the session cache tables
                            ' after the refresh.
                            dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
                            dtInventory = cSession.dsCache.Tables("tblInventory")
                            Else
                                MessageBox.Show("Sale order could not be cancelled.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        Else
                            MessageBox.Show("You cannot cancel returned / redeemed or exchanged sale.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                Else
                    If Not dtSaleOrderItem Is Nothing Then
                        ' Each trackable item on the unsaved sale goes back to inventory through
                        ' UpdateInventory before the cache is refreshed.
                        For Each dr As DataRow In dtSaleOrderItem.Rows
                            UpdateInventory(0, dr("TrackableItemID"), 1)
                        Next
                    End If
                    If iFullfilmentSiteID <> 0 And iFullfilmentSiteID <> cSession.LogedInSiteID Then
                        mCommon.GetLatestInventoryAndTrackableItelListAll(iFullfilmentSiteID)
                    Else
                        mCommon.GetLatestInventoryAndTrackableItelListAll()
                    End If

                    dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
                    dtInventory = cSession.dsCache.Tables("tblInventory")

                    ' Clears the order id, payment, return flag and customer, then lists a fresh
                    ' sale.
                    iSaleOrderID = -1
                    mdecAmountPaid = 0
                    bSaleReturn = False
                    drSaleCustomer = Nothing
                    iCustomerID = 0
                    lnklblCustomer.Text = Calritro.View.Common.mCommon.TranslateText("Select", "")
                    ListSale(-1)
                    ListSaleOrderNew()
                    If bAllowRetailKitFundSystemSetting = True And bAllowToAddKitFundkDiscount = True Then
                        txtKitfundAmount.Text = 0
                        lnkKitfundBalance.Text = "0.00"
                        btnApplyKitfund.Enabled = True
                        txtKitfundAmount.Enabled = True
                    Else
                        btnApplyKitfund.Enabled = False
                        txtKitfundAmount.Enabled = False
                    End If
                End If

            End If
            ' The cursor is restored here when the method finishes normally, including when the
            ' user declines the prompt.
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#Region "ETopup/Voucher"

    ''' <summary>
    ''' Joins the cached product table with the rows bound to the product grid on ProductID. It
    ''' returns True when any sale line is a product flagged IsCustomerMandatory, so a product that
    ''' appears on several lines still counts. An empty grid gives False.
    ''' </summary>
    Public Function isCustomerMandatarProductsAvailable() As Boolean
        Try
            Dim dtProducts As DataTable = cSession.dsCache.Tables("tblProduct")
            Dim dtSaleOrderItems As DataTable = CType(Me.dgvProducts.DataSource, DataView).ToTable

            Dim CustomerMandatory = From x In dtProducts Join y In dtSaleOrderItems On CInt(x.Item("ProductID")) Equals CInt(y.Item("ProductID")) _
            Where (x.Item("IsCustomerMandatory") = True) _
            Select x

            If CustomerMandatory.Count > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

End Class
