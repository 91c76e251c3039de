' Loads a sale return, with an optional exchange, into the retail form as a return order. The one
' method fetches the original order and customer through the web service, copies the returned
' equipment rows and exchange components into the form's shared tables, and then feeds the
' returned and exchanged lines through AddItem and AddTrackableItem. It depends on form-level
' state (dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, bSaleReturn, bIsConnection) already
' existing, and it links each new detail row back to its original line through
' ExistingSaleOrderDetailID. Totals, buttons and the invoice and receipt check boxes are refreshed
' at the end. With Option Compare Text, string comparisons in this file ignore case.
Option Compare Text
Imports callarel.CalritroDAO
Imports Calritro.View.Common.Common
Imports Calritro.View.Common
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.ws
Imports Calritro.View
Imports Calritro.View.UserControls
Imports Calritro.ReportObjects
Imports Calritro.View.Presenter
Imports callarel.CalritroDAO.CalritroDAO
Imports System.globalization
Imports Calritro.View.cDataBaseUpdate
Imports Calritro.cardtransaction.cardtransaction
Imports Calritro.Barcode
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Rebar
Imports Calritro.PDFGenarator
Imports System.Net.Mail
Imports BarTender
Imports System.Drawing.Printing



Partial Public Class frmRetailNew
    Inherits frmBase

    ''' <summary>
    ''' dsReturn must hold tblSaleOrderDetail, tblSaleOrderItem and tblConnectionComponent, with at
    ''' least one detail row, because row 0 of the detail table is read for the tax rate.
    ''' dsConnection supplies the connection and its components. When dsExchange is Nothing, each
    ''' exchange step loops over an empty row collection and adds nothing.
    ''' </summary>
    Public Function SaleReturnForManuallyAddedTariff(ByVal dsReturn As DataSet, ByVal dsConnection As DataSet, Optional ByVal dsExchange As DataSet = Nothing, Optional ByVal dtExchnageTrackableNumberItem As DataTable = Nothing)
        Dim dtReturnDetail As DataTable = dsReturn.Tables("tblSaleOrderDetail")
        Dim dtReturnItem As DataTable = dsReturn.Tables("tblSaleOrderItem")
        Dim dtReturnComponent As DataTable = dsReturn.Tables("tblConnectionComponent")
        Dim dtExchangeDetail As DataTable = If(dsExchange Is Nothing, Nothing, dsExchange.Tables("tblSaleOrderDetail"))
        Dim dtExchangeEquipment As DataTable = If(dsExchange Is Nothing, Nothing, dsExchange.Tables("tblSaleOrderItem"))
        Dim dtExchangeComponent As DataTable = If(dsExchange Is Nothing, Nothing, dsExchange.Tables("tblConnectionComponent"))
        ' Setting 113 is read into bUseOriginalTaxRate only when that row exists. Otherwise the
        ' flag keeps whatever value the form already had.
        If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=113").Length > 0 Then bUseOriginalTaxRate = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=113")(0).Item("Value")
        ' Only the first returned detail row's TaxRate is kept, whatever the other rows hold.
        dOriginalTaxRate = dsReturn.Tables("tblSaleOrderDetail").Rows(0).Item("TaxRate")
        ' These assignments point the form's connection tables at the tables in dsConnection, so
        ' the component loops below change those rows directly.
        dtConnectionComponent = dsConnection.Tables("tblConnectionComponent")
        dtConnection = dsConnection.Tables("tblConnection")

        ' Stored on the form as given; this method does not read it again.
        dtExchangeTrackableItem = dtExchnageTrackableNumberItem

        If dtReturnDetail.Rows.Count > 0 Then
            Dim iOrginalSaleOrderID As Integer = dtReturnDetail.Rows(0).Item("SaleOrderID")
            iOriginalSaleOrderIDForReturnSale = iOrginalSaleOrderID
            ' The original order is fetched by ID and dealer code, and its OutStandingAmount is
            ' kept as the balance of the original invoice.
            dtOldSaleOrder = Calritro.View.Common.Common.oWS.SaleOrderList(iOrginalSaleOrderID, cSession.DealerCode).Tables("tblSaleOrder")
            dOriginalSaleOrderInvoiceBalance = CDec(dtOldSaleOrder.Rows(0).Item("OutStandingAmount"))
            If Not dtOldSaleOrder Is Nothing AndAlso Not IsDBNull(dtOldSaleOrder.Rows(0).Item("CustomerID")) Then
                ' Session credentials are set on the shared web-service object before
                ' CustomerList, so that call carries the logged-in user's authentication.
                Calritro.View.Common.Common.oWS.cCalritroAuthenticationValue = New Calritro.View.Common.ws.cCalritroAuthentication With {.UserName = Calritro.View.Common.cSession.UserName, .Password = Calritro.View.Common.cSession.Password}
                Dim dtSelectedSaleCustomer As DataTable = Calritro.View.Common.Common.oWS.CustomerList(dtOldSaleOrder.Rows(0).Item("CustomerID"), cSession.DealerCode).Tables("tblCustomer")
                If Not dtSelectedSaleCustomer Is Nothing AndAlso dtSelectedSaleCustomer.Rows.Count > 0 Then
                    drSaleCustomer = dtSelectedSaleCustomer.Rows(0)
                    ' SetCustomer runs only after drSaleCustomer holds the original customer's
                    ' row. When the order has no CustomerID or the lookup returns no rows, the
                    ' form's customer is left as it was.
                    SetCustomer()
                End If
            End If
        End If

        ' The grid style and bSaleReturn are set before any AddItem call below. bIsConnection is
        ' raised only when exchange components exist.
        EditGridColumnStyle(True)
        bSaleReturn = True
        If Not dtExchangeComponent Is Nothing AndAlso dtExchangeComponent.Rows.Count > 0 Then
            bIsConnection = True
        End If

        ' Each exchange component is stamped as activated now, with quantity 1 and active, and is
        ' then imported into dtConnectionComponent. The stamps are written to the exchange rows
        ' themselves, so the later exchange loops see the same values. When dsExchange is Nothing,
        ' a new empty table's rows make this loop do nothing.
        For Each drConnectionComponent As DataRow In If(dtExchangeComponent Is Nothing, New DataTable().Rows, dtExchangeComponent.Rows)

            drConnectionComponent.Item("ActivatedDate") = Date.Now
            drConnectionComponent.Item("Quantity") = 1

            drConnectionComponent.Item("bActive") = 1
            dtConnectionComponent.ImportRow(drConnectionComponent)

        Next


        For Each drSaleOrderEquipment As DataRow In dtReturnItem.Rows
            Dim drNewSaleOrderItem As DataRow = dtSaleOrderItem.NewRow
            ' Values are copied by the target table's column names, so every column of
            ' dtSaleOrderItem must also exist in the return item table or the indexer throws. The
            ' copied rows keep their original SaleOrderDetailID until they are re-pointed further
            ' down.
            For Each coloumn As DataColumn In dtSaleOrderItem.Columns
                drNewSaleOrderItem(coloumn.ColumnName) = drSaleOrderEquipment(coloumn.ColumnName)
            Next
            dtSaleOrderItem.Rows.Add(drNewSaleOrderItem)
        Next

        Try
            ' The order type is set to 2 before any line is added. The returned detail table is
            ' kept by reference for later use.
            dtSaleOrder.Rows(0).Item("SaleOrderTypeID") = 2
            dtSaleOrderDetailReturn = dtReturnDetail

            ' First pass: non-connectable returned lines. A trackable line uses the
            ' TrackableItemID of the first returned item row with the same SaleOrderDetailID. With
            ' no item rows or no match, it falls back to 0, which is the same call as for a
            ' non-trackable line.
            For Each drSaleOrderDetail As DataRow In dtReturnDetail.Rows
                If Not drSaleOrderDetail.Item("bIsConnectable") Then

                    If IsDBNull(drSaleOrderDetail.Item("IsTrackable")) OrElse drSaleOrderDetail.Item("IsTrackable") = 0 Then
                        AddItem(New Integer() {drSaleOrderDetail.Item("ProductID")}, True, 0, drSaleOrderDetail.Item("Quantity"), False, drSaleOrderDetail.Item("DiscountAmount"), drSaleOrderDetail.Item("RestockingFee"), drSaleOrderDetail.Item("SellingPrice"), drSaleOrderDetail.Item("TotalTax"), 0, drSaleOrderDetail.Item("ReturnReasonID"), drSaleOrderDetail.Item("ReturnComment"), False, drSaleOrderDetail.Item("CostPrice"), False, False, drSaleOrderDetail.Item("DealerPrice"), 0, False)
                    Else
                        If Not dtReturnItem Is Nothing AndAlso dtReturnItem.Rows.Count > 0 Then
                            Dim dr As DataRow()
                            dr = dtReturnItem.Select("SaleOrderDetailID=" & drSaleOrderDetail.Item("SaleOrderDetailID"))
                            If dr.Length > 0 Then
                                AddItem(New Integer() {drSaleOrderDetail.Item("ProductID")}, True, dr(0).Item("TrackableItemID"), drSaleOrderDetail.Item("Quantity"), False, drSaleOrderDetail.Item("DiscountAmount"), drSaleOrderDetail.Item("RestockingFee"), drSaleOrderDetail.Item("SellingPrice"), drSaleOrderDetail.Item("TotalTax"), 0, drSaleOrderDetail.Item("ReturnReasonID"), drSaleOrderDetail.Item("ReturnComment"), False, drSaleOrderDetail.Item("CostPrice"), False, False, drSaleOrderDetail.Item("DealerPrice"), 0, False)
                            Else
                                AddItem(New Integer() {drSaleOrderDetail.Item("ProductID")}, True, 0, drSaleOrderDetail.Item("Quantity"), False, drSaleOrderDetail.Item("DiscountAmount"), drSaleOrderDetail.Item("RestockingFee"), drSaleOrderDetail.Item("SellingPrice"), drSaleOrderDetail.Item("TotalTax"), 0, drSaleOrderDetail.Item("ReturnReasonID"), drSaleOrderDetail.Item("ReturnComment"), False, drSaleOrderDetail.Item("CostPrice"), False, False, drSaleOrderDetail.Item("DealerPrice"), 0, False)
                            End If
                        Else
                            AddItem(New Integer() {drSaleOrderDetail.Item("ProductID")}, True, 0, drSaleOrderDetail.Item("Quantity"), False, drSaleOrderDetail.Item("DiscountAmount"), drSaleOrderDetail.Item("RestockingFee"), drSaleOrderDetail.Item("SellingPrice"), drSaleOrderDetail.Item("TotalTax"), 0, drSaleOrderDetail.Item("ReturnReasonID"), drSaleOrderDetail.Item("ReturnComment"), False, drSaleOrderDetail.Item("CostPrice"), False, False, drSaleOrderDetail.Item("DealerPrice"), 0, False)
                        End If
                    End If
                    ' The form's own row for the product is found by ProductID with bIsConnectable
                    ' False. Its link, commission and product type are written only while
                    ' ExistingSaleOrderDetailID is still null. For example, if the row Select
                    ' returns first was already linked to detail 501, a later returned line for
                    ' the same product with detail 502 leaves it at 501.
                    Dim drMainSaleOrderDetail As DataRow() = dtSaleOrderDetail.Select("ProductID=" & drSaleOrderDetail.Item("ProductID") & " and bIsConnectable=False")
                    If IsDBNull(drMainSaleOrderDetail(0).Item("ExistingSaleOrderDetailID")) Then
                        If drMainSaleOrderDetail.Length > 0 Then
                            drMainSaleOrderDetail(0).Item("ExistingSaleOrderDetailID") = drSaleOrderDetail.Item("SaleOrderDetailID")
                            drMainSaleOrderDetail(0).Item("StaffCommission") = drSaleOrderDetail.Item("StaffCommission")
                            drMainSaleOrderDetail(0).Item("ProductTypeID") = drSaleOrderDetail.Item("ProductTypeID")
                        End If
                    End If
                    ' Item rows copied above still carry the original detail ID, so they are moved
                    ' to the form's detail row and the equipment follows the new line. For
                    ' example, items copied with SaleOrderDetailID 501 end up under the
                    ' SaleOrderDetailID held by the form's row for that product.
                    Dim drSaleOrderItem As DataRow() = dtSaleOrderItem.Select("SaleOrderDetailID=" & drSaleOrderDetail.Item("SaleOrderDetailID"))
                    For Each drItem As DataRow In drSaleOrderItem
                        drItem.Item("SaleOrderDetailID") = drMainSaleOrderDetail(0).Item("SaleOrderDetailID")
                    Next
                End If
            Next

            ' Second pass: connectable returned lines are added per component rather than per
            ' detail row, each with quantity 1 and the component's ConnectionComponentID. A
            ' component that an exchange component replaces (matched through its
            ' ExistingComponentID) is skipped here, because the third pass returns it instead.
            For Each drReturnSaleOrderDetail As DataRow In dtReturnDetail.Rows
                If CBool(drReturnSaleOrderDetail.Item("bIsConnectable")) Then
                    If IsDBNull(drReturnSaleOrderDetail.Item("IsTrackable")) OrElse drReturnSaleOrderDetail.Item("IsTrackable") = 0 Then
                        If Not IsDBNull(drReturnSaleOrderDetail.Item("SaleOrderDetailID")) Then
                            Dim drSaleOrderComponent As DataRow() = dtReturnComponent.Select("SaleOrderDetailID=" & drReturnSaleOrderDetail.Item("SaleOrderDetailID"))
                            For Each drComponent As DataRow In drSaleOrderComponent
                                ' A null bManuallyRemoved or bActive counts as False, so a
                                ' component is returned only when it is active and not manually
                                ' removed. For example, bActive null means skipped, while bActive
                                ' True with bManuallyRemoved null means returned.
                                If Not IIf(IsDBNull(drComponent.Item("bManuallyRemoved")), False, drComponent.Item("bManuallyRemoved")) AndAlso IIf(IsDBNull(drComponent.Item("bActive")), False, drComponent.Item("bActive")) = True Then
                                    Dim dr As DataRow() = If(dtExchangeComponent Is Nothing, New DataRow() {}, dtExchangeComponent.Select("ExistingComponentID=" & drComponent.Item("ConnectionComponentID")))
                                    If dr.Length = 0 Then
                                        AddItem(New Integer() {drReturnSaleOrderDetail.Item("ProductID")}, True, 0, 1, True, drReturnSaleOrderDetail.Item("DiscountAmount"), drReturnSaleOrderDetail.Item("RestockingFee"), drReturnSaleOrderDetail.Item("SellingPrice"), drReturnSaleOrderDetail.Item("TotalTax"), drComponent.Item("ConnectionComponentID"), drReturnSaleOrderDetail.Item("ReturnReasonID"), drReturnSaleOrderDetail.Item("ReturnComment"), False, drReturnSaleOrderDetail.Item("CostPrice"), False, False, drReturnSaleOrderDetail.Item("DealerPrice"), 0, False)
                                        Dim drMainSaleOrderDetail As DataRow() = dtSaleOrderDetail.Select("ProductID=" & drReturnSaleOrderDetail.Item("ProductID") & " and bIsConnectable=True")
                                        If IsDBNull(drMainSaleOrderDetail(0).Item("ExistingSaleOrderDetailID")) Then
                                            If drMainSaleOrderDetail.Length > 0 Then
                                                drMainSaleOrderDetail(0).Item("ExistingSaleOrderDetailID") = drReturnSaleOrderDetail.Item("SaleOrderDetailID")
                                                drMainSaleOrderDetail(0).Item("StaffCommission") = drReturnSaleOrderDetail.Item("StaffCommission")
                                                drMainSaleOrderDetail(0).Item("ProductTypeID") = drReturnSaleOrderDetail.Item("ProductTypeID")
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    Else
                        ' Trackable connectable lines take every component of the detail, with no
                        ' active or manual-removal check. Each component's returned item rows,
                        ' matched by TrackableItemID, are registered with AddTrackableItem before
                        ' AddItem, which is the same order the exchange loops below use.
                        Dim drSaleOrderComponent As DataRow() = dtReturnComponent.Select("SaleOrderDetailID=" & drReturnSaleOrderDetail.Item("SaleOrderDetailID"))
                        For Each drComponent As DataRow In drSaleOrderComponent
                            Dim dr As DataRow() = If(dtExchangeComponent Is Nothing, New DataRow() {}, dtExchangeComponent.Select("ExistingComponentID=" & drComponent.Item("ConnectionComponentID")))
                            If dr.Length = 0 Then
                                Dim ITrackableItem As DataRow() = dtReturnItem.Select("TrackableItemID=" & drComponent.Item("TrackableItemID"))
                                For Each drTrackableItem As DataRow In ITrackableItem
                                    AddTrackableItem(New Integer() {drTrackableItem.Item("TrackableItemID")}, True, False)
                                    AddItem(New Integer() {drReturnSaleOrderDetail.Item("ProductID")}, True, drTrackableItem.Item("TrackableItemID"), 1, True, drReturnSaleOrderDetail.Item("DiscountAmount"), drReturnSaleOrderDetail.Item("RestockingFee"), drReturnSaleOrderDetail.Item("SellingPrice"), drReturnSaleOrderDetail.Item("TotalTax"), drComponent.Item("ConnectionComponentID"), drReturnSaleOrderDetail.Item("ReturnReasonID"), drReturnSaleOrderDetail.Item("ReturnComment"), False, drReturnSaleOrderDetail.Item("CostPrice"), False, False, drReturnSaleOrderDetail.Item("DealerPrice"), 0, False)
                                    Dim drMainSaleOrderDetail As DataRow() = dtSaleOrderDetail.Select("ProductID=" & drReturnSaleOrderDetail.Item("ProductID") & " and bIsConnectable=True")
                                    If IsDBNull(drMainSaleOrderDetail(0).Item("ExistingSaleOrderDetailID")) Then
                                        If drMainSaleOrderDetail.Length > 0 Then
                                            drMainSaleOrderDetail(0).Item("ExistingSaleOrderDetailID") = drReturnSaleOrderDetail.Item("SaleOrderDetailID")
                                            drMainSaleOrderDetail(0).Item("StaffCommission") = drReturnSaleOrderDetail.Item("StaffCommission")
                                            drMainSaleOrderDetail(0).Item("ProductTypeID") = drReturnSaleOrderDetail.Item("ProductTypeID")
                                        End If
                                    End If
                                Next

                            End If

                        Next

                    End If
                End If
            Next

            ' Third pass: each component that an exchange component replaces is looked up in
            ' dtConnectionComponent by ConnectionComponentID. It is then deactivated with the
            ' current time as its disconnection date and stamped with the sale person, or with the
            ' logged-in employee when iSalePersonID is 0. Finally it is added as a returned line
            ' priced from its original detail row.
            For Each drConnectionComponent As DataRow In If(dtExchangeComponent Is Nothing, New DataTable().Rows, dtExchangeComponent.Rows)
                Dim drSaleOrderComponent As DataRow() = dtConnectionComponent.Select("ConnectionComponentID=" & drConnectionComponent.Item("ExistingComponentID"))
                For Each dr As DataRow In drSaleOrderComponent
                    dr.Item("bActive") = False
                    dr.Item("DisconnectedDate") = Date.Now
                    dr.Item("UpdatedEmployeeID") = IIf(iSalePersonID = 0, cSession.LogedInEmployeeID, iSalePersonID)
                    ' A non-trackable component without a SaleOrderDetailID produces no return
                    ' line, although it has already been deactivated above.
                    If IsDBNull(dr.Item("TrackableItemID")) Then
                        If Not IsDBNull(dr.Item("SaleOrderDetailID")) Then
                            Dim drSaleOrderDetailID As DataRow() = dtReturnDetail.Select("SaleOrderDetailID=" & dr.Item("SaleOrderDetailID"))
                            For Each drSaleOrderDetail As DataRow In drSaleOrderDetailID
                                AddItem(New Integer() {dr.Item("ProductID")}, True, 0, dr.Item("Quantity"), True, drSaleOrderDetail.Item("DiscountAmount"), drSaleOrderDetail.Item("RestockingFee"), drSaleOrderDetail.Item("SellingPrice"), drSaleOrderDetail.Item("TotalTax"), dr.Item("ConnectionComponentID"), drSaleOrderDetail.Item("ReturnReasonID"), drSaleOrderDetail.Item("ReturnComment"), False, drSaleOrderDetail.Item("CostPrice"), False, False, drSaleOrderDetail.Item("DealerPrice"), 0, False)
                            Next
                        End If
                    Else
                        Dim drSaleOrderDetailID As DataRow() = dtReturnDetail.Select("SaleOrderDetailID=" & dr.Item("SaleOrderDetailID"))
                        For Each drSaleOrderDetail As DataRow In drSaleOrderDetailID
                            AddItem(New Integer() {dr.Item("ProductID")}, True, dr.Item("TrackableItemID"), dr.Item("Quantity"), True, drSaleOrderDetail.Item("DiscountAmount"), drSaleOrderDetail.Item("RestockingFee"), drSaleOrderDetail.Item("SellingPrice"), drSaleOrderDetail.Item("TotalTax"), dr.Item("ConnectionComponentID"), drSaleOrderDetail.Item("ReturnReasonID"), drSaleOrderDetail.Item("ReturnComment"), False, drSaleOrderDetail.Item("CostPrice"), False, False, drSaleOrderDetail.Item("DealerPrice"), 0, False)
                        Next
                    End If
                    ' As in the earlier passes, the connectable detail row for the product is
                    ' linked only if it has no ExistingSaleOrderDetailID yet. Here the link is the
                    ' component's own SaleOrderDetailID, and commission and product type are not
                    ' copied.
                    Dim drRow As DataRow() = dtSaleOrderDetail.Select("ProductID=" & dr.Item("ProductID") & " and bIsConnectable=True")
                    If drRow.Length > 0 Then
                        If IsDBNull(drRow(0).Item("ExistingSaleOrderDetailID")) Then
                            drRow(0).Item("ExistingSaleOrderDetailID") = dr.Item("SaleOrderDetailID")
                        End If
                    End If
                Next
            Next

            ' Fourth pass, with bIsConnection False: exchange equipment lines are added as new
            ' sale lines (second argument False) with zero prices and discounts. Each carries its
            ' ExistingSaleOrderDetailID, or 0 when that is null. Only exchange detail rows whose
            ' SaleOrderDetailID matches a non-connectable returned detail row are added.
            bIsConnection = False
            For Each drSaleOrderEquipmnetDetail As DataRow In If(dtExchangeDetail Is Nothing, New DataTable().Rows, dtExchangeDetail.Rows)
                Dim drSaleOrderDetail As DataRow() = dtReturnDetail.Select("SaleOrderDetailID=" & drSaleOrderEquipmnetDetail.Item("SaleOrderDetailID"))
                For Each dr As DataRow In drSaleOrderDetail
                    If Not dr.Item("bIsConnectable") Then
                        If IsDBNull(drSaleOrderEquipmnetDetail.Item("IsTrackable")) OrElse drSaleOrderEquipmnetDetail.Item("IsTrackable") = 0 Then
                            AddItem(New Integer() {drSaleOrderEquipmnetDetail.Item("ProductID")}, False, 0, 1, False, 0, 0, 0, 0, 0, Nothing, Nothing, False, 0, False, False, 0, IIf(IsDBNull(drSaleOrderEquipmnetDetail.Item("ExistingSaleOrderDetailID")), 0, drSaleOrderEquipmnetDetail.Item("ExistingSaleOrderDetailID")), False)
                        Else
                            ' A trackable exchange line is added once per exchange item row, each
                            ' with quantity 1 and its own TrackableItemID, right after that item
                            ' is registered.
                            Dim drSaleOrderItem As DataRow() = dtExchangeEquipment.Select("SaleOrderDetailID=" & drSaleOrderEquipmnetDetail.Item("SaleOrderDetailID"))
                            For Each drEquipmentIMEI As DataRow In drSaleOrderItem
                                AddTrackableItem(New Integer() {drEquipmentIMEI.Item("TrackableItemID")}, False, False)
                                AddItem(New Integer() {drSaleOrderEquipmnetDetail.Item("ProductID")}, False, drEquipmentIMEI.Item("TrackableItemID"), 1, False, 0, 0, 0, 0, 0, Nothing, Nothing, False, 0, False, False, 0, IIf(IsDBNull(drSaleOrderEquipmnetDetail.Item("ExistingSaleOrderDetailID")), 0, drSaleOrderEquipmnetDetail.Item("ExistingSaleOrderDetailID")), False)
                            Next
                        End If
                    End If
                Next
            Next
            ' Fifth pass, with bIsConnection True: exchange components become new connectable sale
            ' lines with quantity 1 and zero prices, linked through ReturnOrderDetailID or 0 when
            ' that is null. A non-trackable component without a SaleOrderDetailID is not added.
            bIsConnection = True
            For Each drExchangeComponent As DataRow In If(dtExchangeComponent Is Nothing, New DataTable().Rows, dtExchangeComponent.Rows)
                If IsDBNull(drExchangeComponent.Item("TrackableItemID")) Then
                    If Not IsDBNull(drExchangeComponent.Item("SaleOrderDetailID")) Then
                        AddItem(New Integer() {drExchangeComponent.Item("ProductID")}, False, 0, 1, True, 0, 0, 0, 0, 0, Nothing, Nothing, False, 0, False, False, 0, IIf(IsDBNull(drExchangeComponent.Item("ReturnOrderDetailID")), 0, drExchangeComponent.Item("ReturnOrderDetailID")), False)
                    End If
                Else
                    AddTrackableItem(New Integer() {drExchangeComponent.Item("TrackableItemID")}, False, False)
                    AddItem(New Integer() {drExchangeComponent.Item("ProductID")}, False, drExchangeComponent.Item("TrackableItemID"), 1, True, 0, 0, 0, 0, 0, Nothing, Nothing, False, 0, False, False, 0, IIf(IsDBNull(drExchangeComponent.Item("ReturnOrderDetailID")), 0, drExchangeComponent.Item("ReturnOrderDetailID")), False)
                End If
            Next
            ' These four calls run only when an exchange component table was supplied; without
            ' dsExchange, none of them runs in this method. ExchangePriceCommissionCashBack gets
            ' the exchange component rows and is called before the totals, gross profit and
            ' average cost are computed.
            If Not dtExchangeComponent Is Nothing Then
                ExchangePriceCommissionCashBack(dtExchangeComponent)
                CalculateTotal()
                CalculateGP()
                InitializeAverageCost()
            End If

            ' Button states change only when the detail view holds at least one line.
            If dvSOD.Count > 0 Then
                ChangeButtonState(False, True, True, True)
            End If
            ' The print label follows the sign of the total. For example, "-45.00" gives "Credit
            ' Note", while "0" or "120.00" gives "Invoice", and a non-numeric total leaves the
            ' label unchanged.
            If IsNumeric(txtMainTotal.Text) Then
                If CDec(txtMainTotal.Text) < 0 Then
                    chkPrintInvoice.Text = "Credit Note"
                Else
                    chkPrintInvoice.Text = "Invoice"
                End If
            End If

            ' The invoice and receipt check boxes are refreshed only after the label has been set.
            InvoiceCheckBox()

            ReceiptCheckBox()

        Catch ex As Exception
            ' Any exception reaches the caller as the same exception object. Rows and flags
            ' changed by earlier steps are not rolled back.
            Throw ex
        End Try

    End Function


End Class
