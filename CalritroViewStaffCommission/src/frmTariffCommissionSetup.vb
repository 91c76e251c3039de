' Loads the handset and tariff category lists from the stock API into both filter combos, then
' searches the commission rows for the chosen pair and date, binding them to the grid with a
' History link column added. Edits stay in dtCommission until save, which stamps the edited rows,
' sends only those changes and searches again. The date option combo sets whether the picker
' applies: index 0 is Today, 1 is Latest and 2 is Specified Date.
Imports Calritro.View.Common

''' <summary>
''' Tariff commission setup: the staff connection commission of each handset category and tariff
''' category pair (HandsetTariffStaffCommissionDetailList), edited in the grid and sent back with
''' HandsetTariffStaffCommissionSave; the History link shows a pair's earlier commissions (frmHistory,
''' function 2). The main window opens it as it opens frmProductCommissionSetup.
''' </summary>
Public Class frmTariffCommissionSetup
    ''' <summary>
    ''' Session values (dealer code, credentials, employee ID) that are read by every service call
    ''' and copied into frmHistory.
    ''' </summary>
    Public Com As New cCommon
    ''' <summary>
    ''' Nothing until the first search returns data, so save and cancel check it before use.
    ''' </summary>
    Private dtCommission As DataTable

    Public Sub New()
        InitializeComponent()
        Calritro.View.Common.Common.SetBusinessServiceURL(1)
    End Sub

    Private Sub frmTariffCommissionSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            chkShowActiveProductOnly.Checked = True
            cmbDateOption.SelectedIndex = 0
            ' Must run before FillProductCategories, which calls the stock API.
            Calritro.View.Common.Common.SetAPIServiceURL(APIServices.StockService)
            mCommon.GridStyling(dgvCommissionSetup)
            FillProductCategories()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Both category combos list the product categories, after "not set" (0: every category).
    ''' </summary>
    Private Sub FillProductCategories()
        ' The stock API takes credentials in each call, so they are copied from Com.
        Dim auth_wsStock As New wsStockAPI.Authentication()
        auth_wsStock.DealerCode = Com.DealerCode
        auth_wsStock.UserName = Com.Username
        auth_wsStock.Password = Com.Password
        Dim sProductCategory = Calritro.View.Common.Common.oWsStockAPI.ProductCategoryList(New wsStockAPI.ProductCategorySearchParam() With {.ProductTypeID = 0, .ProductCategoryID = 0, .NetworkID = 0}, auth_wsStock).BusinessObjectList
        ' Each combo gets its own DataTable, because two combos bound to one table share a binding
        ' position and would always select the same category.
        For Each cmb As ComboBox In New ComboBox() {cmbHandsetCategory, cmbTariffCategory}
            Dim dtCategory As New DataTable
            dtCategory.Columns.Add("ProductCategoryID", GetType(Integer))
            dtCategory.Columns.Add("Name")
            ' Added first, so a new combo starts on "not set" and sends 0.
            dtCategory.Rows.Add(0, mCommon.TranslateText("<< Not Set >>"))
            For Each productCategory As wsStockAPI.ProductCategory In sProductCategory
                dtCategory.Rows.Add(productCategory.ObjectID, productCategory.Name)
            Next
            cmb.DisplayMember = "Name"
            cmb.ValueMember = "ProductCategoryID"
            cmb.DataSource = dtCategory
        Next
    End Sub

    Private Sub cmbDateOption_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDateOption.SelectedIndexChanged
        ' Setting index 0 in Load also runs this, so the picker starts disabled and set to now;
        ' with Latest the picker keeps its old value but search ignores it.
        dtpStaffCommissionAsOf.Enabled = (cmbDateOption.SelectedIndex = 2)
        If cmbDateOption.SelectedIndex = 0 Then dtpStaffCommissionAsOf.Value = Now
    End Sub

    Private Sub bttSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            SearchAll()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The commissions as at the chosen date ("Latest" sends 01/01/1800, as the product setup does);
    ''' only the connection commission is editable.
    ''' </summary>
    Private Sub SearchAll()
        Dim _EffectiveDate As Date = CDate("01/01/1800")
        ' For example, Today sends today's date, Specified Date sends the picked date, and Latest
        ' (index 1) keeps the fixed early date.
        If cmbDateOption.SelectedIndex <> 1 Then _EffectiveDate = dtpStaffCommissionAsOf.Value.Date
        Dim ds As DataSet = Calritro.View.Common.Common.oWS.HandsetTariffStaffCommissionDetailList(CInt(cmbHandsetCategory.SelectedValue), CInt(cmbTariffCategory.SelectedValue), _EffectiveDate, False, chkShowActiveProductOnly.Checked, Com.DealerCode)
        If ds Is Nothing OrElse ds.Tables.Count = 0 Then
            MessageBox.Show("Service not returning any data", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        dtCommission = ds.Tables(0)
        ' Accepted, so that save sends only the rows edited afterwards.
        dtCommission.AcceptChanges()
        ' Clears the History column of the last search so it is not added twice and the bound
        ' columns are rebuilt from the new table.
        dgvCommissionSetup.Columns.Clear()
        dgvCommissionSetup.DataSource = dtCommission
        For Each col As DataGridViewColumn In dgvCommissionSetup.Columns
            col.ReadOnly = (col.Name <> "ConnectionCommission")
            ' ID columns are hidden but stay in each row, where the History link reads them.
            col.Visible = Not col.Name.EndsWith("ID")
        Next
        ' The link column is unbound, so it is not part of dtCommission and is never sent on save;
        ' its text is set row by row.
        dgvCommissionSetup.Columns.Add(mCommon.AddDataGridViewColumn("", "History", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.LinkLabelColumn))
        For Each row As DataGridViewRow In dgvCommissionSetup.Rows
            row.Cells("History").Value = "History"
        Next
    End Sub

    Private Sub dgvCommissionSetup_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCommissionSetup.CellContentClick
        ' A header click has a row index of -1, and clicks in other columns are ignored.
        If e.RowIndex < 0 OrElse dgvCommissionSetup.Columns(e.ColumnIndex).Name <> "History" Then Exit Sub
        Dim dr As DataRow = CType(dgvCommissionSetup.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
        Dim frm As New frmHistory
        frm.HandsetProductCategoryIDForTariffCommissionSetup = CInt(dr("HandsetProductCategoryID"))
        frm.TariffProductCategoryIDForTariffCommissionSetup = CInt(dr("TariffProductCategoryID"))
        frm.Com.DealerCode = Com.DealerCode
        frm.Com.Username = Com.Username
        frm.Com.Password = Com.Password
        frm.Com.EmployeeID = Com.EmployeeID
        frm.Com.FunctionID = 2
        frm.Show()
    End Sub

    ''' <summary>
    ''' Sends the edited commissions; for "Today" and "Specified Date" they take the picker's date,
    ''' for "Latest" they keep theirs.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Commits the cell being typed in, so its value is in the table before changes are
            ' read.
            dgvCommissionSetup.EndEdit()
            If dtCommission Is Nothing Then Exit Sub
            Me.BindingContext(dtCommission).EndCurrentEdit()
            ' With nothing edited it returns with no call and no message.
            If dtCommission.GetChanges Is Nothing Then Exit Sub
            ' ModifiedCurrent picks only rows changed since the AcceptChanges in SearchAll; rows
            ' are stamped before GetChanges, so the stamps are sent.
            For Each dr As DataRow In dtCommission.Select("", "", DataViewRowState.ModifiedCurrent)
                If cmbDateOption.SelectedIndex <> 1 AndAlso dtCommission.Columns.Contains("EffectiveDate") Then dr("EffectiveDate") = dtpStaffCommissionAsOf.Value.Date
                If dtCommission.Columns.Contains("UpdatedEmployeeID") Then dr("UpdatedEmployeeID") = Com.EmployeeID
            Next
            Dim dsChanges As New DataSet
            ' GetChanges returns a new table that belongs to no DataSet, so it can be added here.
            dsChanges.Tables.Add(dtCommission.GetChanges)
            Calritro.View.Common.Common.oWS.HandsetTariffStaffCommissionSave(dsChanges, Com.DealerCode)
            ' If the save throws, this is skipped and the edits stay pending for another try; on
            ' success the grid is reloaded from the server.
            dtCommission.AcceptChanges()
            SearchAll()
            MessageBox.Show("Updated Successfully", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub bttCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttCancel.Click
        ' Restores every row to its values as last loaded, since each search accepts its changes.
        If dtCommission IsNot Nothing Then dtCommission.RejectChanges()
    End Sub

    Private Sub bttClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttClose.Click
        Me.Close()
    End Sub
End Class
