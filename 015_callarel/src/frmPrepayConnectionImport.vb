' Shows the rows of one prepay connection file in a grid, lets the user filter them by status, and
' then queues the file for immediate or scheduled import. On load, ShowProgressWindow is started
' on a new thread while ConnectionImportList fetches the rows into dsImportData. The shared flag
' gbAbortPregressThread is set False before that thread starts and True once the call returns or
' fails. Load_grid_Columns, Set_Data and Bind_data then run in that order, and the four filter
' buttons re-run Bind_data against the same DataSet without fetching again. Option Compare Text
' makes this file's string comparisons case-insensitive.
Option Compare Text
Imports System.IO
Imports System.Threading
Imports Calritro.View.Common
Public Class frmPrepayConnectionImport
    ''' <summary>
    ''' Must be set by the caller before the form loads, because the load fetch and both import
    ''' buttons pass it to the service as the file to work on.
    ''' </summary>
    Public FileRefNo As String
    ''' <summary>
    ''' Holds the service result, and only Tables(0) is read; it stays Nothing until the load fetch
    ''' succeeds, which the filter handler checks before binding.
    ''' </summary>
    Dim dsImportData As DataSet

#Region "Grid Column  Loading "

    ''' <summary>
    ''' Builds every column by hand with AutoGenerateColumns off, so only these columns show; the
    ''' names looked up in the hiding block below must match the names these calls give, or the
    ''' lookup yields Nothing and the Catch reports the error.
    ''' </summary>
    Private Sub Load_grid_Columns()
        Try
            With dgvMapData
                .AutoGenerateColumns = False
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .AllowUserToResizeColumns = True
                .AllowUserToResizeRows = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                With .Columns
                    ' Image column that displays the per-row icon, which Set_Data creates as a
                    ' table column and Bind_data fills in.
                    .Add(AddDataGridViewColumn("", "ItemImage", 25, DataGridViewContentAlignment.NotSet, True, GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    ' The ID, flag and dealer-ID columns are added with width 0 and hidden below,
                    ' so their values travel with each grid row without being shown.
                    .Add(AddDataGridViewColumn("importConnectionID", "importConnectionID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("ConnectionID", "ConnectionID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("ExistingConnectionID", "ExistingConnectionID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("ConnectionDefinitionID", "ConnectionDefinitionID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Dealer Code", "DealerCode", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Dealer Name", "dealerName", 180, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Phone Number", "PhoneNumber", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Tariff Code", "TariffCode", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Tariff Name", "TariffName", 180, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("IMEI", "IMEI", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Handset Product", "HandsetCode", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Handset Name", "HandsetName", 180, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Sim Serial", "SimSerial", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Sim Product", "SimCode", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Sim Name", "SimName", 180, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Reference No", "ReferenceNo", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Connected Date", "ConnectedDate", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Disconnected Date", "DisconnectedDate", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("User Name", "UserName", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Note", "Note", 250, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Error", "Error", 250, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("bError", "bError", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("bConnect", "bConnect", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("bDealerNotFound", "bDealerNotFound", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("bDealerMissMatched", "bDealerMissMatched", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("bDealerChange", "bDealerChange", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("DealerID", "DealerID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("HandsetDealerID", "HandsetDealerID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("SimDealerID", "SimDealerID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("MapedDealerID", "MapedDealerID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End With
                ' Hiding is done after all columns exist, because the lookups by name need the
                ' columns already in the collection.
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
                GridStyling(dgvMapData)
            End With

        Catch ex As Exception
            ' Any failure here leaves the grid with only the columns added so far; the form stays
            ' open.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Adds client-only columns to the fetched table and must run after the fetch and before
    ''' Bind_data, which writes ItemImage. If the service already returned a column with one of
    ''' these names, Columns.Add throws and the columns after it are not added.
    ''' </summary>
    Private Sub Set_Data()
        Dim dc As DataColumn
        Try

            dc = New DataColumn("ItemImage")
            dc.DataType = System.Type.GetType("System.Object")
            dc.AllowDBNull = False
            ' Adding a column with a DefaultValue fills existing rows too, so every row starts
            ' with the disconnected icon until Bind_data picks the real one.
            dc.DefaultValue = WinResourceFile.ss_sub_disconnected_clawback_16
            dsImportData.Tables(0).Columns.Add(dc)

            ' Plain string column with no default, so every row's Note starts as DBNull and shows
            ' blank in the Note grid column.
            dsImportData.Tables(0).Columns.Add("Note")
            ' Boolean column that starts False for all existing rows; nullable, so later writes
            ' may store DBNull.
            dc = New DataColumn("bProductChange")
            dc.DataType = System.Type.GetType("System.Boolean")
            dc.AllowDBNull = True
            dc.DefaultValue = False
            dsImportData.Tables(0).Columns.Add(dc)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sets each row's icon, applies the filter chosen by the radio buttons, rebinds the grid and
    ''' refreshes the four count labels.
    ''' </summary>
    Private Sub Bind_data()
        Try
            For Each dr As DataRow In dsImportData.Tables(0).Rows
                ' Error wins over connect state. For example, bError=0 with bConnect=DBNull gets
                ' the connected icon, and bError=0 with bConnect=False gets the disconnected one.
                ' A DBNull bError makes CBool throw, which aborts the whole bind through the
                ' Catch.
                If CBool(dr("bError")) Then
                    dr("ItemImage") = WinResourceFile.ss_sub_forbidden
                Else
                    If IsDBNull(dr("bConnect")) Then
                        dr("ItemImage") = WinResourceFile.ss_sub_connected_16
                    Else
                        If CBool(dr("bConnect")) Then
                            dr("ItemImage") = WinResourceFile.ss_sub_connected_16
                        Else
                            dr("ItemImage") = WinResourceFile.ss_sub_disconnected_clawback_16
                        End If
                    End If
                End If
            Next
            dgvMapData.AutoGenerateColumns = False
            If IsNothing(dsImportData) Then Exit Sub
            Dim dv As DataView = dsImportData.Tables(0).DefaultView
            ' Cleared first so a filter from the previous button does not carry over if a branch
            ' below fails.
            dv.RowFilter = ""
            ' Each branch sets its own filter and gives the chosen button the "click" image and
            ' the other three the "active" image; the final branch covers All.
            If radDiscrepancies.Checked Then
                ' bDistributorConnection is not added by Set_Data, so it must come from the
                ' service, or the filter throws. Here and in the ready filter a null value counts
                ' as not direct.
                dv.RowFilter = "bError = 1 and isnull(bDistributorConnection,0) = 0"
                radAll.BackgroundImage = WinResourceFile.ss_inner_button_active
                radReadyToImport.BackgroundImage = WinResourceFile.ss_inner_button_active
                radDiscrepancies.BackgroundImage = WinResourceFile.ss_inner_button_click
                radDirectConnection.BackgroundImage = WinResourceFile.ss_inner_button_active
            ElseIf radReadyToImport.Checked Then
                dv.RowFilter = "bError = 0 and isnull(bDistributorConnection,0) = 0"
                radAll.BackgroundImage = WinResourceFile.ss_inner_button_active
                radReadyToImport.BackgroundImage = WinResourceFile.ss_inner_button_click
                radDiscrepancies.BackgroundImage = WinResourceFile.ss_inner_button_active
                radDirectConnection.BackgroundImage = WinResourceFile.ss_inner_button_active
            ElseIf radDirectConnection.Checked Then
                ' Direct connections are listed whatever their bError value, unlike the other two
                ' filters, which both exclude them.
                dv.RowFilter = "bDistributorConnection = 1"
                radAll.BackgroundImage = WinResourceFile.ss_inner_button_active
                radReadyToImport.BackgroundImage = WinResourceFile.ss_inner_button_active
                radDiscrepancies.BackgroundImage = WinResourceFile.ss_inner_button_active
                radDirectConnection.BackgroundImage = WinResourceFile.ss_inner_button_click
            Else
                dv.RowFilter = ""
                radAll.BackgroundImage = WinResourceFile.ss_inner_button_click
                radReadyToImport.BackgroundImage = WinResourceFile.ss_inner_button_active
                radDiscrepancies.BackgroundImage = WinResourceFile.ss_inner_button_active
                radDirectConnection.BackgroundImage = WinResourceFile.ss_inner_button_active
            End If
            ' Clearing the source first makes the grid rebind even though the same DefaultView
            ' object is assigned again.
            dgvMapData.DataSource = Nothing

            dgvMapData.DataSource = dv
            ' Counts are taken from the whole table, not the filtered view, so the labels stay the
            ' same whichever button is chosen.
            Dim ddr() As DataRow = dsImportData.Tables(0).Select()
            lblTotal.Text = ddr.Length

            ddr = dsImportData.Tables(0).Select("bError = 1")
            lblDesc.Text = ddr.Length

            ' Disconnections count only rows without errors. A bConnect of DBNull fails "= 0", so
            ' such rows land in the connections count below instead.
            ddr = dsImportData.Tables(0).Select("bConnect = 0 and berror = 0")
            lblDiscon.Text = ddr.Length

            ' isnull(bConnect,1) treats a missing connect flag as connected. For example, 10 rows
            ' with 2 errors, 3 bConnect=0 and 5 bConnect of 1 or null give labels 10, 2, 3 and 5.
            ' The last three add up to the total only when bError is never null.
            ddr = dsImportData.Tables(0).Select("isnull(bConnect,1) <> 0 and berror = 0")
            LblConnections.Text = ddr.Length

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fetch and setup run on the UI thread in a fixed order: columns first, then the client-only
    ''' table columns, then binding.
    ''' </summary>
    Private Sub frmPrepayConnectionImport_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            ' Reset before starting the thread so the flag left True by an earlier load does not
            ' stop the new progress window at once.
            gbAbortPregressThread = False
            gsProgressMessage = "Waiting..."
            Dim th As New Thread(AddressOf ShowProgressWindow)
            th.Start()
            ' Blocking service call for this file and the session's dealer; the progress window
            ' runs on its own thread only while this call is in progress.
            dsImportData = Common.oWS.ConnectionImportList(FileRefNo, -1, cSession.DealerCode)
            ' Set before the grid work so the progress signal ends as soon as the data has
            ' arrived.
            gbAbortPregressThread = True
            Load_grid_Columns()
            Set_Data()
            Bind_data()
        Catch ex As Exception
            ' Also set on failure, so the progress thread is signalled to stop even when the fetch
            ' throws.
            gbAbortPregressThread = True
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Passes True, False to PrepayConnectionFileUpdate where btnConnect passes False, True; the
    ''' messages shown after each call tell the two apart as scheduled and immediate import. The
    ''' form closes only after the call succeeds; on failure the cursor is restored and the form
    ''' stays open.
    ''' </summary>
    Private Sub btnImportLater_Click(sender As System.Object, e As System.EventArgs) Handles btnImportLate.Click
        Try
            Cursor = Cursors.WaitCursor
            Common.oWS.PrepayConnectionFileUpdate(FileRefNo, True, False, cSession.DealerCode)
            Cursor = Cursors.Default
            MsgBox("File is added to import in normal schedule time.", MsgBoxStyle.Information, "calritro connect")
            Me.Close()
        Catch ex As Exception
            Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Closes without any service call, so the file is neither queued nor changed by this form.
    ''' </summary>
    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' One handler for all four buttons. CheckedChanged fires both for the button losing its check
    ''' and for the one gaining it, so Bind_data may run twice per click with the same final result.
    ''' The Nothing check skips events raised before the load fetch has succeeded.
    ''' </summary>
    Private Sub radAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles radAll.CheckedChanged, radDirectConnection.CheckedChanged, radDiscrepancies.CheckedChanged, radReadyToImport.CheckedChanged
        If IsNothing(dsImportData) Then Exit Sub
        Bind_data()
    End Sub

    ''' <summary>
    ''' Queues the file for immediate import with the same flow as btnImportLater_Click: the wait
    ''' cursor is shown during the call, and the form closes only on success.
    ''' </summary>
    Private Sub btnConnect_Click(sender As System.Object, e As System.EventArgs) Handles btnConnect.Click
        Try
            Cursor = Cursors.WaitCursor
            Common.oWS.PrepayConnectionFileUpdate(FileRefNo, False, True, cSession.DealerCode)
            Cursor = Cursors.Default
            MsgBox("File is added to import immediately.", MsgBoxStyle.Information, "calritro connect")
            Me.Close()
        Catch ex As Exception
            Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
