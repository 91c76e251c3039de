' A dialog that adds or edits one network's import setting, which pairs a network with four
' fallback tariffs: main, sharer, upgrade and migration. Call setMode before the form loads,
' because Load and every loader branch on currentMode. Load fills the network list from the web
' service, then fills the four tariff lists for the selected network. Save writes the choices into
' the DataTable behind the owner form's dgvDetails grid, sends that table's whole DataSet to the
' service, and rebinds the grid to the table that comes back. That owner grid is shared state,
' read and written throughout.
Option Compare Text
Imports Calritro.View.Common
Public Class frmConnectionImportConfigEdit
    Enum Mode
        Edit = 1
        Add = 2
    End Enum

    ''' <summary>
    ''' Until setMode runs this holds 0, which matches neither member. loadNetworks then takes its
    ''' Edit-style branch, and btnSave_Click skips both row updates but still calls the service.
    ''' </summary>
    Dim currentMode As Mode
    ''' <summary>
    ''' Sets the window title and save-button caption through TranslateText. Call it before showing
    ''' the form, since Load reads currentMode.
    ''' </summary>
    Public Sub setMode(ByVal M As Mode)
        currentMode = M
        If M = Mode.Add Then
            Me.Text = Calritro.View.Common.mCommon.TranslateText("add unknown tariff")
            btnSave.Text = Calritro.View.Common.mCommon.TranslateText("Add")
        ElseIf M = Mode.Edit Then
            Me.Text = Calritro.View.Common.mCommon.TranslateText("edit unknown tariff")
            btnSave.Text = Calritro.View.Common.mCommon.TranslateText("Edit")
        End If
    End Sub
    Public Sub loadNetworks()
        Try
            Dim ds As DataSet = Common.oWS.NetworkSelect(0, True, cSession.DealerCode)
            ' In Add mode, networks already present in the owner grid are removed from the
            ' choices. Grid rows with IDs 3 and 7 build "NetworkID <> 3 And NetworkID <> 7 And ".
            If currentMode = Mode.Add Then
                Dim filter As String = ""
                For Each dr As DataRow In CType(CType(SalestarOwner, frmConnectionImportConfig).dgvDetails.DataSource, DataTable).Rows
                    filter += "NetworkID <> " & dr("NetworkID") & " And "

                Next

                If filter <> "" Then
                    ' Cutting four characters removes "And " and leaves "NetworkID <> 3 And
                    ' NetworkID <> 7 ". The trailing space is valid in a Select expression.
                    filter = filter.Substring(0, filter.Length - 4)

                    Dim dsf As New DataSet
                    dsf.Merge(ds.Tables(0).Select(filter))
                    ' When the filter matches no rows, nothing is merged and dsf has no table. The
                    ' combo is then emptied, and Load reports that all networks are added and
                    ' closes.
                    If dsf.Tables.Count > 0 Then
                        cboNetwork.DataSource = dsf.Tables(0)
                    Else
                        cboNetwork.DataSource = Nothing
                        cboNetwork.Items.Clear()
                    End If
                Else


                    cboNetwork.DataSource = ds.Tables(0)
                End If
            Else
                ' In Edit mode the network cannot be changed. The full list is bound so that Load
                ' can select the network of the row being edited.
                cboNetwork.Enabled = False
                cboNetwork.DataSource = ds.Tables(0)

            End If

            cboNetwork.DisplayMember = "Name"
            cboNetwork.ValueMember = "networkID"
            If Not cboNetwork.DataSource Is Nothing Then
                ' The combo shows its rows through the table's DefaultView, so sorting that view
                ' orders the list by name.
                CType(cboNetwork.DataSource, DataTable).DefaultView.Sort = "Name"
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Needs a selected network, because the NetworkId cast fails otherwise;
    ''' cboNetwork_SelectedIndexChanged guards this. The four tariff loaders differ only in the two
    ''' numeric arguments passed to the service and in the combo they fill.
    ''' </summary>
    Public Sub LoadMainTarifs()

        Dim ds As DataSet = Common.oWS.GetUnknownMainSharerUpgradeMigrateTarifsForNetwork(CShort(CType(cboNetwork.SelectedItem, DataRowView)("NetworkId")), 1, 0, cSession.DealerCode)
        Dim dr As DataRow
        dr = ds.Tables(0).NewRow
        dr("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>")
        dr("ProductID") = DBNull.Value
        ' The "<<Not Set>>" row has a DBNull ProductID. Choosing it makes save write DBNull into
        ' that tariff column of the grid row.
        ds.Tables(0).Rows.InsertAt(dr, 0)
        cboUnknownContractMainTarif.DataSource = ds.Tables(0)
        cboUnknownContractMainTarif.DisplayMember = "Name"
        cboUnknownContractMainTarif.ValueMember = "ProductID"
        If Not cboUnknownContractMainTarif.DataSource Is Nothing Then
            CType(cboUnknownContractMainTarif.DataSource, DataTable).DefaultView.Sort = "Name"
        End If
    End Sub

    ''' <summary>
    ''' Same steps as LoadMainTarifs, using argument pair 2, 0 and filling the sharer combo.
    ''' </summary>
    Public Sub loadSharerTarifs()
        Dim ds As DataSet = Common.oWS.GetUnknownMainSharerUpgradeMigrateTarifsForNetwork(CShort(CType(cboNetwork.SelectedItem, DataRowView)("NetworkId")), 2, 0, cSession.DealerCode)
        Dim dr As DataRow
        dr = ds.Tables(0).NewRow
        dr("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>")
        dr("ProductID") = DBNull.Value
        ds.Tables(0).Rows.InsertAt(dr, 0)
        cboUnknownContractSharerTarif.DataSource = ds.Tables(0)
        cboUnknownContractSharerTarif.DisplayMember = "Name"
        cboUnknownContractSharerTarif.ValueMember = "ProductID"
        If Not cboUnknownContractSharerTarif.DataSource Is Nothing Then
            CType(cboUnknownContractSharerTarif.DataSource, DataTable).DefaultView.Sort = "Name"
        End If
    End Sub

    ''' <summary>
    ''' Same steps as LoadMainTarifs, using argument pair 0, 2 and filling the upgrade combo.
    ''' </summary>
    Public Sub loadUpgradeTarifs()
        Dim ds As DataSet = Common.oWS.GetUnknownMainSharerUpgradeMigrateTarifsForNetwork(CShort(CType(cboNetwork.SelectedItem, DataRowView)("NetworkId")), 0, 2, cSession.DealerCode)
        Dim dr As DataRow
        dr = ds.Tables(0).NewRow
        dr("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>")
        dr("ProductID") = DBNull.Value
        ds.Tables(0).Rows.InsertAt(dr, 0)
        cboUnknowenContractUpGradeTarif.DataSource = ds.Tables(0)
        cboUnknowenContractUpGradeTarif.DisplayMember = "Name"
        cboUnknowenContractUpGradeTarif.ValueMember = "ProductID"
        If Not cboUnknowenContractUpGradeTarif.DataSource Is Nothing Then
            CType(cboUnknowenContractUpGradeTarif.DataSource, DataTable).DefaultView.Sort = "Name"
        End If
    End Sub

    ''' <summary>
    ''' Same steps as LoadMainTarifs, using argument pair 0, 3 and filling the migration combo.
    ''' </summary>
    Public Sub loadMigrateTarifs()
        Dim ds As DataSet = Common.oWS.GetUnknownMainSharerUpgradeMigrateTarifsForNetwork(CShort(CType(cboNetwork.SelectedItem, DataRowView)("NetworkId")), 0, 3, cSession.DealerCode)
        Dim dr As DataRow
        dr = ds.Tables(0).NewRow
        dr("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>")
        dr("ProductID") = DBNull.Value
        ds.Tables(0).Rows.InsertAt(dr, 0)
        cboUnknownContractMigrationTarif.DataSource = ds.Tables(0)
        cboUnknownContractMigrationTarif.DisplayMember = "Name"
        cboUnknownContractMigrationTarif.ValueMember = "ProductID"
        If Not cboUnknownContractMigrationTarif.DataSource Is Nothing Then
            CType(cboUnknownContractMigrationTarif.DataSource, DataTable).DefaultView.Sort = "Name"
        End If
    End Sub
    Private Sub frmConnectionImportConfigEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        loadNetworks()
        ' Called directly so the tariff lists match whichever network binding selected first. The
        ' handler exits when there is none.
        cboNetwork_SelectedIndexChanged(Nothing, Nothing)
        If cboNetwork.Items.Count = 0 Then
            mCommon.MsgBox("All networks are added.", MsgBoxStyle.Information, "salestar connect")
            Me.Close()
        Else
            ' An empty owner grid leaves nothing to copy into the combos, so Edit has no row to
            ' show.
            If CType(SalestarOwner, frmConnectionImportConfig).dgvDetails.Rows.Count = 0 Then Return
            If currentMode = Mode.Edit Then
                If CType(SalestarOwner, frmConnectionImportConfig).dgvDetails.CurrentRow Is Nothing Then
                    Exit Sub
                End If
                ' Copies the current grid row's network and four tariff IDs into the combos. The
                ' tariff lists are reloaded for that network before the tariff IDs are selected,
                ' so the IDs can be found in the lists.
                cboNetwork.SelectedValue = CType(SalestarOwner, frmConnectionImportConfig).dgvDetails.CurrentRow.Cells("NetworkID").Value
                cboNetwork_SelectedIndexChanged(Nothing, Nothing)
                cboUnknownContractMainTarif.SelectedValue = CType(SalestarOwner, frmConnectionImportConfig).dgvDetails.CurrentRow.Cells("UnknownContracMainTariffID").Value
                cboUnknownContractSharerTarif.SelectedValue = CType(SalestarOwner, frmConnectionImportConfig).dgvDetails.CurrentRow.Cells("UnknownContractSharerTariffID").Value
                cboUnknowenContractUpGradeTarif.SelectedValue = CType(SalestarOwner, frmConnectionImportConfig).dgvDetails.CurrentRow.Cells("UnknownUpgradeTariffID").Value
                cboUnknownContractMigrationTarif.SelectedValue = CType(SalestarOwner, frmConnectionImportConfig).dgvDetails.CurrentRow.Cells("UnknownMigrationTariffID").Value
            End If
        End If
    End Sub


    ''' <summary>
    ''' Also called directly with Nothing arguments from Load and from save. It reloads all four
    ''' tariff lists for the selected network.
    ''' </summary>
    Private Sub cboNetwork_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNetwork.SelectedIndexChanged
        If cboNetwork.SelectedItem Is Nothing Then Exit Sub
        LoadMainTarifs()
        loadSharerTarifs()
        loadUpgradeTarifs()
        loadMigrateTarifs()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If currentMode = Mode.Add Then
                ' Add builds a new row on the owner grid's table. A tariff column is written only
                ' when its combo has a selection; otherwise the column keeps the table's default.
                Dim dr As DataRow = CType(CType(SalestarOwner, frmConnectionImportConfig).dgvDetails.DataSource, DataTable).NewRow
                dr("NetworkID") = CType(cboNetwork.SelectedItem, DataRowView)("NetworkId")
                If Not cboUnknownContractMainTarif.SelectedItem Is Nothing Then
                    dr("UnknownContracMainTariffID") = CType(cboUnknownContractMainTarif.SelectedItem, DataRowView)("ProductID")
                End If

                If Not cboUnknownContractSharerTarif.SelectedItem Is Nothing Then
                    dr("UnknownContractSharerTariffID") = CType(cboUnknownContractSharerTarif.SelectedItem, DataRowView)("ProductID")
                End If
                If Not cboUnknowenContractUpGradeTarif.SelectedItem Is Nothing Then
                    dr("UnknownUpgradeTariffID") = CType(cboUnknowenContractUpGradeTarif.SelectedItem, DataRowView)("ProductID")
                End If
                If Not cboUnknownContractMigrationTarif.SelectedItem Is Nothing Then
                    dr("UnknownMigrationTariffID") = CType(cboUnknownContractMigrationTarif.SelectedItem, DataRowView)("ProductID")
                End If
                CType(CType(SalestarOwner, frmConnectionImportConfig).dgvDetails.DataSource, DataTable).Rows.Add(dr)
            ElseIf currentMode = Mode.Edit Then
                ' Edit finds the row by the selected network ID. Only the first match is updated,
                ' and nothing changes if no row matches.
                Dim drs As DataRow() = CType(CType(SalestarOwner, frmConnectionImportConfig).dgvDetails.DataSource, DataTable).Select("NetworkID=" & CType(cboNetwork.SelectedItem, DataRowView)("NetworkId"))
                If drs.Length > 0 Then
                    If Not cboUnknownContractMainTarif.SelectedItem Is Nothing Then
                        drs(0)("UnknownContracMainTariffID") = CType(cboUnknownContractMainTarif.SelectedItem, DataRowView)("ProductID")
                    End If

                    If Not cboUnknownContractSharerTarif.SelectedItem Is Nothing Then
                        drs(0)("UnknownContractSharerTariffID") = CType(cboUnknownContractSharerTarif.SelectedItem, DataRowView)("ProductID")
                    End If
                    If Not cboUnknowenContractUpGradeTarif.SelectedItem Is Nothing Then
                        drs(0)("UnknownUpgradeTariffID") = CType(cboUnknowenContractUpGradeTarif.SelectedItem, DataRowView)("ProductID")
                    End If
                    If Not cboUnknownContractMigrationTarif.SelectedItem Is Nothing Then
                        drs(0)("UnknownMigrationTariffID") = CType(cboUnknownContractMigrationTarif.SelectedItem, DataRowView)("ProductID")
                    End If
                End If

            End If

            ' The whole DataSet of the grid table goes to the service, including the row just
            ' added or changed. The grid is then bound to the returned table, so later lookups in
            ' this form use that new table.
            Dim dsr As DataSet = Common.oWS.ConnectionImportSettingsSave(CType(CType(SalestarOwner, frmConnectionImportConfig).dgvDetails.DataSource, DataTable).DataSet, cSession.DealerCode)
            CType(SalestarOwner, frmConnectionImportConfig).dgvDetails.DataSource = dsr.Tables(0)

            ' After an Add, reloading the form removes the saved network from the list. If it was
            ' the last network, Load shows the message and closes the dialog. The tariff lists are
            ' then reloaded for the new selection.
            If currentMode = Mode.Add Then
                frmConnectionImportConfigEdit_Load(Nothing, Nothing)
                cboNetwork_SelectedIndexChanged(Nothing, Nothing)
            ElseIf currentMode = Mode.Edit Then
                ' After rebinding, the loop looks for the row of the edited network and makes its
                ' NetworkName cell current. This leaves the edited row selected in the owner grid.
                For Each dgvr As DataGridViewRow In CType(SalestarOwner, frmConnectionImportConfig).dgvDetails.Rows
                    If dgvr.Cells("NetworkID").Value = CType(cboNetwork.SelectedItem, DataRowView)("NetworkId") Then
                        CType(SalestarOwner, frmConnectionImportConfig).dgvDetails.CurrentCell = dgvr.Cells("NetworkName")
                    End If
                Next
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message)
        End Try
    End Sub

End Class
