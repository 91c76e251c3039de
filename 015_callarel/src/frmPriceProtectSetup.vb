' Maintains price protection entries for one supplier and product at a time: the supplier and
' product combo boxes pick the filter, and each change reloads the grid from the web service
' through Common.oWS.ListProductPriceProtection. Rows are added or edited in the modal
' frmPriceProtectSetupEdit dialog, which gets this form as CalritroOwner, and deleted directly in
' the grid. Unsaved work is detected with DataSet.GetChanges on the grid's bound table. Before
' every reload and on close the user is offered a save. Saving sends the whole DataSet to
' ProductPriceProtectionSetupSave and rebinds the grid to the table the service returns.
Imports Calritro.View.Common

Public Class frmPriceProtectSetup
    ''' <summary>
    ''' Lookup data for both combo boxes. LoadList replaces it with a copy that keeps all suppliers
    ''' but only active products, and PopulateHandset filters the products from it.
    ''' </summary>
    Dim dsLookup As DataSet

    Private Sub frmPriceProtectSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Nothing is bound until the first reload, so there is nothing to check yet.
        If dgvDetails.DataSource Is Nothing Then Exit Sub

        Dim data As DataSet = (CType(dgvDetails.DataSource, DataTable)).DataSet
        ' If the user answers No, the form still closes and the pending edits are dropped without
        ' calling RejectChanges.
        If data.GetChanges() IsNot Nothing Then
            If mCommon.MsgBox("Do you want to save changes?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                Call btnSave_Click(Nothing, Nothing)
            End If
        End If
    End Sub

    Private Sub frmPriceProtectSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The grid columns must exist before any reload, because the handlers sort and reorder by
        ' column name.
        Call FormatGrid()
        ' The handlers are detached so that filling the supplier list and setting SelectedIndex
        ' does not trigger a reload before the product list and grid are ready.
        RemoveHandler cmbSupplier.SelectedValueChanged, AddressOf cmbSupplier_SelectedValueChanged
        RemoveHandler cmbProduct.SelectedValueChanged, AddressOf cmbProduct_SelectedValueChanged
        Call LoadList()
        AddHandler cmbSupplier.SelectedValueChanged, AddressOf cmbSupplier_SelectedValueChanged
        ' The product list is filled for the supplier chosen by LoadList while product events are
        ' still detached.
        Call PopulateHandset(CType(cmbSupplier.SelectedValue, Integer))
        AddHandler cmbProduct.SelectedValueChanged, AddressOf cmbProduct_SelectedValueChanged

        ' The grid is loaded once explicitly, because the earlier selection changes happened with
        ' handlers detached.
        cmbSupplier_SelectedValueChanged(Nothing, Nothing)
    End Sub
    Private Sub FormatGrid()
        dgvDetails.Columns.Clear()
        ' Every column binds by its DataPropertyName, so the ID columns stay in the grid even
        ' though they are not in the visible set.
        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("ProductPriceProtectionID", "ProductPriceProtectionID", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("CountryID", "CountryID", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("SupplierID", "SupplierID", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("ProductID", "ProductID", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        ' The vbLf splits this header over two lines, and the wrap mode set below lets it display
        ' that way.
        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Effective Date" & vbLf & "(Price Dropped Date)", "EffectiveDateFrom", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Valid Upto", "EffectiveDateTo", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        ' The format puts the session's currency symbol in front of the number and always shows
        ' two decimal places, so 12.5 appears as the symbol followed by 12.50.
        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Protection", "Protection", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Purchased From", "DatePurchaseFrom", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Purchased To", "DatePurchaseTo", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Comment", "Comment", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 400, Nothing))
        mCommon.GridStyling(Me.dgvDetails)
        dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        ' Only these six data columns are meant for the user. The same call is repeated after
        ' every rebind.
        mCommon.ShowOnlyThisColumns(Me.dgvDetails, "EffectiveDateFrom", "EffectiveDateTo", "DatePurchaseFrom", "DatePurchaseTo", "Protection", "Comment")
    End Sub

    ''' <summary>
    ''' Called before the grid is replaced. Yes saves through btnSave_Click, No reverts every
    ''' pending change in the old DataSet, and no prompt appears when nothing has changed.
    ''' </summary>
    Private Sub AskToSaveChanges()
        If dgvDetails.DataSource Is Nothing Then Exit Sub
        Dim data As DataSet = (CType(dgvDetails.DataSource, DataTable)).DataSet
        If data.GetChanges() Is Nothing Then Exit Sub
        If mCommon.MsgBox("Do you want to save changes?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.Yes Then
            Call btnSave_Click(Nothing, Nothing)
        Else
            data.RejectChanges()
        End If
    End Sub

    Private Sub cmbSupplier_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSupplier.SelectedValueChanged
        Try
            Call AskToSaveChanges()
            ' The product list is rebuilt for the new supplier before the query, so the product
            ' filter below reads the new supplier's first product. Setting the product DataSource
            ' here can itself raise cmbProduct_SelectedValueChanged, which also reloads the grid.
            Call PopulateHandset(CType(cmbSupplier.SelectedValue, Integer))
            ' When no product is selected, for example when the supplier has no active handsets,
            ' -1 is sent as the product filter.
            Dim ds As DataSet = Common.oWS.ListProductPriceProtection(CType(cmbSupplier.SelectedValue, Integer), CType(IIf(cmbProduct.SelectedValue Is Nothing, -1, cmbProduct.SelectedValue), Integer), cSession.CountryID, cSession.DealerCode)
            dgvDetails.DataSource = ds.Tables("tblPriceProtectionSetup")
            ' Newest effective date first.
            dgvDetails.Sort(dgvDetails.Columns("EffectiveDateFrom"), System.ComponentModel.ListSortDirection.Descending)
            mCommon.ShowOnlyThisColumns(Me.dgvDetails, "EffectiveDateFrom", "EffectiveDateTo", "DatePurchaseFrom", "DatePurchaseTo", "Protection", "Comment")
            ' Keeps Purchased To directly after Purchased From whatever order the rebinding
            ' produces.
            dgvDetails.Columns("DatePurchaseTo").DisplayIndex = dgvDetails.Columns("DatePurchaseFrom").DisplayIndex + 1
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            ' A current row is chosen when the grid has rows but none is current, so Edit and
            ' Delete have a target.
            If dgvDetails.Rows.Count > 0 And dgvDetails.CurrentRow Is Nothing Then
                dgvDetails.CurrentCell = dgvDetails.Rows(0).Cells("EffectiveDateFrom")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub LoadList()
        Dim dsTemp As DataSet
        Dim dr As DataRow

        dsTemp = New DataSet
        ' Loaded once per form opening. Later filtering uses only this cached copy.
        dsLookup = Common.oWS.PriceProtectionLookupList(cSession.DealerCode)

        dr = dsLookup.Tables("tblSupplier").NewRow

        ' Merging a DataRow array creates a table with the source table's name, so the filtered
        ' tables keep the names tblSupplierHandset and tblSupplierAll.
        dsTemp.Merge(dsLookup.Tables("tblSupplier"))
        dsTemp.Merge(dsLookup.Tables("tblSupplierHandset").Select("bIsActive=True"))
        dsTemp.Merge(dsLookup.Tables("tblSupplierAll").Select("bIsActive=True"))
        dsLookup = dsTemp

        cmbSupplier.DataSource = dsLookup.Tables("tblSupplier")
        cmbSupplier.DisplayMember = "Name"
        cmbSupplier.ValueMember = "SupplierID"
        ' The first supplier is selected automatically. Its ID decides which product list
        ' PopulateHandset builds on load.
        cmbSupplier.SelectedIndex = 0
    End Sub
    Private Sub PopulateHandset(ByVal iSupplierID As Integer)
        Dim drAll As DataRow
        Dim dsTemp As DataSet = New DataSet

        Try
            ' Supplier ID 0 shows the full active product list instead of one supplier's handsets.
            If iSupplierID = 0 Then
                ' The DataSource is cleared first so the combo box fully rebinds to the new table.
                cmbProduct.DataSource = Nothing
                cmbProduct.DataSource = dsLookup.Tables("tblSupplierAll")
                cmbProduct.DisplayMember = "Name"
                cmbProduct.ValueMember = "ProductID"
                If cmbProduct.Items.Count > 0 Then cmbProduct.SelectedIndex = 0
            Else
                ' A fresh DataSet is used on each call, so products from a previously chosen
                ' supplier never accumulate.
                dsTemp.Merge(dsLookup.Tables("tblSupplierHandset").Select("SupplierID=" & iSupplierID))
                ' When no handset matches, Merge adds no table. An empty clone with the same
                ' schema is added so the combo box binds to an empty list with the Name and
                ' ProductID members.
                If dsTemp.Tables("tblSupplierHandset") Is Nothing Then dsTemp.Tables.Add(dsLookup.Tables("tblSupplierHandset").Clone())
                cmbProduct.DataSource = Nothing
                cmbProduct.DataSource = dsTemp.Tables("tblSupplierHandset")
                cmbProduct.DisplayMember = "Name"
                cmbProduct.ValueMember = "ProductID"
                If cmbProduct.Items.Count > 0 Then cmbProduct.SelectedIndex = 0
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            Dim frm As New frmPriceProtectSetupEdit()
            ' The dialog gets this form as CalritroOwner. ShowDialog blocks until the dialog
            ' closes, and the dialog is disposed after that.
            frm.CalritroOwner = Me
            frm.Text = "add new price protection"
            frm.btnOK.Text = "Add"
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
            If Not frm Is Nothing Then frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            ' The message depends on whether the grid is empty or simply has no current row.
            If dgvDetails.CurrentRow Is Nothing Then
                If dgvDetails.Rows.Count = 0 Then
                    mCommon.MsgBox("Please add price protection values for edit", MsgBoxStyle.Information, "calritro connect")
                Else
                    mCommon.MsgBox("Please select a row for edit", MsgBoxStyle.Information, "calritro connect")
                End If
                Exit Sub
            End If

            Dim frm As New frmPriceProtectSetupEdit()
            frm.CalritroOwner = Me
            frm.Text = "edit price protection"
            frm.btnOK.Text = "Edit"
            frm.dtpEffectiveFrom.Value = dgvDetails.CurrentRow.Cells("EffectiveDateFrom").Value
            ' A DBNull end date is shown as an unchecked picker rather than a date. A row with no
            ' Valid Upto value opens with dtpEffectiveTo unchecked.
            If dgvDetails.CurrentRow.Cells("EffectiveDateTo").Value Is System.DBNull.Value Then
                frm.dtpEffectiveTo.Checked = False
            Else
                frm.dtpEffectiveTo.Checked = True
                frm.dtpEffectiveTo.Value = dgvDetails.CurrentRow.Cells("EffectiveDateTo").Value
            End If

            frm.dtpPurchasedFrom.Value = dgvDetails.CurrentRow.Cells("DatePurchaseFrom").Value
            If dgvDetails.CurrentRow.Cells("DatePurchaseTo").Value Is System.DBNull.Value Then
                frm.dtpPurchasedTo.Checked = False
            Else
                frm.dtpPurchasedTo.Checked = True
                frm.dtpPurchasedTo.Value = dgvDetails.CurrentRow.Cells("DatePurchaseTo").Value
            End If

            ' Rounded to two decimals for the text box, so a stored 9.995 shows as 10 or 9.99
            ' depending on Math.Round's midpoint rule.
            frm.txtPriceDrop.Text = Math.Round(CDbl(dgvDetails.CurrentRow.Cells("Protection").Value), 2)
            frm.txtComments.Text = Convert.ToString(dgvDetails.CurrentRow.Cells("Comment").Value)
            frm.StartPosition = FormStartPosition.CenterParent

            ' A DBNull ID means the row has never been saved. That row gets -5 in its underlying
            ' DataRow before the dialog opens, and all of its fields stay editable.
            If dgvDetails.CurrentRow.Cells("ProductPriceProtectionID").Value Is System.DBNull.Value Then
                CType(dgvDetails.CurrentRow.DataBoundItem(), DataRowView).Row("ProductPriceProtectionID") = -5
            Else
                ' For rows that already have an ID, dates and the price drop are locked, so only
                ' the comment can be changed in the dialog.
                frm.dtpEffectiveTo.Enabled = False
                frm.dtpEffectiveFrom.Enabled = False
                frm.dtpPurchasedTo.Enabled = False
                frm.dtpPurchasedFrom.Enabled = False
                frm.txtPriceDrop.Enabled = False
            End If
            frm.ShowDialog()
            If Not frm Is Nothing Then frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' OrElse skips the confirmation prompt when there is no current row.
        If dgvDetails.CurrentRow Is Nothing OrElse mCommon.MsgBox("Do you want delete this price protection?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "calritro connect") <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If
        ' Removing a bound grid row deletes the underlying DataRow, so GetChanges reports it and
        ' the next save sends the deletion.
        dgvDetails.Rows.Remove(dgvDetails.CurrentRow)
        If dgvDetails.Rows.Count > 0 And dgvDetails.CurrentRow Is Nothing Then
            dgvDetails.CurrentCell = dgvDetails.Rows(0).Cells("EffectiveDateFrom")
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' When called from AskToSaveChanges or FormClosing, changes always exist, so this
            ' message appears only for a direct click with nothing pending.
            If (CType(dgvDetails.DataSource, DataTable)).DataSet.GetChanges Is Nothing Then
                mCommon.MsgBox("No changes to save.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            ' The whole DataSet is sent, not just GetChanges. Rebinding to the returned table
            ' discards the local change tracking, so after a successful save nothing is pending.
            Dim ds As DataSet = Common.oWS.ProductPriceProtectionSetupSave((CType(dgvDetails.DataSource, DataTable)).DataSet, cSession.DealerCode)
            dgvDetails.DataSource = ds.Tables("tblPriceProtectionSetup")
            dgvDetails.Sort(dgvDetails.Columns("EffectiveDateFrom"), System.ComponentModel.ListSortDirection.Descending)
            mCommon.ShowOnlyThisColumns(Me.dgvDetails, "EffectiveDateFrom", "EffectiveDateTo", "DatePurchaseFrom", "DatePurchaseTo", "Protection", "Comment")
            dgvDetails.Refresh()
            ' Row heights are recalculated so wrapped comments fit after rebinding.
            dgvDetails.AutoResizeRows()
            dgvDetails.Columns("DatePurchaseTo").DisplayIndex = dgvDetails.Columns("DatePurchaseFrom").DisplayIndex + 1

            If dgvDetails.Rows.Count > 0 And dgvDetails.CurrentRow Is Nothing Then
                dgvDetails.CurrentCell = dgvDetails.Rows(0).Cells("EffectiveDateFrom")
            End If

            mCommon.MsgBox("Successfully Saved", MsgBoxStyle.Information, "calritro connect")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub cmbProduct_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProduct.SelectedValueChanged
        Try
            ' The user is offered a save before the grid for the newly selected product replaces
            ' the current one.
            Call AskToSaveChanges()
            ' Same query as the supplier handler, but the product list is left as it is.
            Dim ds As DataSet = Common.oWS.ListProductPriceProtection(CType(cmbSupplier.SelectedValue, Integer), CType(IIf(cmbProduct.SelectedValue Is Nothing, -1, cmbProduct.SelectedValue), Integer), cSession.CountryID, cSession.DealerCode)
            dgvDetails.DataSource = ds.Tables("tblPriceProtectionSetup")
            dgvDetails.Sort(dgvDetails.Columns("EffectiveDateFrom"), System.ComponentModel.ListSortDirection.Descending)
            mCommon.ShowOnlyThisColumns(Me.dgvDetails, "EffectiveDateFrom", "EffectiveDateTo", "DatePurchaseFrom", "DatePurchaseTo", "Protection", "Comment")
            dgvDetails.Columns("DatePurchaseTo").DisplayIndex = dgvDetails.Columns("DatePurchaseFrom").DisplayIndex + 1
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            If dgvDetails.Rows.Count > 0 And dgvDetails.CurrentRow Is Nothing Then
                dgvDetails.CurrentCell = dgvDetails.Rows(0).Cells("EffectiveDateFrom")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closing raises FormClosing, which offers to save pending changes.
        Me.Close()
    End Sub
End Class
