' Handles the warehouse pick-list and allocation actions for the selected sale orders. It prints a
' pick-list report after saving picked quantities, prints a batch of pick lists, undoes pick lists
' by zeroing PickListQty, and undoes allocations by moving quantities between allocated,
' back-order and manually-unallocated columns. Each per-order worker clones the schema of
' tblSaleByWarehouseStatusDetail into a fresh DataSet, loads the order's detail rows, accepts
' them, edits them, and sends only ds.GetChanges to an oWS save call. A save that returns a count
' of zero or less adds the order's SaleOrderRef to a comma-separated ByRef error string. The click
' handlers confirm with the user, run an Action function, and refresh the view with DisplayState
' and SelectCurrentStatus when it returns True.
Option Compare Text

Imports System.Web.HttpUtility
Imports Microsoft.Office.Interop

Imports Calritro.View.Common.CSS
Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports callarel.WebRef
Imports Salestar.Reports

Partial Public Class frmManager
    Inherits ReportPageBase

    ''' <summary>
    ''' Copies the order's detail rows, saves the pending quantity as picked on an initial print,
    ''' then fills the header of the pick-list Crystal report and prints it. A reprint skips the
    ''' save. With an empty child array nothing is saved or printed, and the function reaches its
    ''' end without a Return, which yields False.
    ''' </summary>
    Private Function PrintPickList(ByVal drsChildren() As DataRow, ByVal drParent As DataRow, ByRef strErrRefs As String, ByVal blInitialPrint As Boolean) As Boolean
        Try
            ' The wait cursor is reset on every exit, including the Catch block and the Finally
            ' block.
            Cursor.Current = Cursors.WaitCursor
            Dim oPickList As New Calritro.Reports.crptPickList
            Dim ds As New DataSet
            Dim dsStore As New DataSet
            Dim dsListPrice As New DataSet
            Dim dtPickLists As DataTable
            Dim iResultCount As Integer = 0
            ' Holds the customer-name text object's Top for internet-channel orders. Zero means
            ' the delivery address is not moved.
            Dim iTop As Int16 = 0
            ' Keeps the delivery-address text object after the section loop so that it can be
            ' repositioned there.
            Dim oText As CrystalDecisions.CrystalReports.Engine.TextObject

            ' Clone copies only the columns and constraints, not the rows. Adding the clone to its
            ' own DataSet lets ds.GetChanges see only this order's rows.
            dtPickLists = drParent.Table.DataSet.Tables("tblSaleByWarehouseStatusDetail").Clone
            ds.Tables. _
                Add(dtPickLists)

            If drsChildren.Length > 0 Then
                dtPickLists.Clear()
                For Each dr As DataRow In drsChildren

                    ' With LoadOption.Upsert, a row whose key matches one already loaded
                    ' overwrites it, and any other row is appended as a new row.
                    dtPickLists. _
                        LoadDataRow(dr.ItemArray, LoadOption.Upsert)
                Next
                ' Marks every loaded row Unchanged. Without this step, GetChanges would send every
                ' row as Added instead of only the rows edited below.
                dtPickLists.AcceptChanges()

                If blInitialPrint Then
                    For Each drInsert As DataRow In dtPickLists.Rows
                        ' Folds the pending quantity into the picked quantity; for example,
                        ' PickListQty 2 with PendingQty 3 becomes 5.
                        drInsert.Item("PickListQty") = drInsert.Item("PickListQty") + drInsert.Item("PendingQty")
                    Next
                    ' The save's return value decides success. A result of 0 or less is handled as
                    ' a failure at the check below.
                    iResultCount = oWS. _
                                        SaleOrderDetailSaveWarehouseStatus(ds.GetChanges, cSession.DealerCode)
                Else
                    ' On a reprint the quantities are already saved, so printing goes ahead with
                    ' the values as loaded.
                    iResultCount = 1 ' success
                End If

                ' A failed save records the order and prints nothing for it. The function still
                ' returns True, so callers learn of the failure only through strErrRefs.
                If iResultCount <= 0 Then
                    If strErrRefs.Length = 0 Then
                        ' The first failure sets the string on its own, for example "A1". Later
                        ' failures are appended with a comma and space, giving "A1, A2".
                        strErrRefs = drParent.Item("SaleOrderRef").ToString
                    Else
                        strErrRefs = _
                            strErrRefs & ", " & drParent.Item("SaleOrderRef").ToString
                    End If
                Else
                    '  Do the printing

                    For iSection As Integer = 0 To oPickList.ReportDefinition.Sections.Count - 1
                        ' Only text objects in the ReportHeader section are filled in. Because of
                        ' Option Compare Text, these string cases match without regard to letter
                        ' case.
                        Select Case oPickList.ReportDefinition.Sections(iSection).Kind.ToString
                            Case "ReportHeader"
                                For iCount As Integer = 0 To oPickList.ReportDefinition. _
                                    Sections(iSection).ReportObjects.Count - 1

                                    Select Case oPickList.ReportDefinition. _
                                        Sections(iSection).ReportObjects(iCount).Kind.ToString

                                        Case "TextObject"

                                            ' Looks up the report text object by the name of the
                                            ' report object being visited. The Select Case below
                                            ' then fills it according to that name.
                                            objText = GetTextObject(oPickList, oPickList.ReportDefinition. _
                                                                Sections(iSection).ReportObjects(iCount).Name.ToString)

                                            ' Set the object value

                                            Select Case objText.Name.Trim
                                                Case "txtoRefNo"
                                                    ' A null SaleOrderRef prints as an empty string.
                                                    objText.Text = _
                                                        IIf(IsDBNull(drParent.Item("SaleOrderRef")), "", _
                                                            drParent.Item("SaleOrderRef").ToString)

                                                Case "txtoCompanyName"
                                                    Dim sAgentName As String
                                                    Dim sCompanyName As String
                                                    Dim sCompanyContact As String

                                                    ' Of the three values passed here, only the company
                                                    ' name is placed on the report.
                                                    GetComapnyDetails(sCompanyName, sAgentName, sCompanyContact)

                                                    objText.Text = sCompanyName

                                                Case "txtoPrintedBy"

                                                    ' Stamps the report with the user name from the
                                                    ' current session.
                                                    objText.Text = cSession.UserName
                                                Case "txtoCustomerName"

                                                    If dtPickLists.Rows.Count > 0 Then
                                                        ' The customer name is written only when the first
                                                        ' detail row's ChannelID is not InternetSale, and a
                                                        ' null ChannelID counts as 0. For an internet sale
                                                        ' the text is left as designed, and its Top is
                                                        ' remembered so that the delivery address can take
                                                        ' its vertical position.
                                                        If IIf(IsDBNull(dtPickLists.Rows(0).Item("ChannelID")), 0, dtPickLists.Rows(0).Item("ChannelID")) <> enumRetailChannels.InternetSale Then
                                                            objText.Text = _
                                                                IIf(IsDBNull(dtPickLists.Rows(0).Item("CustomerName")), "", dtPickLists.Rows(0).Item("CustomerName"))

                                                            iTop = 0

                                                        Else
                                                            ' For example, a customer-name Top of 1200 later
                                                            ' moves the delivery-address object to Top 1200.
                                                            iTop = objText.Top
                                                        End If
                                                    End If

                                                Case "txtOdeliveryAddr"

                                                    ' Re-reads the sale order to get its delivery
                                                    ' address, passing -1 when SaleOrderID is null. Only
                                                    ' the first row of the first returned table is used,
                                                    ' and a null address becomes an empty string.
                                                    dsStore = oWS. _
                                                                SaleOrderList(IIf(IsDBNull(drParent.Item("SaleOrderID")), -1, drParent.Item("SaleOrderID")), cSession.DealerCode)

                                                    Dim sDeliveryAddress As String

                                                    If dsStore.Tables.Count > 0 Then
                                                        If dsStore.Tables(0).Rows.Count > 0 Then
                                                            If IsDBNull(dsStore.Tables(0).Rows(0).Item("DeliveryAddress")) Then
                                                                sDeliveryAddress = ""
                                                            Else
                                                                sDeliveryAddress = dsStore.Tables(0).Rows(0).Item("DeliveryAddress")
                                                            End If
                                                        End If
                                                    End If

                                                    objText.Text = sDeliveryAddress

                                                    ' Remembers this object so that the move after the
                                                    ' loop works whichever order the header objects are
                                                    ' visited in.
                                                    oText = objText

                                            End Select

                                    End Select

                                Next

                        End Select
                    Next

                    ' Runs after all header objects are filled, so it makes no difference whether
                    ' the customer-name object or the address object came first.
                    If iTop <> 0 Then
                        oText.Top = iTop
                    End If

                    ' The report is bound to the cloned rows, so an initial print shows the
                    ' PickListQty values that were just saved.
                    oPickList.SetDataSource(dtPickLists)
                    oPickList.PrintOptions.PrinterName = cSession.PickListPrinter
                    oPickList.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4
                    ' Prints one collated copy. Start and end pages of 0 ask the report engine for
                    ' all pages.
                    oPickList.PrintToPrinter(1, True, 0, 0)
                End If
                Cursor.Current = Cursors.Default
                Return True
            End If

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            ' Messages are upper-cased before matching. Text containing "RPC " gets a
            ' printer-connection hint, an invalid-printer message is shown as a warning, and any
            ' other message is shown as critical. After this block the function returns False.
            If ex.Message.ToUpper.Contains("RPC ") Then
                MsgBox("Printing process generated an error." & vbCrLf & "Please check your printer(s) setup and if you are using a network printer, please check whether it is connected.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
            ElseIf ex.Message.ToUpper.Contains("invalid printer specified".ToUpper) Then
                MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "salestar connect")
            Else
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
            End If
        Finally
            ' Restores the cursor whether the method ends by Return or by exception.
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Collects the SaleOrderIDs of every checked grid row and sends them to one batch update. It
    ''' prints the pick lists from the first returned table and reloads the pending list. When
    ''' SetUpPrinterIfNeeded(True) returns False, nothing is sent, yet the function still returns
    ''' True.
    ''' </summary>
    Private Function ActionPrintPickListsBatchUpdate() As Boolean
        Try
            Dim strSelectedSaleOrders As String = ""
            Dim dsPickLists As DataSet
            Dim blIsError As Boolean

            ' Two guards: no current cell, or an empty grid, stops the action before any printer
            ' setup.
            If IsNothing(dgvDetails.CurrentCell) Then
                MsgBox("No pick list selected.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                Return False
            End If

            Dim blPickListNotRequired As Boolean = False
            If dgvDetails.Rows.Count <= 0 Then
                MsgBox("No pick list selected.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                Return False
            End If

            If SetUpPrinterIfNeeded(True) Then

                For Each dgvr As DataGridViewRow In dgvDetails.Rows
                    ' Only rows whose bActionSelect cell is ticked are included.
                    If dgvr.Cells("bActionSelect").Value = True Then
                        ' Builds a list such as "12,15,18,", with a trailing comma after every ID.
                        strSelectedSaleOrders = strSelectedSaleOrders & dgvr.Cells("SaleOrderID").Value & ","
                    End If
                Next

                ' An empty list means nothing was ticked. This check also guarantees that the
                ' Remove below has a character to drop.
                If strSelectedSaleOrders.Length <= 0 Then
                    MsgBox("No pick list selected.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                    Return False
                End If

                ' Drops the final comma, so "12,15,18," becomes "12,15,18".
                strSelectedSaleOrders = strSelectedSaleOrders.Remove(strSelectedSaleOrders.Length - 1, 1)

                ' Any exception from the batch call is turned into a short "Failed to update"
                ' message instead of the raw exception text.
                Try
                    dsPickLists = oWS.SaleOrderPickListPrintBatchUpdate(strSelectedSaleOrders, cSession.DealerCode)
                    blIsError = False
                Catch ex As Exception
                    blIsError = True
                End Try

                If blIsError Then
                    MsgBox("Failed to update.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                    Return False
                End If
                ' Only the first table of the returned DataSet is printed.
                blPickListNotRequired = Not PrintPickListAll(dsPickLists.Tables(0))

                ' The pending list is reloaded after printing, and also from the Catch block, so
                ' the grid reflects the batch update whichever way the function ends.
                ListPendingPickLists()
            End If

            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
            ListPendingPickLists()
        End Try
    End Function

    Private Sub tsmiWarehouse_DespatchPending_UndoPickLists_Click( _
                        ByVal sender As System.Object, ByVal e As System.EventArgs) _
                    Handles tsmiWarehouse_DespatchPending_UndoPickLists.Click, btnWarehouse_DespatchPending_UndoPickLists.Click

        Try
            Dim mBox As DialogResult
            ' The view is refreshed only when the undo reports success.
            mBox = MsgBox("Are you sure you want to undo pick list?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect")
            If mBox = Windows.Forms.DialogResult.Yes Then
                If ActionUndoPickList() Then
                    DisplayState(True, True)
                    SelectCurrentStatus()
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Undoes pick lists for the first selected grid row's SaleOrderID. Each matching order row is
    ''' checked and then undone in turn. The checks run inside the loop, so a refusal on a later row
    ''' leaves the earlier rows already undone.
    ''' </summary>
    Private Function ActionUndoPickList() As Boolean
        Try
            Dim strSaleOrderErrs As String = ""
            Dim drsDetails As DataRow()
            Dim drsChildren As DataRow()

            ' Two guards: a missing selection collection, or an empty one, stops the action.
            If IsNothing(dgvDetails.SelectedRows) Then
                MsgBox("No sale order selected.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                Return False
            End If
            If dgvDetails.SelectedRows.Count = 0 Then
                MsgBox("No sale order selected.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                Return False
            End If
            ' Check whether any of the selected sales contain incomplete despatches

            Dim dtPickLists As DataTable = CType(dgvDetails.DataSource, DataView).Table
            ' The filter is built by concatenating the grid value, for example "SaleOrderID = 42".
            ' The value must therefore form a valid filter expression, or Select throws and the
            ' Catch block shows the message.
            drsChildren = dtPickLists.Select("SaleOrderID = " & dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value.ToString)

            If drsChildren.Length = 0 Then
                MsgBox("No sale order selected.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                Return False
            End If

            For Each drParent As DataRow In drsChildren


                ' Orders flagged as not needing a pick list are refused. A null flag makes CBool
                ' throw, which ends in the Catch block below.
                If CBool(drParent("bPickListNotRequired")) Then
                    MsgBox("Undo pick list is not allowed for sale order " & drParent("SaleOrderRef") & ".", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                    Return False
                End If

                ' The detail lines come through the SaleToDetail relation on the bound table's
                ' DataSet.
                drsDetails = drParent.GetChildRows("SaleToDetail")

                Dim dsDespatch As New DataSet

                ' Merging into an empty DataSet lets the despatch table be read by name as
                ' tblDespatch.
                dsDespatch.Merge( _
                    oWS.DespatchListBySaleOrderID(drParent("SaleOrderID"), 2, cSession.DealerCode))

                If dsDespatch.Tables("tblDespatch").Rows.Count > 0 Then
                    ' Any despatch with bComplete = 0 blocks the undo for this order and ends the
                    ' whole action.
                    If dsDespatch.Tables("tblDespatch").Select("bComplete=0").Length > 0 Then
                        MsgBox("Cannot undo pick list.Sale order has incompleted despatch notes.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                        Return False
                    End If
                End If

                ' The Boolean result is not used; failures are reported only through
                ' strSaleOrderErrs.
                UndoPickList(drsDetails, drParent, strSaleOrderErrs)
            Next

            ' The despatch list is reloaded and True is returned only when no order failed.
            ' Otherwise the failed references are listed and False is returned.
            If strSaleOrderErrs.Length = 0 Then
                MsgBox("Successfully updated", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
            Else
                MsgBox(String.Format("{0} failed to update, please retry.", strSaleOrderErrs), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                Return False
            End If
            ListPendingDespatch()
            Return True

        Catch ex As Exception
            ' After an exception the message is shown and the function returns False.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Sets PickListQty to 0 on every detail line of one order and saves the changed rows. A failed
    ''' save, or an exception, adds the order's SaleOrderRef to strErrRefs.
    ''' </summary>
    Private Function UndoPickList(ByVal drsChildren() As DataRow, ByVal drParent As DataRow, ByRef strErrRefs As String) As Boolean
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim ds As New DataSet
            Dim dtPickLists As DataTable
            Dim iResultCount As Integer = 0

            dtPickLists = drParent.Table.DataSet.Tables("tblSaleByWarehouseStatusDetail").Clone
            ds.Tables. _
                Add(dtPickLists)

            If drsChildren.Length > 0 Then
                dtPickLists.Clear()
                For Each dr As DataRow In drsChildren

                    dtPickLists. _
                        LoadDataRow(dr.ItemArray, LoadOption.Upsert)
                Next
                ' Accepting the loaded rows first means that zeroing marks them Modified, so
                ' ds.GetChanges carries exactly the edited lines.
                dtPickLists.AcceptChanges()

                For Each drInsert As DataRow In dtPickLists.Rows
                    ' For example, a line with PickListQty 5 is saved as 0.
                    drInsert.Item("PickListQty") = 0
                Next
                iResultCount = oWS. _
                                    SaleOrderDetailSaveWarehouseStatus( _
                                    ds.GetChanges, _
                                    cSession.DealerCode)

                ' The function returns True even when the save fails. The caller reads success
                ' from strErrRefs, not from this return value.
                If iResultCount <= 0 Then
                    If strErrRefs.Length = 0 Then
                        strErrRefs = drParent.Item("SaleOrderRef").ToString
                    Else
                        strErrRefs = _
                            strErrRefs & ", " & drParent.Item("SaleOrderRef").ToString
                    End If
                Else
                End If
                Cursor.Current = Cursors.Default
                Return True
            End If

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            ' Recording the reference here makes an exception appear in the caller's "failed to
            ' update" list, just like a failed save.
            If strErrRefs.Length = 0 Then
                strErrRefs = drParent.Item("SaleOrderRef").ToString
            Else
                strErrRefs = _
                    strErrRefs & ", " & drParent.Item("SaleOrderRef").ToString
            End If
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Needs at least one ticked order, counting the current row only if its own box is ticked. Any
    ''' ticked order with SaleOrderTypeID 3 blocks the action. After confirmation,
    ''' ActionManualUndoAllocate runs, and the view is refreshed only when it returns True.
    ''' </summary>
    Private Sub tsmiWarehouse_PickListPending_UndoAllocate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiWarehouse_PickListPending_UndoAllocate.Click, btnWarehouse_PickListPending_UndoAllocate.Click
        Try
            Dim blCurrentChecked As Boolean
            Dim mBox As DialogResult
            If IsNothing(dgvDetails.CurrentCell) Then
                MsgBox("No sale orders selected.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                Exit Sub
            End If
            Dim dtManager As DataTable = CType(dgvDetails.DataSource, DataView).Table

            ' Counts ticked rows other than the current one, using a filter such as "bActionSelect
            ' = 1 AND SaleOrderID <> 42".
            Dim drsItems() As DataRow = dtManager.Select("bActionSelect = 1 AND SaleOrderID <> " & dgvDetails.CurrentCell.OwningRow.Cells("SaleOrderID").Value.ToString)
            ' The current row's tick is read from the grid cell rather than from the table.
            blCurrentChecked = CBool(dgvDetails.CurrentCell.OwningRow.Cells("bActionSelect").Value)

            If drsItems.Length = 0 And blCurrentChecked = False Then
                MsgBox("No sale orders selected.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                Exit Sub
            End If
            ' Re-selects every ticked row, the current one included, to check the order type.
            drsItems = dtManager.Select("bActionSelect = 1 and SaleOrderTypeID = 3 ")

            If drsItems.Length > 0 Then
                MsgBox("Unable to undo allocate reject return sale orders.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                Exit Sub
            End If


            mBox = MsgBox("Are you sure you want to undo allocate?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "salestar connect")
            If mBox = DialogResult.Yes Then
                If ActionManualUndoAllocate() Then
                    DisplayState(True, True)
                    SelectCurrentStatus()

                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Recomputes allocation on each detail line of one order according to its SaleOrderStatusID,
    ''' then saves the changed lines with SaleOrderDetailSaveUndoAllocation. Lines in any other
    ''' status are not edited, so they are not sent. A failed save adds the order's SaleOrderRef to
    ''' strErrRefs, but an exception only resets the cursor.
    ''' </summary>
    Private Function UndoAllocate(ByVal drsChildren() As DataRow, ByVal drParent As DataRow, ByRef strErrRefs As String) As Boolean

        Try
            Cursor.Current = Cursors.WaitCursor
            Dim ds As New DataSet
            Dim dtPickLists As DataTable
            Dim iResultCount As Integer = 0

            dtPickLists = drParent.Table.DataSet.Tables("tblSaleByWarehouseStatusDetail").Clone
            ds.Tables. _
                Add(dtPickLists)

            If drsChildren.Length > 0 Then
                dtPickLists.Clear()
                For Each dr As DataRow In drsChildren

                    dtPickLists. _
                        LoadDataRow(dr.ItemArray, LoadOption.Upsert)
                Next
                ' Accepting first ensures that only the lines edited in the loop below reach
                ' ds.GetChanges.
                dtPickLists.AcceptChanges()

                For Each drInsert As DataRow In dtPickLists.Rows
                    'reset back order
                    ' backorder = backorder + allocated - picked
                    ' allocated = picked 


                    If drInsert.Item("SaleOrderStatusID") = enumSaleStatus.Despatch_Initiated Then
                        ' Example: BackOrderQty 2, AllocatedQty 5 and PickListQty 3 give
                        ' BackOrderQty 4, AllocatedQty 3 and bMakeIncomplete 0.
                        drInsert.Item("BackOrderQty") = drInsert.Item("BackOrderQty") + (drInsert.Item("AllocatedQty") - drInsert.Item("PickListQty"))
                        drInsert.Item("AllocatedQty") = drInsert.Item("PickListQty")
                        drInsert.Item("bMakeIncomplete") = 0
                    ElseIf drInsert.Item("SaleOrderStatusID") = enumSaleStatus.PickListPending Then
                        ' A line with picked stock keeps its picked amount allocated. Any
                        ' allocation beyond the picked amount returns to the back order.
                        If drInsert.Item("PickListQty") > 0 Then

                            drInsert.Item("BackOrderQty") = drInsert.Item("BackOrderQty") + (drInsert.Item("AllocatedQty") - drInsert.Item("PickListQty"))
                            drInsert.Item("AllocatedQty") = drInsert.Item("PickListQty")
                            drInsert.Item("bMakeIncomplete") = 0
                        ElseIf drInsert.Item("PickListQty") = 0 Then
                            'allocated =0 and picklist = 0  and  the manual unallocate qty is manually unallocated = backorderqty + allocated
                            'backorder =0

                            drInsert.Item("ManuallyUnallocatedQty") = drInsert.Item("BackOrderQty") + drInsert.Item("AllocatedQty")

                            drInsert.Item("BackOrderQty") = 0
                            drInsert.Item("AllocatedQty") = 0
                            drInsert.Item("bMakeIncomplete") = 1
                        End If
                    End If

                Next
                ' If no line matched either status, ds.GetChanges returns Nothing, and that is
                ' what the save call receives.
                iResultCount = oWS. _
                                    SaleOrderDetailSaveUndoAllocation( _
                                     ds.GetChanges, _
                                     cSession.DealerCode)

                ' As in UndoPickList, the function returns True after a failed save, so callers
                ' must check strErrRefs.
                If iResultCount <= 0 Then
                    If strErrRefs.Length = 0 Then
                        strErrRefs = drParent.Item("SaleOrderRef").ToString
                    Else
                        strErrRefs = _
                            strErrRefs & ", " & drParent.Item("SaleOrderRef").ToString
                    End If
                Else
                End If
                Cursor.Current = Cursors.Default
                Return True
            End If

        Catch ex As Exception
            Cursor.Current = Cursors.Default
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Function
 
    Private Sub tsmiWarehouse_DespatchPending_UndoAllocatePickLists_Click( _
                         ByVal sender As System.Object, ByVal e As System.EventArgs) _
                     Handles tsmiWarehouse_DespatchPending_UndoPickListsAllocate.Click, btnWarehouse_DespatchPending_UndoAllocatePickLists.Click

        Try
            Dim mBox As DialogResult
            ' On Yes, runs the combined undo of pick list and allocation for the despatch-pending
            ' view, and refreshes only when it returns True.
            mBox = MsgBox("Are you sure you want to undo pick list and unallocate?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect")
            If mBox = Windows.Forms.DialogResult.Yes Then
                If ActionDespatchPendingManualUndoAllocateAndPickList() Then
                    DisplayState(True, True)
                    SelectCurrentStatus()
                End If
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Uses the same selection and order-type checks as the undo-allocate handler above, then runs
    ''' the pick-list-pending variant of the combined undo.
    ''' </summary>
    Private Sub tsmiWarehouse_PickListPending_UndoAllocatePickLists_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiWarehouse_PickListPending_UndoAllocatePickList.Click, btnWarehouse_PickListPending_UndoAllocatePickList.Click
        Try
            Dim blCurrentChecked As Boolean
            Dim mBox As DialogResult
            If IsNothing(dgvDetails.CurrentCell) Then
                MsgBox("No sale orders selected.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                Exit Sub
            End If
            Dim dtManager As DataTable = CType(dgvDetails.DataSource, DataView).Table

            ' Counts ticked rows other than the current one, using a filter such as "bActionSelect
            ' = 1 AND SaleOrderID <> 42".
            Dim drsItems() As DataRow = dtManager.Select("bActionSelect = 1 AND SaleOrderID <> " & dgvDetails.CurrentCell.OwningRow.Cells("SaleOrderID").Value.ToString)
            blCurrentChecked = CBool(dgvDetails.CurrentCell.OwningRow.Cells("bActionSelect").Value)

            If drsItems.Length = 0 And blCurrentChecked = False Then
                MsgBox("No sale orders selected.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                Exit Sub
            End If
            ' Checks every ticked row, the current one included, for SaleOrderTypeID 3.
            drsItems = dtManager.Select("bActionSelect = 1 and SaleOrderTypeID = 3 ")
            If drsItems.Length > 0 Then
                MsgBox("Unable to undo allocate reject return sale orders.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                Exit Sub
            End If


            mBox = MsgBox("Are you sure you want to undo pick list and unallocate?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "salestar connect")
            If mBox = DialogResult.Yes Then
                If ActionPickListPendingManualUndoAllocateAndPickList() Then
                    DisplayState(True, True)
                    SelectCurrentStatus()

                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub tsmiWarehouse_DespatchPending_ReprintPickLists_Click( _
                        ByVal sender As System.Object, ByVal e As System.EventArgs) _
                    Handles tsmiWarehouse_DespatchPending_ReprintPickLists.Click, btnWarehouse_DespatchPending_ReprintPickLists.Click

        Try
            Dim mBox As DialogResult
            ' The reprint runs only on Yes, but the view is refreshed whichever answer is given.
            mBox = MsgBox("Do you want to reprint picklist?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect")
            If mBox = Windows.Forms.DialogResult.Yes Then
                ActionReprintPickList()
            End If
            DisplayState(True, True)
            SelectCurrentStatus()
        Catch ex As Exception

        End Try



    End Sub


End Class
