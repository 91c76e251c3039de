' Saves a dealer return receipt as a return-type sale order through the oWS service and, when the
' receipt is being completed, books stock, audit rows, trackable-item status rows and an invoice.
' In new mode it first posts a sale order header, then posts detail lines built from the dealer
' return detail rows, writes the server-assigned detail IDs back into those rows and saves the
' dealer return. Otherwise it re-posts only the delivery-cost detail lines. Either path then calls
' btnCancel_Click and open() before the tblSaleOrder header in dsDealerReturnReceive is refreshed
' from the form controls and the remaining changes are posted. The method relies on form state
' such as NewMode, isComplete, dsDealerReturnReceive, dsLocation and the inventory tables, and on
' Validate, InventoryAdd, InventoryAuditAdd, InvoiceAdd and RefreshData. Option Compare Text makes
' the file's string comparisons case-insensitive.
Option Compare Text

Imports callarel.mCommon
Imports Calritro.View.Utility
Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports Calritro.Reports
Imports Calritro.PDFGenarator
Partial Public Class frmDealerReturnReceive
    Inherits frmBase

    ''' <summary>
    ''' Saves the current receipt. IscompleteInvoice is only passed on to InvoiceAdd, and only when
    ''' isComplete is set. Errors thrown before the inner Try reach the outer handler, which shows
    ''' the exception's own message.
    ''' </summary>
    Private Sub save(Optional ByVal IscompleteInvoice As Boolean = False)
        Try
            ' Holds the dealer return header fetched by ListDealerReturn during completion. It
            ' stays Nothing when isComplete is false, and then the dealer return save in the
            ' update step is skipped.
            Dim dsChanged As DataSet
            Dim iInventoryID As Integer
            ' Receives the result of the detail-line save in either branch. The return-fee step
            ' later looks up SaleOrderDetailIDs by ProductID in its tblSaleOrderDetail.
            Dim dsNewSaleOrder As DataSet
            dsNewSaleOrder = New DataSet
            sTrackableItemList = ""
            Dim StkItem As System.Data.DataTable
            ' Cached product table used to copy the trackable and intangible flags onto each new
            ' detail line.
            StkItem = cSession.dsCache.Tables("tblProduct")
            ' A receipt already marked completed is not saved again; the form just closes.
            If bCompleted Then
                Me.Close()
            Else
                ' Nothing is saved when the grid is empty or the receipt is already finalized.
                If dgvDealerReturnReceive.RowCount > 0 And Not (DealerReturnReceiveFinalized) Then
                    ' Fetched with ID -1. Its first table receives the trackable-item status rows
                    ' created during completion, and those rows are posted at the end.
                    Dim dsLocationProcess As DataSet = oWS.SaleOrderItemList(-1, cSession.DealerCode)
                    Dim mCommitChanges As Integer
                    ' Completing skips the prompt and behaves as Yes. No and Cancel both leave
                    ' without saving anything.
                    If Not isComplete Then
                        mCommitChanges = MsgBox("Do you want to  save changes?", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel)
                    Else
                        mCommitChanges = MsgBoxResult.Yes
                    End If

                    If mCommitChanges = MsgBoxResult.Yes Then
                        If dgvDealerReturnReceive.Rows.Count <= 0 Then
                            MsgBox("Data not found.", MsgBoxStyle.Information, "calritro connect")
                            Exit Sub
                        End If
                        Dim dsTmp As DataSet

                        dsTmp = New DataSet()
                        ' Clone copies only the schema of the session's empty sale cache, without
                        ' rows, so the header and detail rows added below are the only rows posted
                        ' from dsTmp.
                        dsTmp = cSession.dsSaleEmptyCache.Clone()
                        ' The audit tables are replaced by empty clones on every confirmed save.
                        ' On completion they are merged into dsDealerReturnReceive before the
                        ' invoice save.
                        dtInventoryAudit = dsTmp.Tables("tblInventoryAudit").Clone()
                        dtInventoryAuditDetail = dsTmp.Tables("tblInventoryAuditDetail").Clone()

                        Dim result As Boolean

                        ' A False result from the form's Validate stops the save before anything
                        ' is posted.
                        result = Validate()
                        If result = False Then
                            Return
                        End If

                        Dim dsOld As DataSet = Nothing

                        ' New mode creates the return sale order from scratch. Otherwise the order
                        ' already exists and only its delivery-cost lines are re-posted.
                        If NewMode = True Then


                            Dim drNew As DataRow



                            ' The first dealer return row supplies the customer and the
                            ' DealerReturnID link for the new header.
                            drNew = dsDealerReturnReceive.Tables("tbldealerReturn").Rows(0)


                            '#NEW MODE
                            Dim dr As DataRow = dsTmp.Tables("tblSaleOrder").NewRow

                            ' The next reference for the logged-in site, workstation and
                            ' iObjectTypeID is stored as text.
                            dr("SaleOrderref") = GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, iObjectTypeID).ToString
                            dr("SiteID") = cSession.LogedInSiteID
                            dr("CustomerID") = drNew("DealerID")
                            dr("saleorderTypeID") = SaleOrderType.DealerReturn
                            dr("EmployeeID") = cSession.LogedInEmployeeID
                            dr("ChannelID") = 4
                            dr("Note") = txtNote.Text
                            dr("SaleDate") = dtpReceivedDate.Value
                            dr("TotalTax") = 0
                            dr("totalAmount") = 0
                            dr("ShiftID") = cSession.ShiftID
                            dr("CreatedDate") = Date.Today
                            dr("CreatedEmployeeID") = cSession.LogedInEmployeeID
                            dr("DealerReturnID") = drNew("DealerReturnID")

                            ' Status 7 is set only when completing; otherwise the column is left
                            ' as NewRow created it.
                            If isComplete Then
                                dr("SaleOrderStatusID") = 7
                            End If
                            'Added as per defect 2647
                            dr("ExchangeRate") = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                            dsTmp.Tables("tblsaleOrder").Rows.Add(dr)

                            Dim dsNew As DataSet
                            ' The header is posted alone first. The first row of dsNew's first
                            ' table provides the SaleOrderID that every new detail line needs.
                            dsNew = oWS.SaleOrderSaveWithTransaction(dsTmp, cSession.LogedInSiteID, cSession.DealerCode)

                            Dim cc As Integer
                            Dim drX As DataRow
                            Dim drXs As DataRow
                            ' Dealer return detail rows with status 3 are excluded here and in
                            ' each later loop over these rows.
                            For Each drX In dsDealerReturnReceive.Tables("tblDealerReturnDetail").Select("DealerReturnDetailStatusID<>3")
                                ' Rows with the same product, selling price, restocking fee,
                                ' original sale order detail and location are merged into one sale
                                ' order detail line.
                                Dim drsMatchingDetail() As DataRow = dsTmp.Tables("tblSaleOrderDetail").Select("ProductID = " & drX("ProductID") & " And " & FilterEquals("SellingPrice", drX("SellingPrice")) & " And " & FilterEquals("RestockingFee", drX("RestockingFee")) & " And ExistingSaleOrderDetailID = " & drX("SaleOrderDetailID") & " And LocationID = " & drX("LocationID") & "")
                                If (Not drsMatchingDetail Is Nothing) AndAlso (drsMatchingDetail.Length > 0) Then
                                    ' Merging adds the negated quantity and total to the existing
                                    ' line. For example, a line of -2 with total -22, plus a
                                    ' return row of quantity 3 at price 10, tax 1.5 and discount
                                    ' 0.5, becomes -5 with total -55.
                                    drsMatchingDetail(0)("Quantity") = drsMatchingDetail(0)("Quantity") + -Math.Abs(drX("Quantity"))
                                    drsMatchingDetail(0)("Total") = drsMatchingDetail(0)("Total") + Decimal.Round(IIf(IsDBNull(drX("Quantity")), 0, -Math.Abs(drX("Quantity"))) * ((drX("SellingPrice")) + TOTALTAXPERSALEORDER - Val(drX("DiscountAmount") & "")), 8)
                                    ' cc holds the DealerReturnDetailID of the most recently
                                    ' created line. Its negative value marks this row as still
                                    ' below 1, so it is picked up by the ID write-back after the
                                    ' detail save.
                                    drX("CurrentSaleOrderDetailID") = -(Math.Abs(cc))
                                Else

                                    ' A negative copy of the row's own DealerReturnDetailID marks
                                    ' it as not yet linked until the server's detail ID is written
                                    ' back.
                                    cc = CType(drX("DealerReturnDetailID"), Integer)
                                    drX("CurrentSaleOrderDetailID") = -(Math.Abs(cc))
                                    drXs = dsTmp.Tables("tblSaleOrderDetail").NewRow
                                    With drXs

                                        Dim drRes() As DataRow
                                        drRes = dsNew.Tables(0).Select
                                        ' Every new line takes the SaleOrderID returned for the
                                        ' header. DealerReturnReciveRef keeps that ID for the sale
                                        ' order item lookup after the save.
                                        .Item("SaleOrderID") = drRes(0).Item("SaleOrderID")
                                        DealerReturnReciveRef = CType(.Item("SaleOrderID"), Integer)


                                        .Item("ProductID") = drX("ProductID")
                                        If Not IsDBNull(drX("OurProductCode")) Then
                                            .Item("ProductCode") = drX("OurProductCode")
                                        End If
                                        .Item("ProductName") = drX("Name")
                                        .Item("bIsReturn") = 1
                                        ' Quantities are stored as negative magnitudes whatever
                                        ' sign the return row uses, and DBNull becomes 0.
                                        .Item("Quantity") = IIf(IsDBNull(drX("Quantity")), 0, -Math.Abs(drX("Quantity")))
                                        .Item("SellingPrice") = drX("SellingPrice")
                                        .Item("RestockingFee") = drX("RestockingFee")
                                        .Item("CostPrice") = drX("CostPrice")
                                        .Item("TaxRate") = 0
                                        ' DiscountAmount starts at 0 here and is overwritten from
                                        ' the return row further down.
                                        .Item("DiscountAmount") = 0
                                        ' Total = -|Quantity| x (SellingPrice +
                                        ' TOTALTAXPERSALEORDER - DiscountAmount), rounded to 8
                                        ' places. For example, quantity 2, price 10, tax 1.5 and
                                        ' discount 0.5 give -2 x 11 = -22. An empty DiscountAmount
                                        ' reads as 0 through Val.
                                        .Item("Total") = Decimal.Round(IIf(IsDBNull(drX("Quantity")), 0, -Math.Abs(drX("Quantity"))) * ((drX("SellingPrice")) + TOTALTAXPERSALEORDER - Val(drX("DiscountAmount") & "")), 8)
                                        ' The product must be in the cached tblProduct; otherwise
                                        ' indexing the empty Select result throws, and the outer
                                        ' handler shows the message.
                                        .Item("IsTrackable") = StkItem.Select("ProductID=" & drX("ProductID"))(0)("bTrackable")
                                        .Item("bIsIntangible") = StkItem.Select("ProductID=" & drX("ProductID"))(0)("bIntangible")
                                        .Item("bIntangible") = StkItem.Select("ProductID=" & drX("ProductID"))(0)("bIntangible")
                                        .Item("bIsConnectable") = 0
                                        .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                        .Item("PickListQty") = 0
                                        .Item("DispatchedQty") = 0
                                        .Item("AvailableQty") = 0
                                        .Item("DealerReturnDetailID") = drX("DealerReturnDetailID")
                                        .Item("LocationID") = drX("LocationID")
                                        ' ExistingSaleOrderDetailID keeps the original sale order
                                        ' detail. It is the key used to find this line again in
                                        ' the saved result.
                                        .Item("ExistingSaleOrderDetailID") = drX("SaleOrderDetailID")
                                        .Item("TotalTax") = Val(drX("TotalTax") & "")
                                        .Item("DiscountAmount") = Val(drX("DiscountAmount") & "")
                                        ' ContainerID is copied only when bShowBinBulk is set.
                                        If bShowBinBulk = True Then
                                            .Item("ContainerID") = drX("ContainerID")
                                        End If
                                        .Item("SoldPrice") = drX("SoldPrice")

                                        'Added as per defect 2647
                                        .Item("ExchangeRate") = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                                        ' DBNull & "" yields an empty string, so both DBNull and
                                        ' empty flags become False; any other value goes through
                                        ' CBool.
                                        .Item("bAppliedReverseVATRule") = CBool(IIf(drX("bAppliedReverseVATRule") & "" = "", "false", drX("bAppliedReverseVATRule")))
                                    End With
                                    dsTmp.Tables("tblSaleOrderDetail").Rows.Add(drXs)
                                End If

                            Next


                            Dim dsTmpX As New DataSet
                            ' Only the detail table is posted in this second call, so the header
                            ' saved above is not sent again.
                            dsTmpX.Merge(dsTmp.Tables("tblSaleOrderDetail"))
                            Dim dsResult As DataSet = oWS.SaleOrderSaveWithTransaction(dsTmpX, cSession.LogedInSiteID, cSession.DealerCode)
                            dsNewSaleOrder = dsResult
                            NewMode = False
                            ' The receive counters are reset before the form is reloaded by
                            ' btnCancel_Click and open().
                            QtyExpected = 0
                            QtyReceived = 0
                            ' Accepting changes first keeps the negative placeholders from
                            ' counting as changes. Only the real IDs written next make GetChanges
                            ' non-empty.
                            dsDealerReturnReceive.Tables("tblDealerReturnDetail").AcceptChanges()
                            Dim drD As DataRow
                            For Each drD In dsDealerReturnReceive.Tables("tblDealerReturnDetail").Select("DealerReturnDetailStatusID<>3")
                                ' Rows still below 1 (a placeholder or DBNull) get the server's
                                ' SaleOrderDetailID, found through their original
                                ' SaleOrderDetailID, and delivery-cost rows are left alone. A
                                ' missing match throws on (0).
                                If IIf(IsDBNull(drD("CurrentSaleOrderDetailID")), 0, drD("CurrentSaleOrderDetailID")) < 1 AndAlso Not CBool(IIf(IsDBNull(drD("isDeliveryCost")), False, drD("isDeliveryCost"))) Then
                                    drD("CurrentSaleOrderDetailID") = dsResult.Tables("tblSaleOrderDetail").Select("ExistingSaleOrderDetailID = " & drD("SaleOrderDetailID"))(0)("SaleOrderDetailID")
                                End If
                            Next


                            Dim dsChangedDealerReturn As DataSet
                            ' The whole dataset is passed to the service once any change exists.
                            If Not dsDealerReturnReceive.GetChanges() Is Nothing Then
                                dsChangedDealerReturn = oWS.SaveDealerReturnWithTransaction(dsDealerReturnReceive, cSession.DealerCode)
                            End If
                            btnCancel_Click(Nothing, Nothing)
                            open()
                            ' NewMode is set again after open(), so the steps below run in
                            ' existing-order mode whatever open() leaves in it.
                            NewMode = False
                        Else

                            Dim dsNew As DataSet
                            dsNew = New DataSet
                            ' Non-delivery-cost lines are accepted so they drop out of the change
                            ' set; only delivery-cost lines are posted.
                            If dsDealerReturnReceive.Tables("tblSaleOrderDetail").Select("isDeliveryCost<>1").Length > 0 Then
                                Dim dr As DataRow
                                For Each dr In dsDealerReturnReceive.Tables("tblSaleOrderDetail").Select("isDeliveryCost<>1")
                                    dr.AcceptChanges()
                                Next
                            End If
                            If dsDealerReturnReceive.Tables("tblSaleOrderDetail").Select("isDeliveryCost=1").Length > 0 Then
                                Dim dr As DataRow
                                For Each dr In dsDealerReturnReceive.Tables("tblSaleOrderDetail").Select("isDeliveryCost=1")
                                    ' Delivery-cost quantities are forced negative: for example, 1
                                    ' and -1 both become -1.
                                    dr("Quantity") = Math.Abs(dr("Quantity")) * -1
                                Next
                            End If

                            ' Merge copies the table's rows together with their row states, so the
                            ' accepted lines arrive as Unchanged.
                            dsNew.Merge(dsDealerReturnReceive.Tables("tblSaleOrderDetail"))

                            If Not (dsNew Is Nothing) Then
                                Dim dsResult As DataSet
                                ' The delivery-cost lines are posted, and the result is kept in
                                ' dsNewSaleOrder for the return-fee lookup.
                                dsResult = oWS.SaleOrderSaveWithTransaction(dsNew, cSession.LogedInSiteID, cSession.DealerCode)
                                dsNewSaleOrder = dsResult
                                If Not dsDealerReturnReceive.Tables("tblDealerReturnDetail") Is Nothing Then
                                    dsDealerReturnReceive.Tables("tblDealerReturnDetail").AcceptChanges()
                                    Dim drD As DataRow
                                    For Each drD In dsDealerReturnReceive.Tables("tblDealerReturnDetail").Select("DealerReturnDetailStatusID<>3")
                                        ' This is the same ID write-back as in new mode, but
                                        ' without the delivery-cost exclusion.
                                        If IIf(IsDBNull(drD("CurrentSaleOrderDetailID")), 0, drD("CurrentSaleOrderDetailID")) < 1 Then
                                            drD("CurrentSaleOrderDetailID") = dsResult.Tables("tblSaleOrderDetail").Select("ExistingSaleOrderDetailID = " & drD("SaleOrderDetailID"))(0)("SaleOrderDetailID")
                                        End If
                                    Next
                                End If

                                Dim dsChangedDealerReturn As DataSet
                                If Not dsDealerReturnReceive.GetChanges() Is Nothing Then
                                    dsChangedDealerReturn = oWS.SaveDealerReturnWithTransaction(dsDealerReturnReceive, cSession.DealerCode)
                                End If

                            End If
                            NewMode = False
                            QtyExpected = 0
                            QtyReceived = 0
                            btnCancel_Click(Nothing, Nothing)
                            open()
                            NewMode = False
                        End If


                        ' NewMode is False here after either branch, so this header and completion
                        ' step runs on every confirmed save.
                        If Not NewMode Then
                            Dim dsSOI As DataSet
                            ' Items of the original sale order are loaded only when
                            ' DealerReturnReciveRef is positive, as it is after a new-mode save;
                            ' otherwise dsSOI stays Nothing.
                            If DealerReturnReciveRef > 0 Then
                                dsSOI = oWS.SaleOrderItemViaExSaleOrderDtlIDList(DealerReturnReciveRef, 0, cSession.DealerCode)

                            End If

                            dsTmp = cSession.dsSaleEmptyCache
                            ' The first tblSaleOrder row of dsDealerReturnReceive is refreshed
                            ' from the form. Its SaleOrderID is kept in imSaleOrderID for the
                            ' delivery-cost lines.
                            Dim drSaleOrderEx As DataRow = dsDealerReturnReceive.Tables("tblSaleOrder").Rows(0)
                            imSaleOrderID = CType(drSaleOrderEx("SaleOrderID"), Integer)
                            drSaleOrderEx("SaleOrderID") = drSaleOrderEx("SaleOrderID")
                            drSaleOrderEx("SiteID") = cSession.LogedInSiteID
                            drSaleOrderEx("CustomerID") = drSaleOrderEx("DealerID")
                            drSaleOrderEx("saleorderTypeID") = SaleOrderType.DealerReturn
                            drSaleOrderEx("Note") = txtNote.Text
                            drSaleOrderEx("SaleDate") = dtpReceivedDate.Value
                            ' TotalTax takes TOTALTAXPERSALEORDER, the same value that is added to
                            ' each unit price in the line totals.
                            drSaleOrderEx("TotalTax") = TOTALTAXPERSALEORDER
                            If lblReceivedValue.Text.Length > 0 Then
                                ' The first character of the received-value label is dropped
                                ' before storing, so a leading symbol in 'X12.50' leaves '12.50'.
                                ' An empty label gives 0.
                                drSaleOrderEx("totalAmount") = lblReceivedValue.Text.Remove(0, 1)
                            Else
                                drSaleOrderEx("totalAmount") = 0
                            End If

                            If isComplete Then
                                drSaleOrderEx("SaleOrderStatusID") = 7
                            End If
                            drSaleOrderEx("ExchangeRate") = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                            drSaleOrderEx("UpdatedDate") = Date.Today
                            drSaleOrderEx("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            Dim dr As DataRow
                            For Each dr In dsDealerReturnReceive.Tables("tblSaleOrderDetail").Rows
                                ' The two columns are added as a pair when
                                ' ExistingSaleOrderDetailID is missing. After the first row the
                                ' check finds the column and skips.
                                If dsDealerReturnReceive.Tables("tblSaleOrderDetail").Columns("ExistingSaleOrderDetailID") Is Nothing Then
                                    dr.Table.Columns.Add("ExistingSaleOrderDetailID")
                                    dr.Table.Columns.Add("RestockingFee")
                                End If
                                ' Delivery-cost lines are reset to a single negative unit with no
                                ' promotion, discount, trackable item or original detail link.
                                ' Lines still in the Added state get -1 as their ID.
                                If dr("isDeliveryCost") = 1 Then

                                    dr("saleOrderDetailID") = IIf(dr.RowState = DataRowState.Added, -1, dr("saleOrderDetailID"))
                                    dr("SaleOrderID") = imSaleOrderID
                                    '#Added for Input Scope 
                                    If Not IsDBNull(dr("OurProductCode")) Then
                                        dr("ProductCode") = dr("OurProductCode")
                                    End If
                                    dr("Quantity") = -1
                                    dr("PromotionID") = DBNull.Value
                                    dr("DiscountAmount") = 0
                                    dr("DiscountCategoryID") = DBNull.Value
                                    dr("TotalTax") = dr("TotalTax")
                                    dr("ProductName") = dr("Name")
                                    dr("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                    dr("bIsConnectable") = 0
                                    dr("TrackableItemID") = DBNull.Value
                                    dr("ExistingSaleOrderDetailID") = DBNull.Value
                                    dr("RestockingFee") = dr("RestockingFee")

                                End If
                                If isComplete Then
                                    ' When completing, a DBNull TrackableItemID is set to 0, so
                                    ' the trackable checks below skip the line.
                                    If IsDBNull(dr("TrackableItemID")) Then
                                        dr("TrackableItemID") = 0

                                    End If


                                    ' Stock is booked only for non-delivery lines that have a
                                    ' location. The line's quantity goes to InventoryAdd and to
                                    ' the audit entry, along with the container when bShowBinBulk
                                    ' is set and 0 otherwise.
                                    If dr("isDeliveryCost") = 0 Then
                                        If Not dr("LocationID") Is DBNull.Value Then
                                            InventoryAdd(dr("ProductID"), CType(dr("Quantity"), Integer), dr("LocationID"), iInventoryID, IIf(IsDBNull(dr("ContainerID")), 0, dr("ContainerID")))
                                            ' AuditTrial 
                                            If bShowBinBulk = True Then
                                                InventoryAuditAdd(dr("ProductID"), dr("LocationID"), CType(dr("Quantity"), Integer), 6, dr("SaleOrderID"), 3, iInventoryID, IIf(dr("TrackableItemID") Is DBNull.Value, 0, dr("TrackableItemID")), IIf(dr("ContainerID") Is DBNull.Value, 0, dr("ContainerID")))
                                            Else
                                                InventoryAuditAdd(dr("ProductID"), dr("LocationID"), CType(dr("Quantity"), Integer), 6, dr("SaleOrderID"), 3, iInventoryID, IIf(dr("TrackableItemID") Is DBNull.Value, 0, dr("TrackableItemID")), 0)
                                            End If
                                        End If
                                    End If

                                    ' The dealer return header is fetched once, and fetched again
                                    ' only when the header already held has a different
                                    ' DealerReturnID.
                                    If Not dsChanged Is Nothing AndAlso dsChanged.Tables(0).Rows.Count > 0 Then
                                        If dsChanged.Tables(0).Select("DealerReturnID=" & drSaleOrderEx("DealerReturnID")).Length <= 0 Then
                                            dsChanged = oWS.ListDealerReturn(drSaleOrderEx("DealerReturnID"), cSession.DealerCode)
                                        End If
                                    Else
                                        dsChanged = oWS.ListDealerReturn(drSaleOrderEx("DealerReturnID"), cSession.DealerCode)
                                    End If
                                    ' Each completed line sets the receive state from QtyExpected
                                    ' and QtyReceived on that header and marks a credit note as
                                    ' raised.
                                    dsChanged.Tables("tblDealerReturn").Rows(0)("Received") = SetReceiveState(QtyExpected, QtyReceived)
                                    dsChanged.Tables("tblDealerReturn").Rows(0)("bCreditNoteRaised") = 1
                                    ' Only lines with a positive TrackableItemID get a status row
                                    ' for the item.
                                    If IIf(IsDBNull(dr("TrackableItemID")), 0, dr("TrackableItemID")) > 0 Then
                                        If isComplete Then
                                            Dim drtrackStock As DataRow
                                            drtrackStock = dsLocationProcess.Tables(0).NewRow
                                            ' The line's location must exist in dsLocation. A
                                            ' DBNull location looks up -1, and an empty result
                                            ' throws on (0).
                                            Dim dRows() As DataRow = dsLocation.Tables("tblLocation").Select("LocationID =" & CType(IIf(IsDBNull(dr("LocationID")), -1, dr("LocationID")), Integer))
                                            ' A default-return location puts the item in
                                            ' DealerReturnStock; any other location uses status 1.
                                            If dRows(0)("IsDefaultReturn") = True Then
                                                drtrackStock("TrackableItemId") = dr("TrackableitemId")
                                                drtrackStock("ItemStatusID") = ItemStatus.DealerReturnStock
                                                drtrackStock("LocationId") = CType(IIf(IsDBNull(dr("LocationID")), -1, dr("LocationID")), Integer)
                                                drtrackStock("SiteId") = cSession.LogedInSiteID
                                            Else
                                                drtrackStock("TrackableItemId") = dr("TrackableitemId")
                                                drtrackStock("ItemStatusID") = 1
                                                drtrackStock("LocationId") = CType(IIf(IsDBNull(dr("LocationID")), -1, dr("LocationID")), Integer)
                                                drtrackStock("SiteId") = cSession.LogedInSiteID
                                            End If
                                            drtrackStock("saleOrderDetailID") = dr("saleOrderDetailID")
                                            drtrackStock("SellingPrice") = dr("SellingPrice")
                                            drtrackStock("CostPrice") = dr("CostPrice")
                                            If bShowBinBulk = True Then
                                                drtrackStock("ContainerID") = dr("ContainerID")
                                            End If
                                            drtrackStock("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                            dsLocationProcess.Tables(0).Rows.Add(drtrackStock)
                                            ' Before the original sale order item is linked, the
                                            ' ContainerID column is added if it is absent, so the
                                            ' container can be copied when bShowBinBulk is set.
                                            If Not dsSOI Is Nothing Then
                                                If bShowBinBulk = True Then
                                                    If Not dsSOI.Tables("tblSaleOrderItem") Is Nothing Then
                                                        If Not dsSOI.Tables("tblSaleOrderItem").Columns.Contains("ContainerID") Then
                                                            Dim dColumn As DataColumn = New DataColumn("ContainerID", System.Type.GetType("System.Int32"))
                                                            dsSOI.Tables("tblSaleOrderItem").Columns.Add(dColumn)
                                                        End If
                                                    End If
                                                End If
                                                If dsSOI.Tables("tblSaleOrderItem").Rows.Count > 0 Then
                                                    Dim drSOI() As DataRow
                                                    ' The item is matched by trackable ID and by the
                                                    ' line's original detail ID, where an empty
                                                    ' ExistingSaleOrderDetailID becomes 0 through Val.
                                                    ' The first match gets this return line's ID as
                                                    ' ReturnOrderDetailID.
                                                    drSOI = dsSOI.Tables("tblSaleOrderItem").Select("TrackableitemId =" & dr("TrackableitemId") & " and saleOrderDetailID = " & Val(dr("ExistingSaleOrderDetailID") & ""))
                                                    If drSOI.Length > 0 Then
                                                        drSOI(0)("ReturnOrderDetailID") = dr("saleOrderDetailID")
                                                        If bShowBinBulk = True Then
                                                            drSOI(0)("ContainerID") = dr("ContainerID")
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                            If isComplete Then


                                ' Completion posts in this order: the invoice built by InvoiceAdd,
                                ' the inventory tables merged in, the sale order item links, the
                                ' trackable-item status rows, and finally the invoice save with
                                ' all pending changes.
                                InvoiceAdd(IscompleteInvoice)


                                ' Merging the form's inventory and audit tables adds their rows,
                                ' with their row states, to the change set that InvoiceSave
                                ' receives.
                                dsDealerReturnReceive.Merge(dtInventory)
                                dsDealerReturnReceive.Merge(dtInventoryAudit)
                                dsDealerReturnReceive.Merge(dtInventoryAuditDetail)
                                If bShowBinBulk = True Then
                                    dsDealerReturnReceive.Merge(dtInventoryContainer)
                                End If
                                If Not dsSOI.Tables(0).GetChanges() Is Nothing Then
                                    Dim dsResult As DataSet
                                    dsResult = oWS.SaleOrderItemUpdate(dsSOI.GetChanges(), cSession.LogedInSiteID, cSession.DealerCode)

                                End If
                                Dim dsNewX As New DataSet
                                ' Only the changed status rows are copied, and dsNewX is posted
                                ' even when it is empty.
                                If Not dsLocationProcess.Tables(0).GetChanges() Is Nothing Then
                                    dsNewX.Merge(dsLocationProcess.Tables(0).GetChanges())


                                End If
                                Dim dsResulttrackingNumber As DataSet
                                dsResulttrackingNumber = oWS.SaleOrderSaveWithTransaction(dsNewX, cSession.LogedInSiteID, cSession.DealerCode)

                                ' Invoice detail rows with no SaleOrderDetailID take the first
                                ' saved detail line with the same ProductID; rows with no match
                                ' stay null.
                                Dim dReturnFees() As DataRow = dsDealerReturnReceive.Tables("tblInvoiceDetail").Select("SaleOrderDetailID is null")
                                If dReturnFees.Length > 0 Then
                                    For Each drD As DataRow In dReturnFees
                                        Dim drSaleOrderDetail() As DataRow = dsNewSaleOrder.Tables("tblSaleOrderDetail").Select("ProductID=" & drD("ProductID"))
                                        If drSaleOrderDetail.Length > 0 Then
                                            drD("SaleOrderDetailID") = drSaleOrderDetail(0)("SaleOrderDetailID")
                                        End If
                                    Next
                                End If
                                ' mdsInvoice keeps the service's result for the invoice save.
                                mdsInvoice = oWS.InvoiceSave(dsDealerReturnReceive.GetChanges(), cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode)
                            End If

                        End If

                        ' Failures from here on show only a generic message instead of the
                        ' exception text.
                        Try

                            If NewMode Then
                                If dsTmp.GetChanges() Is Nothing Then
                                    MsgBox("No changes have been made in data for update.", MsgBoxStyle.Information, "calritro connect")
                                    Exit Sub
                                End If
                                dsTmp.Tables("tblSaleOrder").Rows(0).Delete()
                                dsOld.Tables("tblSaleOrder").Rows(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                dsTmp.Merge(dsOld.Tables("tblSaleOrder"))

                                Dim ds1 As DataSet
                                ds1 = oWS.SaleOrderSaveWithTransaction(dsTmp.GetChanges(), cSession.LogedInSiteID, cSession.DealerCode)


                                If DealerReturnRef > 0 Then


                                    Dim dsDealerReturnDetail As DataSet
                                    dsDealerReturnDetail = oWS.DealerReturnDeatailSelect(DealerReturnRef, 0, True, cSession.DealerCode)
                                    If Not dsDealerReturnDetail.Tables(0) Is Nothing Then

                                        If dsDealerReturnDetail.Tables(0).Rows.Count > 0 Then
                                            dsDealerReturnDetail.Tables("tbldealerReturn").Rows(0)("courierID") = cmbCourier.SelectedValue
                                            dsDealerReturnDetail.Tables("tbldealerReturn").Rows(0)("Received") = SetReceiveState(QtyExpected, QtyReceived)
                                            Dim drX As DataRow
                                            For Each drX In dsDealerReturnDetail.Tables("tblDealerReturnDetail").Select("DealerReturnDetailStatusID<>3")
                                                If IIf(IsDBNull(drX("CurrentSaleOrderDetailID")), 0, drX("CurrentSaleOrderDetailID")) = 0 Then
                                                    drX("CurrentSaleOrderDetailID") = dsOld.Tables("tblSaleOrderDetail").Select("ExistingSaleOrderDetailID = " & drX("SaleOrderDetailID"))(0)("SaleOrderDetailID")
                                                    drX("Quantity") = drX("Quantity")
                                                End If

                                            Next

                                            'Save order 
                                            Dim dsDealerReturn As DataSet
                                            If Not dsDealerReturnDetail.GetChanges Is Nothing Then
                                                dsDealerReturn = oWS.SaveDealerReturnWithTransaction(dsDealerReturnDetail, cSession.DealerCode)
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                ' With no pending changes in dsDealerReturnReceive, the save stops
                                ' with a message and the button states are left as they were.
                                If Not NewMode Then

                                    If dsDealerReturnReceive.GetChanges() Is Nothing Then
                                        MsgBox("No changes have been made in data for update.", MsgBoxStyle.Information, "calritro connect")
                                        Exit Sub
                                    End If
                                    ' The detail lines were already posted, so they are accepted,
                                    ' and only the remaining changes, such as the refreshed
                                    ' header, are sent.
                                    dsDealerReturnReceive.Tables("tblSaleOrderDetail").AcceptChanges()
                                    Dim ds2 As DataSet
                                    ds2 = oWS.SaleOrderSaveWithTransaction(dsDealerReturnReceive.GetChanges(), cSession.LogedInSiteID, cSession.DealerCode)

                                    'Save Dealer Return 
                                    If Not dsChanged Is Nothing Then
                                        dsChanged = dsChanged.GetChanges
                                        dsChanged.Merge(oWS.ListDealerReturnDetail(-1, -1, cSession.DealerCode).Tables("tblDealerReturnDetail"))
                                        oWS.SaveDealerReturnWithTransaction(dsChanged.GetChanges, cSession.DealerCode)
                                    End If

                                    ' When DealerReturnRef is positive, the dealer return is
                                    ' reloaded and given the selected courier, the receive state
                                    ' and the credit-note flag. Detail rows with no current link
                                    ' (0 or DBNull) are mapped through their original
                                    ' SaleOrderDetailID to lines in tblSaleOrderDetail, and a
                                    ' missing match throws on (0), ending in the generic message.
                                    If DealerReturnRef > 0 Then
                                        Dim dsDealerReturnDetail As DataSet
                                        dsDealerReturnDetail = oWS.DealerReturnDeatailSelect(DealerReturnRef, 0, True, cSession.DealerCode)
                                        If Not dsDealerReturnDetail.Tables(0) Is Nothing Then

                                            If dsDealerReturnDetail.Tables(0).Rows.Count > 0 Then
                                                dsDealerReturnDetail.Tables("tbldealerReturn").Rows(0)("courierID") = cmbCourier.SelectedValue
                                                dsDealerReturnDetail.Tables("tbldealerReturn").Rows(0)("Received") = SetReceiveState(QtyExpected, QtyReceived)
                                                dsDealerReturnDetail.Tables("tbldealerReturn").Rows(0)("bCreditNoteRaised") = 1
                                                Dim drX As DataRow
                                                For Each drX In dsDealerReturnDetail.Tables("tblDealerReturnDetail").Select("DealerReturnDetailStatusID<>3")
                                                    If IIf(IsDBNull(drX("CurrentSaleOrderDetailID")), 0, drX("CurrentSaleOrderDetailID")) = 0 Then
                                                        drX("CurrentSaleOrderDetailID") = dsDealerReturnReceive.Tables("tblSaleOrderDetail").Select("ExistingSaleOrderDetailID = " & drX("SaleOrderDetailID"))(0)("SaleOrderDetailID")
                                                        drX("Quantity") = drX("Quantity")
                                                    End If

                                                Next

                                                'Save order 
                                                Dim dsDealerReturn As DataSet
                                                If Not dsDealerReturnDetail.GetChanges Is Nothing Then
                                                    dsDealerReturn = oWS.SaveDealerReturnWithTransaction(dsDealerReturnDetail, cSession.DealerCode)
                                                End If
                                            End If
                                        End If
                                    End If
                                    ' RefreshData runs only on this path.
                                    RefreshData()
                                End If
                            End If



                            ' After a successful save only Complete, Cancel GRN and Open stay
                            ' usable, and the grid becomes read-only.
                            btnSave.Enabled = False
                            btnComplete.Enabled = True
                            btnCancelGRN.Enabled = True
                            btnOpen.Enabled = True

                            MsgBox("Saved successfully.", MsgBoxStyle.Information, "calritro connect")
                            dgvDealerReturnReceive.ReadOnly = True
                            setControls(Level.ComformReturn)
                        Catch ex As Exception
                            MsgBox("Save unsuccessful.", MsgBoxStyle.Critical, "calritro connect")
                        End Try
                    ElseIf mCommitChanges = MsgBoxResult.No Then

                    End If
                End If
            End If


        Catch ex As Exception
            ' Errors outside the inner Try, including those from the service calls and lookups
            ' before it, show the exception's own message.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
