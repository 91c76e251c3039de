' Shows the owning add form's product rows in a grid, lets the user tick rows, and sends the
' ticked rows to a web service as new tariffs. Both DataSets belong to the owner form and are
' reached through pass-through properties, so the owner must be assigned in Load before any grid
' work. Load styles the grid, builds its columns, binds it and sets ticks and colours, in that
' order. A tick needs a product class and a category, and bValidated decides each row's colour.
' Option Compare Text makes every string = and Select Case test in the form case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports callarel.mCommon
Partial Public Class frmTariffView

#Region "Variables"
    ''' <summary>
    ''' Owning form that holds both DataSets. It is Nothing until Load runs, so the properties below
    ''' throw if they are read earlier.
    ''' </summary>
    Private ofrmOwner As frmTariffAdd
    ''' <summary>
    ''' Used only for Find in SetErrorRows, to map a ProductID to a grid row index. The grid is
    ''' bound to the same DataView, so view positions and grid row indexes line up.
    ''' </summary>
    Private mbsProducts As BindingSource
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Reads and writes go straight to the owner's field, so assigning here replaces the owner's
    ''' DataSet.
    ''' </summary>
    Public Property mdsTariff() As DataSet
        Get
            Return ofrmOwner.mdsTariff
        End Get
        Set(ByVal Value As DataSet)
            ofrmOwner.mdsTariff = Value
        End Set
    End Property
    Public Property mdsLookUp() As DataSet
        Get
            Return ofrmOwner.mdsLookUp
        End Get
        Set(ByVal Value As DataSet)
            ofrmOwner.mdsLookUp = Value
        End Set
    End Property
#End Region

