' Lets staff view and edit per-product staff commission amounts in a grid and save them through
' the commission web service. On load it builds the grid columns and fetches product categories
' and departments from the stock service. It fills two cascading combos: picking a department
' narrows the category list from the in-memory category table. Search sends the chosen filters and
' effective date to the commission service and binds the returned rows to a typed table whose
' changes are then accepted, so only later grid edits count as changes. Save collects those
' changed rows, decides for each whether to modify its existing commission record or add a new
' dated one, sends the batch, and reloads by searching again.
Imports Calritro.View.Common
Imports Calritro.View.Common.wsCommission
Imports Calritro.View.Common.wsStockAPI
Imports System.Text.RegularExpressions
Imports System.Globalization

Public Class frmProductCommissionSetup
    ''' <summary>
    ''' Holds the dealer code, user name, password and employee ID copied into every service
    ''' authentication built here and handed on to the history form.
    ''' </summary>
    Public Com As New cCommon
    Private _DealerCode As String
    ''' <summary>
    ''' Full category list from the stock service with each category's department ID; loaded once in
    ''' FillProductCategory, then filtered or copied whenever the category combo is refilled.
    ''' </summary>
    Dim dtProductCategory As New DataTable
    ''' <summary>
    ''' Receives the GetChanges output on save: only rows edited since the last AcceptChanges.
    ''' </summary>
    Private dtdgvCommissionSetupBindChange As New dsCommon.dtdgvCommissionSetupBindDataTable
    ''' <summary>
    ''' Rows bound to the grid; SearchAll refills it and accepts the load so it starts with no
    ''' pending edits.
    ''' </summary>
    Private dtdgvCommissionSetupBind As New dsCommon.dtdgvCommissionSetupBindDataTable
    ''' <summary>
    ''' Snapshot copied from the bound table after each search.
    ''' </summary>
    Private dtdgvCommissionSetupOriginal As New dsCommon.dtdgvCommissionSetupBindDataTable
    ''' <summary>
    ''' Commission service credentials, built on the first search and reused by later searches.
    ''' </summary>
    Public auth_wsStaff As Calritro.View.Common.wsCommission.Authentication
    ''' <summary>
    ''' Stock service credentials, created in FillProductCategory and reused for the department
    ''' list.
    ''' </summary>
    Private auth_wsStock As Calritro.View.Common.wsStockAPI.Authentication
    Public Hist As Integer
    ''' <summary>
    ''' Starts at -1 and is set to 1 by a search run while the date option at index 1 is selected.
    ''' </summary>
    Protected opt As Integer = -1

    Public Sub New()
        InitializeComponent()
        Common.Common.SetBusinessServiceURL(1)
    End Sub

    Private Sub frmProductCommissionSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            chkShowActiveProductOnly.Checked = True
            cmbDateOption.SelectedIndex = 0
            ' Point the stock API at the stock service before the category and department lists
            ' are fetched.
            Common.Common.SetAPIServiceURL(APIServices.StockService)
            CreateGridColumnStyle()
            ' FillProductCategory runs first: it creates auth_wsStock, which the department fetch
            ' reuses, and fills dtProductCategory, which later category combo fills copy and
            ' filter.
            FillProductCategory()
            ' Binding the department combo raises its SelectedIndexChanged, which can refill the
            ' category combo from dtProductCategory.
            FillProductDepartmentToCombo()
            ' Show every category, behind a leading Not Set row, as the starting list.
            FillProductCategoryAll()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Clears the grid rows and accepts the clear so no deletions stay pending for GetChanges, then
    ''' re-enables the panel that a search disables.
    ''' </summary>
    Private Sub FormReset()
        dtdgvCommissionSetupBind.Clear()
        dtdgvCommissionSetupBind.AcceptChanges()
        pnlMain.Enabled = True
    End Sub
    ''' <summary>
    ''' Builds an untyped table of a Not Set row followed by each department from the stock service
    ''' and binds it to the department combo.
    ''' </summary>
    Private Sub FillProductDepartmentToCombo()
        Try
            Dim dtProductDepartment As New DataTable
            Dim dcProductDepartmentID As New DataColumn("ProductDepartmentID")
            Dim dcName As New DataColumn("Name")
            dtProductDepartment.Columns.Add(dcProductDepartmentID)
            dtProductDepartment.Columns.Add(dcName)

            If auth_wsStock Is Nothing Then
                auth_wsStock.DealerCode = Com.DealerCode
                auth_wsStock.UserName = Com.Username
                auth_wsStock.Password = Com.Password
            End If
            Dim sProductDepartment = Common.oWsStockAPI.ProductDepartmentList(New Calritro.View.Common.wsStockAPI.ProductDepartmentSearchParam() With {.ProductDepartmentID = 0, .ProductTypeID = 0}, auth_wsStock).BusinessObjectList
            ' The Not Set row carries ID 0, so a search with no department chosen sends 0.
            Dim drProductDepartment As DataRow = dtProductDepartment.NewRow()
            drProductDepartment("ProductDepartmentID") = 0
            drProductDepartment("Name") = mCommon.TranslateText("<< Not Set >>")
            dtProductDepartment.Rows.Add(drProductDepartment)
            ' With no departments returned the combo is left unbound.
            If sProductDepartment.Length > 0 Then
                For Each pd As wsStockAPI.ProductDepartment In sProductDepartment
                    drProductDepartment = dtProductDepartment.NewRow()
                    drProductDepartment("ProductDepartmentID") = pd.ObjectID
                    drProductDepartment("Name") = pd.Name
                    dtProductDepartment.Rows.Add(drProductDepartment)
                Next
                ' DataSource is set before ValueMember, so change events raised in between see a
                ' DataRowView as SelectedValue; the department handler skips that case.
                cmbProductDepartment.DataSource = dtProductDepartment
                cmbProductDepartment.DisplayMember = "Name"
                cmbProductDepartment.ValueMember = "ProductDepartmentID"
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub FillProductCategory()
        Try
            Dim dcProductCategoryID As New DataColumn("ProductCategoryID")
            Dim dcName As New DataColumn("Name")
            Dim dcDepartmentID As New DataColumn("DepartmentID")
            ' Columns are created without a type, so they hold strings; the department filter
            ' compares DepartmentID as quoted text.
            dtProductCategory.Columns.Add(dcProductCategoryID)
            dtProductCategory.Columns.Add(dcName)
            dtProductCategory.Columns.Add(dcDepartmentID)

            If auth_wsStock Is Nothing Then
                auth_wsStock = New Common.wsStockAPI.Authentication()
                auth_wsStock.DealerCode = Com.DealerCode
                auth_wsStock.UserName = Com.Username
                auth_wsStock.Password = Com.Password
            End If
            Dim sProductCategory = Common.oWsStockAPI.ProductCategoryList(New Calritro.View.Common.wsStockAPI.ProductCategorySearchParam() With {.ProductTypeID = 0, .ProductCategoryID = 0, .NetworkID = 0}, auth_wsStock).BusinessObjectList

            If sProductCategory.Length > 0 Then
                For Each productCategory As wsStockAPI.ProductCategory In sProductCategory
                    Dim drProductCategory As DataRow = dtProductCategory.NewRow()
                    drProductCategory("ProductCategoryID") = productCategory.ObjectID
                    drProductCategory("Name") = productCategory.Name
                    ' A category with no department gets 0, so it only shows in the full list used
                    ' when no department is picked.
                    drProductCategory("DepartmentID") = If(Not productCategory.ProductDepartment Is Nothing, productCategory.ProductDepartment.ObjectID, 0)
                    dtProductCategory.Rows.Add(drProductCategory)
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the grid's columns in a fixed order: name, code, the two commission columns, the
    ''' History link and the hidden ProductID. The painting and click handlers refer to columns 2 to
    ''' 5 by index, so this order must stay as it is.
    ''' </summary>
    Private Sub CreateGridColumnStyle(Optional ByVal IsEditable As Boolean = False)
        Try
            mCommon.GridStyling(dgvCommissionSetup)
            ' With column generation off, binding the typed table adds no columns, so its
            ' EffectiveDate and commission record ID stay out of the grid while remaining readable
            ' on save.
            dgvCommissionSetup.AutoGenerateColumns = False
            dgvCommissionSetup.EnableHeadersVisualStyles = False
            dgvCommissionSetup.RowHeadersVisible = True
            dgvCommissionSetup.RowHeadersWidth = 22
            dgvCommissionSetup.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgvCommissionSetup.ScrollBars = Windows.Forms.ScrollBars.Both
            With dgvCommissionSetup.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Product Name", "ProductName", 270, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Code", "ProductCode", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Non Connection Commission", "NonConnectionCommission", 195, DataGridViewContentAlignment.MiddleRight, False, mCommon.GridColumnType.ColoredTextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Connection Commission", "ConnectionCommission", 180, DataGridViewContentAlignment.MiddleRight, False, mCommon.GridColumnType.ColoredTextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("", "History", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("", "ProductID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
            With dgvCommissionSetup
                .Columns("ProductID").Visible = False
                ' When the system setting row with ID 119 has value 'True', the non-connection
                ' commission column is hidden; with no such row it is shown.
                Dim dr() As DataRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=119 AND Value='True'")
                If dr.Length > 0 Then
                    .Columns("NonConnectionCommission").Visible = False
                Else
                    .Columns("NonConnectionCommission").Visible = True
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub btnCopyToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyToClipboard.Click
        mCommon.CopyClipboard(dgvCommissionSetup)
    End Sub

    Private Sub cmbDateOption_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDateOption.SelectedIndexChanged
        ' Only Specified Date lets the user pick a date; Today locks the picker to now, and any
        ' other option locks it at its current value.
        If cmbDateOption.SelectedItem = mCommon.TranslateText("Specified Date") Then
            dtpStaffCommissionAsOf.Enabled = True
        ElseIf cmbDateOption.SelectedItem = mCommon.TranslateText("Today") Then
            dtpStaffCommissionAsOf.Enabled = False
            dtpStaffCommissionAsOf.Value = Now
        Else
            dtpStaffCommissionAsOf.Enabled = False
        End If
    End Sub

    Private Sub bttSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttSearch.Click
        Try
            ' The panel stays disabled after the search; only Cancel, through FormReset, enables
            ' it again.
            pnlMain.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            Call SearchAll()
            If cmbDateOption.SelectedIndex = 1 Then
                opt = 1
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the grid from the commission service using the current filter controls; both Search
    ''' and a finished Save call it.
    ''' </summary>
    Private Sub SearchAll()
        dtdgvCommissionSetupBind.Rows.Clear()
        If auth_wsStaff Is Nothing Then
            auth_wsStaff = New Common.wsCommission.Authentication()
            auth_wsStaff.DealerCode = Com.DealerCode
            auth_wsStaff.UserName = Com.Username
            auth_wsStaff.Password = Com.Password
        End If
        ' Both combos carry 0 for their Not Set row.
        Dim _ProductDepartmentID As Integer = cmbProductDepartment.SelectedValue
        Dim _ProductCategoryID As Integer = cmbProductCategory.SelectedValue
        Dim _ProductSearch As String = txtProductSearch.Text
        Dim _ProductIsActive As Boolean = False
        If chkShowActiveProductOnly.Checked Then
            _ProductIsActive = True
        End If
        ' Default effective date sent when the option is neither Specified Date nor Today; either
        ' of those sends the picker's date without its time.
        Dim _EffectiveDate As Date = CDate("01/01/1800")
        If (cmbDateOption.SelectedItem = mCommon.TranslateText("Specified Date")) Or (cmbDateOption.SelectedItem = mCommon.TranslateText("Today")) Then
            _EffectiveDate = dtpStaffCommissionAsOf.Value.Date
        End If
        Dim prodCommissionResult = Common.oWsCommission.ProductStaffCommissionList(0, 0, _ProductDepartmentID, _ProductCategoryID, _ProductSearch, _ProductIsActive, _EffectiveDate, False, auth_wsStaff)
        ' A Nothing result shows a message and leaves the grid table empty, since its rows were
        ' cleared above.
        If prodCommissionResult Is Nothing Then
            MessageBox.Show("Service not returning any data", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim sProductCommission = prodCommissionResult.BusinessObjectList
        For Each pcommission As wsCommission.ProductStaffCommission In sProductCommission
            ' Values are positional, in the typed table's column order: name, code, both
            ' commissions as currency text, the History link label, product ID, effective date and
            ' commission record ID. The amounts are stored as formatted text, which Save strips
            ' back to decimals.
            dtdgvCommissionSetupBind.Rows.Add(New Object() {pcommission.ProductName, pcommission.ProductCode, mCommon.formatStringToCurrency(pcommission.NonConnectionCommission.ToString), mCommon.formatStringToCurrency(pcommission.ConnectionCommission.ToString), "History", pcommission.ProductID, pcommission.EffectiveDate, pcommission.ProductStaffCommissionID})
        Next
        ' Accepting here marks every loaded row Unchanged, so GetChanges on save returns only rows
        ' edited afterwards.
        dtdgvCommissionSetupBind.AcceptChanges()
        dgvCommissionSetup.DataSource = dtdgvCommissionSetupBind
        dtdgvCommissionSetupOriginal = dtdgvCommissionSetupBind.Copy
    End Sub

    Private Sub cmbProductDepartment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProductDepartment.SelectedIndexChanged
        Try
            ' While the combo is being bound, SelectedValue can be the DataRowView itself rather
            ' than the ID; those events are skipped.
            If cmbProductDepartment.SelectedValue.ToString <> "System.Data.DataRowView" Then
                FillProductCategoryToCombo(cmbProductDepartment.SelectedValue)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Department 0 (Not Set) shows all categories; any other ID rebuilds the list from the
    ''' matching rows of dtProductCategory, behind a Not Set row with ID 0.
    ''' </summary>
    Private Sub FillProductCategoryToCombo(ByVal DepartmentID As Integer)
        If DepartmentID = 0 Then
            FillProductCategoryAll()
        Else
            ' Example: department 7 gives the filter DepartmentID= '7', matching the string value
            ' stored in FillProductCategory.
            Dim strFilter As String = "DepartmentID= '" & DepartmentID.ToString & "'"
            Dim sdr() As DataRow = dtProductCategory.Select(strFilter)
            Dim dtProductCategoryNew As DataTable = New DataTable
            Dim dcProductCategoryID As DataColumn = New DataColumn("ProductCategoryID")
            Dim dcName As DataColumn = New DataColumn("Name")
            dtProductCategoryNew.Columns.Add(dcProductCategoryID)
            dtProductCategoryNew.Columns.Add(dcName)
            Dim drNewCategory As DataRow = dtProductCategoryNew.NewRow()
            drNewCategory("ProductCategoryID") = 0
            drNewCategory("Name") = mCommon.TranslateText("<< Not Set >>")
            dtProductCategoryNew.Rows.Add(drNewCategory)
            Dim drProductCategory As DataRow
            For Each row As DataRow In sdr
                drProductCategory = dtProductCategoryNew.NewRow()
                drProductCategory("ProductCategoryID") = row("ProductCategoryID")
                drProductCategory("Name") = row("Name")
                dtProductCategoryNew.Rows.Add(drProductCategory)
            Next
            cmbProductCategory.DataSource = dtProductCategoryNew
            cmbProductCategory.DisplayMember = "Name"
            cmbProductCategory.ValueMember = "ProductCategoryID"
        End If
    End Sub

    Private Sub FillProductCategoryAll()
        Try
            ' Clone copies only the schema, so the Not Set row lands first and every category is
            ' imported after it.
            Dim dtProductCategoryNew As DataTable = dtProductCategory.Clone
            Dim drNewCategory As DataRow = dtProductCategoryNew.NewRow()
            drNewCategory("ProductCategoryID") = 0
            drNewCategory("Name") = mCommon.TranslateText("<< Not Set >>")
            dtProductCategoryNew.Rows.Add(drNewCategory)
            For Each row As DataRow In dtProductCategory.Rows
                dtProductCategoryNew.ImportRow(row)
            Next
            cmbProductCategory.DataSource = dtProductCategoryNew
            cmbProductCategory.DisplayMember = "Name"
            cmbProductCategory.ValueMember = "ProductCategoryID"
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub dgvCommissionSetup_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCommissionSetup.CellClick
        Try
            ' Column 4 is the History link and column 5 the hidden ProductID. The product ID and
            ' the session's credentials go to the history form, which is then shown centred. A
            ' click on the header row, index -1, makes Item throw, and the empty Catch ends the
            ' handler.
            If e.ColumnIndex = 4 Then
                frmHistory.ProductIDForProductCommissionSetup = Integer.Parse(dgvCommissionSetup.Item(5, e.RowIndex).Value.ToString)
                frmHistory.Com.DealerCode = Com.DealerCode
                frmHistory.Com.Username = Com.Username
                frmHistory.Com.Password = Com.Password
                frmHistory.Com.EmployeeID = Com.EmployeeID
                frmHistory.Com.FunctionID = 1
                frmHistory.StartPosition = FormStartPosition.CenterParent
                frmHistory.Show()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds one commission object per edited row, picks Modified or Added with a matching
    ''' effective date, and sends the whole batch in a single service call before reloading the
    ''' grid.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            dgvCommissionSetup.Update()
            ' The grid's current row keeps its edit open until that edit ends; GetChanges reads the table.
            Me.BindingContext(dtdgvCommissionSetupBind).EndCurrentEdit()
            ' Nothing when no row changed; then no service call is made and no message shown.
            dtdgvCommissionSetupBindChange = dtdgvCommissionSetupBind.GetChanges
            If Not dtdgvCommissionSetupBindChange Is Nothing Then
                Dim isHistorySave As Boolean = True
                ' For date options 0 and 2 the user is asked whether to save for the picker's
                ' date; Yes switches to dated saving (isHistorySave False), while No keeps
                ' in-place saving.
                If cmbDateOption.SelectedIndex = 0 Or cmbDateOption.SelectedIndex = 2 Then
                    If MessageBox.Show("Do you want to update staff commission for " & Format(dtpStaffCommissionAsOf.Value, "dd/MMM/yyyy") & "?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        isHistorySave = False
                    End If
                End If
                Dim auth_wsCommission As New wsCommission.Authentication()
                auth_wsCommission.DealerCode = Com.DealerCode
                auth_wsCommission.UserName = Com.Username
                auth_wsCommission.Password = Com.Password
                Dim sProductCommission As New List(Of wsCommission.ProductStaffCommission)
                Dim pcommission As wsCommission.ProductStaffCommission
                For Each dr As Data.DataRow In dtdgvCommissionSetupBindChange.Rows
                    pcommission = New wsCommission.ProductStaffCommission
                    pcommission.ProductName = dr("ProductName")
                    pcommission.ProductCode = dr("ProductCode")
                    ' Strips everything but minus, digits and dots before parsing; for example
                    ' "$1,234.50" becomes "1234.50" and parses to 1234.50, and "-$5.00" becomes
                    ' -5.00.
                    pcommission.NonConnectionCommission = Decimal.Parse(System.Text.RegularExpressions.Regex.Replace(dr("NonConnectionCommission"), "[^\-0-9.]+", ""), NumberStyles.Currency)
                    pcommission.ConnectionCommission = Decimal.Parse(System.Text.RegularExpressions.Regex.Replace(dr("ConnectionCommission"), "[^\-0-9.]+", ""), NumberStyles.Currency)
                    pcommission.ProductID = dr("ProductID")
                    ' Starts with no mode and ID 0; the branches below set the mode and, for
                    ' updates, the existing record ID.
                    pcommission.ObjectMode = wsCommission.ObjectState.None
                    pcommission.ProductStaffCommissionID = 0
                    If isHistorySave = False Then
                        ' Dated saving: a row whose existing record has the same effective day as
                        ' the picker is updated in place. A different day, or no record (DBNull
                        ' counts as 0), adds a new record dated at the picker. Days are compared
                        ' as dd/MMM/yyyy text, so times of day are ignored.
                        If IIf(IsDBNull(dr("ProductStaffCommissionID")), 0, dr("ProductStaffCommissionID")) > 0 Then
                            If Format(IIf(IsDBNull(dr("EffectiveDate")), "01/01/1800", dr("EffectiveDate")), "dd/MMM/yyyy") = Format(dtpStaffCommissionAsOf.Value.Date, "dd/MMM/yyyy") Then
                                pcommission.ObjectMode = wsCommission.ObjectState.Modified
                                pcommission.ProductStaffCommissionID = dr("ProductStaffCommissionID")
                            Else
                                pcommission.EffectiveDate = dtpStaffCommissionAsOf.Value
                                pcommission.ObjectMode = wsCommission.ObjectState.Added
                            End If
                        Else
                            pcommission.EffectiveDate = dtpStaffCommissionAsOf.Value
                            pcommission.ObjectMode = wsCommission.ObjectState.Added
                        End If
                    Else
                        ' In-place saving: an existing record is updated keeping its date; a row
                        ' without one gets a new record dated now for options 0 and 1, or at the
                        ' picker's value for option 2.
                        If IIf(IsDBNull(dr("ProductStaffCommissionID")), 0, dr("ProductStaffCommissionID")) > 0 Then
                            pcommission.ProductStaffCommissionID = dr("ProductStaffCommissionID")
                            pcommission.ObjectMode = wsCommission.ObjectState.Modified
                        Else
                            If cmbDateOption.SelectedIndex = 1 Or cmbDateOption.SelectedIndex = 0 Then
                                pcommission.EffectiveDate = Date.Now
                                pcommission.ObjectMode = wsCommission.ObjectState.Added
                            Else
                                pcommission.EffectiveDate = dtpStaffCommissionAsOf.Value
                                pcommission.ObjectMode = wsCommission.ObjectState.Added
                            End If
                        End If
                    End If

                    pcommission.CreatedEmployeeID = Com.EmployeeID
                    pcommission.UpdatedEmployeeID = Com.EmployeeID
                    ' Only rows given a mode are sent.
                    If pcommission.ObjectMode <> wsCommission.ObjectState.None Then
                        sProductCommission.Add(pcommission)
                    End If
                Next
                ' If this call throws, the Catch reports it and the bound table keeps its pending
                ' changes, so Save can be retried.
                Common.oWsCommission.ProductStaffCommissionSave(sProductCommission.ToArray, auth_wsCommission)
                ' Accept the sent edits, then reload from the service so new record IDs and
                ' effective dates reach the hidden columns used by the next save.
                dtdgvCommissionSetupBind.AcceptChanges()
                dtdgvCommissionSetupBind.AcceptChanges()
                dtdgvCommissionSetupBindChange.AcceptChanges()
                Call SearchAll()
                MessageBox.Show("Updated Successfully", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' The full exception text, stack included, is shown here.
            MessageBox.Show(ex.ToString, "calritro connect", MessageBoxButtons.OK)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub bttCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttCancel.Click
        FormReset()
    End Sub

    Private Sub PastToThisColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PastToThisColumnToolStripMenuItem.Click

        mCommon.PasteClipboard(dgvCommissionSetup)
    End Sub

    Private Sub bttClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttClose.Click
        Me.Close()
        ' Dispose after Close releases the form and its controls.
        Dispose()
    End Sub

    Private Sub dgvCommissionSetup_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvCommissionSetup.CellPainting
        ' The commission columns, 2 and 3, get a light yellow background on every data row;
        ' RowIndex -1 is the header, left unchanged.
        If (e.ColumnIndex = 2 Or e.ColumnIndex = 3) And e.RowIndex <> -1 Then
            e.CellStyle.BackColor = Color.LemonChiffon
        End If
    End Sub

    ''' <summary>
    ''' Only the two commission columns are checked, found by header text. Text equal to the cell's
    ''' current value means nothing changed and is accepted. Otherwise the currency symbol is
    ''' removed, and the rest must be numeric. A negative number needs confirmation. Setting Cancel
    ''' keeps the cell in edit mode until a valid value is entered.
    ''' </summary>
    Private Sub dgvCommissionSetup_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvCommissionSetup.CellValidating
        Try
            Dim headerText As String = dgvCommissionSetup.Columns(e.ColumnIndex).HeaderText
            If headerText.Equals("Non Connection Commission") Or headerText.Equals("Connection Commission") Then
                Dim validateValue
                If e.FormattedValue Is Nothing Or e.FormattedValue = "" Then
                    validateValue = 0
                End If
                If e.FormattedValue = dgvCommissionSetup.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString Then
                    Exit Sub
                Else
                    validateValue = e.FormattedValue.ToString.Replace(cSession.CurrencySymbol, "")
                    If Not IsNumeric(validateValue) Then
                        MessageBox.Show("Please enter data in numeric format", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        e.Cancel = True
                    ElseIf Decimal.Parse(validateValue) < 0 Then
                        If MessageBox.Show("Do you want to add negative values?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            e.Cancel = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure, such as a cell with no value, shows the message and keeps the cell in
            ' edit mode.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True
        End Try
    End Sub

    ''' <summary>
    ''' After an accepted edit the value is parsed without the currency symbol and written back
    ''' through formatStringToCurrency. This matches the text SearchAll puts in these cells, which
    ''' Save later strips back to a decimal.
    ''' </summary>
    Private Sub dgvCommissionSetup_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCommissionSetup.CellEndEdit
        Try
            Dim headerText As String = dgvCommissionSetup.Columns(e.ColumnIndex).HeaderText
            If headerText.Equals("Non Connection Commission") Or headerText.Equals("Connection Commission") Then
                Dim digitNumber As Decimal = Decimal.Parse(dgvCommissionSetup.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Replace(cSession.CurrencySymbol, ""))
                dgvCommissionSetup.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = mCommon.formatStringToCurrency(digitNumber)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
