' Sets up the grid that maps imported connection records and lets the user move one record at a
' time to a direct distributor connection or move it back. Both click handlers work on the same
' table, `dsImportData.Tables(0)`, through two flags: `bDistributorConnection` and
' `bManualyShift`. Each handler rebuilds the row set for the checked radio option and indexes it
' with the grid's current row position, so it relies on the grid listing rows in that same order.
' After changing a flag, each handler calls `Bind_data` to refresh the grid.
Option Compare Text

Imports System.Drawing.Printing
Imports System.Data.SqlClient

Partial Public Class frmConnectionImportNew
    Inherits callarel.frmBase

    ''' <summary>
    ''' Adds a fixed set of columns to `dgvMapData`, hides the internal ID and flag columns, then
    ''' applies shared styling; any failure is shown in a message box.
    ''' </summary>
    Private Sub Load_grid_Columns()
        Try
            ' With auto-generation off, a bound table shows only the columns added below, so each
            ' new dataset field needs its own entry here.
            dgvMapData.AutoGenerateColumns = False
            dgvMapData.AllowUserToAddRows = False
            dgvMapData.AllowUserToDeleteRows = False
            dgvMapData.AllowUserToOrderColumns = False
            dgvMapData.AllowUserToResizeColumns = True
            dgvMapData.AllowUserToResizeRows = False
            dgvMapData.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            With dgvMapData.Columns
                ' The first column holds an image, 25 pixels wide; all the rest are text columns.
                .Add(AddDataGridViewColumn("", "ItemImage", 25, DataGridViewContentAlignment.NotSet, True, GridColumnType.ImageColumn))
                ' The second argument is the name later used to look the column up. ID and flag
                ' columns get width 0 and are hidden after the list is built.
                .Add(AddDataGridViewColumn("importConnectionID", "importConnectionID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("ConnectionID", "ConnectionID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("ExistingConnectionID", "ExistingConnectionID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("ConnectionDefinitionID", "ConnectionDefinitionID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Dealer Code", "DealerCode", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Dealer Name", "dealerName", 180, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Phone Number", "PhoneNumber", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Tariff Code", "TariffCode", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Tariff Name", "TariffName", 180, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Duration", "Duration", 60, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Upgrade", "bUpgrade", 60, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Sharer", "bSharer", 60, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("IMEI", "IMEI", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Handset Product", "HandsetCode", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Handset Name", "HandsetName", 180, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Sim Serial", "SimSerial", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Sim Product", "SimCode", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Sim Name", "SimName", 180, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Reference No", "ReferenceNo", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Connected Date", "ConnectedDate", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Disconnected Date", "DisconnectedDate", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("User Name", "UserName", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Note", "Note", 250, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Error", "Error", 250, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("bError", "bError", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("bConnect", "bConnect", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("bDealerNotFound", "bDealerNotFound", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("bDealerMissMatched", "bDealerMissMatched", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("bDealerChange", "bDealerChange", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("DealerID", "DealerID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("HandsetDealerID", "HandsetDealerID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("SimDealerID", "SimDealerID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("MapedDealerID", "MapedDealerID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn))

            End With
            ' Lookups are by the names passed above. A name that does not match ends in an
            ' exception, which the catch below reports.
            dgvMapData.Columns("importConnectionID").Visible = False
            dgvMapData.Columns("ConnectionID").Visible = False
            dgvMapData.Columns("ExistingConnectionID").Visible = False
            dgvMapData.Columns("ConnectionDefinitionID").Visible = False
            dgvMapData.Columns("bError").Visible = False
            dgvMapData.Columns("bConnect").Visible = False
            dgvMapData.Columns("bDealerNotFound").Visible = False
            dgvMapData.Columns("bDealerMissMatched").Visible = False
            dgvMapData.Columns("bDealerChange").Visible = False
            dgvMapData.Columns("MapedDealerID").Visible = False
            dgvMapData.Columns("DealerID").Visible = False
            dgvMapData.Columns("HandsetDealerID").Visible = False
            dgvMapData.Columns("SimDealerID").Visible = False
            dgvMapData.Columns("MapedDealerID").Visible = False
            ' Styling runs only after every column exists, so it can reach all of them.
            GridStyling(dgvMapData)

        Catch ex As Exception
            ' The error is shown but not rethrown, so the grid may be left with only some of its
            ' columns.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Sets `bManualyShift` and `bDistributorConnection` to 1 on the selected record. The rows are
    ''' chosen with the same filter as the checked view, so the grid position points at the right
    ''' record.
    ''' </summary>
    Private Sub btnShiftToDirectConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShiftToDirectConnection.Click
        Try
            If radDirectConnection.Checked = True Then
                ''  'nothing to do here because all are directly connected
            ElseIf radDiscrepancies.Checked Then
                ' Discrepancy view: rows with `berror = 1` that are not yet distributor
                ' connections; `isnull` treats a missing flag as 0.
                Dim row As DataRow() = dsImportData.Tables(0).Select("berror = 1 and isnull(bDistributorConnection,0) = 0")
                ' `IIf` turns a DBNull flag into 0 before comparing; the record is changed only
                ' when the flag is still 0.
                If IIf(IsDBNull(row(dgvMapData.CurrentRow.Index).Item("bDistributorConnection")), 0, row(dgvMapData.CurrentRow.Index).Item("bDistributorConnection")) = 0 Then
                    ' `bManualyShift` records that the user made this move. The undo handler
                    ' requires this mark before it will reverse the move.
                    row(dgvMapData.CurrentRow.Index).Item("bManualyShift") = 1
                    row(dgvMapData.CurrentRow.Index).Item("bDistributorConnection") = 1
                    ' Once its flag is set, the record no longer matches this view's filter. For
                    ' example, if the selected position is 2, the next record in the filtered set
                    ' moves into position 2.
                    Bind_data()
                End If
            ElseIf radReadyToImport.Checked Then
                ' Ready-to-import view: same rule as above, but for rows without an error (`berror
                ' = 0`).
                Dim row As DataRow() = dsImportData.Tables(0).Select("berror = 0 and isnull(bDistributorConnection,0) = 0")
                If IIf(IsDBNull(row(dgvMapData.CurrentRow.Index).Item("bDistributorConnection")), 0, row(dgvMapData.CurrentRow.Index).Item("bDistributorConnection")) = 0 Then
                    row(dgvMapData.CurrentRow.Index).Item("bManualyShift") = 1
                    row(dgvMapData.CurrentRow.Index).Item("bDistributorConnection") = 1
                    Bind_data()
                End If
            Else
                ' When no filtered view is checked, the grid position indexes the table's own
                ' rows, so the grid must show the table in its stored order.
                If IIf(IsDBNull(dsImportData.Tables(0).Rows(dgvMapData.CurrentRow.Index).Item("bDistributorConnection")), 0, dsImportData.Tables(0).Rows(dgvMapData.CurrentRow.Index).Item("bDistributorConnection")) = 0 Then
                    dsImportData.Tables(0).Rows(dgvMapData.CurrentRow.Index).Item("bManualyShift") = 1
                    dsImportData.Tables(0).Rows(dgvMapData.CurrentRow.Index).Item("bDistributorConnection") = 1
                    Bind_data()
                End If
            End If
        Catch ex As Exception
            ' Errors are reported and swallowed, so a failed shift leaves the flags as they were
            ' at the point of failure.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sets `bDistributorConnection` back to 0 only when the selected record has `bManualyShift` =
    ''' 1. `bManualyShift` is not cleared, so the same record can be shifted and undone again.
    ''' </summary>
    Private Sub UndoShiftToDirectConnection_Click(sender As System.Object, e As System.EventArgs) Handles UndoShiftToDirectConnection.Click
        Try
            If radDirectConnection.Checked = True Then
                ' Direct-connection view: the rows whose flag is already 1. The grid position
                ' picks one of them.
                Dim row As DataRow() = dsImportData.Tables(0).Select("isnull(bDistributorConnection,0) = 1")
                ' Records flagged 1 with `bManualyShift` 0 or null are not reverted, because the
                ' user did not move them.
                If IIf(IsDBNull(row(dgvMapData.CurrentRow.Index).Item("bManualyShift")), 0, row(dgvMapData.CurrentRow.Index).Item("bManualyShift")) = 1 Then
                    row(dgvMapData.CurrentRow.Index).Item("bDistributorConnection") = 0
                    Bind_data()
                End If
            ElseIf radDiscrepancies.Checked Then
                ' Discrepancy view, rebuilt with the same filter as the shift handler so that
                ' positions line up.
                Dim row As DataRow() = dsImportData.Tables(0).Select("berror = 1 and isnull(bDistributorConnection,0) = 0")
                If IIf(IsDBNull(row(dgvMapData.CurrentRow.Index).Item("bManualyShift")), 0, row(dgvMapData.CurrentRow.Index).Item("bManualyShift")) = 1 Then
                    ' Only the connection flag is reset; the manual-shift mark stays on the row.
                    row(dgvMapData.CurrentRow.Index).Item("bDistributorConnection") = 0
                    Bind_data()
                End If
            ElseIf radReadyToImport.Checked Then
                ' Ready-to-import view: rows without errors that are not flagged as distributor
                ' connections.
                Dim row As DataRow() = dsImportData.Tables(0).Select("berror = 0 and isnull(bDistributorConnection,0) = 0")
                If IIf(IsDBNull(row(dgvMapData.CurrentRow.Index).Item("bManualyShift")), 0, row(dgvMapData.CurrentRow.Index).Item("bManualyShift")) = 1 Then
                    row(dgvMapData.CurrentRow.Index).Item("bDistributorConnection") = 0
                    Bind_data()
                End If
            Else
                ' With no filtered view checked, the grid position is used directly as an index
                ' into the table rows.
                If IIf(IsDBNull(dsImportData.Tables(0).Rows(dgvMapData.CurrentRow.Index).Item("bManualyShift")), 0, dsImportData.Tables(0).Rows(dgvMapData.CurrentRow.Index).Item("bManualyShift")) = 1 Then
                    dsImportData.Tables(0).Rows(dgvMapData.CurrentRow.Index).Item("bDistributorConnection") = 0
                    Bind_data()
                End If
            End If
        Catch ex As Exception
            ' Any failure, such as having no current row, is shown here and the grid is not
            ' refreshed.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

End Class
