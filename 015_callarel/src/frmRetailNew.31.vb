' Loads a previous sale's returned lines, and optionally the lines of a replacement exchange sale,
' into the retail form so the return or exchange can be finished there. SaleReturn reads the
' returned sale order detail, item and connection component tables. It fetches the original sale
' order and its customer through the web service. It then feeds the lines through AddItem and
' AddTrackableItem in a fixed order: plain returned products, returned connection components,
' components being swapped out, exchange sale products, then exchange components. Form-level state
' such as bIsConnection, PromotionID and PromotionDiscount is set just before the AddItem calls
' that follow it, and totals, margins and the invoice or credit note label are recalculated at the
' end.
Option Compare Text

Partial Public Class frmRetailNew
    Inherits frmBase
    ''' <summary>
    ''' dsReturn must hold tblSaleOrderDetail, tblSaleOrderItem and tblConnectionComponent, and
    ''' dsConnection supplies the connection and component tables the form works on. When dsExchange
    ''' is Nothing, each exchange loop below iterates an empty DataRow array, so the call becomes a
    ''' plain return. Option Compare Text makes VB string comparisons in this file case-insensitive.
    ''' </summary>
    Public Function SaleReturn(ByVal dsReturn As DataSet, ByVal dsConnection As DataSet, Optional ByVal dsExchange As DataSet = Nothing, Optional ByVal dtExchnageTrackableNumberItem As DataTable = Nothing)
        Dim dtSaleOrderDetailReturns As DataTable = dsReturn.Tables("tblSaleOrderDetail")
        Dim dtSaleorderItemReturns As DataTable = dsReturn.Tables("tblSaleOrderItem")
        Dim dtConnectionComponentReturn As DataTable = dsReturn.Tables("tblConnectionComponent")
        ' Each exchange table is Nothing when no exchange data set is passed; later loops
        ' substitute an empty array rather than testing each table again.
        Dim dtSaleOrderDetailExchangeSale As DataTable = If(dsExchange Is Nothing, Nothing, dsExchange.Tables("tblSaleOrderDetail"))
        Dim dtSaleOrderItemExchangeSale As DataTable = If(dsExchange Is Nothing, Nothing, dsExchange.Tables("tblSaleOrderItem"))
        Dim dtComponentExchangeSale As DataTable = If(dsExchange Is Nothing, Nothing, dsExchange.Tables("tblConnectionComponent"))
        'To get config value to add product tax price instead of sold tax price.
        If Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=113").Length > 0 Then
            ' Only the first row with this setting ID is read; if the setting is absent, the flag
            ' keeps whatever value it already had.
            Me.bUseOriginalTaxRate = Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=113")(0)("Value")
        End If
        ' The tax rate is taken from the first returned detail row only, so a single rate stands
        ' for every returned line.
        Me.dOriginalTaxRate = dsReturn.Tables("tblSaleOrderDetail").Rows(0).Item("TaxRate") '[0002582]
        ' define some module level variables
        Me.dtConnectionComponent = dsConnection.Tables("tblConnectionComponent")
        Me.dtConnection = dsConnection.Tables("tblConnection")
        ' Stored on the form without being read anywhere in this method.
        Me.dtExchangeTrackableItem = dtExchnageTrackableNumberItem

        If dtSaleOrderDetailReturns.Rows.Count > 0 Then
            ' The original sale order is identified from the first returned detail row only, so
            ' every returned line is treated as coming from that one order.
            Dim iOriginalSaleOrderID As Integer = dtSaleOrderDetailReturns.Rows(0)("SaleOrderID")
            iOriginalSaleOrderIDForReturnSale = iOriginalSaleOrderID  'set all sale order item and detail into global variables to reference in costprice and comments
            ' The web service returns the original order, and its OutStandingAmount is kept as the
            ' original invoice balance.
            Me.dtOldSaleOrder = Calritro.View.Common.Common.oWS.SaleOrderList(iOriginalSaleOrderID, Calritro.View.Common.cSession.DealerCode).Tables("tblSaleOrder")
            Me.dOriginalSaleOrderInvoiceBalance = Me.dtOldSaleOrder.Rows(0)("OutStandingAmount")
            ' The customer is loaded only when the original order has a CustomerID. Session
            ' credentials are set on the shared service proxy before the CustomerList call is
            ' made.
            If Me.dtOldSaleOrder Is Nothing = False AndAlso Not IsDBNull(Me.dtOldSaleOrder.Rows(0)("CustomerID")) Then
                Dim Authentication As New Calritro.View.Common.ws.cSalestarAuthentication
                Authentication.UserName = Calritro.View.Common.cSession.UserName
                Authentication.Password = Calritro.View.Common.cSession.Password
                Calritro.View.Common.Common.oWS.cSalestarAuthenticationValue = Authentication
                Dim dt As DataTable
                dt = Calritro.View.Common.Common.oWS.CustomerList(Me.dtOldSaleOrder.Rows(0)("CustomerID"), Calritro.View.Common.cSession.DealerCode).Tables("tblCustomer")
                If dt Is Nothing = False AndAlso dt.Rows.Count > 0 Then
                    ' Only the first customer row is used, and SetCustomer is called after
                    ' SaleCustomer is assigned so that it sees this customer.
                    Me.SaleCustomer = dt.Rows(0)
                    Me.SetCustomer()
                End If
            End If
        End If
        Me.EditGridColumnStyle(True)
        bSaleReturn = True

        ' bIsConnection is raised whenever exchange components exist, before any item is added. It
        ' is switched off and on again later around the exchange sale products.
        If Not dtComponentExchangeSale Is Nothing AndAlso dtComponentExchangeSale.Rows.Count > 0 Then
            bIsConnection = True
        End If

        ' Exchange components are stamped as active, quantity 1 and activated now, then copied
        ' into the form's component table. ImportRow copies the row, so these edits also stay on
        ' the source rows that later loops read.
        For Each rowConnComp As DataRow In If(dtComponentExchangeSale Is Nothing, New DataRow() {}, dtComponentExchangeSale.Rows.Cast(Of DataRow)())
            rowConnComp("ActivatedDate") = Date.Now
            rowConnComp("Quantity") = 1
            rowConnComp("bActive") = 1
            Me.dtConnectionComponent.ImportRow(rowConnComp)

        Next
        ' Each returned item row is copied column by column using the form table's columns, so
        ' every column of dtSaleOrderItem must also exist in the returned item table or the
        ' indexer throws. The copies keep the old SaleOrderDetailID until the first pass below
        ' re-points them.
        For Each rowItem As DataRow In dtSaleorderItemReturns.Rows
            Dim newRowItemRows As DataRow = dtSaleOrderItem.NewRow
            For Each column As DataColumn In dtSaleOrderItem.Columns
                newRowItemRows(column.ColumnName) = rowItem(column.ColumnName)
            Next
            Me.dtSaleOrderItem.Rows.Add(newRowItemRows)
        Next

        ' Any exception from the steps below is passed on to the caller. Nothing is rolled back,
        ' so rows already added stay in the form tables.
        Try
            ' For exchangeSale
            dtSaleOrder.Rows(0)("SaleOrderTypeID") = 2 ' exchange sale
            'For Return Sale
            Me.dtSaleOrderDetailReturn = dtSaleOrderDetailReturns
            ' one new Record
            For Each rowDetailReturn As DataRow In dtSaleOrderDetailReturns.Rows

                ' Promotion values are refreshed from the current row before its AddItem call. A
                ' DBNull becomes 0, and a missing column sets Nothing, which is the type's
                ' default.
                If dtSaleOrderDetailReturns.Columns.Contains("PromotionID") Then
                    Me.PromotionID = CType(IIf(IsDBNull(rowDetailReturn("PromotionID")), 0, rowDetailReturn("PromotionID")), Integer)
                Else
                    Me.PromotionID = Nothing
                End If
                If dtSaleOrderDetailReturns.Columns.Contains("PromotionDiscount") Then
                    Me.PromotionDiscount = CType(IIf(IsDBNull(rowDetailReturn("PromotionDiscount")), 0, rowDetailReturn("PromotionDiscount")), Decimal)
                Else
                    Me.PromotionDiscount = Nothing
                End If

                ' The first pass handles only non-connectable lines; connectable lines are handled
                ' by the next loop.
                If Not rowDetailReturn("bIsConnectable") Then
                    ' All branches pass the same returned quantity, pricing, restocking fee, tax,
                    ' reason and cost values; only the trackable item ID differs.
                    If IsDBNull(rowDetailReturn("IsTrackable")) OrElse rowDetailReturn("IsTrackable") = 0 Then ' the data for trackable item receipt should get from tblSaleOrderDetail
                        Me.AddItem(New Integer() {rowDetailReturn("ProductID")}.ToArray, True, 0, rowDetailReturn("Quantity"), False, rowDetailReturn("DiscountAmount"), rowDetailReturn("RestockingFee"), rowDetailReturn("SellingPrice"), rowDetailReturn("TotalTax"), 0, rowDetailReturn("ReturnReasonID"), rowDetailReturn("ReturnComment"), False, rowDetailReturn("CostPrice"), False, False, rowDetailReturn("DealerPrice"), 0, False)
                    Else
                        ' A trackable line uses the TrackableItemID of the first returned item
                        ' under the same detail ID. If no such item exists, it falls back to 0,
                        ' like a non-trackable line.
                        If dtSaleorderItemReturns Is Nothing = False AndAlso dtSaleorderItemReturns.Rows.Count > 0 Then
                            Dim dv As DataRow() = dtSaleorderItemReturns.Select("SaleOrderDetailID=" & rowDetailReturn("SaleOrderDetailID"))
                            If dv.Length > 0 Then
                                Me.AddItem(New Integer() {rowDetailReturn("ProductID")}.ToArray, True, dv(0)("TrackableItemID"), rowDetailReturn("Quantity"), False, rowDetailReturn("DiscountAmount"), rowDetailReturn("RestockingFee"), rowDetailReturn("SellingPrice"), rowDetailReturn("TotalTax"), 0, rowDetailReturn("ReturnReasonID"), rowDetailReturn("ReturnComment"), False, rowDetailReturn("CostPrice"), False, False, rowDetailReturn("DealerPrice"), 0, False)
                            Else
                                Me.AddItem(New Integer() {rowDetailReturn("ProductID")}.ToArray, True, 0, rowDetailReturn("Quantity"), False, rowDetailReturn("DiscountAmount"), rowDetailReturn("RestockingFee"), rowDetailReturn("SellingPrice"), rowDetailReturn("TotalTax"), 0, rowDetailReturn("ReturnReasonID"), rowDetailReturn("ReturnComment"), False, rowDetailReturn("CostPrice"), False, False, rowDetailReturn("DealerPrice"), 0, False)
                            End If
                        Else
                            Me.AddItem(New Integer() {rowDetailReturn("ProductID")}.ToArray, True, 0, rowDetailReturn("Quantity"), False, rowDetailReturn("DiscountAmount"), rowDetailReturn("RestockingFee"), rowDetailReturn("SellingPrice"), rowDetailReturn("TotalTax"), 0, rowDetailReturn("ReturnReasonID"), rowDetailReturn("ReturnComment"), False, rowDetailReturn("CostPrice"), False, False, rowDetailReturn("DealerPrice"), 0, False)
                        End If
                    End If
                    ' After AddItem, the form's non-connectable detail row for this product is
                    ' linked to the returned detail row through ExistingSaleOrderDetailID, and its
                    ' commission and product type are copied. Only the first matching row is
                    ' considered, and only while it is still unlinked, so a later return line for
                    ' the same product leaves it unchanged.
                    Dim dv1 As DataRow() = Me.dtSaleOrderDetail.Select("ProductID=" & rowDetailReturn("ProductID") & " and bIsConnectable=False")
                    If IsDBNull(dv1(0)("ExistingSaleOrderDetailID")) Then
                        If dv1.Length > 0 Then
                            dv1(0).Item("ExistingSaleOrderDetailID") = rowDetailReturn("SaleOrderDetailID")
                            dv1(0).Item("StaffCommission") = rowDetailReturn("StaffCommission")
                            dv1(0).Item("ProductTypeID") = rowDetailReturn("ProductTypeID")
                        End If
                    End If

                    ' Item rows copied earlier still carry the returned detail ID. They are
                    ' re-pointed to the SaleOrderDetailID of the form detail row found above, so
                    ' each item follows its product's new line.
                    Dim dv2 As DataRow() = Me.dtSaleOrderItem.Select("SaleOrderDetailID=" & rowDetailReturn("SaleOrderDetailID"))
                    For Each r As DataRow In dv2
                        r("SaleOrderDetailID") = dv1(0)("SaleOrderDetailID")
                    Next
                End If

            Next
            ' all old recored 
            For Each rowDetailReturn As DataRow In dtSaleOrderDetailReturns.Rows
                If dtSaleOrderDetailReturns.Columns.Contains("PromotionID") Then
                    Me.PromotionID = CType(IIf(IsDBNull(rowDetailReturn("PromotionID")), 0, rowDetailReturn("PromotionID")), Integer)
                Else
                    Me.PromotionID = Nothing
                End If
                If dtSaleOrderDetailReturns.Columns.Contains("PromotionDiscount") Then
                    Me.PromotionDiscount = CType(IIf(IsDBNull(rowDetailReturn("PromotionDiscount")), 0, rowDetailReturn("PromotionDiscount")), Decimal)
                Else
                    Me.PromotionDiscount = Nothing
                End If


                ' The second pass handles connectable lines one component at a time. Each
                ' component is added with quantity 1, the connection flag set and its own
                ' ConnectionComponentID.
                If rowDetailReturn("bIsConnectable") Then
                    If IsDBNull(rowDetailReturn("IsTrackable")) OrElse rowDetailReturn("IsTrackable") = 0 Then ' the data for trackable item receipt should get from tblSaleOrderDetail
                        Dim rowsReturnComponent() As DataRow = dtConnectionComponentReturn.Select("SaleOrderDetailID=" & rowDetailReturn("SaleOrderDetailID"))
                        For Each rowReturnComponent As DataRow In rowsReturnComponent
                            ' A component named as ExistingComponentID by an exchange component is
                            ' being swapped rather than returned outright. It is skipped here and
                            ' added by the deactivation loop instead.
                            Dim dr As DataRow() = If(dtComponentExchangeSale Is Nothing, New DataRow() {}, dtComponentExchangeSale.Select("ExistingComponentID=" & rowReturnComponent("ConnectionComponentID")))
                            If dr.Length = 0 Then
                                Me.AddItem(New Integer() {rowDetailReturn("ProductID")}.ToArray, True, 0, 1, True, rowDetailReturn("DiscountAmount"), rowDetailReturn("RestockingFee"), rowDetailReturn("SellingPrice"), rowDetailReturn("TotalTax"), rowReturnComponent("ConnectionComponentID"), rowDetailReturn("ReturnReasonID"), rowDetailReturn("ReturnComment"), False, rowDetailReturn("CostPrice"), False, False, rowDetailReturn("DealerPrice"), 0, False)
                                Dim dv As DataRow() = Me.dtSaleOrderDetail.Select("ProductID=" & rowDetailReturn("ProductID") & " and bIsConnectable=True")
                                If IsDBNull(dv(0)("ExistingSaleOrderDetailID")) Then
                                    If dv.Length > 0 Then
                                        dv(0).Item("ExistingSaleOrderDetailID") = rowDetailReturn("SaleOrderDetailID")
                                        dv(0).Item("StaffCommission") = rowDetailReturn("StaffCommission")
                                        dv(0).Item("ProductTypeID") = rowDetailReturn("ProductTypeID")
                                    End If
                                End If
                            End If
                        Next
                    Else
                        Dim rowsDetail As DataRow() = dtConnectionComponentReturn.Select("SaleOrderDetailID=" & rowDetailReturn("SaleOrderDetailID"))
                        For Each rowReturnComponentTrack As DataRow In rowsDetail
                            Dim dr As DataRow() = If(dtComponentExchangeSale Is Nothing, New DataRow() {}, dtComponentExchangeSale.Select("ExistingComponentID=" & rowReturnComponentTrack("ConnectionComponentID")))
                            If dr.Length = 0 Then
                                ' For a trackable component, each returned item with the same
                                ' TrackableItemID is first registered through AddTrackableItem,
                                ' then added as a line carrying that ID.
                                Dim rowTrackableItem As DataRow() = dtSaleorderItemReturns.Select("TrackableItemID=" & rowReturnComponentTrack("TrackableItemID"))
                                For Each trackable As DataRow In rowTrackableItem
                                    Me.AddTrackableItem(New Integer() {trackable("TrackableItemID")}.ToArray, True, False)
                                    Me.AddItem(New Integer() {rowDetailReturn("ProductID")}.ToArray, True, trackable("TrackableItemID"), 1, True, rowDetailReturn("DiscountAmount"), rowDetailReturn("RestockingFee"), rowDetailReturn("SellingPrice"), rowDetailReturn("TotalTax"), rowReturnComponentTrack("ConnectionComponentID"), rowDetailReturn("ReturnReasonID"), rowDetailReturn("ReturnComment"), False, rowDetailReturn("CostPrice"), False, False, rowDetailReturn("DealerPrice"), 0, False)
                                    Dim dv1 As DataRow() = Me.dtSaleOrderDetail.Select("ProductID=" & rowDetailReturn("ProductID") & " and bIsConnectable=True")
                                    If IsDBNull(dv1(0)("ExistingSaleOrderDetailID")) Then
                                        If dv1.Length > 0 Then
                                            dv1(0).Item("ExistingSaleOrderDetailID") = rowDetailReturn("SaleOrderDetailID")
                                            dv1(0).Item("StaffCommission") = rowDetailReturn("StaffCommission")
                                            dv1(0).Item("ProductTypeID") = rowDetailReturn("ProductTypeID")
                                        End If
                                    End If

                                Next
                            End If
                        Next
                    End If
                End If
            Next
            ' first, deactivate the old component
            For Each rowTempSaleOrderDetail As DataRow In If(dtComponentExchangeSale Is Nothing, New DataRow() {}, dtComponentExchangeSale.Rows.Cast(Of DataRow)())
                ' Each exchange component points at the component it replaces through
                ' ExistingComponentID, and that original is looked up in the form's component
                ' table.
                Dim drs As DataRow() = Me.dtConnectionComponent.Select("ConnectionComponentID=" & rowTempSaleOrderDetail("ExistingComponentID"))

                For Each drConnComp As DataRow In drs
                    drConnComp("bActive") = False
                    drConnComp("DisconnectedDate") = Date.Now
                    ' The selected sale person is recorded when one is set (non-zero); otherwise
                    ' the logged-in employee is recorded.
                    drConnComp("UpdatedEmployeeID") = IIf(iSalePersonID = 0, Calritro.View.Common.cSession.LogedInEmployeeID, iSalePersonID)
                    'To add non trackable item to dgInventoryReturn Grid
                    If IsDBNull(drConnComp("TrackableItemID")) Then 'non trackable
                        ' Pricing, reason and cost come from the return detail row that owns the
                        ' old component, while product, quantity and component ID come from the
                        ' component itself.
                        Dim drNew As DataRow() = dtSaleOrderDetailReturns.Select("SaleOrderDetailID=" & drConnComp("SaleOrderDetailID"))
                        For Each drReturn As DataRow In drNew
                            Me.AddItem(New Integer() {drConnComp("ProductID")}.ToArray, True, 0, drConnComp("Quantity"), True, drReturn("DiscountAmount"), drReturn("RestockingFee"), drReturn("SellingPrice"), drReturn("TotalTax"), drConnComp("ConnectionComponentID"), drReturn("ReturnReasonID"), drReturn("ReturnComment"), False, drReturn("CostPrice"), False, False, drReturn("DealerPrice"), 0, False)
                        Next
                    Else 'trackable
                        Dim drNew As DataRow() = dtSaleOrderDetailReturns.Select("SaleOrderDetailID=" & drConnComp("SaleOrderDetailID"))
                        For Each drReturn As DataRow In drNew
                            Me.AddItem(New Integer() {drConnComp("ProductID")}.ToArray, True, drConnComp("TrackableItemID"), drConnComp("Quantity"), True, drReturn("DiscountAmount"), drReturn("RestockingFee"), drReturn("SellingPrice"), drReturn("TotalTax"), drConnComp("ConnectionComponentID"), drReturn("ReturnReasonID"), drReturn("ReturnComment"), False, drReturn("CostPrice"), False, False, drReturn("DealerPrice"), 0, False)
                        Next
                    End If

                    ' Unlike the earlier passes, only ExistingSaleOrderDetailID is set here, using
                    ' the old component's detail ID; commission and product type are left as they
                    ' are.
                    Dim dv1 As DataRow() = Me.dtSaleOrderDetail.Select("ProductID=" & drConnComp("ProductID") & " and bIsConnectable=True")
                    If dv1.Length > 0 AndAlso IsDBNull(dv1(0)("ExistingSaleOrderDetailID")) Then
                        If dv1.Length > 0 Then
                            dv1(0).Item("ExistingSaleOrderDetailID") = drConnComp("SaleOrderDetailID")
                        End If
                    End If
                Next
            Next
            'Textboxes will contains previous values. This will avoid wrong net and profit calculations
            bIsConnection = False
            ' An exchange sale product is added only when its SaleOrderDetailID matches a
            ' non-connectable returned detail row. Each line carries quantity 1, zero price,
            ' discount, tax and cost, and its ExistingSaleOrderDetailID (0 when null) as the
            ' second-to-last argument. The second AddItem argument is False here, where every
            ' return-side call passes True.
            For Each rowNonConnect As DataRow In If(dtSaleOrderDetailExchangeSale Is Nothing, New DataRow() {}, dtSaleOrderDetailExchangeSale.Rows.Cast(Of DataRow)())
                Dim dv As DataRow() = dtSaleOrderDetailReturns.Select("SaleOrderDetailID=" & rowNonConnect("SaleOrderDetailID"))
                For Each rowExcSale As DataRow In dv
                    If Not rowExcSale("bIsConnectable") Then
                        If IsDBNull(rowNonConnect("IsTrackable")) OrElse rowNonConnect("IsTrackable") = 0 Then ' the data for trackable item receipt should get from tblSaleOrderDetail
                            Me.AddItem(New Integer() {rowNonConnect("ProductID")}.ToArray, False, 0, 1, False, 0, 0, 0, 0, 0, Nothing, Nothing, False, 0, False, False, 0, IIf(IsDBNull(rowNonConnect("ExistingSaleOrderDetailID")), 0, rowNonConnect("ExistingSaleOrderDetailID")), False)
                        Else


                            ' Each exchange item under this detail is registered as a trackable
                            ' item before its line is added, giving one line per item.
                            Dim dr As DataRow() = dtSaleOrderItemExchangeSale.Select("SaleOrderDetailID=" & rowNonConnect("SaleOrderDetailID"))
                            For Each row As DataRow In dr
                                Me.AddTrackableItem(New Integer() {row("TrackableItemID")}.ToArray, False, False)
                                Me.AddItem(New Integer() {rowNonConnect("ProductID")}.ToArray, False, row("TrackableItemID"), 1, False, 0, 0, 0, 0, 0, Nothing, Nothing, False, 0, False, False, 0, IIf(IsDBNull(rowNonConnect("ExistingSaleOrderDetailID")), 0, rowNonConnect("ExistingSaleOrderDetailID")), False)
                            Next
                        End If
                    End If
                Next
            Next

            ' bIsConnection is switched back on so that the exchange components below are added
            ' with it set.
            bIsConnection = True

            ' Every exchange component is added as a quantity-1 line with the connection flag set.
            ' In the position where product lines pass ExistingSaleOrderDetailID, it passes
            ' ReturnOrderDetailID (0 when null).
            For Each rowNonConnect As DataRow In If(dtComponentExchangeSale Is Nothing, New DataRow() {}, dtComponentExchangeSale.Rows.Cast(Of DataRow)())
                If IsDBNull(rowNonConnect("TrackableItemID")) Then 'Non-trackable
                    Me.AddItem(New Integer() {rowNonConnect("ProductID")}.ToArray, False, 0, 1, True, 0, 0, 0, 0, 0, Nothing, Nothing, False, 0, False, False, 0, IIf(IsDBNull(rowNonConnect("ReturnOrderDetailID")), 0, rowNonConnect("ReturnOrderDetailID")), False)
                Else ' trackable item
                    Me.AddTrackableItem(New Integer() {rowNonConnect("TrackableItemID")}.ToArray, False, False)
                    Me.AddItem(New Integer() {rowNonConnect("ProductID")}.ToArray, False, rowNonConnect("TrackableItemID"), 1, True, 0, 0, 0, 0, 0, Nothing, Nothing, False, 0, False, False, 0, IIf(IsDBNull(rowNonConnect("ReturnOrderDetailID")), 0, rowNonConnect("ReturnOrderDetailID")), False)
                End If
            Next

            ' Cash-back and commission adjustment, totals, gross profit and average cost are
            ' recomputed only when an exchange component table was supplied.
            If Not dtComponentExchangeSale Is Nothing Then
                ExchangePriceCommissionCashBack(dtComponentExchangeSale)
                CalculateTotal()
                CalculateGP()
                InitializeAverageCost()
            End If
            ' The button states change only when dvSOD holds at least one row.
            If dvSOD.Count > 0 Then
                ChangeButtonState(False, True, True, True)
            End If
            ' A negative total labels the print option Credit Note, and zero or positive labels it
            ' Invoice; for example, -25.00 gives Credit Note and 0 gives Invoice. A non-numeric
            ' total leaves the label unchanged.
            If IsNumeric(txtMainTotal.Text) Then
                If CDec(txtMainTotal.Text) < 0 Then
                    chkPrintInvoice.Text = "Credit Note"
                Else
                    chkPrintInvoice.Text = "Invoice"
                End If
            End If
            ' The invoice and receipt check boxes are refreshed only after the label above has
            ' been set.
            InvoiceCheckBox()
            ReceiptCheckBox()
        Catch ex As Exception
            ' Throw ex rethrows the same exception object, but its stack trace restarts at this
            ' line.
            Throw ex
        End Try
    End Function
End Class
