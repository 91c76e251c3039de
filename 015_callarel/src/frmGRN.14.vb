' Implements part of a goods-received form that records inventory movements for received, rejected
' and undone purchase-order lines, colours and locks the detail grid, and works out per-product
' quantity changes. Every inventory method appends new rows holding signed quantities to tables of
' mdsReceivableProduct instead of editing existing rows. Reject and undo paths also add container
' rows through UpdateInventoryContainer when mbExpandBinBulk is set. SetQtysEffectedNow compares
' current product quantities with the mdtProductList snapshot to split what this GRN received from
' what it removed. The Receive All handler drives item receipt, then recalculates order quantities
' and totals.
Option Compare Text

Imports System.Data
Imports System.Web
Imports System.Data.SqlClient

Imports calritro.Model.Model
Imports calritro.Model.Model.BarCodeType

Imports Calritro.View.ReportLib.Common
Imports Calritro.View.Common.Common
Imports Calritro.CommonLib.clsCommon
Imports Calritro.CommonLib.clsErrorHandler
Imports TextHelper = Calritro.CommonLib.clsCommon.TextHelper

Imports calritro.ComponentsFrame
Imports System.Linq

Imports Calritro.Reports.Common

Partial Public Class frmGRN
    Inherits frmBase

#Region "Variables"

#End Region

