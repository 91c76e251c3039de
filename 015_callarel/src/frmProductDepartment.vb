' Lets the user maintain product departments in an editable grid. On load the form builds a fixed
' column layout, fetches the department table, adds two caption columns and binds the table's
' default view to the grid. Cell clicks are routed by column position: they attach or clear a PNG
' icon of at most 35 pixels a side, pick a colour, make the display text editable, or open a
' preview form. Cell validation records blank-name errors in two form fields, which SaveChanges
' checks along with a row scan before sending only the changed rows with the dealer code and
' reloading. Text comparison mode makes the string equality tests and the column-name Select Case
' ignore case.
Option Compare Text

Imports Calritro.View.Common

Public Class frmProductDepartment
    Inherits callarel.frmBase
    ''' <summary>
    ''' View over tblDepartment that the grid is bound to; the cell-click handler finds its
    ''' CurrencyManager through the grid's DataSource.
    ''' </summary>
    Dim dvProduct As DataView
    ''' <summary>
    ''' Department data behind the grid; GetChanges on it decides what SaveChanges sends.
    ''' </summary>
    Dim mDSDepartment As DataSet
    ''' <summary>
    ''' Set by CellValidating when a non-new row has a blank name, cleared when a valid name or the
    ''' new row is validated; SaveChanges shows ErrorMessage instead of saving while it is True.
    ''' </summary>
    Dim errothrown As Boolean = False
    ''' <summary>
    ''' Shown by SaveChanges when errothrown is set; it is only ever given the blank-name message.
    ''' </summary>
    Dim ErrorMessage As String = ""
    Public DepartmentColorCode As String

    ''' <summary>
    ''' The second argument of each column is its name, used by the name lookups below. The
    ''' cell-click handler depends on the column order: 6 Browse, 7 Delete, 8 TextToDisplay, 9
    ''' Click, 10 Sample. Inserting or reordering a column here changes which action a click
    ''' triggers.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = True
            dgvResults.AllowUserToDeleteRows = True
            ' With generation off, binding the view in AddToGrid adds no columns beyond those
            ' listed here.
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = False
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            With dgvResults.Columns
                ' Clearing first means a second call rebuilds the columns instead of duplicating
                ' them.
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Name", "Name", 200, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Description", "Description", 300, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Account Code", "AccountCode", 100, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Active", "bIsActive", 70, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Add To Sale Screen", "IsAddToSaleScreen", 70, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Icon", "Icon", 120, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.IconOnlyColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("", "Browse", 50, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("", "Delete", 75, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Text To Display", "TextToDisplay", 70, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Colour theme", "Click", 70, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Sample Button", "Sample", 70, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Colour Theme", "ColourTheme", 70, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Sequence Number", "Sequence", 70, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            End With
            ' Column resizing is switched off for the whole grid above, so only these three text
            ' columns can be widened.
            dgvResults.Columns("Name").Resizable = DataGridViewTriState.True
            dgvResults.Columns("Description").Resizable = DataGridViewTriState.True
            dgvResults.Columns("AccountCode").Resizable = DataGridViewTriState.True
            ' Holds the ARGB integer chosen through the Click column; the Sample preview reads it
            ' back.
            dgvResults.Columns("ColourTheme").Visible = False
            ' NullValue gives these link cells the captions "..." and "Open" even though no bound
            ' value supplies them.
            dgvResults.Columns("Click").DefaultCellStyle.NullValue = "..."
            dgvResults.Columns("Sample").DefaultCellStyle.NullValue = "Open"
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Called on load and again after a successful save, so every call replaces the data set and
    ''' the view.
    ''' </summary>
    Private Sub AddToGrid()
        Try

            mDSDepartment = LoadDepartment()
            dvProduct = mDSDepartment.Tables("tblDepartment").DefaultView
            With dvProduct
                .AllowNew = True
                .AllowDelete = True
                .AllowEdit = True
            End With
            If mDSDepartment Is Nothing Then Exit Sub
            ' The caption columns become part of the table itself, so any changed rows sent by
            ' SaveChanges carry them too.
            mDSDepartment.Tables(0).Columns.Add("Browse", GetType(System.String), "")
            mDSDepartment.Tables(0).Columns.Add("Delete", GetType(System.String), "")
            With mDSDepartment.Tables("tblDepartment")
                For Each dr As DataRow In .Rows
                    dr("Browse") = "Browse"
                    ' Only rows that already hold an icon get a Delete caption; rows without one
                    ' show an empty cell.
                    If dr("Icon") IsNot DBNull.Value Then
                        dr("Delete") = "Delete logo"
                    End If
                Next
                ' Marks the caption writes as original. Opening the form and saving at once
                ' therefore finds no changes and reports "No changes found to save."
                .AcceptChanges()
            End With
            ' Dropping the old source first detaches the previous view before the freshly loaded
            ' one is attached.
            dgvResults.DataSource = Nothing
            dgvResults.DataSource = dvProduct
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The row is taken from the CurrencyManager of the bound view, so the values are written to
    ''' the DataRowView behind the clicked row.
    ''' </summary>
    Private Sub dgvResults_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellClick
        Try
            Dim mCurrencyManager As CurrencyManager
            mCurrencyManager = DirectCast(BindingContext.Item(CType(dgvResults.DataSource, DataView)), CurrencyManager)
            ' Header clicks arrive with RowIndex -1 and are ignored.
            If e.RowIndex < 0 Then Exit Sub
            Dim rowNum As Object
            rowNum = dgvResults.CurrentRow.Index
            ' Column 6, Browse: loads a PNG as the row's icon.
            If e.ColumnIndex = 6 Then
                Dim o As New OpenFileDialog
                o.Multiselect = False
                o.Filter = "*.png|*.png"
                Dim r As Object
                r = o.ShowDialog
                If r = DialogResult.OK Then
                    Dim img As Image
                    Dim ms As System.IO.MemoryStream
                    Dim arrMemoryImg() As Byte
                    arrMemoryImg = Nothing
                    ms = New System.IO.MemoryStream
                    img = Image.FromFile(o.FileName)
                    ' The image is rejected if either side exceeds 35. For example, 40x30 is
                    ' refused and 35x35 is accepted.
                    If img.Size.Height > 35 Or img.Size.Width > 35 Then
                        img.Dispose()
                        mCommon.MsgBox("Image size should be 35*35 pixel", MsgBoxStyle.Critical, "calritro connect")
                        Exit Sub
                    Else
                        ' Re-encoding into memory produces the bytes stored in Icon, and disposing
                        ' the image releases the file that Image.FromFile holds open.
                        img.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                        img.Dispose()
                        arrMemoryImg = ms.ToArray
                        DirectCast(mCurrencyManager.Current, DataRowView)("Icon") = arrMemoryImg
                        DirectCast(mCurrencyManager.Current, DataRowView)("Delete") = "Delete Icon"
                        ' EndEdit commits the edit, so the row is marked Modified and GetChanges
                        ' picks it up.
                        DirectCast(mCurrencyManager.Current, DataRowView).Row.EndEdit()
                        ms.Close()
                    End If
                End If
            ElseIf e.ColumnIndex = 7 Then
                ' Column 7, Delete: rows with no icon have nothing to remove.
                If DirectCast(mCurrencyManager.Current, DataRowView)("Icon") Is DBNull.Value Then
                    Exit Sub
                Else
                    ' The default button is No, so pressing Enter keeps the icon.
                    If MessageBox.Show("Are you sure want to delete the icon?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                    DirectCast(mCurrencyManager.Current, DataRowView)("Icon") = System.DBNull.Value
                    DirectCast(mCurrencyManager.Current, DataRowView)("Delete") = String.Empty
                    DirectCast(mCurrencyManager.Current, DataRowView).Row.EndEdit()
                End If

            ElseIf e.ColumnIndex = 8 Then
                ' Column 8: ReadOnly is a column-level setting, so TextToDisplay becomes editable
                ' for every row, not just the clicked one.
                dgvResults.Columns("TextToDisplay").ReadOnly = False
            ElseIf e.ColumnIndex = 9 Then
                Dim r As DialogResult
                ' Column 9, Click: the chosen colour is stored as its ARGB integer in the hidden
                ' ColourTheme column.
                r = ColorDialog1.ShowDialog
                If r = Windows.Forms.DialogResult.OK Then
                    DirectCast(mCurrencyManager.Current, DataRowView)("ColourTheme") = ColorDialog1.Color.ToArgb
                    DirectCast(mCurrencyManager.Current, DataRowView).Row.EndEdit()
                    Dim f As New frmProductDepartment
                End If

            ElseIf e.ColumnIndex = 10 Then
                ' Column 10, Sample: reads the clicked row from the manager's list by its grid
                ' index and passes it to the preview form.
                Dim arrMemoryImg() As Byte
                arrMemoryImg = Nothing
                Dim o As New frmProductDepartmentColourTheme
                o.TextToDisplay = DirectCast(mCurrencyManager.List(rowNum), DataRowView)("TextToDisplay").ToString
                ' ToString turns a DBNull colour into an empty string.
                o.DefaultColor = DirectCast(mCurrencyManager.List(rowNum), DataRowView)("ColourTheme").ToString
                ' The preview gets Nothing when the row has no icon and the stored bytes
                ' otherwise.
                o.Icons = IIf(IsDBNull(DirectCast(mCurrencyManager.List(rowNum), DataRowView)("Icon")), arrMemoryImg, DirectCast(mCurrencyManager.List(rowNum), DataRowView)("Icon"))
                o.StartPosition = FormStartPosition.CenterScreen
                o.ShowDialog()
            End If
        Catch ex As Exception
            ' Any failure in the click actions is shown in a message box rather than raised.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' AddToGrid expects the result to contain a table named tblDepartment with an Icon column.
    ''' </summary>
    Function LoadDepartment() As DataSet
        Return oWS.DepartmentList(cSession.DealerCode)
    End Function

    ''' <summary>
    ''' A blank first-column value is allowed only on the last grid row, which is the new-row
    ''' placeholder because adding rows is enabled. With three data rows plus the placeholder, Count
    ''' is 4: a blank at index 3 passes, while a blank at index 1 fails.
    ''' </summary>
    Private Function CheckBlank() As Boolean
        Try
            For Each dgrow As DataGridViewRow In dgvResults.Rows
                ' DBNull is turned into "" before the comparison.
                If IIf(IsDBNull(dgrow.Cells(0).Value), "", dgrow.Cells(0).Value) = "" Then
                    If dgvResults.Rows.Count = dgrow.Index + 1 Then
                    Else
                        mCommon.MsgBox("Name cannot be blank.", MsgBoxStyle.Information, "calritro connect")
                        Return False
                    End If
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Checks run in order: the row scan, then the validation flag, and only then are the changed
    ''' rows sent.
    ''' </summary>
    Function SaveChanges() As DataSet
        Try
            If Not CheckBlank() Then Exit Function
            If Not errothrown Then
                Dim mDataSet As DataSet
                mDataSet = mDSDepartment.GetChanges
                If Not mDataSet Is Nothing Then
                    ' AddToGrid then reloads from the service, so the grid shows freshly fetched
                    ' data rather than this result.
                    mDSDepartment = oWS.DepartmentSave(mDataSet, cSession.DealerCode)
                    MessageBox.Show("Saved successfully.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    AddToGrid()
                Else
                    MessageBox.Show("No changes found to save.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox.Show(ErrorMessage, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' The columns must exist before binding, because the grid does not generate its own.
    ''' </summary>
    Private Sub FillDefualts()
        CreateGridColumnStyle()
        AddToGrid()
    End Sub
    Private Sub frmProductDepartment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillDefualts()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveChanges()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancelling a row edit clears the error text on every row.
    ''' </summary>
    Private Sub dgvResults_CancelRowEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.QuestionEventArgs) Handles dgvResults.CancelRowEdit
        For Each dr As DataGridViewRow In dgvResults.Rows
            dr.ErrorText = ""
        Next
    End Sub
    ''' <summary>
    ''' Only existing rows ask for confirmation; the new-row placeholder is discarded without a
    ''' prompt.
    ''' </summary>
    Private Sub dgvResults_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvResults.UserDeletingRow
        If Not e.Row.IsNewRow Then
            Dim r As DialogResult
            r = MessageBox.Show("Are you sure want to delete this record ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If r = Windows.Forms.DialogResult.No Then e.Cancel = True
        End If
    End Sub
    Private Sub dgvResults_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellValidated
    End Sub

    ''' <summary>
    ''' Never cancels the edit; it only sets the row error text and the save flag. The Name column
    ''' is checked using the value being committed. Every other column is checked using the row's
    ''' stored Name, so editing another cell on a row with a blank name flags it again.
    ''' </summary>
    Private Sub dgvResults_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvResults.CellValidating
        Try
            Select Case dgvResults.Columns(e.ColumnIndex).Name
                Case "Name"
                    If Not dgvResults.Rows(e.RowIndex).IsNewRow Then
                        If e.FormattedValue.ToString.Trim() = "" Then
                            dgvResults.Rows(e.RowIndex).ErrorText = " Name cannot be blank."
                            ErrorMessage = "Name cannot be blank."
                            errothrown = True
                        Else
                            dgvResults.Rows(e.RowIndex).ErrorText = ""
                            errothrown = False
                        End If
                    End If
                    If dgvResults.Rows(e.RowIndex).IsNewRow Then
                        dgvResults.Rows(e.RowIndex).ErrorText = ""
                        errothrown = False
                    End If

                Case Else
                    If Not dgvResults.Rows(e.RowIndex).IsNewRow Then
                        ' Value.ToString gives "" for DBNull, so a name that was never filled in
                        ' counts as blank here.
                        If dgvResults("Name", e.RowIndex).Value.ToString.Trim = "" Then
                            dgvResults.Rows(e.RowIndex).ErrorText = " Name cannot be blank."
                            ErrorMessage = "Name cannot be blank."
                            errothrown = True
                        End If
                    End If
                    ' The placeholder row never holds the error.
                    If dgvResults.Rows(e.RowIndex).IsNewRow Then
                        dgvResults.Rows(e.RowIndex).ErrorText = ""
                        errothrown = False
                    End If

            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
