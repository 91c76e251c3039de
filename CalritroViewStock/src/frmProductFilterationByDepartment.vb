' Lets the user pick product categories, optionally narrowed by department, and returns the picked
' category IDs as a comma-separated string. Callers set SelectedCategoryIDs before showing the
' form so LoadDetails can pre-fill the right-hand list. Add copies checked rows from the category
' list into the in-memory table dtSelectedCategory, and Remove deletes them from it. Select turns
' that table back into the ID string and clears IsCancelClick. Any other way of closing leaves
' IsCancelClick True, so callers should read SelectedCategoryIDs only when it is False.
Imports Calritro.View.Common

Public Class frmProductFilterationByDepartment
    ''' <summary>
    ''' Buffer that GetSelectedCategoryIDs appends each ID to; nothing in this class resets it.
    ''' </summary>
    Private strOutput As String = ""
    ''' <summary>
    ''' Backing table for the right-hand list, with one row per chosen category: column 0 is the ID
    ''' and column 1 the name, both stored as strings. Its columns are created in LoadDetails, so
    ''' Add and Remove rely on Load having run first.
    ''' </summary>
    Private dtSelectedCategory As New DataTable
    ''' <summary>
    ''' Pre-selection input on entry and the comma-joined result after Select; the string format is
    ''' the same both ways.
    ''' </summary>
    Private strSelectedCategoryIDs As String = ""
    ''' <summary>
    ''' Starts True and is reset to True on Load, so only btnSelect_Click can report a confirmed
    ''' choice.
    ''' </summary>
    Private bIsCancelClick As Boolean = True
    Public Property SelectedCategoryIDs() As String
        Get
            Return strSelectedCategoryIDs
        End Get
        Set(ByVal value As String)
            strSelectedCategoryIDs = value
        End Set
    End Property

    Public Property IsCancelClick() As Boolean
        Get
            Return bIsCancelClick
        End Get
        Set(ByVal value As Boolean)
            bIsCancelClick = value
        End Set
    End Property

    Private Sub frmProductFilterationByDepartment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            LoadDetails()
            ' Runs after LoadDetails so a cancelled result is the default for every showing of the
            ' form.
            bIsCancelClick = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            If chklstCategory.CheckedItems.Count = 0 Then
                MsgBox("Select a product category to continue", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                Exit Sub
            End If
            ' A match is found by comparing column 0 of both rows as strings, so a category
            ' already in dtSelectedCategory is not added twice.
            If chklstCategory.Items.Count > 0 Then
                For Each drv As DataRowView In chklstCategory.CheckedItems()
                    Dim bFound As Boolean = False
                    ' When the selected list is empty, the duplicate scan is skipped and every
                    ' checked row is added directly.
                    If chklstCategorySelected.Items.Count > 0 Then
                        For i As Integer = 0 To dtSelectedCategory.Rows.Count - 1
                            If drv(0).ToString = dtSelectedCategory.Rows(i)(0).ToString Then
                                bFound = True
                            End If
                        Next i
                        If Not bFound Then
                            dtSelectedCategory.Rows.Add(drv(0).ToString, drv(1).ToString)
                        End If
                    Else
                        dtSelectedCategory.Rows.Add(drv(0).ToString, drv(1).ToString)
                    End If
                Next drv
            End If
            ' Rebinding after each add makes the list show the newly added rows.
            chklstCategorySelected.DataSource = dtSelectedCategory
            chklstCategorySelected.DisplayMember = "SelectedCategoryName"
            chklstCategorySelected.ValueMember = "SelectedCategoryID"
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            If chklstCategorySelected.CheckedItems.Count = 0 Then
                MsgBox("Select a product category to remove", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                Exit Sub
            End If
            If chklstCategorySelected.Items.Count > 0 Then
                ' Works on a copy so the bound rows behind CheckedItems stay unchanged while they
                ' are enumerated. The edited copy then replaces the bound table.
                Dim dt As DataTable = dtSelectedCategory.Copy
                For Each drv As DataRowView In chklstCategorySelected.CheckedItems()
                    For j As Integer = 0 To dt.Rows.Count - 1
                        If drv(0).ToString = dt.Rows(j)(0).ToString Then
                            ' Exit For stops the scan after the first match, and RemoveAt shifts
                            ' the indexes of later rows, so the scan must not continue.
                            dt.Rows.RemoveAt(j)
                            Exit For
                        End If
                    Next
                Next drv
                dtSelectedCategory = dt.Copy
                chklstCategorySelected.DataSource = dtSelectedCategory
                chklstCategorySelected.DisplayMember = "SelectedCategoryName"
                chklstCategorySelected.ValueMember = "SelectedCategoryID"
                ' Clears all check marks after the rebind so nothing stays marked for the next
                ' Remove.
                For k As Integer = 0 To chklstCategorySelected.Items.Count - 1
                    chklstCategorySelected.SetItemChecked(k, False)
                Next k
            End If
            chkSelectAllSelected.Checked = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            IsCancelClick = True
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        Try
            Dim k As Integer
            If chkSelectAll.Checked = True Then
                For k = 0 To chklstCategory.Items.Count - 1
                    chklstCategory.SetItemChecked(k, True)
                Next k
            Else
                For k = 0 To chklstCategory.Items.Count - 1
                    chklstCategory.SetItemChecked(k, False)
                Next k
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            If chklstCategorySelected.Items.Count = 0 Then
                MsgBox("Add a product category to continue", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                Exit Sub
            End If
            ' This fills SelectedCategoryIDs before IsCancelClick is cleared, so the caller sees
            ' both values together once the form closes.
            GetSelectedCategoryIDs()
            IsCancelClick = False
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub cmbPDepartment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPDepartment.SelectedIndexChanged
        Try
            ' Department 0 is the "<< All >>" row that LoadDetails inserts, so it means no
            ' filtering.
            Dim nDepartment As Integer = CInt(cmbPDepartment.SelectedValue())
            ' The full category list is fetched again on every change, so filters from different
            ' departments never stack.
            Dim ds As DataSet = Common.Common.oWS.ProductCategoryList(0, cSession.DealerCode)
            If Not nDepartment = 0 Then
                For Each myRow As DataRow In ds.Tables(0).Rows
                    ' Delete only marks a row as deleted. The bound list goes through the table's
                    ' default view, which hides deleted rows, so only the chosen department's
                    ' categories are shown.
                    If myRow("DepartmentID") <> nDepartment Then myRow.Delete()
                Next
            End If
            ' Check marks are cleared before the new data source is bound so old checks do not
            ' carry over to the new items.
            For k As Integer = 0 To chklstCategory.Items.Count - 1
                chklstCategory.SetItemChecked(k, False)
            Next k
            chklstCategory.DataSource = ds.Tables(0)
            chklstCategory.DisplayMember = "Name"
            chklstCategory.ValueMember = "ProductCategoryID"
            ' Resets Select All so it matches the freshly unchecked list.
            chkSelectAll.Checked = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub chkSelectAllSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAllSelected.CheckedChanged
        Try
            Dim k As Integer
            If chkSelectAllSelected.Checked = True Then
                For k = 0 To chklstCategorySelected.Items.Count - 1
                    chklstCategorySelected.SetItemChecked(k, True)
                Next k
            Else
                For k = 0 To chklstCategorySelected.Items.Count - 1
                    chklstCategorySelected.SetItemChecked(k, False)
                Next k
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

#Region "Functions"
    Private Sub LoadDetails()
        Try
            Dim ds As DataSet = Common.Common.oWS.DepartmentList(False, cSession.DealerCode)
            ' Adds a synthetic "All" department with ID 0, which the SelectedIndexChanged handler
            ' treats as "no filter".
            Dim dr As DataRow = ds.Tables("tblDepartment").NewRow
            dr("DepartmentID") = 0
            dr("Name") = TranslateText("<< All >>", "")
            ds.Tables("tblDepartment").Rows.InsertAt(dr, 0)
            ' The combo box shows departments sorted by name, and SelectedIndex 0 picks the first
            ' row in that sorted order.
            ds.Tables("tblDepartment").DefaultView.Sort = "Name"
            With cmbPDepartment
                .DisplayMember = "Name"
                .ValueMember = "DepartmentID"
                .DataSource = ds.Tables("tblDepartment")
                .SelectedIndex = 0
            End With
            dr = Nothing
            ds = Nothing
            ds = Common.Common.oWS.ProductCategoryList(0, cSession.DealerCode)
            chklstCategory.DataSource = ds.Tables("tblProductCategory")
            chklstCategory.DisplayMember = "Name"
            chklstCategory.ValueMember = "ProductCategoryID"
            ' These column names must match the DisplayMember and ValueMember strings used in the
            ' Add and Remove handlers.
            Dim colSelectedCategoryID As New DataColumn("SelectedCategoryID")
            Dim colSelectedCategoryName As New DataColumn("SelectedCategoryName")
            dtSelectedCategory.Columns.Add(colSelectedCategoryID)
            dtSelectedCategory.Columns.Add(colSelectedCategoryName)
            chklstCategorySelected.DataSource = dtSelectedCategory
            chklstCategorySelected.DisplayMember = "SelectedCategoryName"
            chklstCategorySelected.ValueMember = "SelectedCategoryID"
            Dim strInput As String = ""
            Dim strCurrent As String = ""
            ' Splits strSelectedCategoryIDs one character at a time. A trailing comma is added so
            ' the last token is also flushed. For example, "12,7" is read as "12,7," and gives the
            ' tokens "12" and "7".
            If strSelectedCategoryIDs.Trim.Length > 0 Then
                For i As Integer = 1 To strSelectedCategoryIDs.Length + 1
                    strInput = Mid(strSelectedCategoryIDs & ",", i, 1)
                    If Not strInput = "," Then
                        strCurrent &= strInput
                    Else
                        ' Empty tokens, as from ",,", are skipped. Tokens are not trimmed, so " 7"
                        ' would not match an ID of "7".
                        If strCurrent.Trim.Length > 0 Then
                            For j As Integer = 0 To ds.Tables("tblProductCategory").Rows.Count - 1
                                ' Each token is compared with column 0 of the unfiltered category
                                ' table as a string. IDs with no matching category are ignored,
                                ' and column 1 supplies the name.
                                If ds.Tables("tblProductCategory").Rows(j)(0).ToString = strCurrent Then
                                    dtSelectedCategory.Rows.Add(ds.Tables("tblProductCategory").Rows(j)(0).ToString, ds.Tables("tblProductCategory").Rows(j)(1).ToString)
                                End If
                            Next
                            strCurrent = ""
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub GetSelectedCategoryIDs()
        Try
            ' Joins the ID column with commas and no trailing comma; rows 12 and 7 give "12,7". An
            ' empty table gives "".
            If dtSelectedCategory.Rows.Count > 0 Then
                For i As Integer = 0 To dtSelectedCategory.Rows.Count - 1
                    If i = dtSelectedCategory.Rows.Count - 1 Then
                        strOutput &= dtSelectedCategory.Rows(i)(0).ToString()
                    Else
                        strOutput &= dtSelectedCategory.Rows(i)(0).ToString() & ","
                    End If
                Next
                SelectedCategoryIDs = strOutput
            Else
                SelectedCategoryIDs = ""
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
#End Region

End Class
