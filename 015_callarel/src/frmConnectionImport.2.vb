' Sets up and fills the grid that previews imported connection rows before they are imported.
' Load_grid_Columns defines a fixed set of grid columns, hiding the ID and flag columns, and
' should run before Bind_data so the grid shows only those columns. Bind_data works on the first
' table of dsImportData: it gives each row a status image, filters the view by the selected radio
' button, rebinds the grid and shows counts in the labels. Set_Data fills the form's lookup tables
' from the session cache and from Common.oWS calls, and records the default service provider for
' the network in iNetworkID.
Imports callarel.ws_Connection
Imports callarel.ws_Product
Imports Calritro.View.Common

Partial Public Class frmConnectionImport
    Inherits frmBase

    Private Sub Load_grid_Columns()
        ' Because columns are not generated automatically, only the columns added below appear,
        ' and each one must match a column of the bound table.
        dgvMapData.AutoGenerateColumns = False
        dgvMapData.AllowUserToAddRows = False
        dgvMapData.AllowUserToDeleteRows = False
        dgvMapData.AllowUserToOrderColumns = False
        dgvMapData.AllowUserToResizeColumns = True
        dgvMapData.AllowUserToResizeRows = False
        dgvMapData.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        With dgvMapData
            With .Columns
                ' The second argument is the column name that the Visible lines below use to find
                ' each column, so renaming one here means changing those lines too. The first
                ' column holds the status image that Bind_data writes into each row's ItemImage
                ' field.
                .Add(AddDataGridViewColumn("", "ItemImage", 25, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' The ID and flag columns that follow are given width 0 and then hidden below.
                ' They are still in the grid, so their values can be read from grid rows.
                .Add(AddDataGridViewColumn("importConnectionID", "importConnectionID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("ConnectionID", "ConnectionID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("ExistingConnectionID", "ExistingConnectionID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("ConnectionDefinitionID", "ConnectionDefinitionID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Dealer Code", "DealerCode", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Dealer Name", "dealerName", 180, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Phone Number", "PhoneNumber", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Tariff Code", "TariffCode", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Tariff Name", "TariffName", 180, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Duration", "Duration", 60, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Upgrade", "bUpgrade", 60, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Sharer", "bSharer", 60, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("IMEI", "IMEI", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Handset Product", "HandsetCode", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Handset Name", "HandsetName", 180, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Sim Serial", "SimSerial", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Sim Product", "SimCode", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Sim Name", "SimName", 180, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Reference No", "ReferenceNo", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Connected Date", "ConnectedDate", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Disconnected Date", "DisconnectedDate", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("User Name", "UserName", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Error", "Error", 250, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("bError", "bError", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("bConnect", "bConnect", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("bDealerNotFound", "bDealerNotFound", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("bDealerMissMatched", "bDealerMissMatched", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("bDealerChange", "bDealerChange", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("DealerID", "DealerID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("HandsetDealerID", "HandsetDealerID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("SimDealerID", "SimDealerID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("MapedDealerID", "MapedDealerID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With

            ' These columns stay in the grid but are not shown to the user. MapedDealerID is set
            ' hidden twice, which does no harm.
            .Columns("importConnectionID").Visible = False
            .Columns("ConnectionID").Visible = False
            .Columns("ExistingConnectionID").Visible = False
            .Columns("ConnectionDefinitionID").Visible = False
            .Columns("bError").Visible = False
            .Columns("bConnect").Visible = False
            .Columns("bDealerNotFound").Visible = False
            .Columns("bDealerMissMatched").Visible = False
            .Columns("bDealerChange").Visible = False
            .Columns("MapedDealerID").Visible = False
            .Columns("DealerID").Visible = False
            .Columns("HandsetDealerID").Visible = False
            .Columns("SimDealerID").Visible = False
            .Columns("MapedDealerID").Visible = False

            ' Styling is applied after all the columns exist, so it reaches every one of them.
            GridStyling(dgvMapData)
        End With
    End Sub

    Private Sub Bind_data()
        Try
            ' Sets the image on every row of the table, not just the rows the filter shows, so
            ' switching filters later does not need this loop again.
            For Each row As DataRow In dsImportData.Tables(0).Rows
                ' Error rows always get the forbidden icon, whatever their bConnect value.
                If row("bError") Then
                    row("ItemImage") = WinResourceFile.ss_sub_forbidden
                ElseIf IsDBNull(row("bConnect")) Then
                    row("ItemImage") = WinResourceFile.ss_sub_connected_16
                ElseIf row("bConnect") Then
                    row("ItemImage") = WinResourceFile.ss_sub_connected_16
                Else
                    row("ItemImage") = WinResourceFile.ss_sub_disconnected_clawback_16
                End If
            Next
            dgvMapData.AutoGenerateColumns = False

            If IsNothing(dsImportData) Then Exit Sub

            With dsImportData.Tables(0).DefaultView
                ' The filter is cleared first, so when no radio button is checked every row is
                ' shown.
                .RowFilter = ""

                If radDiscrepancies.Checked Then
                    .RowFilter = "bError = 1"
                ElseIf radReadyToImport.Checked Then
                    ' Ready-to-import and direct-connection rows are both error-free. They are
                    ' split only by bDistributorConnection, so the table must have that column
                    ' even though the grid does not show it.
                    .RowFilter = "bError = 0 and bDistributorConnection = 0"
                ElseIf radDirectConnection.Checked Then
                    .RowFilter = "bError = 0 and bDistributorConnection = 1"
                Else
                    .RowFilter = ""
                End If

                ' Setting the data source to Nothing and then back to the view forces the grid to
                ' rebind, so it picks up the new filter and row images.
                dgvMapData.DataSource = Nothing

                dgvMapData.DataSource = dsImportData.Tables(0).DefaultView
            End With

            Dim r() As DataRow
            ' Select on the table ignores the DefaultView filter, so all four labels count the
            ' whole table whatever filter is chosen.
            r = dsImportData.Tables(0).Select
            lblTotal.Text = r.Length
            r = dsImportData.Tables(0).Select("bError = 1")
            lblDesc.Text = r.Length

            ' A row with a null bConnect does not match "bConnect = 0", so it is not counted as
            ' disconnected.
            r = dsImportData.Tables(0).Select("bConnect = 0 and berror = 0")
            lblDiscon.Text = r.Length

            ' isnull(bConnect,1) treats a null as connected. For example, rows (bError 0, bConnect
            ' null), (bError 0, bConnect 0) and (bError 1, bConnect 1) give total 3, discrepancies
            ' 1, disconnections 1 and connections 1.
            r = dsImportData.Tables(0).Select("isnull(bConnect,1) <> 0 and berror = 0")
            LblConnections.Text = r.Length

        Catch ex As Exception
            ' Any failure during binding or counting is shown to the user in a message box and not
            ' passed on, so the grid may be left partly bound.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Set_Data()
        ' dtProduct is a copy, so changing it does not change the session cache. The connection
        ' definition tables below are the cached tables themselves, so any change to them also
        ' changes the shared cache.
        dtProduct = cSession.dsCache.Tables("tblProduct").Copy
        dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        ' Only the first table of the supplier list is kept, and it is copied so it is separate
        ' from the returned dataset. dsDealerNetwork keeps the whole returned dataset.
        dtProductSupplierList = Common.oWS.ProductSupplierList(0, cSession.DealerCode).Tables(0).Copy
        dsDealerNetwork = Common.oWS.DealerNetworkList(cSession.DealerCode, 0)

        dtNetworkSelect = Common.oWS.NetworkSelect(0, cSession.DealerCode).Tables(0)
        dtProductClass = Common.oWS.ProductClassList(0, False, 0, cSession.DealerCode).Tables(0)
        dtCustomer = Common.oWS.SelectNetworkDealerForImport(cSession.DealerCode).Tables(0)

        ' iNetworkID must be set before Set_Data runs, because this call depends on it.
        Dim dtdddddd As DataTable = Common.oWS.NetworkSelect(iNetworkID, cSession.DealerCode).Tables(0)
        ' If no row comes back, NetworkServiceProvider keeps whatever value it had before.
        ' Otherwise it takes the first row's defaultServiceProviderID.
        If dtdddddd.Rows.Count > 0 Then
            NetworkServiceProvider = dtdddddd.Rows(0).Item("defaultServiceProviderID")
        End If
    End Sub
End Class