#Region "Form Events"
    ''' <summary>
    ''' Moving focus to the save button takes it off the grid, so a cell still being edited is ended
    ''' before the form closes. Any error here is ignored.
    ''' </summary>
    Private Sub frmTariffView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            btnSave.Select()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub frmTariffView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Must come first, because GridDraw reads mdsLookUp and LoadGrid reads mdsTariff
            ' through the owner.
            ofrmOwner = SalestarOwner
            GridInitialize()
            GridDraw()
            LoadGrid()
            ' Any tblProduct row with bValidated = 0 counts as a duplicate, so rows that a save
            ' already flagged raise the warning as soon as the form opens.
            If IsRecordsDuplicated(mdsTariff) = True Then
                MsgBox("Some product code(s)/name(s) already exist. ", MsgBoxStyle.Exclamation, "salestar connect")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Control Events"
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            UpdateData()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub dgvDetails_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellValueChanged
        Try
            If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
                Dim rowData As DataRowView
                ' The row is read from the grid row at e.RowIndex, not from the binding
                ' position of the data source.
                rowData = DirectCast(dgvDetails.Rows(e.RowIndex).DataBoundItem, DataRowView)
                Dim lblProduct_Select As Boolean
                Dim strProductClass As String
                Dim intProductCategory As Integer

                ' DBNull falls back to unticked, empty class and category 0, so a blank row never
                ' passes the check below.
                lblProduct_Select = CBool(IIf(IsDBNull(rowData("bSelect")), False, rowData("bSelect")))
                strProductClass = CStr(IIf(IsDBNull(rowData("ProductClassName")), "", rowData("ProductClassName")))
                intProductCategory = CInt(IIf(IsDBNull(rowData("ProductCategoryID")), 0, rowData("ProductCategoryID")))
                Select Case dgvDetails.Columns(e.ColumnIndex).Name
                    Case "bSelect"
                        If lblProduct_Select = True Then
                            ' Example: category 5 with a null class gives "" for the class, so the
                            ' tick is reset to 0. That write fires this handler again, but the
                            ' tick is then False and nothing repeats.
                            If strProductClass = "" Or intProductCategory = 0 Then
                                MsgBox("Product class and category should be filled to select the product.", MsgBoxStyle.Information, "salestar connect")
                                dgvDetails("bSelect", e.RowIndex).Value = 0
                                SetRowColour()
                            End If
                        End If
                    Case "Name"
                        ' Keeps the row's Model column equal to the name typed into the grid.
                        rowData("Model") = dgvDetails("Name", e.RowIndex).Value

                    Case "ProductCode"
                End Select
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub dgvDetails_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellContentClick
        Try
            If dgvDetails.DataSource Is Nothing = False Then

                Select Case dgvDetails.Columns(e.ColumnIndex).Name
                    Case "bSelect"
                        ' A checkbox click leaves its new state pending in EditedFormattedValue.
                        ' Writing it to Value commits it at once, so CellValueChanged runs its
                        ' class and category check straight away.
                        dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue
                        ' Commits every pending change in tblProduct and leaves all rows
                        ' Unchanged. Errors, such as a click on the header row (index -1), are
                        ' swallowed.
                        CType(dgvDetails.DataSource, DataView).Table.AcceptChanges()
                        SetRowColour()
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Functions"
    Private Sub GridDraw()
        Try
            With dgvDetails.Columns
                .Clear()
                ' Column names match the tblProduct columns read elsewhere. The category column
                ' draws its choices from the lookup table's view, with Name and ProductCategoryID.
                .Add(AddDataGridViewColumn("", "bSelect", 30, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, True, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Product Code", "ProductCode", 100, DataGridViewContentAlignment.NotSet, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Product Name", "Name", 200, DataGridViewContentAlignment.NotSet, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Product Category", "ProductCategoryID", 250, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.ComboColumn, "", Nothing, mdsLookUp.Tables("tblProductCategory").DefaultView, "Name", "ProductCategoryID", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Product Class", "ProductClassName", 250, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("ProductID", "ProductID", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing))
                ' The zero-width bValidated column exists so SetRowColour can read each row's
                ' state from the grid cells.
                .Add(AddDataGridViewColumn("", "bValidated", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            End With
            For Each column As DataGridViewColumn In dgvDetails.Columns
                With column
                    ' Every column except the tick column sizes to its content. The tick column
                    ' keeps its fixed width of 30.
                    If column.Name <> "bSelect" Then
                        .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                    End If
                End With
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub GridInitialize()
        Try
            GridStyling(dgvDetails)
            ' Must be False before LoadGrid binds the grid, so that only the columns from GridDraw
            ' appear and no columns are generated from the table.
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AllowUserToOrderColumns = False
            dgvDetails.AllowUserToResizeColumns = True
            dgvDetails.AllowUserToResizeRows = False
            dgvDetails.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvDetails.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvDetails.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgvDetails.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            dgvDetails.RowHeadersWidth = 22
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgvDetails.RowHeadersVisible = False
            dgvDetails.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvDetails.RowHeadersVisible = True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub LoadGrid()
        Try
            mbsProducts = New BindingSource()
            mbsProducts.DataSource = mdsTariff.Tables("tblProduct").DefaultView
            ' Binding straight to the DataView is what lets CellContentClick cast the grid's
            ' DataSource to DataView.
            dgvDetails.DataSource = mbsProducts.DataSource
            ' Runs after binding, because it writes ticks into grid rows that only exist once the
            ' grid is bound.
            SetErrorRows(mdsTariff)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub UpdateData()
        Try
            Dim ProductCategoryIDCounter As Integer = 0
            Dim dsTariff As New DataSet
            Dim dsError As New DataSet
            ' Puts an empty copy of the attribute table's schema in the payload. The Merge below
            ' then adds tblProduct with the ticked rows.
            dsError.Tables.Add(mdsTariff.Tables("tblProductAttribute").Clone)
            ' Leaves every product row Unchanged. SetAdded below throws on rows in any other
            ' state, and merged rows keep the state they had here.
            mdsTariff.Tables("tblProduct").AcceptChanges()

            SetRowColour()
            ' With no ticked rows the save stops here, before anything is copied or sent.
            If mdsTariff.Tables("tblProduct").Select("bSelect=1").Length <= 0 Then
                mCommon.MsgBox("Please select atleast one product to save.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            dsError.Merge(mdsTariff.Tables("tblProduct").Select("bSelect=1"))
            If ValidateDataset(dsError) = False Then Exit Sub
            ' Holds the number of ticked rows. For example, 3 ticked rows give "3
            ' tariff(s)/upgrade(s) will be created".
            ProductCategoryIDCounter = dsError.Tables("tblProduct").Rows.Count
            If MessageBox.Show(ProductCategoryIDCounter & " tariff(s)/upgrade(s) will be created. Do you want to save?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                For Each dr As DataRow In dsError.Tables("tblProduct").Rows
                    ' Marks each copied row as an insert, so the service receives it as a new
                    ' record.
                    dr.SetAdded()
                Next
                ' The service returns a DataSet. Rows it rejects come back with bValidated = 0,
                ' and that is what IsRecordsDuplicated detects.
                dsTariff = oWS.TariffProductSave(dsError, cSession.DealerCode)
                If IsRecordsDuplicated(dsTariff) = True Then
                    mCommon.MsgBox("Some product code(s)/name(s) already exist. ", MsgBoxStyle.Exclamation, "salestar connect")
                    ' With preserveChanges False, rows that match by primary key take the returned
                    ' values, such as bValidated. Tables and columns that mdsTariff lacks are
                    ' dropped. SetErrorRows then unticks the rejected rows.
                    mdsTariff.Merge(dsTariff, False, MissingSchemaAction.Ignore)
                    SetErrorRows(mdsTariff)
                Else
                    mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "salestar connect")
                    ' Clears the owner's data only after a save with no duplicates, then closes
                    ' this form.
                    ofrmOwner.ClearData()
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Function ValidateDataset(ByRef ds As DataSet) As Boolean
        Try
            Dim bProductCode, bProductName As Boolean
            bProductCode = False
            bProductName = False

            ' One bad row is enough to set a flag. Example: row 1 has code "" and row 2 has a null
            ' name, so both flags are set and the combined message is shown.
            For Each dr As DataRow In ds.Tables("tblProduct").Rows
                If IsDBNull(dr("ProductCode")) Then
                    bProductCode = True
                ElseIf dr("ProductCode") = "" Then
                    bProductCode = True
                End If
                If IsDBNull(dr("Name")) Then
                    bProductName = True
                ElseIf dr("Name") = "" Then
                    bProductName = True
                End If
            Next
            If bProductCode And bProductName Then
                mCommon.MsgBox("Please fill all product code(s)/name(s) to save.", MsgBoxStyle.Information, "salestar connect")
                Return False
            End If
            If bProductCode Then
                mCommon.MsgBox("Please fill all product code(s) to save.", MsgBoxStyle.Information, "salestar connect")
                Return False
            End If
            If bProductName Then
                mCommon.MsgBox("Please fill all product name(s) to save.", MsgBoxStyle.Information, "salestar connect")
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Reached only after an exception, so a failed check counts as invalid and the save stops.
        Return False
    End Function

    Private Sub SetErrorRows(ByRef ds As DataSet)
        Try

            For Each dr As DataRow In ds.Tables("tblProduct").Rows
                ' ProductID must be a non-null whole number. Find returns the row's position in
                ' the view, which is also its grid row index.
                Dim ProductID As Integer = dr("ProductID")
                ' If Find returns -1, Rows(-1) throws. The catch shows the error, and the
                ' remaining rows and the recolouring are skipped.
                Dim row As DataGridViewRow = dgvDetails.Rows(mbsProducts.Find("ProductID", ProductID))
                ' A validated row is ticked only if it has both a class and a category. Example:
                ' bValidated True, class "A", category 0 gives bError, so the row is unticked.
                ' Unvalidated rows are always unticked.
                If Convert.ToBoolean(dr("bValidated")) = True Then
                    Dim bError As Boolean = False
                    If IIf(IsDBNull(dr("ProductClassName")), "", dr("ProductClassName")) = "" Then bError = True
                    If IIf(IsDBNull(dr("ProductCategoryID")), 0, dr("ProductCategoryID")) = 0 Then bError = True

                    If bError = True Then
                        ' Writing a cell Value raises CellValueChanged, so the same class and
                        ' category rule runs again for that row.
                        row.Cells("bSelect").Value = 0
                    Else
                        row.Cells("bSelect").Value = 1

                    End If
                Else
                    row.Cells("bSelect").Value = 0
                End If
            Next
            SetRowColour()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub SetRowColour()
        Try
            For Each row As DataGridViewRow In dgvDetails.Rows
                ' True shows white and False or 0 shows pink. A DBNull value makes
                ' Convert.ToBoolean throw, so the catch shows the error and the remaining rows
                ' keep their old colour.
                If Convert.ToBoolean(row.Cells("bValidated").Value) = True Then
                    row.DefaultCellStyle.BackColor = Color.White
                Else
                    row.DefaultCellStyle.BackColor = Color.LightPink
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Function IsRecordsDuplicated(ByRef ds As DataSet) As Boolean
        Try
            ' Any row with bValidated = 0 returns True. If the table is missing, the error is
            ' shown and the function falls through to its default result, False.
            If ds.Tables("tblProduct").Select("bValidated=0").Length > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
#End Region


End Class