#Region "Functions"

    ''' <summary>
    ''' Records a rejection as separate signed rows: the rejected quantity goes into the return pool
    ''' at iDefaultReturnLocationID, and stock and reservations come off at the PO store location.
    ''' For example, 3 rejected and not over-received gives QtyReturnPool +3, QtyInStock -3, and
    ''' QtyReserved -3 when the PO is reserved. iLocationID and iReceivedQTY are only used in the
    ''' filter built at the top.
    ''' </summary>
    Private Function UpdateInventoryForNonTrackableReject(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iRejectedQTY As Integer, ByVal iPurcharseOrderDetailID As Integer, Optional ByVal bIsOverReceived As Boolean = False)
        Try


            Dim sExpression As String = "ProductID = " & iProductID & "And LocationID =" & iLocationID
            Dim foundRows() As DataRow
            foundRows = mdsReceivableProduct.Tables("tblInventory").Select(sExpression)

            ' This return-pool row always uses iDefaultReturnLocationID, not the iLocationID
            ' argument, and it is added before the GRN detail lookup, so it stays even if the
            ' method exits early.
            Dim drInventoryNew As DataRow = mdsReceivableProduct.Tables("tblInventory").NewRow
            With drInventoryNew
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("LocationID") = iDefaultReturnLocationID
                .Item("ProductID") = iProductID
                .Item("Date") = Now
                .Item("QtyReturnPool") = iRejectedQTY
                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
            End With
            mdsReceivableProduct.Tables("tblInventory").Rows.Add(drInventoryNew)

            Dim DRInventory As DataRow

            'update inventory location
            foundRows = mdsReceivableProduct.Tables("tblGRNDetail").Select("ProductID = " & iProductID)

            ' With no GRN detail row for the product, only the return-pool row has been added; the
            ' stock, reserve and container rows are skipped.
            If foundRows.Length = 0 Then Exit Function
            ' The first matching GRN detail row gives the store location that the rejected stock
            ' is taken from.
            Dim iPOLocation As Integer = CType(foundRows(0).Item("StoreLocationID"), Integer)

            DRInventory = mdsReceivableProduct.Tables("tblInventory").NewRow
            With DRInventory
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("LocationID") = iPOLocation
                .Item("ProductID") = iProductID
                .Item("Date") = Now
                ' Over-received rejections leave QtyInStock unset on this row, so they carry no
                ' stock change. Otherwise the change is the negated rejected quantity, 3 becomes
                ' -3, whatever bIsTrackable holds.
                If Not bIsOverReceived Then
                    .Item("QtyInStock") = IIf(bIsTrackable, iRejectedQTY * -1, iRejectedQTY * -1)
                End If
                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
            End With
            mdsReceivableProduct.Tables("tblInventory").Rows.Add(DRInventory)

            ' The reservation row sets no LocationID, so it is a site-level change, and it is
            ' added only for reserved, non-over-received lines.
            If POReserved Then
                If Not bIsOverReceived Then

                    Dim drInventoryReserve As DataRow = mdsReceivableProduct.Tables("tblInventory").NewRow
                    With drInventoryReserve
                        .Item("SiteID") = mCommon.LogedInSiteID
                        .Item("ProductID") = iProductID
                        .Item("QtyReserved") = IIf(bIsTrackable, iRejectedQTY * -1, iRejectedQTY * -1)
                        .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                        .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    End With
                    mdsReceivableProduct.Tables("tblInventory").Rows.Add(drInventoryReserve)
                End If
            End If


            ' Container rows mirror the inventory rows: the return location gets the rejected
            ' quantity in its return pool with no container, since 0 maps to DBNull in
            ' UpdateInventoryContainer.
            If mbExpandBinBulk Then
                UpdateInventoryContainer(iProductID, iDefaultReturnLocationID, 0, 0, iRejectedQTY)
                Dim iContainerID = GetDefaultContainerID(iPurcharseOrderDetailID, iProductID)
                Dim iQTYInStock = 0
                ' iQTYInStock stays 0 for over-received lines, so the container row at the PO
                ' location then carries no stock change.
                If Not bIsOverReceived Then iQTYInStock = IIf(bIsTrackable, iRejectedQTY * -1, iRejectedQTY * -1)
                UpdateInventoryContainer(iProductID, iPOLocation, iContainerID, iQTYInStock, 0)
            End If

        Catch ex As Exception
            ' Errors are shown rather than rethrown, and rows already added before the failure
            ' remain in their tables.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Appends one container-level row with signed stock and return-pool changes for the logged-in
    ''' site and employee.
    ''' </summary>
    Private Function UpdateInventoryContainer(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal iContainerID As Integer, ByVal iQtyInStock As Integer, ByVal iQtyReturnPool As Integer)
        Try
            Dim newRS As DataRow
            newRS = mdsReceivableProduct.Tables("tblInventoryContainer").NewRow
            With newRS
                .Item("QtyInStock") = 0
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("LocationID") = iLocationID
                .Item("ProductID") = iProductID
                ' A container ID of 0 is stored as DBNull, meaning the quantity is not tied to a
                ' specific container.
                .Item("ContainerID") = IIf(iContainerID = 0, DBNull.Value, iContainerID)
                .Item("QtyInStock") = iQtyInStock
                .Item("QtyReturnPool") = iQtyReturnPool
                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
            End With
            mdsReceivableProduct.Tables("tblInventoryContainer").Rows.Add(newRS)
        Catch ex As Exception
            ' Rethrows, so failures surface in the caller's handler, for example the message box
            ' in the reject and undo methods.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Appends one audit row for a GRN inventory event with a quantity and a zero value.
    ''' </summary>
    Private Function UpdateInventoryAudit(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal iQTY As Integer, ByVal sAction As String)
        Try

            Dim newRecordsetInventoryAudit As DataRow
            newRecordsetInventoryAudit = mdsReceivableProduct.Tables("tblInventoryAudit").NewRow
            With newRecordsetInventoryAudit
                .Item("ObjectTypeID") = 8 'GRN
                .Item("EventDate") = Date.Now
                .Item("OriginalSiteID") = mCommon.LogedInSiteID
                ' Only "Received" sets the origin and destination locations; any other action
                ' leaves both location columns unset.
                Select Case sAction
                    Case "Received"
                        .Item("OriginalLocationID") = DBNull.Value
                        .Item("DestinationLocationID") = iLocationID
                        .Item("OldStatusID") = 5 'Available for Sales
                        .Item("NewStatusID") = 5
                End Select
                .Item("EmployeeID") = mCommon.LogedInEmployeeID
                .Item("ProductID") = iProductID
                .Item("Quantity") = iQTY
                .Item("Value") = 0
                ' The status IDs are set again here for every action, so all audit rows from this
                ' method get 5 for both old and new status.
                .Item("OldStatusID") = 5 'Available for Sales
                .Item("NewStatusID") = 5
                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
            End With
            mdsReceivableProduct.Tables("tblInventoryAudit").Rows.Add(newRecordsetInventoryAudit)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Reverses a receipt with two rows: stock at the location drops by the undo quantity, and a
    ''' site-level row puts quantity back on order. For example, undoing 4 gives QtyInStock -4 and
    ''' QtyOnOrder +4, plus QtyReserved -4 when the PO is reserved.
    ''' </summary>
    Private Function UpdateInventoryForUndoReceive(ByVal iUndoQTY As Integer, ByVal iProductID As Integer, ByVal ilocationID As Integer, ByVal iPurcharseOrderDetailID As Integer, Optional ByVal bIsOverReceived As Boolean = False, Optional ByVal iAdjestedQTYOnOrder As Integer = 0)

        Dim drInventoryNew As DataRow
        Dim dr As DataRow
        Dim iContainerID As Integer


        Try

            ' Every other quantity and value column is set to 0 so this row changes stock only.
            drInventoryNew = mdsReceivableProduct.Tables("tblInventory").NewRow
            With drInventoryNew
                .Item("QtyInStock") = 0
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("LocationID") = ilocationID
                .Item("ProductID") = iProductID
                .Item("Date") = Now
                .Item("QtyInStock") = iUndoQTY * -1
                .Item("QtyReserved") = 0
                .Item("QtyOnOrder") = 0
                .Item("QtyInTransit") = 0
                .Item("QtyReturnPool") = 0
                .Item("QtyAtRepairCenter") = 0
                .Item("QtyOnLoan") = 0
                .Item("QtyReserved") = 0
                .Item("InStockValue") = 0
                .Item("OnOrderValue") = 0
                .Item("InTransitValue") = 0
                .Item("ReturnPoolValue") = 0
                .Item("AtRepairCenterValue") = 0
                .Item("OnLoanValue") = 0
                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
            End With
            mdsReceivableProduct.Tables("tblInventory").Rows.Add(drInventoryNew)

            ' This row has no LocationID, so on-order and reserved changes apply at site level.
            dr = mdsReceivableProduct.Tables("tblInventory").NewRow
            With dr
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("ProductID") = iProductID
                ' Over-received lines restore iAdjestedQTYOnOrder instead of the full undo
                ' quantity, since part of that receipt was never on order. With the default of 0,
                ' nothing is put back on order.
                If bIsOverReceived Then
                    .Item("QtyOnOrder") = iAdjestedQTYOnOrder
                Else
                    .Item("QtyOnOrder") = iUndoQTY
                End If

                ' The reservation is reduced only when the PO is reserved; otherwise QtyReserved
                ' stays unset on this row.
                If POReserved Then
                    .Item("QtyReserved") = iUndoQTY * -1
                End If
                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
            End With
            mdsReceivableProduct.Tables("tblInventory").Rows.Add(dr)
            ' With bin bulk on, the same stock decrease is applied to the PO detail's default
            ' container.
            If mbExpandBinBulk Then
                iContainerID = GetDefaultContainerID(iPurcharseOrderDetailID, iProductID)
                UpdateInventoryContainer(iProductID, ilocationID, iContainerID, iUndoQTY * -1, 0)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Colours each grid row by a fixed priority: lines not in the PO get RowColorNew first. Of the
    ''' rest, those with QtyOutstanding at or below 0 get RowColorComplete, and any with stock still
    ''' outstanding get RowColorInComplete.
    ''' </summary>
    Public Sub ColourGridRows()
        Try
            If dgvDetails.Rows.Count <= 0 Then Exit Sub
            For Each gr As DataGridViewRow In dgvDetails.Rows
                ' A row flagged bNotInPO is coloured as new even when its outstanding quantity is
                ' 0 or less.
                If dgvDetails.Item("bNotInPO", gr.Index).Value = 1 Then
                    gr.DefaultCellStyle.BackColor = mCommon.RowColorNew

                ElseIf dgvDetails.Item("QtyOutstanding", gr.Index).Value <= 0 Then
                    gr.DefaultCellStyle.BackColor = mCommon.RowColorComplete
                Else
                    gr.DefaultCellStyle.BackColor = mCommon.RowColorInComplete
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The flag goes straight into ReadOnly, so passing True makes the invoice reference and
    ''' invoiced quantity columns read-only.
    ''' </summary>
    Public Sub SetColumnsEditable(ByVal val As Boolean)

        Try

            dgvDetails.Columns("SupplierInvoiceReference").ReadOnly = val
            dgvDetails.Columns("InvoicedQty").ReadOnly = val
            ' dvData editing is enabled whatever val holds, and only when the view exists.
            If Not dvData Is Nothing Then dvData.AllowEdit = True
            mCommon.GridStylingSetEditableColor(dgvDetails)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' For each product, compares current QTYReceived and QTYRejected with the mdtProductList
    ''' snapshot and splits the differences into received and removed quantities for this GRN. It
    ''' then stamps each product with its store location and that location's isAvailableForSale
    ''' flag.
    ''' </summary>
    Public Sub SetQtysEffectedNow()

        Dim intReceivedNow, intRejectedNow, intReceivedEarlier, intRemovedNow As Integer

        Try
            Dim locationId As Integer
            Dim isAvailableForSale As Boolean
            Dim drGRNDetail() As DataRow
            Dim row As DataRow
            ' The LocationID and isAvailableForSale columns are created on first use, untyped, so
            ' later calls find them and only overwrite values.
            If mdsReceivableProduct.Tables("tblProductList").Columns("LocationID") Is Nothing Then
                mdsReceivableProduct.Tables("tblProductList").Columns.Add("LocationID")
            End If
            If mdsReceivableProduct.Tables("tblProductList").Columns("isAvailableForSale") Is Nothing Then
                mdsReceivableProduct.Tables("tblProductList").Columns.Add("isAvailableForSale")
            End If

            If mdsReceivableProduct.Tables("tblProductList").Rows.Count > 0 Then

                For Each rowProduct As DataRow In mdsReceivableProduct.Tables("tblProductList").Rows
                    ' Products present in the snapshot are handled as changes. Those absent take
                    ' their full received and rejected quantities in the Else branch.
                    If mdtProductList.Select("ProductID=" & rowProduct("ProductID")).Length > 0 Then

                        intReceivedNow = 0
                        intRejectedNow = 0
                        intReceivedEarlier = 0
                        intRemovedNow = 0

                        row = mdtProductList.Select("ProductID=" & rowProduct("ProductID"))(0)

                        ' Received going up counts as received now; received going down counts as
                        ' removed. For example, a snapshot of 8 and a current 5 gives
                        ' intReceivedEarlier 3.
                        If row("QTYReceived") > rowProduct("QTYReceived") Then
                            intReceivedEarlier = row("QTYReceived") - rowProduct("QTYReceived")
                        ElseIf row("QTYReceived") < rowProduct("QTYReceived") Then
                            intReceivedNow = rowProduct("QTYReceived") - row("QTYReceived")
                        ElseIf row("QTYReceived") = rowProduct("QTYReceived") Then
                            ' When received is unchanged, nothing counts as received now. Earlier
                            ' 5 and now 5 gives 0.
                            intReceivedNow = 0
                        End If

                        ' Rejections work the other way round. A rise from 2 to 4 gives
                        ' intRejectedNow 2, which counts as removed. A fall from 4 to 2 gives
                        ' intRemovedNow 2, which returns stock and so counts as received.
                        If row("QTYRejected") > rowProduct("QTYRejected") Then
                            intRemovedNow = row("QTYRejected") - rowProduct("QTYRejected")
                        ElseIf row("QTYRejected") < rowProduct("QTYRejected") Then
                            intRejectedNow = rowProduct("QTYRejected") - row("QTYRejected")
                        End If

                        ' Received now plus rejections withdrawn becomes the received quantity.
                        ' Rejections added plus receipts withdrawn become the removed quantity.
                        ' For example, received 5 to 8 and rejected 2 to 1 gives 4 received and 0
                        ' removed.
                        rowProduct("ReceivedQTYFromThisGRN") = intReceivedNow + intRemovedNow
                        rowProduct("RemovedQtyFromThisGRN") = intRejectedNow + intReceivedEarlier

                    Else
                        ' Without a snapshot row, nothing was recorded earlier, so the whole
                        ' received and rejected quantities belong to this GRN.
                        rowProduct("ReceivedQTYFromThisGRN") = rowProduct("QTYReceived")
                        rowProduct("RemovedQtyFromThisGRN") = rowProduct("QTYRejected")
                    End If

                    'create column for Location ID
                    drGRNDetail = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & rowProduct("PurchaseorderDetailID"))

                    ' The location comes from the first GRN detail for the PO line. A null store
                    ' location becomes 0, and with 0 the location is not looked up, so the product
                    ' is not available for sale.
                    If drGRNDetail.Length > 0 Then
                        If IsDBNull(drGRNDetail(0).Item("StoreLocationID")) Then
                            locationId = 0
                        Else
                            locationId = drGRNDetail(0).Item("StoreLocationID")
                        End If

                        ' The flag stays False when the location is 0 or is missing from
                        ' mdsLocation.
                        isAvailableForSale = False
                        If locationId > 0 Then
                            If mdsLocation.Tables("tblLocation").Select("LocationID=" & locationId).Length > 0 Then
                                isAvailableForSale = mdsLocation.Tables("tblLocation").Select("LocationID=" & locationId)(0).Item("isAvailableForSale")
                            End If
                        End If

                        rowProduct("LocationID") = locationId
                        rowProduct("isAvailableForSale") = isAvailableForSale

                    Else
                        rowProduct("LocationID") = 0
                        rowProduct("isAvailableForSale") = False
                    End If

                Next

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Grows the advanced panel from 85 to 120 and shows the reserved-by and comment controls only
    ''' when the PO is reserved, so the extra space matches the extra controls.
    ''' </summary>
    Private Sub EnableReservedDetails()
        Try
            If bPOReserved Then
                pnlAdvance.Height = 120
            Else
                pnlAdvance.Height = 85
            End If
            lblReservedBy.Visible = bPOReserved
            lbllblReservedBy.Visible = bPOReserved
            txtReservedComment.Visible = bPOReserved

            lblReservedComments.Visible = bPOReserved
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Records that the grid has been clicked by setting bClicked.
    ''' </summary>
    Private Sub dgvDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.Click
        bClicked = True
    End Sub

    Private Sub chkNoVAT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNoVAT.CheckedChanged

        ' Skips the total while mdsReceivableProduct is Nothing, so CalculateTotal only runs once
        ' product data exists.
        If IsNothing(mdsReceivableProduct) Then
            ' no need to recalculate

        Else
            CalculateTotal()

        End If


    End Sub

    ''' <summary>
    ''' Receives every PO line at the site's default location. Trackable items are handled one
    ''' number at a time, with duplicates collected into a message, and non-trackable items take
    ''' their full order quantity. Then it refreshes order quantities and totals, hides the button
    ''' and reports any skipped numbers.
    ''' </summary>
    Private Sub btnReceiveAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReceiveAll.Click

        Dim sbMessage As String
        Dim iCount As Integer
        Dim strTab As String

        Try

            sbMessage = ""
            iCount = 1
            strTab = vbTab

            ' A default location below 1 stops the whole action before anything is received.
            Dim locationID As Integer = SiteDefaultLocationID()
            If locationID < 1 Then Exit Sub

            If Not mdsPurchaseOrder.Tables("PurchaseOrderDetail") Is Nothing Then
                If mdsPurchaseOrder.Tables("PurchaseOrderDetail").Rows.Count > 0 Then
                    For Each drD As DataRow In mdsPurchaseOrder.Tables("PurchaseOrderDetail").Rows
                        Dim drP() As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drD("ProductID"))
                        ' The first product-list row for the PO product is used; if there is none,
                        ' indexing throws and the handler ends the loop with a message.
                        Dim dr As DataRow = drP(0)

                        ' Trackable products with no item-number rows in the PO receive nothing
                        ' here.
                        If dr("bTrackable") Then
                            'trackable
                            If Not mdsPurchaseOrder.Tables("PurchaseOrderItemNumber") Is Nothing Then
                                If mdsPurchaseOrder.Tables("PurchaseOrderItemNumber").Rows.Count > 0 Then
                                    ' if found, series of numbers are retrived. Already recived numbers has to be displayed and avoid receiving those numbers again

                                    Dim foundrows() As DataRow = mdsPurchaseOrder.Tables("PurchaseOrderItemNumber").Select("ProductID=" & drD("ProductID"))

                                    Dim row As DataRow

                                    ' Each item number is checked first against its own earlier
                                    ' receipt and then against rows already in this GRN, so one
                                    ' number is never added twice.
                                    For i As Integer = 0 To foundrows.Length - 1

                                        row = foundrows(i)

                                        ' Nulls become "" and 0 before comparing. A number with
                                        ' both its trackable and GRN values null and both format
                                        ' IDs null therefore matches and is reported as already
                                        ' received.
                                        If IIf(IsNullOrEmpty(row("TrackableNumber")), "", row("TrackableNumber")) = IIf(IsNullOrEmpty(row("GRNTrackableNo")), "", row("GRNTrackableNo")) And IIf(IsNullOrEmpty(row("TrackableFormatID")), 0, row("TrackableFormatID")) = IIf(IsNullOrEmpty(row("GRNTrackableFormatID")), 0, row("GRNTrackableFormatID")) Then

                                            'Format ID's are checked to make sure it has imported an old one in PO. all the new ones has formart ID = 0

                                            ' already recieved items has to be check agains the current receive list as well...

                                            sbMessage = sbMessage & vbCrLf & CStr(iCount) & strTab & " : " & row("TrackableNumber") & " Number already received " & "" & ""
                                            iCount += 1
                                        Else
                                            ' The filter looks in the Table1 column named after
                                            ' the item's format ID for the number as a quoted
                                            ' string.
                                            Dim sExpression As String = "[" & row("TrackableFormatID") & "] ='" & row("TrackableNumber") & "'"
                                            Dim foundrowsCurrent() As DataRow
                                            foundrowsCurrent = mdsReceivableProduct.Tables("Table1").Select(sExpression)

                                            ' Numbers already in this GRN are listed in the
                                            ' message and skipped.
                                            If foundrowsCurrent.Length > 0 Then

                                                sbMessage = sbMessage & vbCrLf & CStr(iCount) & strTab & " : " & row("TrackableNumber") & " Number already added to this GRN " & "" & ""
                                                iCount += 1
                                            Else
                                                If Not row("ProductID") Is Nothing Then
                                                    ' The new tracking row takes the PO detail ID from
                                                    ' the product list and stores the number under its
                                                    ' format ID column.
                                                    Dim newRowTrack As DataRow = mdsReceivableProduct.Tables("Table1").NewRow
                                                    Dim drProduct() As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID=" & row("ProductID"))
                                                    Dim dr1 As DataRow = drProduct(0)
                                                    newRowTrack("PODetailID") = dr1("PurchaseOrderDetailID")
                                                    ' Status follows the PO: reserved POs give status 2,
                                                    ' "Reserved", and others give 1, "In Stock".
                                                    If POReserved Then
                                                        newRowTrack("ItemStatusID") = 2
                                                        newRowTrack("ItemStatusName") = "Reserved"
                                                    Else
                                                        newRowTrack("ItemStatusID") = 1
                                                        newRowTrack("ItemStatusName") = "In Stock"
                                                    End If

                                                    newRowTrack("TempID") = NewTempID - 1
                                                    newRowTrack(CStr(row("TrackableFormatID"))) = row("TrackableNumber")
                                                    newRowTrack("BatchNumber") = ""

                                                    mdsReceivableProduct.Tables("Table1").Rows.Add(newRowTrack)

                                                    ' Each accepted number counts as one unit received,
                                                    ' both in the item receipt and in the inventory
                                                    ' update that follows.
                                                    ReceiveTrackableItem(row("ProductID"), locationID)

                                                    UpdateInventory(drD("ProductID"), locationID, dr("bTrackable"), 1, 0, False)

                                                End If

                                            End If

                                        End If

                                    Next

                                End If
                            End If

                        Else
                            'non trackable
                            UpdateInventory(drD("ProductID"), locationID, dr("bTrackable"), dr("OrderQuantity"), 0, False)
                            ' The non-trackable line gets its inventory update first, then the
                            ' line is received with its full OrderQuantity and product price.
                            ReceiveNonTrackableItem(dr("OrderQuantity"), dr("ProductPrice"), locationID, drD("ProductID"))

                        End If
                    Next

                End If
            End If

            ' Order quantities and totals are refreshed once after all lines, including when some
            ' numbers were skipped.
            SetOrderQTY()
            CalculateTotal()

            ' Hiding the button allows Receive All only once per form.
            btnReceiveAll.Visible = False


            ' Skipped numbers are shown together in one dialog, each on its own line with a
            ' running count.
            If sbMessage.Length > 0 Then
                Dim frmW As New frmWebSaleMessage
                frmW.sText = sbMessage
                frmW.bIsWarning = False
                frmW.sLable = "Some error(s) found."
                frmW.ShowDialog()
                frmW.Dispose()

            End If

            ' Calling the advanced-options handler runs its effect, whatever it does, after
            ' receiving finishes.
            btnAdvancedOptions_Click(sender, e)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

End Class
