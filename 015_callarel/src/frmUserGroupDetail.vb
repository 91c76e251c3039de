' Edits one user group row, new or existing, in a data set handed over by the owning frmUserGroup
' form, then sends the changed rows to the web service. Load fills the type list and locks it for
' existing groups. Save checks the name, writes the row and calls SaveData. After a successful
' save, SaveData refreshes the owner's list, combo and check boxes. When the owner marks the group
' as a duplicate, it also copies the source group's rights and view rows. FormCancelled starts
' True, so any close other than Save or Discard tells the owner to cancel.
Option Compare Text
Imports Calritro.View.Common
Public Class frmUserGroupDetail
    ''' <summary>
    ''' The caller must set this before Save. Table 0 holds the groups, and the rights and view
    ''' tables are read only when duplicating.
    ''' </summary>
    Public mds As DataSet
    Public IsNew As Boolean
    ''' <summary>
    ''' Both buttons set this False before closing, so FormClosed does not repeat the owner's cancel
    ''' handling.
    ''' </summary>
    Private FormCancelled As Boolean = True
    Private SaveFailed As Boolean = False

    Private iUserGroupTypeID As Integer = -1
    ''' <summary>
    ''' Type 2 clears and disables the clock-in and key indicator boxes and shows Default unchecked.
    ''' Any other type only hides Default and leaves the other two boxes in whatever state they were
    ''' in.
    ''' </summary>
    Public Property UserGroupTypeID() As Integer
        Get
            Return iUserGroupTypeID
        End Get
        Set(ByVal Value As Integer)
            iUserGroupTypeID = Value
            If iUserGroupTypeID = 2 Then
                chkClockInRequired.Checked = False
                chkClockInRequired.Enabled = False

                chkIncludinKeyIndicators.Checked = False
                chkIncludinKeyIndicators.Enabled = False

                chkDefault.Checked = False
                chkDefault.Visible = True
            Else
                chkDefault.Visible = False
            End If
        End Set
    End Property

    Private Sub btnDisCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisCard.Click
        Try
            ' Discard does the owner's cancel itself, so it clears FormCancelled to keep
            ' FormClosed from calling CancelClick a second time.
            CType(SalestarOwner, callarel.frmUserGroup).CancelClick()
            CType(SalestarOwner, callarel.frmUserGroup).IsDuplicate = False
            FormCancelled = False
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Only a fully empty name is refused; a name of spaces passes.
        If txtUserGroup.Text = "" Then
            MessageBox.Show("User group name cannot be blank.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' SaveData shows its own errors and returns normally. When the save fails the form stays
        ' open and IsDuplicate is kept.
        SaveFailed = False
        SaveData()
        If SaveFailed Then Exit Sub
        CType(SalestarOwner, callarel.frmUserGroup).IsDuplicate = False
        FormCancelled = False
        Me.Close()
    End Sub

    Private Sub SaveData()
        Try
            Dim dr As DataRow
            If IsNew = True Then
                dr = mds.Tables(0).NewRow
                dr.Item("Name") = txtUserGroup.Text
                dr.Item("Description") = txtDesc.Text
                dr.Item("IsIncludedInKeyInKeyIndicators") = chkIncludinKeyIndicators.Checked
                dr.Item("IsClockInRequired") = chkClockInRequired.Checked
                dr.Item("UserGroupTypeID") = cmbUserGroupType.SelectedValue
                dr.Item("isDefault") = chkDefault.Checked
                mds.Tables(0).Rows.Add(dr)
            Else
                ' An existing row is located by the GroupID selected in the owner's combo. If no
                ' row matches, indexing the empty result throws, and the Catch treats that as a
                ' failed save.
                dr = mds.Tables(0).Select("GroupID = " & CType(SalestarOwner, callarel.frmUserGroup).cmbUserGroup.SelectedValue)(0)
                dr.Item("Name") = txtUserGroup.Text
                dr.Item("Description") = txtDesc.Text
                dr.Item("IsIncludedInKeyInKeyIndicators") = chkIncludinKeyIndicators.Checked
                dr.Item("IsClockInRequired") = chkClockInRequired.Checked
                dr.Item("UserGroupTypeID") = cmbUserGroupType.SelectedValue
                dr.Item("isDefault") = chkDefault.Checked
            End If

            Dim updateDataSet As DataSet
            updateDataSet = New DataSet
            ' Only the added or modified rows of table 0 are copied, so the service receives the
            ' edit rather than the whole table.
            updateDataSet.Merge(mds.Tables(0).GetChanges)
            CType(SalestarOwner, callarel.frmUserGroup).cmbUserGroup.DropDownStyle = ComboBoxStyle.DropDownList
            If Not updateDataSet Is Nothing Then
                Common.oWS.SecurityGroupSave(updateDataSet, cSession.DealerCode)
                MessageBox.Show("User group successfully saved.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Cursor = cSession.BusyMousePointer
                CType(SalestarOwner, callarel.frmUserGroup).ListSecurityGroup()
                CType(SalestarOwner, callarel.frmUserGroup).btnList.Enabled = True
                CType(SalestarOwner, callarel.frmUserGroup).FillLookups(CType(SalestarOwner, callarel.frmUserGroup).cmbUserGroup, CType(SalestarOwner, callarel.frmUserGroup).mds)

                ' The owner's combo shows at most 20 characters of the name, so a 25-character
                ' name selects by its first 20.
                If txtUserGroup.Text.Length > 20 Then
                    CType(SalestarOwner, callarel.frmUserGroup).cmbUserGroup.Text = txtUserGroup.Text.Substring(0, 20)
                Else
                    CType(SalestarOwner, callarel.frmUserGroup).cmbUserGroup.Text = txtUserGroup.Text
                End If
                CType(SalestarOwner, callarel.frmUserGroup).txtDesc.Text = txtDesc.Text
                CType(SalestarOwner, callarel.frmUserGroup).chkIncludinKeyIndicators.Checked = chkIncludinKeyIndicators.Checked
                CType(SalestarOwner, callarel.frmUserGroup).chkClockInRequired.Checked = chkClockInRequired.Checked
                CType(SalestarOwner, callarel.frmUserGroup).chkDefault.Checked = chkDefault.Checked

                ' For a duplicated group, every right row of PreviousGroupID is replayed through
                ' SetSecurityUserGroupRights. blnValueChange is raised on each pass so the owner
                ' records the rights as changed.
                If CType(SalestarOwner, callarel.frmUserGroup).IsDuplicate = True Then
                    Dim groupId As Integer = CType(SalestarOwner, callarel.frmUserGroup).PreviousGroupID
                    Dim drc As DataRow()
                    Dim dr1 As DataRow
                    drc = mds.Tables("tblSecurityGroupRight").Select("GroupID=" & groupId)
                    For Each dr1 In drc
                        CType(SalestarOwner, callarel.frmUserGroup).blnValueChange = True
                        CType(SalestarOwner, callarel.frmUserGroup).SetSecurityUserGroupRights(CInt(dr1.Item("FunctionID")), CInt(dr1.Item("EPOS")), CInt(dr1.Item("WEB")))
                    Next

                    Dim drcView As DataRow()
                    Dim dr1View As DataRow
                    ' Each view row of the source group is re-applied to the owner as visible.
                    drcView = mds.Tables("tblGroupCompanyDepartmentFunction").Select("GroupID = " & groupId)
                    For Each dr1View In drcView
                        CType(SalestarOwner, callarel.frmUserGroup).updateUserGroupView(CInt(dr1View.Item("CompanyDepartmentFunctionID")), ViewRights.IsVisible)
                    Next
                End If
                Me.Cursor = cSession.NormalMousePointer
                ' The owner's List runs last, after its combo text and check boxes have been set
                ' from this form.
                CType(SalestarOwner, callarel.frmUserGroup).List()
            End If
        Catch ex As Exception
            ' Any exception in the steps above lands here, so btnSave keeps the form open even if
            ' the service call already succeeded.
            SaveFailed = True
            ' The row edits are undone, so Save again does not send the new group twice.
            If mds IsNot Nothing Then mds.Tables(0).RejectChanges()
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmUserGroupDetail_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Reached when the form is closed by other means, such as the title bar, while
        ' FormCancelled is still True.
        If FormCancelled = True Then
            CType(SalestarOwner, callarel.frmUserGroup).CancelClick()
            CType(SalestarOwner, callarel.frmUserGroup).IsDuplicate = False
            Me.Close()
        End If
    End Sub

    Private Sub frmUserGroupDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillUserGroupTypes()

        ' The type is selected only after the list is bound, so the value passed in through
        ' UserGroupTypeID can match an entry.
        cmbUserGroupType.SelectedValue = UserGroupTypeID
        If IsNew = True Then
            cmbUserGroupType.Enabled = True
        Else
            ' An existing group's type cannot be changed here, while a new group may pick any
            ' type.
            cmbUserGroupType.Enabled = False
        End If
    End Sub

    Public Sub FillUserGroupTypes()
        Try
            ' The type list is fetched per dealer on every load. If the list is empty, setting
            ' SelectedIndex to 0 throws, and the error is shown instead of a filled combo.
            Dim lookupDS As DataSet = Common.oWS.UserGroupTypeList(cSession.DealerCode)
            With cmbUserGroupType
                .DisplayMember = "UserGroupTypeName"
                .ValueMember = "UserGroupTypeID"
                .DataSource = lookupDS.Tables(0)
                .SelectedIndex = 0
            End With
            lookupDS = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
End Class
