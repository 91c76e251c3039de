' Saves a connection component change as a retail sale with its invoice through the web service,
' and loads an existing connection into the form. UpdateSaleAll gathers pending row changes from
' the sale, connection, inventory audit and cached discrepancy tables into dsSaleChanges. It then
' calls UpdateInvoice to build dsInvoiceChanges and sends both in one SaleOrderRetailSave call,
' keeping the detail and invoice tables that come back. UpdateInvoice reads the dsReturn field as
' it stands before that save. SetConnection fills dtConnection and dtConnectionComponent from a
' supplied dataset or a fresh service call, then enables the edit controls.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmAddRemoveConnectionComponent
    Inherits frmBase


    Private Sub UpdateSaleAll()
        Try
            Dim bHasChanges, bIsExisting, bIsAddingFromSaleScreen, bIsDeliverNow As Boolean
            Dim iTempLastInvoiceID As Integer
            bIsExisting = False
            bIsAddingFromSaleScreen = True
            bIsDeliverNow = False
            Me.Cursor = cSession.BusyMousePointer
            ' Emptied first so that rows gathered by an earlier attempt are not sent again.
            dsSaleChanges.Clear()
            SetSaleOrderData(False)
            Dim rowtbl As DataRow
            ' Only connection rows added since the last AcceptChanges get the logged-in employee,
            ' and existing rows keep theirs. This must run before the merge of dtConnection
            ' changes below.
            For Each rowtbl In dtConnection.Select(Nothing, Nothing, DataViewRowState.Added)
                rowtbl("EmployeeID") = cSession.LogedInEmployeeID
            Next
            ' GetChanges returns Nothing when no row is in the requested states, so each table is
            ' checked before its changes are merged.
            If dtSaleOrderDetail.GetChanges(DataRowState.Added Or DataRowState.Deleted Or DataRowState.Modified) IsNot Nothing Then dsSaleChanges.Merge(dtSaleOrderDetail.GetChanges(DataRowState.Added Or DataRowState.Deleted Or DataRowState.Modified))
            If dtSaleOrder.GetChanges IsNot Nothing Then dsSaleChanges.Merge(dtSaleOrder.GetChanges)
            If dtSaleOrderItem.GetChanges(DataRowState.Added Or DataRowState.Deleted Or DataRowState.Modified) IsNot Nothing Then dsSaleChanges.Merge(dtSaleOrderItem.GetChanges(DataRowState.Added Or DataRowState.Deleted Or DataRowState.Modified))
            If dtConnection.GetChanges IsNot Nothing Then dsSaleChanges.Merge(dtConnection.GetChanges)
            If dtConnectionComponent.GetChanges IsNot Nothing Then dsSaleChanges.Merge(dtConnectionComponent.GetChanges)
            ' dtExchangeTrackableItem itself may be Nothing, so it is tested before GetChanges is
            ' called on it.
            If dtExchangeTrackableItem IsNot Nothing Then
                If dtExchangeTrackableItem.GetChanges IsNot Nothing Then dsSaleChanges.Merge(dtExchangeTrackableItem.GetChanges)
            End If
            If dtInventoryAudit.GetChanges IsNot Nothing Then dsSaleChanges.Merge(dtInventoryAudit.GetChanges)
            If dtInventoryAuditDetail.GetChanges IsNot Nothing Then dsSaleChanges.Merge(dtInventoryAuditDetail.GetChanges)
            If cSession.dsCache.Tables("tblStockDiscrepancy") IsNot Nothing Then
                Dim row As DataRow
                ' Every cached discrepancy row is stamped with the current iSaleOrderID, whatever
                ' its row state.
                For Each row In cSession.dsCache.Tables("tblStockDiscrepancy").Rows

                    row.Item("SaleOrderID") = iSaleOrderID

                Next
                ' Only tblStockDiscrepancy is tested for existence. The three related discrepancy
                ' tables are read whenever it exists.
                If cSession.dsCache.Tables("tblStockDiscrepancy").GetChanges Is Nothing = False Then dsSaleChanges.Merge(cSession.dsCache.Tables("tblStockDiscrepancy").GetChanges)
                If cSession.dsCache.Tables("tblStockDiscrepancyDetails").GetChanges Is Nothing = False Then dsSaleChanges.Merge(cSession.dsCache.Tables("tblStockDiscrepancyDetails").GetChanges)
                If cSession.dsCache.Tables("tblTrackableItemDiscrepancy").GetChanges Is Nothing = False Then dsSaleChanges.Merge(cSession.dsCache.Tables("tblTrackableItemDiscrepancy").GetChanges)
                If cSession.dsCache.Tables("tblTrackableNumberDiscrepancy").GetChanges Is Nothing = False Then dsSaleChanges.Merge(cSession.dsCache.Tables("tblTrackableNumberDiscrepancy").GetChanges)
            End If
            Dim iTempOrginalSaleOrderID As Integer = iSaleOrderID
            iTempLastInvoiceID = iInvoiceID

            ' Nothing is sent to the service unless dsCurrentSale reports pending changes.
            If dsCurrentSale.GetChanges Is Nothing = False Then
                bHasChanges = True
                UpdateInvoice()
                ' UpdateInvoice sets dsInvoiceChanges to Nothing after showing its own error, so
                ' the save is abandoned here. The Finally block still restores the cursor.
                If dsInvoiceChanges Is Nothing Then Exit Sub
                Dim bIsImplementEpin As Boolean = False
                ' bIsImplementEpin becomes True only when system setting 118 exists and is true,
                ' and the dealer business URL table has a row for service ID 3.
                If (cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing) Then
                    If (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118").Length > 0) Then
                        If (CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118")(0)("Value")) AndAlso Not cSession.dsBusinessUrl Is Nothing AndAlso Not cSession.dsBusinessUrl.Tables("tblDealerBusinessUrl") Is Nothing AndAlso cSession.dsBusinessUrl.Tables("tblDealerBusinessUrl").Select("DealerBusinessServiceID=" & 3).Length > 0) Then
                            bIsImplementEpin = True
                        End If
                    End If
                End If

                ' A renewal date is worked out only for non-prepay connections, and only for the
                ' first row of the changed tblConnection.
                If dsSaleChanges.Tables("tblConnection").Rows(0)("bprepay") = False Then
                    Dim iProductID As Integer
                    ' The value read is the product class of the first selected product, not a
                    ' product ID.
                    iProductID = cSession.dsCache.Tables("tblproduct").Select("productid = " & iSelectedProductIDs(0))(0)("productclassid")
                    Dim icount As Integer
                    icount = cSession.dsCache.Tables("tblproductclass").Select("productclassid = " & iProductID)(0)("connectionduration")
                    ' Adds the class's connectionduration in months to ActivatedDate. For example,
                    ' 15 Jan with a duration of 12 gives 15 Jan of the next year. DateAdd clamps
                    ' month ends, so 31 Jan plus one month gives the last day of February.
                    Dim dtRenewdate As Date = DateAdd(DateInterval.Month, icount, dsSaleChanges.Tables("tblConnection").Rows(0)("ActivatedDate"))
                    Dim rowNetwork As DataRow
                    rowNetwork = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    Dim iNetworkID As Integer
                    ' A DBNull NetworkID on the connection definition is passed on as 0.
                    iNetworkID = IIf(IsDBNull(rowNetwork("NetworkID")), 0, rowNetwork("NetworkID"))
                    Dim iConnectionTypeID As Integer
                    iConnectionTypeID = IIf(IsDBNull(dsSaleChanges.Tables("tblConnection").Rows(0)("ConnectionTypeID")), 0, dsSaleChanges.Tables("tblConnection").Rows(0)("ConnectionTypeID"))

                    ' For connection type 2, the remaining days from GetConnectionRemainingDays
                    ' are added on top. For example, 15 Jan plus 20 days gives 4 Feb.
                    If iConnectionTypeID = 2 Then
                        Dim temp As Object
                        temp = mCommon.GetConnectionRemainingDays(iCustomerID, txtPhoneNumber.Text, iNetworkID, dsSaleChanges.Tables("tblConnection").Rows(0)("ActivatedDate"), dsSaleChanges.Tables("tblConnection").Rows(0)("ConnectionID"))
                        dtRenewdate = DateAdd(DateInterval.Day, temp, dtRenewdate)
                    End If
                    dsSaleChanges.Tables("tblConnection").Rows(0)("RenewalDate") = dtRenewdate
                End If
                ' Sends the sale and invoice changes together. The flags fixed at the top mark the
                ' sale as new, entered from the sale screen and not delivered now.
                dsReturn = Common.oWS.SaleOrderRetailSave(dsSaleChanges, dsInvoiceChanges, bIsExisting, bIsAddingFromSaleScreen, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.LogedInWorkstationID, bIsDeliverNow, iOriginalSaleOrderIDForReturnSale, bIsImplementEpin, cSession.DealerCode)
                ' Tables the service returns replace the form's copies. The invoice ID is taken
                ' from the first returned invoice row.
                If dsReturn.Tables("tblSaleOrderDetail") IsNot Nothing Then dtSaleOrderDetail = dsReturn.Tables("tblSaleOrderDetail")
                If dsReturn.Tables("tblInvoice") IsNot Nothing Then
                    dtInvoice = dsReturn.Tables("tblInvoice")
                    iInvoiceID = dtInvoice.Rows(0)("InvoiceID")
                End If

                iTempLastInvoiceID = iInvoiceID
                ' When the session asks for it, the cached trackable item and inventory tables are
                ' reloaded from the service for the site. The form's table references are then
                ' pointed at the cache again. Reset also drops the table's columns, so the merge
                ' rebuilds its schema.
                If cSession.bRefreshDataAfterSale = True Then

                    If cSession.dsCache.Tables("tblTrackableItem") IsNot Nothing Then
                        cSession.dsCache.Tables("tblTrackableItem").Reset()
                        cSession.dsCache.Tables("tblTrackableItem").Clear()
                    End If
                    cSession.dsCache.Merge(Common.oWS.TrackableItemList(cSession.LogedInSiteID, 0, 0, 1, cSession.DealerCode).Tables("tblTrackableItem"))
                    cSession.dsCache.Tables("tblInventory").Clear()
                    cSession.dsCache.Merge(Common.oWS.InventoryList(cSession.LogedInSiteID, 0, cSession.DealerCode))
                    dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
                    dtInventory = cSession.dsCache.Tables("tblInventory")
                End If
            End If

        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            mCommon.MsgBox(ex.Message)
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Builds one new invoice row from the form totals and one invoice detail row for each current
    ''' sale order detail row. It then packs these with the payment tables into a new
    ''' dsInvoiceChanges. Any exception leaves dsInvoiceChanges as Nothing, which UpdateSaleAll
    ''' checks before saving.
    ''' </summary>
    Private Sub UpdateInvoice()
        Dim bHide As Boolean = False
        Dim percentage As Decimal
        Dim rowCurrentInvoice As DataRow
        Try
            rowCurrentInvoice = dtInvoice.NewRow
            rowCurrentInvoice("InvoiceTypeID") = 2
            ' Joins the effective date picker's date with the current time of day as text, parses
            ' it with CDate, then passes it through addTimeFormat.
            rowCurrentInvoice("InvoiceDate") = mCommon.addTimeFormat(CDate(Format(dtpEffectiveDate.Value.Date, "dd/MMM/yyyy ") & TimeOfDay))
            rowCurrentInvoice("SiteID") = cSession.LogedInSiteID
            rowCurrentInvoice("SaleOrderID") = iSaleOrderID
            ' A zero ID is stored as DBNull rather than 0. The two address IDs below follow the
            ' same rule.
            rowCurrentInvoice("CustomerID") = IIf(iCustomerID = 0, DBNull.Value, iCustomerID)
            rowCurrentInvoice("ContactPerson") = cSession.UserFullName
            rowCurrentInvoice("CurrencyID") = cSession.CurrencyID
            rowCurrentInvoice("InvoiceDiscount") = dTotalDiscount
            rowCurrentInvoice("InvoiceTax") = dTotalTax
            rowCurrentInvoice("InvoiceAmount") = dSubTotal
            rowCurrentInvoice("InvoiceTotal") = dTotal
            rowCurrentInvoice("InvoiceStatusID") = 2
            If bHide Then
                rowCurrentInvoice("PaidAmount") = 0
            Else
                rowCurrentInvoice("PaidAmount") = percentage
            End If
            rowCurrentInvoice("CreatedEmployeeID") = cSession.LogedInEmployeeID

            rowCurrentInvoice("InvoiceAddressID") = IIf(iInvoiceAddressID = 0, DBNull.Value, iInvoiceAddressID)
            rowCurrentInvoice("DeliveryAddressID") = IIf(iDeliveryAddressID = 0, DBNull.Value, iDeliveryAddressID)

            ' Adding the row marks it Added, so dtInvoice.GetChanges below includes it together
            ' with any other pending invoice rows.
            dtInvoice.Rows.Add(rowCurrentInvoice)

            dsInvoiceChanges = New DataSet
            ' Payment rows take the customer ID as it is, including 0, unlike the invoice row.
            For Each row As DataRow In dsCurrentSale.Tables("tblPayment").Rows
                row("CustomerID") = iCustomerID
            Next

            Dim rowSale, rowInvoiceDetail As DataRow
            ' CurrentRows leaves out deleted sale lines, so they get no invoice detail.
            For Each rowSale In dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                rowInvoiceDetail = dtInvoiceDetail.NewRow
                rowInvoiceDetail("ProductID") = rowSale("ProductID")
                rowInvoiceDetail("ProductCode") = rowSale("ProductCode")
                rowInvoiceDetail("ProductDescription") = rowSale("ProductName")
                rowInvoiceDetail("Quantity") = rowSale("Quantity")
                rowInvoiceDetail("Price") = rowSale("SellingPrice")
                rowInvoiceDetail("Discount") = rowSale("DiscountAmount")
                rowInvoiceDetail("Tax") = rowSale("TotalTax")
                ' Rule 1 uses raw values. Rule 2 first rounds price, discount and restocking fee
                ' to two places away from zero, while tax stays unrounded. For example, price
                ' 12.125, discount 0.5, tax 2, fee 0 and quantity 2 give 27.25 under rule 1 and
                ' 27.26 under rule 2. Any other TaxRuleID leaves Total unset.
                If TaxRuleID = 1 Then
                    rowInvoiceDetail("Total") = ((((rowSale("SellingPrice") - rowSale("DiscountAmount")) + rowSale("TotalTax")) - rowSale("RestockingFee")) * rowSale("Quantity"))
                ElseIf TaxRuleID = 2 Then
                    rowInvoiceDetail("Total") = ((((Math.Round(rowSale("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(rowSale("DiscountAmount"), 2, MidpointRounding.AwayFromZero)) + rowSale("TotalTax")) - Math.Round(rowSale("RestockingFee"), 2, MidpointRounding.AwayFromZero)) * rowSale("Quantity"))
                End If
                rowInvoiceDetail("RestockingFee") = rowSale("RestockingFee")
                ' A despatch link is set only when the last service result held despatch tables.
                ' It uses the first despatch detail matching the sale line.
                If Not dsReturn.Tables("tblDespatch") Is Nothing Then
                    Dim rowDespatchDetail() As DataRow = dsReturn.Tables("tblDespatchDetail").Select("SaleOrderDetailID =" & rowSale("SaleOrderDetailID"))
                    If rowDespatchDetail.Length <> 0 Then rowInvoiceDetail("DespatchDetailID") = rowDespatchDetail(0)("DespatchDetailID")
                End If
                ' Cost comes from the dealer price or the cost price, depending on the session
                ' setting. A missing ActualCost becomes 0.
                rowInvoiceDetail("AverageCost") = IIf(cSession.UseDealerPriceasCost = True, rowSale("DealerPrice"), rowSale("CostPrice"))
                rowInvoiceDetail("ActualCost") = IIf(IsDBNull(rowSale("ActualCost")), 0, rowSale("ActualCost"))
                dtInvoiceDetail.Rows.Add(rowInvoiceDetail)
            Next
            dsInvoiceChanges.Merge(dtInvoice.GetChanges)
            dsInvoiceChanges.Merge(dtInvoiceDetail.GetChanges)
            ' The payment tables are merged whole rather than as changes only.
            dsInvoiceChanges.Merge(dsCurrentSale.Tables("tblPayment"))
            dsInvoiceChanges.Merge(dsCurrentSale.Tables("tblPaymentCard"))
        Catch ex As Exception
            dsInvoiceChanges = Nothing
            mCommon.MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up a product only when it is absent from dtProduct. It imports the first matching row
    ''' returned by SaleReturnProductList, and ImportRow keeps that row's state. If nothing matches,
    ''' dtProduct is left unchanged.
    ''' </summary>
    Private Sub CheckInactiveProduct(ByVal ProductID As Integer)
        'to check inactive product that have successfully sales history
        Try
            If dtProduct.Select("ProductID =" & ProductID).Length = 0 Then
                Dim ds As DataSet
                ds = Common.oWS.SaleReturnProductList(cSession.LogedInCountryID, cSession.LogedInSiteID, ProductID, False, cSession.DealerCode)
                If Not ds.Tables("tblProduct") Is Nothing AndAlso ds.Tables("tblProduct").Select("ProductID =" & ProductID).Length > 0 Then
                    Dim row As DataRow = ds.Tables("tblProduct").Select("ProductID =" & ProductID)(0)
                    dtProduct.ImportRow(row)
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Sub SetConnection(ByVal ConnectionID As Integer, Optional ByVal dsReturn As DataSet = Nothing)
        Try
            ' The cashback option is cleared and disabled before the early exit, so it stays off
            ' when ConnectionID is 0.
            chkRemainExistingCashback.Enabled = False
            chkRemainExistingCashback.Checked = False
            If ConnectionID = 0 Then Exit Sub
            iConnectionID = ConnectionID
            If dsReturn Is Nothing Then
                ' Credentials are set on the shared service object only on this path, just before
                ' ListConnectionDetail is called.
                Dim authentication As New Calritro.View.Common.ws.cCalritroAuthentication
                authentication.UserName = cSession.UserName
                authentication.Password = cSession.Password
                Common.oWS.cCalritroAuthenticationValue = authentication
                ds = Common.oWS.ListConnectionDetail(iConnectionID, cSession.DealerCode)
            Else
                ds = dsReturn
            End If
            dtConnection = ds.Tables("tblConnection")
            dtConnectionComponent = ds.Tables("tblConnectionComponent")
            ' bIsLoadingConnection is True only while LoadConnectionData runs.
            bIsLoadingConnection = True
            LoadConnectionData()
            bIsLoadingConnection = False
            dtpEffectiveDate.Enabled = True
            btnSave.Enabled = True
            btnCancel.Enabled = True
            btnOpen.Enabled = False
            btnChangeTarrif.Enabled = True
            ' For a dealer (miDealerID above 0), the tariff button is hidden and the cashback
            ' option stays off. Otherwise the option is checked and enabled when any component has
            ' a non-empty CashBackVoucherRefference.
            If miDealerID > 0 Then
                btnChangeTarrif.Visible = False
            Else
                btnChangeTarrif.Visible = True
                If Not dtConnectionComponent Is Nothing AndAlso _
                    dtConnectionComponent.Select("isnull(CashBackVoucherRefference,'')<>''").Length > 0 Then
                    chkRemainExistingCashback.Checked = True
                    chkRemainExistingCashback.Enabled = True
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
