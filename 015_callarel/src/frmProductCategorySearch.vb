' Lets the user search product categories by name, department and active flag, lists the matches
' in a grid, and opens a category dialog to edit the highlighted row or to add a new category. On
' load the grid columns are built first, then the department combo is bound, then the first search
' runs. The search reads the combo's selected value, so the combo must be bound before any search.
' LoadProductCategory keeps the result view in dvResult, and btnSelect_Click reads it to find the
' chosen row. After either dialog closes, the search runs again.
Imports Calritro.View.Common

Public Class frmProductCategorySearch

    ' Variables
    Private mdsLookUp As DataSet
    Private dvResult As DataView

    ''' <summary>
    ''' Asks the service for the current dealer's departments and returns the default view of
    ''' tblDepartment. If the call throws, the error is swallowed and Nothing is returned.
    ''' </summary>
    Private Function LoadDepartment() As DataView
        Try
            Dim ds As DataSet = oWS.DepartmentList(cSession.DealerCode)
            LoadDepartment = ds.Tables("tblDepartment").DefaultView
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Returns the dealer's category price rules, passing 0 as the second argument, in the same way
    ''' as LoadDepartment.
    ''' </summary>
    Private Function LoadDealerPriceBookRule() As DataView
        Try
            Dim ds As DataSet = oWS.ListProductCategoryPriceRule(cSession.DealerCode, 0)
            LoadDealerPriceBookRule = ds.Tables("tblProductCategoryPriceRule").DefaultView
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Calls LoadDepartment again and reaches its DataSet through the view's DataViewManager. It
    ''' then inserts a placeholder row with DepartmentID 0 at index 0, so the combo opens on that
    ''' entry and the first search is sent department 0.
    ''' </summary>
    Private Function BindDepartment() As DataView
        Try
            Dim ds As DataSet = LoadDepartment().DataViewManager.DataSet
            Dim dr As DataRow = ds.Tables(0).NewRow
            dr("DepartmentID") = 0
            dr("Name") = TranslateText("<<Not Set>>", "")
            ds.Tables(0).Rows.InsertAt(dr, 0)
            With cmbProductDepartment
                .DisplayMember = "Name"
                .ValueMember = "DepartmentID"
                .DataSource = ds.Tables(0)
                .SelectedValue = 0
            End With

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Binding the department combo has to come before LoadProductCategory, because the search
    ''' takes its department from the combo's SelectedValue.
    ''' </summary>
    Private Sub BindData()
        LoadDepartment()
        BindDepartment()
        LoadProductCategory()

    End Sub

    Private Function ProductCategorySearch() As DataSet
        Try
            ' SelectedValue is an Object and is converted to Integer here. The placeholder row
            ' gives 0.
            Dim DeptID As Integer = cmbProductDepartment.SelectedValue
            Return oWS.ProductCategorySearch(txtName.Text, DeptID, ChkActiveOnly.Checked, cSession.DealerCode)
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' AutoGenerateColumns is off, so only the ten columns added below appear. Result columns such
    ''' as Selected stay out of the grid. Clear runs first, so calling this again does not duplicate
    ''' the columns.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            dgvProductCategory.AutoGenerateColumns = False
            dgvProductCategory.EnableHeadersVisualStyles = False
            dgvProductCategory.RowHeadersVisible = True
            dgvProductCategory.AllowUserToAddRows = False
            dgvProductCategory.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvProductCategory.ScrollBars = ScrollBars.Both

            With dgvProductCategory.Columns
                .Clear()
                .Add(AddDataGridViewColumn("Name", "Name", 150, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Product Department", "Department", 100, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Description", "Description", 75, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Account Code", "AccountCode", 70, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Replenishing Formula", "replenishingformula", 100, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Dealer Price Book Rule", "DealerPriceRule", 100, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Dealer Margin", "DealerPriceMargin", 70, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Dealer Special Price Book Rule", "DealerSpecialPriceRule", 150, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Special Margin", "dealerSpecialPriceMargin", 100, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Active", "Active", 50, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs the search and keeps the table's default view in dvResult. If the result has no
    ''' Selected column, a Boolean one is added; its default of 0 becomes False, so every row starts
    ''' unselected. The view allows edits but not adds or deletes, which is enough for
    ''' btnSelect_Click to set Selected through a row view. Errors from the column setup are shown
    ''' in a message box. Errors from the search itself are swallowed, and the grid keeps its
    ''' previous source.
    ''' </summary>
    Friend Sub LoadProductCategory()
        Try
            Dim ds As New DataSet
            ds = ProductCategorySearch()

            dvResult = ds.Tables("tblProductCategory").DefaultView
            Try
                If ds.Tables("tblProductCategory").Columns("Selected") Is Nothing Then
                    Dim dcResults As DataColumn
                    dcResults = New DataColumn("Selected", System.Type.GetType("System.Boolean"))
                    dcResults.DefaultValue = 0
                    ds.Tables("tblProductCategory").Columns.Add(dcResults)
                End If
                dvResult = ds.Tables("tblProductCategory").DefaultView
                With dvResult
                    .AllowNew = False
                    .AllowEdit = True
                    .AllowDelete = False
                End With
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            End Try

            ' DefaultView is the same view object held in dvResult. Because the grid binds to it,
            ' the BindingContext lookup in btnSelect_Click follows the grid's current row.
            dgvProductCategory.DataSource = ds.Tables("tblProductCategory").DefaultView
            dgvProductCategory.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The columns must be defined before BindData attaches the data source, because the grid does
    ''' not generate columns itself.
    ''' </summary>
    Private Sub frmProductCategorySearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CreateGridColumnStyle()
        Call GridStyling(dgvProductCategory)
        BindData()

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        LoadProductCategory()

    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        If (dvResult Is Nothing) Then
            Exit Sub ' No data to select
        End If
        Try
            ' Locate row requested 
            Dim cmSearch As CurrencyManager = CType(Me.BindingContext(dvResult), CurrencyManager)
            With CType(cmSearch.Current, DataRowView)
                ' For example, with the third row highlighted, that row alone gets Selected True,
                ' and dr(0) below resolves to it.
                .Item("Selected") = 1        ' Set as selected
            End With

            Dim ds As DataSet = dvResult.DataViewManager.DataSet

            Dim frmProductCategory As New frmProductCategory
            frmProductCategory.NewProductCategory = False

            ' Commits the Selected change before the Select query below reads the table. If no row
            ' was current, dr is empty, and dr(0) throws into the message box.
            ds.AcceptChanges()
            Dim dr() As DataRow = ds.Tables("tblProductCategory").Select("Selected=True")
            frmProductCategory.ProductCategoryData = dr(0)
            ' The dialog receives both the row itself and its ProductCategoryID as text.
            frmProductCategory.SearchID = dr(0).Item("ProductCategoryID").ToString
            frmProductCategory.ShowDialog()
            frmProductCategory.Dispose()
            ' Rerunning the search shows any edits and gives a fresh set of rows with Selected
            ' False, so the next Select finds only the next chosen row.
            Me.LoadProductCategory()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Passes this form to the dialog through SalestarOwner and marks the category as new. The
    ''' search is rerun after the dialog closes so the added category can appear.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        Dim frmCategory As New frmProductCategory
        frmCategory.SalestarOwner = Me
        frmCategory.NewProductCategory = True
        frmCategory.ShowDialog()
        frmCategory.Dispose()
        LoadProductCategory()
        dgvProductCategory.Refresh()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub
End Class
