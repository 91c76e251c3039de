' Runs the warehouse actions of the manager form against the selected rows of dgvDetails:
' reprinting pick lists, opening the despatch dialog for a sale order or an existing despatch,
' marking ticked despatches as delivered, and routing purchase-order clicks to ActionPOPending.
' Each action treats dgvDetails.DataSource as a DataView, reads its underlying table, and finds
' rows by SaleOrderID or DespatchID, using the "SaleToDetail" relation for order lines. Server
' work goes through oWS with cSession.DealerCode. Most click handlers first refuse while
' cSession.bRefreshDataAfterSaleInProgress is set, then run the action, then rebuild the state
' list with DisplayState and SelectCurrentStatus. Option Compare Text makes string comparisons in
' this file case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Imports Salestar.Reports

Partial Public Class frmManager
    Inherits ReportPageBase


    ''' <summary>
    ''' Builds one flat table with one row per order line that still has a pending quantity, fills
    ''' it from the grid rows and two server lookups per order, and prints it with PrintPickListAll.
    ''' </summary>
    Private Sub ActionReprintPickList()
        Try

            Dim s As String = ""
            ' A missing or empty selection gives the same message and stops before any table or
            ' server access.
            If IsNothing(dgvDetails.SelectedRows) Then
                MsgBox("No pick list selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            ElseIf dgvDetails.SelectedRows.Count = 0 Then
                MsgBox("No pick list selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            ' If the DataSource is not a DataView, the cast throws and the Catch at the end shows
            ' the exception text.
            Dim tblDetails As DataTable = CType(dgvDetails.DataSource, DataView).Table
            Dim ds As DataSet = tblDetails.DataSet
            ' Only the first selected grid row is used, and its SaleOrderID is concatenated
            ' unquoted into the filter, so the column must be numeric.
            Dim drs As DataRow() = tblDetails.Select("SaleOrderID = " + dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value.ToString())
            Dim bPrinterError As Boolean = False

            Dim rptOrderSelected As New Calritro.Reports.crptPickListSelected
            Dim tblOrderSelected As New DataTable("tblPickListSelected")

            If drs.Length = 0 Then
                MsgBox("No pick list selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            ' The print table's schema is the header columns, then the detail columns not already
            ' present, then the five extra string columns added below.
            For Each oc As DataColumn In tblDetails.Columns
                tblOrderSelected.Columns.Add(oc.ColumnName, oc.DataType)
            Next

            ' The detail schema comes from the first child row, so an order with no detail rows
            ' throws here and ends in the Catch message.
            For Each oc As DataColumn In drs(0).GetChildRows("SaleToDetail")(0).Table.Columns
                If Not tblOrderSelected.Columns.Contains(oc.ColumnName) Then
                    tblOrderSelected.Columns.Add(oc.ColumnName, oc.DataType)
                End If
            Next

            tblOrderSelected.Columns.Add("DeliveryAddress", GetType(String))
            tblOrderSelected.Columns.Add("InternalNote", GetType(String))
            tblOrderSelected.Columns.Add("SufficientQty", GetType(String))
            tblOrderSelected.Columns.Add("InSufficientQty", GetType(String))
            tblOrderSelected.Columns.Add("TrackableItemDetails", GetType(String))

            ' Nothing is printed or relisted unless SetUpPrinterIfNeeded(True) returns True.
            If SetUpPrinterIfNeeded(True) = True Then


                Dim dr As DataRow
                Dim drsDetails As DataRow()
                Dim dsSaleOrder As DataSet
                Dim dtAvailStock As DataTable
                For Each dr In drs
                    ' An order flagged bPickListNotRequired only produces a message; the other
                    ' matched orders are still processed.
                    If CBool(dr("bPickListNotRequired")) = True Then
                        MsgBox("Pick list printing is not required for sale order " & dr("SaleOrderRef"), MsgBoxStyle.Information, "salestar connect")
                    Else
                        drsDetails = dr.GetChildRows("SaleToDetail")
                        ' A DBNull SaleOrderID is sent as -1; both lookups run once per order, not
                        ' once per line.
                        dsSaleOrder = oWS.SaleOrderList(IIf(IsDBNull(dr("SaleOrderID")), -1, dr("SaleOrderID")), cSession.DealerCode)
                        dtAvailStock = oWS.PickListLocationList(IIf(IsDBNull(dr("SaleOrderID")), -1, dr("SaleOrderID")), cSession.DealerCode).Tables(0)
                        For iR As Integer = 0 To drsDetails.Length - 1
                            ' Lines with PendingQty of 0 are left out; an order with three lines,
                            ' one fully picked, yields two print rows.
                            If drsDetails(iR)("PendingQty") > 0 Then
                                Dim drOrderSelected As DataRow = tblOrderSelected.NewRow

                                ' Header values are written first and detail values second, so a
                                ' column present in both tables ends up with the detail line's
                                ' value.
                                For Each c1 As DataColumn In dr.Table.Columns
                                    drOrderSelected(c1.ColumnName) = dr(c1.ColumnName)
                                Next c1
                                For Each c2 As DataColumn In drsDetails(iR).Table.Columns

                                    drOrderSelected(c2.ColumnName) = drsDetails(iR)(c2.ColumnName)
                                Next c2

                                ' Delivery address and internal note come from the first row of
                                ' the first table returned by SaleOrderList; DBNull or an empty
                                ' result becomes "".
                                If dsSaleOrder.Tables.Count > 0 AndAlso dsSaleOrder.Tables(0).Rows.Count > 0 Then
                                    drOrderSelected("DeliveryAddress") = IIf(IsDBNull(dsSaleOrder.Tables(0).Rows(0)("DeliveryAddress")), "", dsSaleOrder.Tables(0).Rows(0)("DeliveryAddress"))
                                Else
                                    drOrderSelected("DeliveryAddress") = ""
                                End If

                                If dsSaleOrder.Tables.Count > 0 AndAlso dsSaleOrder.Tables(0).Rows.Count > 0 Then
                                    drOrderSelected("InternalNote") = IIf(IsDBNull(dsSaleOrder.Tables(0).Rows(0)("InternalNoteWithPreviousSORef")), "", dsSaleOrder.Tables(0).Rows(0)("InternalNoteWithPreviousSORef"))
                                Else
                                    drOrderSelected("InternalNote") = ""
                                End If
                                Dim drSufficentCheck() As DataRow
                                ' Stock figures are matched by SaleOrderDetailID and the first
                                ' match is used; if the location list has no row for the line,
                                ' indexing throws and the Catch shows the message.
                                drSufficentCheck = dtAvailStock.Select("SaleOrderDetailID = " & drsDetails(iR)("SaleOrderDetailID"))
                                drOrderSelected("SufficientQty") = IIf(IsDBNull(drSufficentCheck(0)("SufficientQty")), "", drSufficentCheck(0)("SufficientQty"))
                                drOrderSelected("InSufficientQty") = IIf(IsDBNull(drSufficentCheck(0)("InSufficientQty")), "", drSufficentCheck(0)("InSufficientQty"))
                                drOrderSelected("TrackableItemDetails") = IIf(IsDBNull(drSufficentCheck(0)("TrackableItemDetails")), "", drSufficentCheck(0)("TrackableItemDetails"))
                                ' A non-null Note is appended to ProductName on a new line, so
                                ' "Widget" with note "Blue" prints as "Widget" followed by "Blue"
                                ' below it.
                                If Not IsDBNull(drOrderSelected("Note")) Then
                                    drOrderSelected("ProductName") = drOrderSelected("ProductName") & vbCrLf & drOrderSelected("Note")
                                End If
                                tblOrderSelected.Rows.Add(drOrderSelected)
                            End If
                        Next iR
                    End If
                Next dr

                ' Printing happens only when at least one line qualified; bPrinterError is the
                ' negation of PrintPickListAll's result.
                If tblOrderSelected.Rows.Count > 0 Then
                    bPrinterError = Not PrintPickListAll(tblOrderSelected)
                End If
                If bPrinterError = True Then
                End If
                ' The pending-despatch list is reloaded after the attempt whether or not anything
                ' was printed.
                ListPendingDespatch()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub tsmiWarehouse_DespatchPending_Despatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiWarehouse_DespatchPending_Despatch.Click, btnWarehouse_DespatchPending_Despatch.Click
        ' The flag is cleared first so every early exit leaves it False; it is True only while the
        ' despatch dialog and the state refresh run.
        mbPendingDespatchLoaded = False

        Try
            If cSession.bRefreshDataAfterSaleInProgress = True Then
                MsgBox("Refreshing application data, please wait...", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If


            ' Right 155 with level 2 is checked for the logged-in employee before ActionDespatch
            ' can lock anything on the server.
            If frmUserRightsValidate.VerifyUserRight(155, 2, cSession.LogedInEmployeeID, False) = False Then
                MessageBox.Show("User doesn’t have rights to despatch sales.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            mbPendingDespatchLoaded = True
            ActionDespatch()
            DisplayOnlyEffectedState(CompanyDepartmentFunction.Warehouse_DespatchPending, True)
            SelectCurrentStatus()

            ' The selected state index is remembered because DisplayState rebuilds lvwState; if
            ' item 3 was selected and the rebuild leaves nothing selected, item 3 is reselected,
            ' while index 0 is never restored.
            Dim selectedIndex As Integer = 0
            If lvwState.SelectedItems.Count > 0 Then
                selectedIndex = lvwState.SelectedItems(0).Index
            End If

            DisplayState(False, True)
            mbPendingDespatchLoaded = False
            If selectedIndex <> 0 And lvwState.SelectedItems.Count < 1 Then
                lvwState.Items(selectedIndex).Selected = True
            End If
            mbPendingDespatchLoaded = False


        Catch ex As Exception
            ' An exception only resets the flag; no message is shown.
            mbPendingDespatchLoaded = False
        End Try

    End Sub

    ''' <summary>
    ''' Opens frmDespatchN for the first selected sale order, reusing an open despatch when the
    ''' server returns one, otherwise starting a new one with despatch ID 0.
    ''' </summary>
    Private Sub ActionDespatch()
        Try
            If IsNothing(dgvDetails.SelectedRows) Then
                MsgBox("No despatch selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            ElseIf dgvDetails.SelectedRows.Count = 0 Then
                MsgBox("No despatch selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            Dim tblDetails As DataTable = CType(dgvDetails.DataSource, DataView).Table

            Dim drs As DataRow() = tblDetails.Select("SaleOrderID = " + dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value.ToString())

            If drs.Length = 0 Then
                MsgBox("No despatch selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            Dim drs_Item As DataRow() = drs(0).GetChildRows("SaleToDetail")


            Dim serverMessage As String = ""

            ' The call also asks the server to lock the sale order for despatch; serverMessage is
            ' passed in and later shown to the user as a warning when it is not blank.
            Dim ds As DataSet = oWS.DespatchListBySaleOrderIDLockSaleOrderForDespatch(dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value, 2, cSession.LogedInEmployeeID, True, serverMessage, cSession.DealerCode)
            ' Despatch rows with DespatchStatusID 1 or 3 count as pending; the first of them is
            ' the one reopened.
            Dim drsPendingDespatch() As DataRow = ds.Tables("tblDespatch").Select("DespatchStatusID=1 OR DespatchStatusID=3")
            Dim frmDespatch As frmDespatchN
            ' If a frmDespatchN is already open, the action returns without any message.
            If FormLoaded("frmDespatchN") = True Then

                Exit Sub
            ElseIf drsPendingDespatch.Length = 0 Then
                ' With no pending despatch, SaleOrderStatusID 7 on the first row of the first
                ' table stops with a fully-despatched message instead of opening a new despatch.
                If ds.Tables(0).Rows.Count > 0 Then
                    Dim drSO As DataRow = ds.Tables(0).Rows(0)
                    If drSO("SaleOrderStatusID") = 7 Then
                        MsgBox("Sale order [" + dgvDetails.SelectedRows(0).Cells("SaleOrderRef").Value.ToString() + "] is fully despatched.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If
                End If

                frmDespatch = New frmDespatchN(0, dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value)
            Else
                frmDespatch = New frmDespatchN(drsPendingDespatch(0)("DespatchID"), dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value)
            End If
            Dim iSaleOrderID As Integer = dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value
            Dim sExStockInSaleServMsg As String = ""
            ' A non-blank server message needs a Yes to continue; No returns before the
            ' already-constructed dialog is shown.
            If iSaleOrderID > 0 Then
                sExStockInSaleServMsg = serverMessage
                If sExStockInSaleServMsg.Trim.Length > 0 Then
                    If MsgBox(sExStockInSaleServMsg, MsgBoxStyle.Exclamation Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "salestar connect") = DialogResult.No Then
                        iSaleOrderID = 0
                        Exit Sub
                    End If
                End If
            End If

            ' SalestarOwner is set before the modal ShowDialog, and the dialog is disposed
            ' afterwards unless it already disposed itself.
            frmDespatch.SalestarOwner = Me
            frmDespatch.ShowDialog()
            If frmDespatch.IsDisposed = False Then frmDespatch.Dispose()

        Catch ex As Exception
            mbPendingDespatchLoaded = False
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Shared by four controls, all of which open the despatch dialog for collection on the current
    ''' row.
    ''' </summary>
    Private Sub tsmiWarehouse_DespatchCollectionPending_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiWarehouse_DespatchCollectionPending.Click, btnWarehouse_DespatchCollect.Click, btn_warehouseCustomerReceivePendig_DespatchNote.Click, btnDocumentPrint_DespatchCollect.Click
        Try

            If IsNothing(dgvDetails.CurrentCell) Then
                MsgBox("No sale orders selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            Dim MyDate As DataView = CType(dgvDetails.DataSource, DataView)

            ' The first cell of the current row acts as a tick box; the action runs only when the
            ' table exists and that cell is not False.
            If (MyDate.Table IsNot Nothing) AndAlso Not (dgvDetails.CurrentRow.Cells(0).Value = False) Then
            Else
                MsgBox("Please select the Record", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If


            ' Here the refresh-in-progress check comes after the selection checks, so selection
            ' messages take precedence.
            If cSession.bRefreshDataAfterSaleInProgress = True Then
                MsgBox("Refreshing application data, please wait...", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If


            ActionDespatchCollect()

            DisplayState(True, True)
            SelectCurrentStatus()


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Unlike ActionDespatch, rows are looked up by DespatchID, so an existing despatch is always
    ''' opened with its stored SaleOrderID.
    ''' </summary>
    Private Sub ActionDespatchCollect()
        Try
            If IsNothing(dgvDetails.SelectedRows) Then
                MsgBox("No despatch selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            ElseIf dgvDetails.SelectedRows.Count = 0 Then
                MsgBox("No despatch selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            Dim tblDetails As DataTable = CType(dgvDetails.DataSource, DataView).Table
            Dim drs As DataRow() = tblDetails.Select("DespatchID = " + dgvDetails.SelectedRows(0).Cells("DespatchID").Value.ToString())

            If drs.Length = 0 Then
                MsgBox("No despatch selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            Dim frmDespatch As frmDespatchN
            If FormLoaded("frmDespatchN") = True Then

                Exit Sub
            Else
                frmDespatch = New frmDespatchN(drs(0)("DespatchID"), drs(0)("SaleOrderID"))
            End If

            frmDespatch.SalestarOwner = Me
            frmDespatch.ShowDialog()
            If frmDespatch.IsDisposed = False Then frmDespatch.Dispose()

            ' The collection list is reloaded once the modal dialog closes.
            ListPendingDespatchCollection()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnWarehouse_DespatchDeliver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWarehouse_DespatchDeliver.Click
        Try
            If cSession.bRefreshDataAfterSaleInProgress = True Then
                MsgBox("Refreshing application data, please wait...", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            ActionDespatchDeliver()
            DisplayState(True, True)
            SelectCurrentStatus()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Marks as delivered every row ticked through bActionSelect, including the current row if it
    ''' is ticked.
    ''' </summary>
    Private Sub ActionDespatchDeliver()
        Try

            If IsNothing(dgvDetails.SelectedRows) Then
                MsgBox("No despatch selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            ElseIf dgvDetails.SelectedRows.Count = 0 Then
                MsgBox("No despatch selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            Dim tblDetails As DataTable = CType(dgvDetails.DataSource, DataView).Table
            ' The current row is excluded here and handled separately below, so it is never
            ' processed twice; with rows 10, 11 and 12 ticked and 11 current, drsSelected holds 10
            ' and 12 and 11 follows, giving three calls.
            Dim drsSelected As DataRow() = tblDetails.Select("bActionSelect = 1 AND DespatchID <> " + dgvDetails.CurrentCell.OwningRow.Cells("DespatchID").Value.ToString())
            Dim bExcludedCurrentCell As Boolean
            Dim bMarkAsDelivered As Boolean = False

            bExcludedCurrentCell = CBool(dgvDetails.CurrentCell.OwningRow.Cells("bActionSelect").Value)

            ' The action stops only when no other row is ticked and the current row is unticked as
            ' well.
            If drsSelected.Length = 0 And bExcludedCurrentCell = False Then
                MsgBox("No despatch selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            ' Every despatch is attempted even after a failure; the flag becomes True if any call
            ' returns True, and DespatchMarkAsDelivered returns its save-failure result.
            For Each dr As DataRow In drsSelected
                If DespatchMarkAsDelivered(dr("DespatchID")) Then
                    bMarkAsDelivered = True
                End If
            Next dr

            If bExcludedCurrentCell = True Then
                Dim drSelected As DataRow = tblDetails.Select("DespatchID = " + dgvDetails.CurrentCell.OwningRow.Cells("DespatchID").Value.ToString())(0)

                If DespatchMarkAsDelivered(drSelected("DespatchID")) Then
                    bMarkAsDelivered = True
                End If
            End If

            ' A True flag therefore selects the failure message, and False the success message.
            If bMarkAsDelivered Then
                MsgBox("Failed to mark some or all despatches, please retry.", MsgBoxStyle.Information, "salestar connect")
            Else
                MsgBox("Successfully Marked as delivered.", MsgBoxStyle.Information, "salestar connect")
            End If

            ' The delivery list is reloaded after either message.
            ListPendingDespatchDelivery()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the despatch and its sale order, merges copies of tblDespatch, tblDespatchDetail and
    ''' tblSaleOrder into one DataSet, sets the delivered fields on the first despatch row, and
    ''' saves it through DespatchSave, returning the save-failure flag.
    ''' </summary>
    Private Function DespatchMarkAsDelivered(ByVal iDespatchID As Integer) As Boolean
        Try
            Dim bFailedToSave As Boolean = False
            Dim ds As DataSet = oWS.DespatchList(iDespatchID, 0, 2, cSession.DealerCode)
            ' When the despatch or its sale order is not found, nothing is saved and False is
            ' returned.
            If Not IsNothing(ds.Tables("tblDespatch")) AndAlso ds.Tables("tblDespatch").Rows.Count > 0 Then
                Dim drs As DataSet = oWS.SaleOrderDataList(ds.Tables("tblDespatch").Rows(0)("SaleOrderID"), cSession.DealerCode)
                If Not IsNothing(drs.Tables("tblSaleOrder")) AndAlso drs.Tables("tblSaleOrder").Rows.Count > 0 Then
                    Dim ds_Merge As New DataSet
                    ds_Merge.Merge(ds.Tables("tblDespatch").Copy)
                    ds_Merge.Merge(ds.Tables("tblDespatchDetail").Copy)
                    ds_Merge.Merge(drs.Tables("tblSaleOrder").Copy)
                    ' Only the first despatch row is changed: status 7, bDelivered 1, and the
                    ' logged-in employee as updater.
                    ds_Merge.Tables("tblDespatch").Rows(0)("DespatchStatusID") = 7
                    ds_Merge.Tables("tblDespatch").Rows(0)("bDelivered") = 1
                    ds_Merge.Tables("tblDespatch").Rows(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    ' bFailedToSave is passed to DespatchSave and returned afterwards as the
                    ' result.
                    ds = oWS.DespatchSave(ds_Merge, iDespatchID, bFailedToSave, 2, cSession.DealerCode)
                End If
            End If
            Return bFailedToSave
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    Private Sub tsmiWarehouse_POPending_Approval_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWarehouse_PO.Click, tsmiWarehouse_POPending_Approval.Click, tsmiWarehouse_POPending_SupplierDelivery.Click, btnWarehouse_RejectedPOOpen.Click, tsmiWarehouse_RejectedPOOpen.Click
        Try
            ' All five controls open the same pending purchase-order action with argument 1, and
            ' any exception is ignored.
            ActionPOPending(1)
        Catch ex As Exception

        End Try
    End Sub

End Class
