' Acts as the view that QuickLinkSetupPresenter reads and fills through IQuickLinkSetupView. The
' presenter is created on first use, and the form hands it the load, each type change, icon choice
' and save. The grid is bound straight to the QuickLink objects in mlstQuickLink, so cell edits,
' added rows and chosen icons change those objects in place, and that same list is what the view
' exposes at save time. mbBinding is raised while the type combo is rebound, so the rebinding does
' not count as a user's type choice.
Imports Calritro.View
Imports Calritro.View.Common
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Presenter.Utility
Imports Calritro.View.UtilityView

''' <summary>
''' Sets up the quick links of a quick link type (their names, shortcut keys, function keys and
''' icons) through QuickLinkSetupPresenter, which refuses the system shortcuts, repeated names and
''' keys, and keys already used by the other type.
''' </summary>
Public Class frmQuickLinkSetup
    Implements IQuickLinkSetupView

    Private mPresenter As QuickLinkSetupPresenter
    Private mlstTypeParameter As New List(Of QuickLinkTypeParameter)
    Private mlstType As New List(Of ReferenceData)
    Private mlstQuickLink As List(Of QuickLink)
    Private msHiddenErrorMessage As String = ""
    Private mbBinding As Boolean

    Private ReadOnly Property Presenter() As QuickLinkSetupPresenter
        Get
            If mPresenter Is Nothing Then mPresenter = New QuickLinkSetupPresenter(Me)
            Return mPresenter
        End Get
    End Property

    Public Property QuickLinkTypeParameterList() As List(Of QuickLinkTypeParameter) Implements IQuickLinkSetupView.QuickLinkTypeParameterList
        Get
            Return mlstTypeParameter
        End Get
        Set(ByVal value As List(Of QuickLinkTypeParameter))
            mlstTypeParameter = If(value, New List(Of QuickLinkTypeParameter))
        End Set
    End Property

    Public Property QuickLinkTypeList() As List(Of ReferenceData) Implements IQuickLinkSetupView.QuickLinkTypeList
        Get
            Return mlstType
        End Get
        Set(ByVal value As List(Of ReferenceData))
            ' The current type is read before the combo is rebound, because clearing DataSource
            ' drops the selection. It is put back only if the new list still has that ID.
            Dim iType As Integer = QuickLinkType
            mlstType = If(value, New List(Of ReferenceData))
            mbBinding = True
            cmbQuickLinkType.DataSource = Nothing
            cmbQuickLinkType.DisplayMember = "Name"
            cmbQuickLinkType.ValueMember = "ID"
            cmbQuickLinkType.DataSource = mlstType
            If mlstType.Exists(Function(r) r.ID = iType) Then cmbQuickLinkType.SelectedValue = iType
            mbBinding = False
        End Set
    End Property

    ''' <summary>The quick links of the chosen type, edited in the grid; Nothing with no type chosen.</summary>
    Public Property QuickLinkList() As List(Of QuickLink) Implements IQuickLinkSetupView.QuickLinkList
        Get
            Return mlstQuickLink
        End Get
        Set(ByVal value As List(Of QuickLink))
            mlstQuickLink = value
            dgvQuickLinks.DataSource = Nothing
            ' A new BindingSource is made on every set, so reassigning the same list (as
            ' btnAdd_Click does) is what makes the grid show rows added to it. Nothing leaves the
            ' grid empty.
            If mlstQuickLink IsNot Nothing Then dgvQuickLinks.DataSource = New BindingSource With {.DataSource = mlstQuickLink}
        End Set
    End Property

    Public Property QuickLinkType() As Integer Implements IQuickLinkSetupView.QuickLinkType
        Get
            ' Gives 0 when nothing is selected, which btnAdd_Click treats as no type chosen.
            Return If(cmbQuickLinkType.SelectedValue Is Nothing, 0, CInt(cmbQuickLinkType.SelectedValue))
        End Get
        Set(ByVal value As Integer)
            ' IDs not in the type list are ignored, leaving the selection as it was.
            If mlstType.Exists(Function(r) r.ID = value) Then cmbQuickLinkType.SelectedValue = value
        End Set
    End Property

    Public Property hiddenErrorMessage() As String Implements IQuickLinkSetupView.hiddenErrorMessage
        Get
            Return msHiddenErrorMessage
        End Get
        Set(ByVal value As String)
            msHiddenErrorMessage = If(value, "")
        End Set
    End Property

    Public WriteOnly Property ErrorMessage() As String Implements IMessages.ErrorMessage
        Set(ByVal value As String)
            ' Error, information and validation messages pass through mCommon.TranslateText before
            ' being shown; Confirm shows its text untranslated.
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
        Return MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function

    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = 1) Implements IBaseView.LoadForm
        ' The integer is cast to the FormStartPosition enum, so the default 1 is CenterScreen and
        ' 4 would be CenterParent.
        StartPosition = CType(iFormStartPosition, FormStartPosition)
        If showDialog Then
            Me.ShowDialog()
        Else
            Me.Show()
        End If
    End Sub

    Private Sub frmQuickLinkSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Turned off before the presenter supplies any data, so binding uses only the
            ' designer's grid columns instead of adding one per QuickLink property.
            dgvQuickLinks.AutoGenerateColumns = False
            Presenter.OnFormLoad()
        Catch ex As Exception
            ErrorMessage = ex.Message
        End Try
    End Sub

    Private Sub cmbQuickLinkType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbQuickLinkType.SelectedIndexChanged
        If mbBinding Then Exit Sub
        Try
            Presenter.OnQuickLinkTypeSelect()
        Catch ex As Exception
            ErrorMessage = ex.Message
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' A link is added only when a list is loaded and a real type is chosen. The new link
        ' carries that type's ID, and its other fields start at their defaults.
        If mlstQuickLink Is Nothing OrElse QuickLinkType = 0 Then Exit Sub
        mlstQuickLink.Add(New QuickLink With {.QuicklinkTypeID = QuickLinkType})
        QuickLinkList = mlstQuickLink
    End Sub

    Private Sub btnIcon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIcon.Click
        Try
            If dgvQuickLinks.CurrentRow Is Nothing OrElse mlstQuickLink Is Nothing Then Exit Sub
            Using dlg As New OpenFileDialog
                dlg.Filter = "Images (*.png;*.jpg;*.gif;*.bmp;*.ico)|*.png;*.jpg;*.gif;*.bmp;*.ico"
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                If Presenter.OnPictureValidate(New IO.FileInfo(dlg.FileName)) Then
                    ' The grid row index is used as the list index, which holds because the grid
                    ' is bound to this list in order. The file's bytes are stored only if the
                    ' presenter accepts the file.
                    mlstQuickLink(dgvQuickLinks.CurrentRow.Index).QuicklinkIcon = IO.File.ReadAllBytes(dlg.FileName)
                End If
            End Using
        Catch ex As Exception
            ErrorMessage = ex.Message
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Commits a cell still being edited, so the presenter saves the typed value rather
            ' than the last committed one.
            dgvQuickLinks.EndEdit()
            Presenter.OnSave()
        Catch ex As Exception
            ErrorMessage = ex.Message
        Finally
            ' Finally restores the cursor whether the save succeeds or throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
