' Holds one profile being edited: the lists set through IUserProfileView are shown in the profile
' combo, options grid, quick link checklist and users grid. Each user edit records what changed in
' a Selected property before calling the matching presenter method. Control positions double as
' indexes into the lists behind them, so each list and its control must keep the same order.
' mbBinding is set while controls are refilled, so events raised by a refill are not passed on as
' edits. On load the presenter runs first, and OnNew then starts a blank new profile.
Imports Calritro.View
Imports Calritro.View.Common
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Presenter.Utility
Imports Calritro.View.UtilityView

''' <summary>
''' Maintains user profiles through UserProfilePresenter: the profile's name and object type, its
''' option values, its quick links and the users it is given to. Users are added through the user
''' search of the program (frmUserSearch), which hands them back in ProfileUserList.
''' IsNewMode follows the presenter: True while an existing profile is shown (its details load and
''' a save updates it), False for a profile being created (a save adds it).
''' </summary>
Public Class frmUserProfile
    Implements IUserProfileView

    Private mPresenter As UserProfilePresenter
    Private mlstProfile As New List(Of Profile)
    Private mlstProfileDetail As New List(Of ProfileDetail)
    Private mlstProfileQuickLink As New List(Of ProfileQuickLinks)
    Private mlstQuickLink As New List(Of QuickLink)
    Private mlstObjectType As New List(Of ReferenceData)
    Private mlstProfileUser As New List(Of ProfileUser)
    Private miProfileID As Integer
    Private mbIsNewMode As Boolean
    Private miSelectedProfileOptionID As Integer
    Private miSelectedProfileDetailID As Integer
    Private msSelectedProfileOptionValue As String
    Private mbQuickLinkSelectStatus As Boolean
    Private miSelectedQuickLinkID As Integer
    Private miSelectedUserID As Integer
    Private mbBinding As Boolean

    Private ReadOnly Property Presenter() As UserProfilePresenter
        Get
            If mPresenter Is Nothing Then mPresenter = New UserProfilePresenter(Me)
            Return mPresenter
        End Get
    End Property

#Region "IUserProfileView"
    Public Property ProfileList() As List(Of Profile) Implements IUserProfileView.ProfileList
        Get
            Return mlstProfile
        End Get
        Set(ByVal value As List(Of Profile))
            mlstProfile = If(value, New List(Of Profile))
            mbBinding = True
            cmbProfile.Items.Clear()
            For Each oProfile As Profile In mlstProfile
                cmbProfile.Items.Add(oProfile.Name)
            Next
            ' Reselects the profile held in miProfileID. FindIndex gives -1 when no listed profile
            ' has that ID, which leaves the combo with no selection.
            cmbProfile.SelectedIndex = mlstProfile.FindIndex(Function(p) p.ProfileID = miProfileID)
            mbBinding = False
        End Set
    End Property

    Public Property ProfileDetailList() As List(Of ProfileDetail) Implements IUserProfileView.ProfileDetailList
        Get
            Return mlstProfileDetail
        End Get
        Set(ByVal value As List(Of ProfileDetail))
            mlstProfileDetail = If(value, New List(Of ProfileDetail))
            mbBinding = True
            dgvOptions.Rows.Clear()
            For Each oDetail As ProfileDetail In mlstProfileDetail
                ' Each row holds the option ID and its value, in list order.
                ' dgvOptions_CellEndEdit maps an edited row back to the ProfileDetail at the same
                ' index and reads the value from cell 1.
                dgvOptions.Rows.Add(oDetail.ProfileOptionID, oDetail.Value)
            Next
            mbBinding = False
        End Set
    End Property

    Public Property ProfileQuickLinkList() As List(Of ProfileQuickLinks) Implements IUserProfileView.ProfileQuickLinkList
        Get
            Return mlstProfileQuickLink
        End Get
        Set(ByVal value As List(Of ProfileQuickLinks))
            mlstProfileQuickLink = If(value, New List(Of ProfileQuickLinks))
            ' Both this list and QuickLinkList rebuild the checklist from the two current lists,
            ' so they may be set in either order and the checks are right after the second is set.
            ShowQuickLinks()
        End Set
    End Property

    Public Property QuickLinkList() As List(Of QuickLink) Implements IUserProfileView.QuickLinkList
        Get
            Return mlstQuickLink
        End Get
        Set(ByVal value As List(Of QuickLink))
            mlstQuickLink = If(value, New List(Of QuickLink))
            ShowQuickLinks()
        End Set
    End Property

    Public Property ObjectTypeList() As List(Of ReferenceData) Implements IUserProfileView.ObjectTypeList
        Get
            Return mlstObjectType
        End Get
        Set(ByVal value As List(Of ReferenceData))
            mlstObjectType = If(value, New List(Of ReferenceData))
            ' DataSource is cleared before the members are set, so the new list binds with Name
            ' shown and ID as the value.
            cmbObjectType.DataSource = Nothing
            cmbObjectType.DisplayMember = "Name"
            cmbObjectType.ValueMember = "ID"
            cmbObjectType.DataSource = mlstObjectType
        End Set
    End Property

    Public Property ProfileID() As Integer Implements IUserProfileView.ProfileID
        Get
            Return miProfileID
        End Get
        Set(ByVal value As Integer)
            ' The ID is kept even when no listed profile has it. Only a listed profile fills the
            ' combo, name and object type, under mbBinding like the other refills.
            miProfileID = value
            Dim oProfile As Profile = mlstProfile.Find(Function(p) p.ProfileID = value)
            If oProfile IsNot Nothing Then
                mbBinding = True
                cmbProfile.SelectedIndex = mlstProfile.IndexOf(oProfile)
                txtProfileName.Text = oProfile.Name
                ObjectTypeID = oProfile.ObjectTypeID
                mbBinding = False
            End If
        End Set
    End Property

    Public Property IsNewMode() As Boolean Implements IUserProfileView.IsNewMode
        Get
            Return mbIsNewMode
        End Get
        Set(ByVal value As Boolean)
            mbIsNewMode = value
        End Set
    End Property

    Public Property ProfileName() As String Implements IUserProfileView.ProfileName
        Get
            ' Returned trimmed, so a name made only of spaces reads as empty.
            Return txtProfileName.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtProfileName.Text = value
        End Set
    End Property

    Public Property ObjectTypeID() As Integer Implements IUserProfileView.ObjectTypeID
        Get
            ' Reads 0 with no selection; the setter below ignores IDs that are not in the type
            ' list.
            Return If(cmbObjectType.SelectedValue Is Nothing, 0, CInt(cmbObjectType.SelectedValue))
        End Get
        Set(ByVal value As Integer)
            If mlstObjectType.Exists(Function(r) r.ID = value) Then cmbObjectType.SelectedValue = value
        End Set
    End Property

    Public Property SelectedProfileOptionID() As Integer Implements IUserProfileView.SelectedProfileOptionID
        Get
            Return miSelectedProfileOptionID
        End Get
        Set(ByVal value As Integer)
            miSelectedProfileOptionID = value
        End Set
    End Property

    Public Property SelectedProfileDetailID() As Integer Implements IUserProfileView.SelectedProfileDetailID
        Get
            Return miSelectedProfileDetailID
        End Get
        Set(ByVal value As Integer)
            miSelectedProfileDetailID = value
        End Set
    End Property

    Public Property SelectedProfileOptionValue() As String Implements IUserProfileView.SelectedProfileOptionValue
        Get
            Return msSelectedProfileOptionValue
        End Get
        Set(ByVal value As String)
            msSelectedProfileOptionValue = value
        End Set
    End Property

    Public Property QuickLinkSelectStatus() As Boolean Implements IUserProfileView.QuickLinkSelectStatus
        Get
            Return mbQuickLinkSelectStatus
        End Get
        Set(ByVal value As Boolean)
            mbQuickLinkSelectStatus = value
        End Set
    End Property

    Public Property SelectedQuickLinkID() As Integer Implements IUserProfileView.SelectedQuickLinkID
        Get
            Return miSelectedQuickLinkID
        End Get
        Set(ByVal value As Integer)
            miSelectedQuickLinkID = value
        End Set
    End Property

    ''' <summary>The profile's users; the user search sets it to the users it adds.</summary>
    Public Property ProfileUserList() As List(Of ProfileUser) Implements IUserProfileView.ProfileUserList
        Get
            Return mlstProfileUser
        End Get
        Set(ByVal value As List(Of ProfileUser))
            mlstProfileUser = If(value, New List(Of ProfileUser))
            ' Rebuilt from scratch on each set, one row per user with ID and name in list order;
            ' btnRemoveUser_Click relies on that order.
            dgvUsers.Rows.Clear()
            For Each oUser As ProfileUser In mlstProfileUser
                dgvUsers.Rows.Add(oUser.UserID, oUser.Name)
            Next
        End Set
    End Property

    Public Property SelectedUserID() As Integer Implements IUserProfileView.SelectedUserID
        Get
            Return miSelectedUserID
        End Get
        Set(ByVal value As Integer)
            miSelectedUserID = value
        End Set
    End Property

    Public Sub OnSearch() Implements IUserProfileView.OnSearch
        Presenter.OnSearch()
    End Sub

    Public Sub OnNew() Implements IUserProfileView.OnNew
        ' Profile 0 gives the default options; the new profile is then saved as added.
        ProfileID = 0
        ' IsNewMode must be True for the presenter call and False afterwards. Swapping or dropping
        ' either assignment changes whether details load and which way the next save goes.
        IsNewMode = True
        Presenter.OnNew()
        IsNewMode = False
        mbBinding = True
        ' Cleared under mbBinding so the blank entry is not taken as a profile choice.
        cmbProfile.SelectedIndex = -1
        mbBinding = False
        ProfileName = ""
        ObjectTypeID = 0
        ' A new empty list, so no users from the previous profile carry over.
        ProfileUserList = New List(Of ProfileUser)
    End Sub

    Public Sub SelectionChangeCommitted() Implements IUserProfileView.SelectionChangeCommitted
        ' Index -1 means no profile is chosen, so there is nothing to load.
        If cmbProfile.SelectedIndex < 0 Then Exit Sub
        ' ProfileID is set first, so the chosen profile's ID, name and object type are already in
        ' place when the presenter is called. IsNewMode True then makes a save update that
        ' profile.
        ProfileID = mlstProfile(cmbProfile.SelectedIndex).ProfileID
        IsNewMode = True
        Presenter.OnProfileChanged()
    End Sub

    Public WriteOnly Property ErrorMessage() As String Implements IMessages.ErrorMessage
        Set(ByVal value As String)
            MessageBox.Show(mCommon.TranslateText(value, ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property

    Public WriteOnly Property ShowMessage() As String Implements IMessages.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(mCommon.TranslateText(value, ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property

    Public WriteOnly Property ValidationMessage() As String Implements IMessages.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(mCommon.TranslateText(value, ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Set
    End Property

    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements IMessages.Confirm
        ' Unlike the three message properties, Confirm does not pass its text through
        ' TranslateText.
        Return MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function

    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = 1) Implements IBaseView.LoadForm
        StartPosition = CType(iFormStartPosition, FormStartPosition)
        If showDialog Then
            Me.ShowDialog()
        Else
            Me.Show()
        End If
    End Sub
#End Region

    Private Sub ShowQuickLinks()
        mbBinding = True
        chkQuickLinks.Items.Clear()
        ' Every known quick link gets one item, checked when the profile's links include its
        ' QuicklinkID. Item N is mlstQuickLink(N), which chkQuickLinks_ItemCheck relies on.
        For Each oLink As QuickLink In mlstQuickLink
            chkQuickLinks.Items.Add(oLink.QuicklinkName, mlstProfileQuickLink.Exists(Function(q) q.QuicklinkID = oLink.QuicklinkID))
        Next
        mbBinding = False
    End Sub

    Private Sub frmUserProfile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Presenter.OnFormLoad()
            OnNew()
        Catch ex As Exception
            ErrorMessage = ex.Message
        End Try
    End Sub

    Private Sub cmbProfile_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProfile.SelectionChangeCommitted
        Try
            ' WinForms raises SelectionChangeCommitted only when the user changes the selection;
            ' mbBinding is checked as well.
            If Not mbBinding Then SelectionChangeCommitted()
        Catch ex As Exception
            ErrorMessage = ex.Message
        End Try
    End Sub

    Private Sub dgvOptions_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvOptions.CellEndEdit
        Try
            ' Ends of edit during a refill, and rows with no matching ProfileDetail, are ignored.
            If mbBinding OrElse e.RowIndex < 0 OrElse e.RowIndex >= mlstProfileDetail.Count Then Exit Sub
            SelectedProfileDetailID = mlstProfileDetail(e.RowIndex).ProfileDetailID
            SelectedProfileOptionID = mlstProfileDetail(e.RowIndex).ProfileOptionID
            ' A cleared cell holds Nothing, which is passed on as an empty string rather than
            ' failing on ToString.
            SelectedProfileOptionValue = If(dgvOptions.Rows(e.RowIndex).Cells(1).Value, "").ToString()
            Presenter.OnProfileOptionChanged()
        Catch ex As Exception
            ErrorMessage = ex.Message
        End Try
    End Sub

    Private Sub chkQuickLinks_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles chkQuickLinks.ItemCheck
        Try
            If mbBinding OrElse e.Index >= mlstQuickLink.Count Then Exit Sub
            SelectedQuickLinkID = mlstQuickLink(e.Index).QuicklinkID
            ' ItemCheck fires before the check state changes, so the new state comes from
            ' e.NewValue rather than from the control.
            QuickLinkSelectStatus = (e.NewValue = CheckState.Checked)
            Presenter.OnQuickLinkChecked()
        Catch ex As Exception
            ErrorMessage = ex.Message
        End Try
    End Sub

    Private Sub btnAddUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddUser.Click
        Try
            ' The user search belongs to the program that loads this library; it hands the users it
            ' adds back through ProfileUserList, which are joined to those the profile holds.
            Dim tSearch As Type = If(Reflection.Assembly.GetEntryAssembly(), GetType(frmUserProfile).Assembly).GetType("callarel.frmUserSearch")
            If tSearch Is Nothing Then Exit Sub
            Dim lstUsers As List(Of ProfileUser) = mlstProfileUser
            ' The instance is late-bound as Object, so CalritroOwner and the other members it uses
            ' are resolved only at run time.
            Dim frmSearch As Object = Activator.CreateInstance(tSearch)
            frmSearch.CalritroOwner = Me
            frmSearch.StartPosition = FormStartPosition.CenterParent
            frmSearch.ShowDialog(Me)
            ' The original list is kept, so a changed reference shows that the search set
            ' ProfileUserList. Users it set are added unless their UserID is already held; holding
            ' 3 and 5 and getting 5 and 8 gives 3, 5, 8. Reassigning then refreshes the grid.
            If mlstProfileUser IsNot lstUsers Then
                Dim lstAdded As List(Of ProfileUser) = mlstProfileUser
                lstUsers.AddRange(lstAdded.Where(Function(u) Not lstUsers.Exists(Function(x) x.UserID = u.UserID)))
                ProfileUserList = lstUsers
            End If
        Catch ex As Exception
            ErrorMessage = ex.Message
        End Try
    End Sub

    Private Sub btnRemoveUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveUser.Click
        Try
            ' The current row must map to a user in the list; the presenter then saves the removal
            ' of SelectedUserID.
            If dgvUsers.CurrentRow Is Nothing OrElse dgvUsers.CurrentRow.Index >= mlstProfileUser.Count Then Exit Sub
            SelectedUserID = mlstProfileUser(dgvUsers.CurrentRow.Index).UserID
            Presenter.OnUserDeleteSave()
        Catch ex As Exception
            ErrorMessage = ex.Message
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            OnNew()
        Catch ex As Exception
            ErrorMessage = ex.Message
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Ending the edit raises CellEndEdit for a value still being typed, so the presenter
            ' has the last option change before it saves.
            dgvOptions.EndEdit()
            Presenter.OnSave()
        Catch ex As Exception
            ErrorMessage = ex.Message
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
