' Copies the despatch form's entries into the despatch header row and, on a completing save,
' settles the sale order and its connections. AssignDespatchData creates or updates the single row
' in dtDespatch from the form controls. It stamps the logged-in employee onto added or changed
' detail rows. When blSaveComplete is set and the status is Created or Modified, it moves the
' despatch to Completed. Completion then adjusts sale order detail quantities from the despatch
' lines, derives part or full completion, and copies the resulting statuses to the sale order, any
' connected sale orders and connections. Option Compare Text makes string comparisons such as
' miButton = "btnSave" case-insensitive.
Option Compare Text
#Region "Imports"
Imports Calritro.View.Common
Imports System.Data.SqlClient
Imports Calritro.View.Presenter
Imports callarel.clsBarcodeGenerator
Imports Calritro.Report.DataSet

#End Region

Partial Public Class frmDespatchN
    Inherits frmBase

#Region "Controls"
#End Region

#Region "Variables"

    ''' <summary>
    ''' Despatch header table, which holds at most one row that AssignDespatchData edits, and its
    ''' detail lines, which are read by row state so only added or modified lines are stamped.
    ''' </summary>
    Private dtDespatch, dtDespatchDetail As DataTable


#End Region

#Region "Procedures"

    Private Sub AssignDespatchData()
        Try


            ' Fallback billing date for connections that have none, taken once at the start so
            ' every connection in one save gets the same value.
            Dim dtCapacityChange As DateTime = DateTime.Now.AddDays(5)


            ' Only the first sale order row is used; an empty dtSaleOrder throws here before any
            ' despatch column is changed.
            Dim drSaleOrder As DataRow = dtSaleOrder.Rows(0)
            Dim drDespatch As DataRow
            ' A header row is added only when there is no despatch ID and the table is empty;
            ' otherwise the existing first row is updated, so this method never adds a second row.
            If iDespatchID < 1 AndAlso dtDespatch.Rows.Count < 1 Then
                drDespatch = dtDespatch.NewRow
                drDespatch("EmployeeID") = cSession.LogedInEmployeeID
                drDespatch("DespatchStatusID") = lstDespatchStatusType.Item("Created")
                drDespatch("CreatedEmployeeID") = cSession.LogedInEmployeeID
                dtDespatch.Rows.Add(drDespatch)
            Else
                drDespatch = dtDespatch.Rows(0)
                Dim OldDespachStatus As Integer = CInt(drDespatch("DespatchStatusID"))
                ' The new status follows OrderStatusTypeID, not the row's stored status: Created
                ' becomes Modified, None becomes Created, and any other value is copied unchanged.
                Select Case OrderStatusTypeID
                    Case lstDespatchStatusType.Item("Created")
                        drDespatch("DespatchStatusID") = lstDespatchStatusType.Item("Modified")
                    Case lstDespatchStatusType.Item("None")
                        drDespatch("DespatchStatusID") = lstDespatchStatusType.Item("Created")
                    Case Else
                        drDespatch("DespatchStatusID") = OrderStatusTypeID
                End Select
                drDespatch("UpdatedEmployeeID") = cSession.LogedInEmployeeID

            End If
            drDespatch("DespatchDate") = dtpDespatchDate.Value
            drDespatch("SaleOrderID") = drSaleOrder("SaleOrderID")
            ' Blank entries are stored as DBNull rather than empty strings, as the tracking number
            ' and tax columns below also do.
            drDespatch("Reference") = IIf(lblDespatchReference.Text.Trim.Length > 0, lblDespatchReference.Text, DBNull.Value)
            drDespatch("Courier") = IIf(IsNumeric(cmbCourier.SelectedValue), CInt(cmbCourier.SelectedValue), DBNull.Value)
            If IsNumeric(cmbCourier.SelectedValue) = True Then
                ' The courier name is looked up in the delivery method table by the selected ID;
                ' if no row matches, CourierName is stored as null.
                Dim drDelMethods() As DataRow = dsLookups.Tables("tblDeliverymethod").Select("DeliverymethodID = " & cmbCourier.SelectedValue.ToString)
                drDespatch("CourierName") = IIf(drDelMethods.Length > 0, drDelMethods(0).Item("Name").ToString, DBNull.Value)
            Else
                drDespatch("CourierName") = DBNull.Value
            End If

            ' Val reads only the leading number, so an empty or non-numeric weight becomes 0
            ' instead of raising an error; for example "2.5kg" gives 2.5.
            drDespatch("Weight") = Val(txtweight.Text & "")
            drDespatch("CourierTrackingNumber") = IIf(txtTrackingNos.Text.Length > 0, txtTrackingNos.Text, DBNull.Value)
            drDespatch("TotalTax") = IIf(IsNumeric(txtTotalTax.Text), txtTotalTax.Text, DBNull.Value)
            drDespatch("TotalValue") = DespatchTotal

            ' The sending site is the fulfilment site when one is set, otherwise the logged-in
            ' user's site.
            If iFulfillmentSiteID > 0 Then
                drDespatch("SendingSiteID") = iFulfillmentSiteID
            Else
                drDespatch("SendingSiteID") = cSession.LogedInSiteID
            End If
            drDespatch("ChannelID") = drSaleOrder("ChannelID")

            'c+c
            drDespatch("CollectionDateTime") = IIf(drDespatch("DespatchStatusID") = lstDespatchStatusType.Item("Collected"), dtpCollectionDateTime.Value, DBNull.Value)
            ' bDelivered takes the checkbox value first, but a customer-received update below
            ' forces it to True.
            drDespatch("bDelivered") = chkDeliveryReceived.Checked
            ' A customer-received update replaces the status chosen above with 7 and records the
            ' received date and note; the delivery status is copied only when the combo exists and
            ' has a selection.
            If bUpdateCustomerReceived = True Then
                drDespatch("CustomerReceivedDate") = dtCustomerReceivedDate.Value
                drDespatch("bDelivered") = True
                drDespatch("DespatchStatusID") = 7
                drDespatch("Note") = txtNote.Text.Trim
                If cmbCustomerDeliveryStatus IsNot Nothing AndAlso cmbCustomerDeliveryStatus.SelectedValue IsNot Nothing Then

                    drDespatch("CustomerDeliveryStatusID") = cmbCustomerDeliveryStatus.SelectedValue
                End If
            End If

            ' Only for sale channel 4 is the batch-invoice flag written: True when invoices are
            ' merged or raised after despatch and despatch quantity is available. Other channels
            ' leave the column as it was.
            If iSaleChannelID = 4 Then
                If (bInvoicesMerged Or bInvoiceAfterDespatch) And bDespatchQtyAvailable Then
                    drDespatch("bPendingBatchInvoice") = True
                Else
                    drDespatch("bPendingBatchInvoice") = False
                End If
            End If
            ' Only added or modified detail rows are picked, so unchanged lines keep their audit
            ' columns.
            Dim dra As DataRow() = dtDespatchDetail.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)

            For Each drDespatchDetail As DataRow In dra
                ' A non-zero DespatchDetailID marks an existing line, which gets
                ' UpdatedEmployeeID; a null or zero ID marks a new line, which gets
                ' CreatedEmployeeID. The row is reached again by index in dsDespatch's detail
                ' table, so it must belong to that table or IndexOf returns -1 and the indexer
                ' throws.
                If IsDBNull(drDespatchDetail("DespatchDetailID")) = False AndAlso Not Object.Equals(drDespatchDetail("DespatchDetailID"), 0) Then
                    dsDespatch.Tables("tblDespatchDetail").Rows(dsDespatch.Tables("tblDespatchDetail").Rows.IndexOf(drDespatchDetail))("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                Else
                    dsDespatch.Tables("tblDespatchDetail").Rows(dsDespatch.Tables("tblDespatchDetail").Rows.IndexOf(drDespatchDetail))("CreatedEmployeeID") = cSession.LogedInEmployeeID
                End If
            Next

            drDespatch("bComplete") = blSaveComplete
            ' bPendingDocumentPrinting is cleared on every btnSave and set again below only for a
            ' completing save with the system setting on; other buttons leave it unchanged.
            If miButton = "btnSave" Then
                drDespatch("bPendingDocumentPrinting") = False
            End If


            If blSaveComplete = True Then
                If mbPendingDocumentPrintingSystemSetting And miButton = "btnSave" Then
                    drDespatch("bPendingDocumentPrinting") = True
                End If

                ' Completion runs only from Created or Modified, so a despatch already in another
                ' status is saved as complete without touching sale order quantities again.
                If drDespatch("DespatchStatusID") = lstDespatchStatusType.Item("Created") Or drDespatch("DespatchStatusID") = lstDespatchStatusType.Item("Modified") Then
                    drDespatch("DespatchStatusID") = lstDespatchStatusType.Item("Completed")

                    ' Each despatch line's sale order detail is found by product and sale order
                    ' detail ID, and only the first match is changed; an empty match throws here.
                    For Each drDespDetail As DataRow In frmDespatchNSimple.FindDespatchDetail(0, 0, dtDespatchDetail, 0)
                        Dim drSaleDetails As DataRow() = frmDespatchNSimple.FindSaleDetail(CInt(drDespDetail("ProductID")), CInt(drDespDetail("SaleOrderDetailID")), dtSaleOrderDetail)

                        ' Lines not held as stock count as fully dispatched, whatever this
                        ' despatch sent.
                        If CType(drSaleDetails(0)("bNotPartofStock"), Boolean) Then
                            drSaleDetails(0)("DispatchedQty") = drSaleDetails(0)("Quantity")
                        End If

                        ' Intangible lines, connectable or not, only add the disregarded quantity
                        ' to CanceledQty; tangible lines also adjust back order, allocation and
                        ' pick list below.
                        If CType(drDespDetail("bIntangible"), Boolean) AndAlso CType(drDespDetail("bIsConnectable"), Boolean) = False Then

                            If drDespDetail("QtyDesregarded") > 0 Then
                                drSaleDetails(0)("CanceledQty") += drDespDetail("QtyDesregarded")
                            End If
                        Else
                            If CType(drDespDetail("bIntangible"), Boolean) AndAlso CType(drDespDetail("bIsConnectable"), Boolean) Then
                                If drDespDetail("QtyDesregarded") > 0 Then
                                    drSaleDetails(0)("CanceledQty") += drDespDetail("QtyDesregarded")
                                End If
                            ElseIf drDespDetail("QtyDesregarded") > 0 Then
                                ' Back order not covered by manual unallocation is used up first;
                                ' only the remainder of the disregarded quantity comes off
                                ' AllocatedQty and the pick list.
                                Dim backOrderQty As Integer = drSaleDetails(0)("BackOrderQty")
                                Dim manuallyUnallocatedQty As Object = drSaleDetails(0)("ManuallyUnallocatedQty")
                                Dim deductQtyFromPickListQty As Object = 0
                                ' Example: BackOrderQty 5 and ManuallyUnallocatedQty 2 leave 3
                                ' unallocated. Discarding 4 uses those 3, cuts AllocatedQty by 1,
                                ' resets BackOrderQty to 2 and takes 1 off the pick list.
                                ' Discarding 2 leaves BackOrderQty at 3 and allocation unchanged.
                                If backOrderQty - manuallyUnallocatedQty > 0 Then
                                    If drDespDetail("QtyDesregarded") >= backOrderQty - manuallyUnallocatedQty Then
                                        drSaleDetails(0)("AllocatedQty") -= drDespDetail("QtyDesregarded") - (backOrderQty - manuallyUnallocatedQty)
                                        drSaleDetails(0)("BackOrderQty") = manuallyUnallocatedQty
                                        deductQtyFromPickListQty = drDespDetail("QtyDesregarded") - (backOrderQty - manuallyUnallocatedQty)
                                    Else
                                        drSaleDetails(0)("BackOrderQty") = backOrderQty - drDespDetail("QtyDesregarded")
                                    End If
                                Else
                                    ' With no uncovered back order, the whole disregarded quantity
                                    ' comes off allocation and the pick list.
                                    drSaleDetails(0)("AllocatedQty") -= drDespDetail("QtyDesregarded")
                                    deductQtyFromPickListQty = drDespDetail("QtyDesregarded")
                                End If
                                ' The pick list is reduced whenever a pick list is required.
                                ' Otherwise it is reduced only when it holds at least the
                                ' disregarded quantity, and because the deduction never exceeds
                                ' that quantity, PickListQty cannot go below zero on this path.
                                If mbPickListRequire Or drSaleDetails(0)("PickListQty") >= drDespDetail("QtyDesregarded") Then
                                    drSaleDetails(0)("PickListQty") -= deductQtyFromPickListQty
                                End If
                                ' Every disregarded tangible unit is counted as cancelled,
                                ' whichever allocation path was taken.
                                drSaleDetails(0)("CanceledQty") += drDespDetail("QtyDesregarded")
                            End If
                        End If
                    Next
                    Dim blPartComplete As Boolean = False
                    ' The order is part complete when any current line with a positive quantity
                    ' has Quantity above DispatchedQty plus CanceledQty. For example, 10 ordered,
                    ' 6 dispatched and 3 cancelled leaves 1 outstanding, giving 6 and 3 below;
                    ' with 4 cancelled the result is 7 and 4.
                    Dim drPartcompleteCheck() As DataRow = dtSaleOrderDetail.Select("Quantity > 0", Nothing, DataViewRowState.CurrentRows)
                    For Each drSODetail As DataRow In drPartcompleteCheck
                        If drSODetail("Quantity") > (drSODetail("DispatchedQty") + drSODetail("CanceledQty")) Then
                            blPartComplete = True
                            Exit For
                        End If
                    Next
                    drSaleOrder("SaleOrderStatusID") = IIf(blPartComplete = True, 6, 7)
                    drSaleOrder("DispatchCompletedID") = IIf(blPartComplete = True, 3, 4)

                    ' The supplier fulfilment status changes only when the order has PO references
                    ' and a non-zero current status; null counts as empty and as zero.
                    If IIf(IsDBNull(drSaleOrder("POReferences")), "", drSaleOrder("POReferences")) <> "" And IIf(IsDBNull(drSaleOrder("FulfillmentSupplierOrderStatusID")), 0, drSaleOrder("FulfillmentSupplierOrderStatusID")) <> 0 Then
                        drSaleOrder("FulfillmentSupplierOrderStatusID") = IIf(blPartComplete = True, 4, 5)
                    End If

                    ' Connected sale orders get the same completion values. AcceptChanges runs
                    ' first, committing earlier edits and dropping rows marked deleted, so only
                    ' these status edits remain pending on that table.
                    If Not mdsConnetedConnections Is Nothing AndAlso mdsConnetedConnections.Tables.Count > 0 Then
                        If Not mdsConnetedConnections.Tables("tblSaleOrder") Is Nothing Then
                            mdsConnetedConnections.Tables("tblSaleOrder").AcceptChanges()
                            For Each dr As DataRow In mdsConnetedConnections.Tables("tblSaleOrder").Rows
                                If Not dr.RowState = DataRowState.Deleted Then
                                    dr("SaleOrderStatusID") = IIf(blPartComplete = True, 6, 7)
                                    dr("DispatchCompletedID") = IIf(blPartComplete = True, 3, 4)

                                    If IIf(IsDBNull(dr("POReferences")), "", dr("POReferences")) <> "" And IIf(IsDBNull(dr("FulfillmentSupplierOrderStatusID")), 0, dr("FulfillmentSupplierOrderStatusID")) <> 0 Then
                                        dr("FulfillmentSupplierOrderStatusID") = IIf(blPartComplete = True, 4, 5)
                                    End If

                                End If
                            Next
                        End If
                    End If

                    ' A connection with status 1 moves to 2 when it is fully allocated, or failing
                    ' that, standalone; the standalone check runs only when the connection is not
                    ' fully allocated.
                    Dim drConnection As DataRow() = frmDespatchNSimple.FindConnection(dtConnection, 0, 0)
                    If drConnection.Length > 0 Then

                        For Each dr As DataRow In drConnection

                            If CInt(dr("ConnectionStatusID")) = 1 Then
                                Dim blFullyAllocated, blStandAlone As Boolean
                                blFullyAllocated = frmDespatchNSimple.IsConnectionFullyAllocated(dr("ConnectionID"), dtConnectionComponent, dtProduct, dtProductClass)

                                If blFullyAllocated = False Then
                                    blStandAlone = frmDespatchNSimple.IsConnectionStandalone(dr("ConnectionID"), dtConnectionComponent, dtProduct, dtProductClass)
                                Else
                                    blStandAlone = False
                                End If

                                If blFullyAllocated OrElse blStandAlone Then
                                    dr("ConnectionStatusID") = 2
                                End If
                            End If
                            'PN 103357 Billing Date Factor 5 days includes weekend
                            If IsDate(dr("BillingDate")) = False Then
                                ' Any connection without a valid date gets the date computed at
                                ' the start, whatever its status.
                                dr("BillingDate") = dtCapacityChange
                            End If

                        Next

                    End If

                    ' Each disregarded connection is deleted from dtConnection together with all
                    ' its current components, matched by ConnectionID.
                    If Not dtDisregardConnection Is Nothing Then
                        Dim dr As DataRow
                        For Each dr In dtDisregardConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows)

                            Dim drConnectionDelete As DataRow() = _
                            dtConnection.Select("ConnectionID = " & dr("ConnectionID"), Nothing, DataViewRowState.CurrentRows)
                            If drConnectionDelete.Length > 0 Then
                                drConnectionDelete(0).Delete()
                            End If

                            For Each drComponent As DataRow In dtConnectionComponent.Select("ConnectionID = " & dr("ConnectionID"), Nothing, DataViewRowState.CurrentRows)
                                drComponent.Delete()
                            Next
                        Next

                        ' The disregard tables are replaced by empty clones with the connection
                        ' tables' columns, so a later save does not repeat these deletions.
                        dtDisregardConnection = dtConnection.Clone
                        dtDisregardConnectionComponents = dtConnectionComponent.Clone
                    End If

                End If
            End If
        Catch ex As Exception
            ' Errors go to the caller, and rows changed before the failure keep their changes,
            ' since nothing here rejects them.
            Throw ex
        End Try
    End Sub

#End Region
End Class
