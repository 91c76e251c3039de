' Lets the user pick a security group and tick its EPOS and web rights on each function and the
' manager views it sees. Only the changed rows are sent to SecurityGroupRightsSave. Load reads the
' function and view catalogues once, reads every group with its rights and views into the shared
' mds, binds the group combo and lists the chosen group. List builds fresh grid tables from the
' catalogues by looking up the group's rows in mds. Grid edits write straight back into mds, which
' holds them as pending changes until a save accepts them. mbFilling stops the change handlers
' from writing while the combo or grids are being filled.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' Whether the members of a user group see a view (a department function) of the manager window.
''' </summary>
Public Enum ViewRights
    ''' <summary>
    ''' The views grid's IsVisible tick maps to these two values.
    ''' </summary>
    IsNotVisible = 0
    IsVisible = 1
End Enum

''' <summary>
''' User groups (the main window's User Group button): the chosen group's EPOS and web rights on
''' each function and the manager views its members see, saved with SecurityGroupRightsSave. New,
''' Edit and Duplicate open frmUserGroupDetail, which saves the group itself and calls back the
''' public members here.
''' </summary>
Public Class frmUserGroup

    ''' <summary>
    ''' This DataSet is handed to frmUserGroupDetail, so both forms read and change the same tables.
    ''' </summary>
    Public mds As DataSet
    Public IsDuplicate As Boolean
    ''' <summary>
    ''' OpenDetail sets this and IsDuplicate just before opening the detail form, and CancelClick
    ''' reselects this group.
    ''' </summary>
    Public PreviousGroupID As Integer
    ''' <summary>Set before SetSecurityUserGroupRights so that the call records the change.</summary>
    Public blnValueChange As Boolean
    Private mdsFunctions As DataSet
    Private mdsViews As DataSet
    ''' <summary>
    ''' While True, selection and cell changes are ignored.
    ''' </summary>
    Private mbFilling As Boolean

    Private Sub frmUserGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = cSession.BusyMousePointer
            ' The catalogues are read only here, so functions or views added on the server appear
            ' only when the form is opened again.
            mdsFunctions = Common.oWS.SecurityFunctionList(0, cSession.DealerCode)
            mdsViews = Common.oWS.CompanyDepartmentFunctionsList(cSession.DealerCode, 0, 0)
            ' mds must exist before the combo binds its tblSecurityGroup table, and the combo must
            ' be bound before List reads the chosen group.
            ListSecurityGroup()
            FillLookups(cmbUserGroup, mds)
            List()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Reads the groups (tblSecurityGroup) with the rights (tblSecurityGroupRight) and views
    ''' (tblGroupCompanyDepartmentFunction) of every group.
    ''' </summary>
    Public Sub ListSecurityGroup()
        Try
            mds = Common.oWS.SecurityGroupList(0, cSession.DealerCode)
            mds.Merge(Common.oWS.SecurityGroupRightsList(0, cSession.DealerCode))
            ' Makes sure both tables and their key columns exist as Integer columns even when the
            ' server sent none, so the Select filters and row writes elsewhere do not fail on a
            ' missing table or column.
            For Each oTable In {New With {.Name = "tblSecurityGroupRight", .Columns = {"GroupID", "FunctionID", "EPOS", "WEB"}},
                                New With {.Name = "tblGroupCompanyDepartmentFunction", .Columns = {"GroupID", "CompanyDepartmentFunctionID"}}}
                If mds.Tables(oTable.Name) Is Nothing Then mds.Tables.Add(oTable.Name)
                For Each sColumn As String In oTable.Columns
                    If Not mds.Tables(oTable.Name).Columns.Contains(sColumn) Then mds.Tables(oTable.Name).Columns.Add(sColumn, GetType(Integer))
                Next
            Next
            ' Accepting here means that rows as read, and columns added above, are not counted by
            ' GetChanges; only edits made after this point are saved.
            mds.AcceptChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub FillLookups(ByVal cmb As ComboBox, ByVal ds As DataSet)
        ' Rebinding moves the selection, and the flag stops each of those moves from running
        ' ShowGroup and List; DataSource is cleared first so the members can be changed.
        mbFilling = True
        With cmb
            .DataSource = Nothing
            .DisplayMember = "Name"
            .ValueMember = "GroupID"
            .DataSource = ds.Tables("tblSecurityGroup")
        End With
        mbFilling = False
        ShowGroup()
    End Sub

    Private Function SelectedGroupID() As Integer
        ' With no selection the id is 0, and SelectedGroup and List then find rows only if some
        ' group has GroupID 0.
        If cmbUserGroup.SelectedValue Is Nothing OrElse IsDBNull(cmbUserGroup.SelectedValue) Then Return 0
        Return CInt(cmbUserGroup.SelectedValue)
    End Function

    Private Function SelectedGroup() As DataRow
        If mds Is Nothing OrElse mds.Tables("tblSecurityGroup") Is Nothing Then Return Nothing
        Dim arrRows As DataRow() = mds.Tables("tblSecurityGroup").Select("GroupID = " & SelectedGroupID())
        If arrRows.Length = 0 Then Return Nothing
        Return arrRows(0)
    End Function

    Private Shared Function Flag(ByVal dr As DataRow, ByVal sColumn As String) As Boolean
        ' A missing column and a NULL value both read as False.
        Return dr.Table.Columns.Contains(sColumn) AndAlso Not IsDBNull(dr(sColumn)) AndAlso CBool(dr(sColumn))
    End Function

    ''' <summary>The chosen group's description and settings.</summary>
    Private Sub ShowGroup()
        Dim dr As DataRow = SelectedGroup()
        txtDesc.Text = If(dr Is Nothing OrElse Not dr.Table.Columns.Contains("Description"), "", dr("Description").ToString())
        chkIncludinKeyIndicators.Checked = dr IsNot Nothing AndAlso Flag(dr, "IsIncludedInKeyInKeyIndicators")
        chkClockInRequired.Checked = dr IsNot Nothing AndAlso Flag(dr, "IsClockInRequired")
        chkDefault.Checked = dr IsNot Nothing AndAlso Flag(dr, "isDefault")
    End Sub

    Private Sub cmbUserGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUserGroup.SelectedIndexChanged
        ' Selection changes count only while the combo is a DropDownList; CancelClick sets that
        ' style back.
        If mbFilling OrElse cmbUserGroup.DropDownStyle <> ComboBoxStyle.DropDownList Then Exit Sub
        ShowGroup()
        List()
    End Sub

    Private Sub btnList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnList.Click
        List()
    End Sub

    ''' <summary>A list's Name column, or its first text column.</summary>
    Private Shared Function NameColumn(ByVal tbl As DataTable) As String
        ' For a catalogue with no Name column but FunctionID as Integer and Description as String,
        ' Description is used.
        If tbl.Columns.Contains("Name") Then Return "Name"
        Dim oText As DataColumn = tbl.Columns.Cast(Of DataColumn).FirstOrDefault(Function(c) c.DataType Is GetType(String))
        ' With no string column at all, the first column is used.
        Return If(oText Is Nothing, tbl.Columns(0).ColumnName, oText.ColumnName)
    End Function

    ''' <summary>
    ''' Shows the chosen group's rights on every function and the views it sees.
    ''' </summary>
    Public Sub List()
        Try
            ' Binding new tables to the grids can raise CellValueChanged, so the flag keeps that
            ' binding from writing into mds.
            mbFilling = True
            Dim iGroupID As Integer = SelectedGroupID()
            Dim tblRights As New DataTable("tblRights")
            tblRights.Columns.Add("FunctionID", GetType(Integer))
            tblRights.Columns.Add("Name", GetType(String))
            tblRights.Columns.Add("EPOS", GetType(Boolean))
            tblRights.Columns.Add("WEB", GetType(Boolean))
            If mdsFunctions IsNot Nothing AndAlso mdsFunctions.Tables.Count > 0 Then
                For Each drFunction As DataRow In mdsFunctions.Tables(0).Rows
                    ' A function with no rights row for the group shows both boxes unticked; any
                    ' nonzero value counts as allowed, so EPOS 1 and WEB 0 tick EPOS only.
                    Dim arrRight As DataRow() = mds.Tables("tblSecurityGroupRight").Select("GroupID = " & iGroupID & " AND FunctionID = " & drFunction("FunctionID").ToString())
                    tblRights.Rows.Add(drFunction("FunctionID"), drFunction(NameColumn(mdsFunctions.Tables(0))), arrRight.Length > 0 AndAlso Not IsDBNull(arrRight(0)("EPOS")) AndAlso CInt(arrRight(0)("EPOS")) <> 0, arrRight.Length > 0 AndAlso Not IsDBNull(arrRight(0)("WEB")) AndAlso CInt(arrRight(0)("WEB")) <> 0)
                Next
            End If
            dgvRights.DataSource = tblRights

            Dim tblViews As New DataTable("tblViews")
            tblViews.Columns.Add("CompanyDepartmentFunctionID", GetType(Integer))
            tblViews.Columns.Add("Name", GetType(String))
            tblViews.Columns.Add("IsVisible", GetType(Boolean))
            If mdsViews IsNot Nothing AndAlso mdsViews.Tables.Count > 0 Then
                For Each drView As DataRow In mdsViews.Tables(0).Rows
                    ' A view is ticked when at least one row joins it to the group.
                    tblViews.Rows.Add(drView("CompanyDepartmentFunctionID"), drView(NameColumn(mdsViews.Tables(0))), mds.Tables("tblGroupCompanyDepartmentFunction").Select("GroupID = " & iGroupID & " AND CompanyDepartmentFunctionID = " & drView("CompanyDepartmentFunctionID").ToString()).Length > 0)
                Next
            End If
            dgvViews.DataSource = tblViews
            For Each dgv As DataGridView In {dgvRights, dgvViews}
                For Each oColumn As DataGridViewColumn In dgv.Columns
                    ' Only the tick columns can be edited, and every column whose name ends in ID,
                    ' such as FunctionID or CompanyDepartmentFunctionID, is hidden but kept for
                    ' the handlers to read.
                    oColumn.ReadOnly = oColumn.ValueType IsNot GetType(Boolean)
                    oColumn.Visible = Not oColumn.Name.EndsWith("ID")
                Next
            Next
            dgvRights.Columns("Name").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvViews.Columns("Name").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The flag is cleared even when listing fails, or every later edit would be ignored.
            mbFilling = False
        End Try
    End Sub

    ''' <summary>
    ''' Records the chosen group's right on a function (1 = allowed), when blnValueChange is set.
    ''' </summary>
    Public Sub SetSecurityUserGroupRights(ByVal iFunctionID As Integer, ByVal iEPOS As Integer, ByVal iWEB As Integer)
        ' Each setting of the flag lets exactly one call through, and the flag is cleared at once;
        ' a call made without setting it records nothing.
        If Not blnValueChange Then Exit Sub
        blnValueChange = False
        Dim tbl As DataTable = mds.Tables("tblSecurityGroupRight")
        Dim arrRows As DataRow() = tbl.Select("GroupID = " & SelectedGroupID() & " AND FunctionID = " & iFunctionID)
        ' An existing rights row is updated in place; otherwise a new row is filled in and then
        ' added, so there is at most one row per group and function.
        Dim dr As DataRow = If(arrRows.Length > 0, arrRows(0), tbl.NewRow())
        dr("GroupID") = SelectedGroupID()
        dr("FunctionID") = iFunctionID
        dr("EPOS") = iEPOS
        dr("WEB") = iWEB
        If arrRows.Length = 0 Then tbl.Rows.Add(dr)
    End Sub

    ''' <summary>
    ''' Shows a manager view to the chosen group, or hides it.
    ''' </summary>
    Public Sub updateUserGroupView(ByVal iCompanyDepartmentFunctionID As Integer, ByVal eRight As ViewRights)
        Dim tbl As DataTable = mds.Tables("tblGroupCompanyDepartmentFunction")
        Dim arrRows As DataRow() = tbl.Select("GroupID = " & SelectedGroupID() & " AND CompanyDepartmentFunctionID = " & iCompanyDepartmentFunctionID)
        ' A second tick adds nothing when the row already exists; hiding deletes every matching
        ' row.
        If eRight = ViewRights.IsVisible AndAlso arrRows.Length = 0 Then
            Dim dr As DataRow = tbl.NewRow()
            dr("GroupID") = SelectedGroupID()
            dr("CompanyDepartmentFunctionID") = iCompanyDepartmentFunctionID
            tbl.Rows.Add(dr)
        ElseIf eRight = ViewRights.IsNotVisible Then
            For Each dr As DataRow In arrRows
                ' A row read from the server is only marked Deleted, so GetChanges sends the
                ' deletion; a row added since the last accept disappears outright.
                dr.Delete()
            Next
        End If
    End Sub

    Private Sub dgvRights_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvRights.CurrentCellDirtyStateChanged, dgvViews.CurrentCellDirtyStateChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' A checkbox cell otherwise commits only when the cell is left; committing while dirty
        ' makes CellValueChanged fire on each click.
        If dgv.IsCurrentCellDirty Then dgv.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub dgvRights_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvRights.CellValueChanged
        If mbFilling OrElse e.RowIndex < 0 Then Exit Sub
        Dim oRow As DataGridViewRow = dgvRights.Rows(e.RowIndex)
        blnValueChange = True
        ' Both ticks of the row are read, so a click on either box records the function's full
        ' EPOS and WEB state.
        SetSecurityUserGroupRights(CInt(oRow.Cells("FunctionID").Value), If(CBool(oRow.Cells("EPOS").Value), 1, 0), If(CBool(oRow.Cells("WEB").Value), 1, 0))
    End Sub

    Private Sub dgvViews_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvViews.CellValueChanged
        If mbFilling OrElse e.RowIndex < 0 Then Exit Sub
        Dim oRow As DataGridViewRow = dgvViews.Rows(e.RowIndex)
        updateUserGroupView(CInt(oRow.Cells("CompanyDepartmentFunctionID").Value), If(CBool(oRow.Cells("IsVisible").Value), ViewRights.IsVisible, ViewRights.IsNotVisible))
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim dsChanges As New DataSet
            ' Only the rights and views tables are collected here; group rows themselves are not
            ' part of this save.
            For Each sTable As String In {"tblSecurityGroupRight", "tblGroupCompanyDepartmentFunction"}
                Dim tblChanges As DataTable = mds.Tables(sTable).GetChanges()
                If tblChanges IsNot Nothing Then dsChanges.Merge(tblChanges)
            Next
            ' Merging no changed tables leaves dsChanges with no tables, which means there is
            ' nothing to send.
            If dsChanges.Tables.Count = 0 Then
                MessageBox.Show("No changes to save.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Me.Cursor = cSession.BusyMousePointer
            Common.oWS.SecurityGroupRightsSave(dsChanges, cSession.DealerCode)
            ' Changes are accepted only after the server call returns, so a failed save keeps them
            ' pending for another try.
            mds.AcceptChanges()
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show("User group rights successfully saved.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmUserGroupDetail for a new group, the chosen one, or a copy of the chosen one (the
    ''' copy takes its rights and views once saved).
    ''' </summary>
    Private Sub OpenDetail(ByVal bIsNew As Boolean, ByVal bDuplicate As Boolean)
        Dim dr As DataRow = SelectedGroup()
        ' Edit needs a chosen group, while New goes ahead without one; Duplicate with no group
        ' opens a blank form, like New.
        If Not bIsNew AndAlso dr Is Nothing Then Exit Sub
        PreviousGroupID = SelectedGroupID()
        IsDuplicate = bDuplicate
        ' The list button stays disabled while the detail form works on the group; CancelClick
        ' enables it again.
        btnList.Enabled = False
        Dim frm As New frmUserGroupDetail
        frm.mds = mds
        frm.IsNew = bIsNew
        frm.SalestarOwner = Me
        frm.StartPosition = FormStartPosition.CenterParent
        ' Edit and Duplicate copy the group's settings, but only Edit copies the name, so a copy
        ' starts unnamed.
        If dr IsNot Nothing AndAlso (Not bIsNew OrElse bDuplicate) Then
            If Not bIsNew Then frm.txtUserGroup.Text = dr("Name").ToString()
            frm.txtDesc.Text = txtDesc.Text
            frm.chkIncludinKeyIndicators.Checked = chkIncludinKeyIndicators.Checked
            frm.chkClockInRequired.Checked = chkClockInRequired.Checked
            If dr.Table.Columns.Contains("UserGroupTypeID") AndAlso Not IsDBNull(dr("UserGroupTypeID")) Then frm.UserGroupTypeID = CInt(dr("UserGroupTypeID"))
            frm.chkDefault.Checked = chkDefault.Checked
        End If
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        OpenDetail(True, False)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        OpenDetail(False, False)
    End Sub

    Private Sub btnDuplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplicate.Click
        OpenDetail(True, True)
    End Sub

    ''' <summary>
    ''' The detail form closed without saving: the group chosen before stays chosen.
    ''' </summary>
    Public Sub CancelClick()
        cmbUserGroup.DropDownStyle = ComboBoxStyle.DropDownList
        btnList.Enabled = True
        ' Setting the value while the combo is a DropDownList and mbFilling is False fires
        ' SelectedIndexChanged when the index moves, which also relists the rights and views.
        If PreviousGroupID > 0 Then cmbUserGroup.SelectedValue = PreviousGroupID
        ShowGroup()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
