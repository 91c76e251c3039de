' Shows one product category in a dialog, loads it from the server when the form loads, and sends
' only the edited row back when Save is clicked. Load fills the two lookups, fetches the category
' by ID, and makes sure tblProductCategory and its seven columns exist. It then copies the row
' into the controls. Save copies the controls back into that same row, creating the row on the
' first save of a new category, and sends GetChanges to the server. CategoryRow is how both
' handlers find the row, so Load must have set mdsCategory before Save runs.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' A product category's details (frmProductCategorySearch's New and Edit): name, department,
''' description, account code, replenishing formula and active flag, saved with
''' wsMain.ProductCategorySaveAndReturn. The search reloads its list when the dialog closes.
''' </summary>
Public Class frmProductCategory
    Inherits frmBase

    Friend WithEvents txtName As TextBox
    Friend WithEvents cmbDepartment As ComboBox
    Friend WithEvents txtDescription As TextBox
    Friend WithEvents txtAccountCode As TextBox
    Friend WithEvents cmbReplenishingFormula As ComboBox
    Friend WithEvents chkActive As CheckBox
    Friend WithEvents btnSave As Button
    Friend WithEvents btnClose As Button

    ''' <summary>True for a new category; False to edit ProductCategoryData.</summary>
    Public Property NewProductCategory As Boolean
    ''' <summary>The search's row of the category edited.</summary>
    Public Property ProductCategoryData As DataRow
    ''' <summary>The ProductCategoryID edited.</summary>
    Public Property SearchID As String

    ''' <summary>
    ''' Holds the server's category rows plus any row Save adds; its pending changes are exactly
    ''' what Save sends.
    ''' </summary>
    Private mdsCategory As DataSet
    ''' <summary>
    ''' Keeps the row Save adds for a new category, so a second Save updates that row instead of
    ''' adding another.
    ''' </summary>
    Private mdrNew As DataRow

    Public Sub New()
        Text = "salestar connect - " & mCommon.TranslateText("Product Category")
        ClientSize = New Size(420, 250)
        Dim y As Integer = 14
        ' Each label sits 30 pixels below the last, starting at 14, which matches the tops of the
        ' five inputs (14, 44, 74, 104, 134); the extra 3 lines the text up with each box.
        For Each sLabel As String In {"Name:", "Department:", "Description:", "Account code:", "Replenishing formula:"}
            Controls.Add(New Label With {.Text = mCommon.TranslateText(sLabel), .Location = New Point(12, y + 3), .AutoSize = True})
            y += 30
        Next
        txtName = New TextBox With {.Name = "txtName", .Location = New Point(150, 14), .Width = 256, .MaxLength = 50}
        cmbDepartment = New ComboBox With {.Name = "cmbDepartment", .Location = New Point(150, 44), .Width = 256, .DropDownStyle = ComboBoxStyle.DropDownList}
        txtDescription = New TextBox With {.Name = "txtDescription", .Location = New Point(150, 74), .Width = 256, .MaxLength = 100}
        txtAccountCode = New TextBox With {.Name = "txtAccountCode", .Location = New Point(150, 104), .Width = 256, .MaxLength = 50}
        cmbReplenishingFormula = New ComboBox With {.Name = "cmbReplenishingFormula", .Location = New Point(150, 134), .Width = 256, .DropDownStyle = ComboBoxStyle.DropDownList}
        chkActive = New CheckBox With {.Name = "chkActive", .Text = mCommon.TranslateText("Active"), .Location = New Point(150, 166), .AutoSize = True, .Checked = True}
        btnSave = New Button With {.Name = "btnSave", .Text = mCommon.TranslateText("Save"), .Location = New Point(206, 204), .Width = 96}
        btnClose = New Button With {.Name = "btnClose", .Text = mCommon.TranslateText("Close"), .Location = New Point(310, 204), .Width = 96}
        Controls.AddRange(New Control() {txtName, cmbDepartment, txtDescription, txtAccountCode, cmbReplenishingFormula, chkActive, btnSave, btnClose})
        ' Setting CancelButton lets Esc click btnClose.
        CancelButton = btnClose
    End Sub

    Private Sub frmProductCategory_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            BindLookup(cmbDepartment, Common.oWS.DepartmentList(cSession.DealerCode), "DepartmentID")
            BindLookup(cmbReplenishingFormula, Common.oWS.ReplenishingFormulaList(0, "", "", cSession.DealerCode), "ReplenishingFormulaID")
            ' A new category asks for ID 0; Val turns a non-numeric SearchID into 0 instead of
            ' throwing.
            Dim iCategoryID As Integer = If(NewProductCategory, 0, CInt(Val(SearchID)))
            mdsCategory = Common.oWS.ProductCategoryList(iCategoryID, cSession.DealerCode)
            ' Marks the loaded rows unchanged, so Save's GetChanges returns only what the user
            ' edits.
            mdsCategory.AcceptChanges()
            If Not mdsCategory.Tables.Contains("tblProductCategory") Then mdsCategory.Tables.Add("tblProductCategory")
            For Each sColumn As String In {"ProductCategoryID", "Name", "DepartmentID", "Description", "AccountCode", "ReplenishingFormulaID", "Active"}
                ' Adds any column the reply lacks: Active is Boolean, names ending in ID are
                ' Integer, and the rest are String. For example, "DepartmentID" becomes Integer
                ' and "Description" becomes String.
                If Not mdsCategory.Tables("tblProductCategory").Columns.Contains(sColumn) Then mdsCategory.Tables("tblProductCategory").Columns.Add(sColumn, If(sColumn = "Active", GetType(Boolean), If(sColumn.EndsWith("ID"), GetType(Integer), GetType(String))))
            Next
            Dim dr As DataRow = CategoryRow()
            If dr Is Nothing AndAlso Not NewProductCategory AndAlso ProductCategoryData IsNot Nothing Then
                ' The server sent no row: the search's row is edited.
                mdsCategory.Tables("tblProductCategory").ImportRow(ProductCategoryData)
                ' ImportRow keeps the source row's state; accepting it here keeps the imported row
                ' from being sent unless it is edited.
                mdsCategory.Tables("tblProductCategory").AcceptChanges()
                dr = CategoryRow()
            End If
            ' With no row (a new category, or none found), the controls keep their defaults, with
            ' Active checked.
            If dr Is Nothing Then Exit Sub
            txtName.Text = dr("Name").ToString
            txtDescription.Text = dr("Description").ToString
            txtAccountCode.Text = dr("AccountCode").ToString
            If Not IsDBNull(dr("DepartmentID")) Then cmbDepartment.SelectedValue = CInt(dr("DepartmentID"))
            If Not IsDBNull(dr("ReplenishingFormulaID")) Then cmbReplenishingFormula.SelectedValue = CInt(dr("ReplenishingFormulaID"))
            ' A DBNull Active shows as unchecked.
            chkActive.Checked = Not IsDBNull(dr("Active")) AndAlso CBool(dr("Active"))
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>A list with "Not Set" (0) first.</summary>
    Private Sub BindLookup(ByVal cmb As ComboBox, ByVal ds As DataSet, ByVal sValueMember As String)
        ' Without a table, or without the value or Name column, the combo stays unbound and its
        ' SelectedValue stays Nothing; Save stores 0 in that case.
        If ds Is Nothing OrElse ds.Tables.Count = 0 Then Exit Sub
        Dim dt As DataTable = ds.Tables(0)
        If Not dt.Columns.Contains(sValueMember) OrElse Not dt.Columns.Contains("Name") Then Exit Sub
        Dim dr As DataRow = dt.NewRow
        dr(sValueMember) = 0
        dr("Name") = mCommon.TranslateText("<<Not Set>>")
        ' The "Not Set" row goes into the server's table itself at index 0, so choosing it saves
        ' 0, the same value an unbound combo gives.
        dt.Rows.InsertAt(dr, 0)
        cmb.DisplayMember = "Name"
        cmb.ValueMember = sValueMember
        cmb.DataSource = dt
    End Sub

    ''' <summary>The row edited: the one made by Save for a new one (mdrNew), else the server's row of the ID.</summary>
    Private Function CategoryRow() As DataRow
        ' For a new category this is Nothing until the first Save creates the row.
        If NewProductCategory Then Return mdrNew
        ' A SearchID of "12" gives the filter "ProductCategoryID=12"; only the first match is
        ' used.
        Dim found() As DataRow = mdsCategory.Tables("tblProductCategory").Select("ProductCategoryID=" & CInt(Val(SearchID)))
        Return If(found.Length > 0, found(0), Nothing)
    End Function

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Try
            If txtName.Text.Trim = "" Then
                mCommon.MsgBox("Please enter the category name.", MsgBoxStyle.Information, "calritro connect")
                txtName.Focus()
                Exit Sub
            End If
            Dim dr As DataRow = CategoryRow()
            ' Reached on the first save of a new category, or when editing and no row was found;
            ' the added row has ID 0.
            If dr Is Nothing Then
                dr = mdsCategory.Tables("tblProductCategory").NewRow
                dr("ProductCategoryID") = 0
                mdsCategory.Tables("tblProductCategory").Rows.Add(dr)
                mdrNew = dr
            End If
            dr("Name") = txtName.Text.Trim
            dr("Description") = txtDescription.Text.Trim
            dr("AccountCode") = txtAccountCode.Text.Trim
            dr("DepartmentID") = If(cmbDepartment.SelectedValue Is Nothing, 0, CInt(cmbDepartment.SelectedValue))
            dr("ReplenishingFormulaID") = If(cmbReplenishingFormula.SelectedValue Is Nothing, 0, CInt(cmbReplenishingFormula.SelectedValue))
            dr("Active") = chkActive.Checked
            ' When no row has pending changes, the dialog closes without calling the server and
            ' DialogResult stays unset.
            Dim dsChanges As DataSet = mdsCategory.GetChanges
            If dsChanges Is Nothing Then
                Me.Close()
                Exit Sub
            End If
            ' The server answers the saved rows (a new category with its ID).
            Common.oWS.ProductCategorySaveAndReturn(dsChanges, cSession.DealerCode)
            ' The call's return value isn't read here; the local rows are only marked unchanged so
            ' they aren't sent again.
            mdsCategory.AcceptChanges()
            ' OK is set only after a server save, which tells the caller a save happened rather
            ' than a plain close.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
