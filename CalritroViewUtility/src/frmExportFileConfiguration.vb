' Acts as the view of ExportFileConfigurationPresenter. The presenter reads and sets the form's
' state through the interface properties and reports back through the message members. The form
' itself only forwards Load and Save. A list passed in as Nothing is stored as an empty list, so
' the presenter can read any list without a null check. The column list is bound to the grid
' through a BindingSource, so grid edits change the ExportFileColumn objects the presenter later
' saves.
Imports Calritro.View
Imports Calritro.View.Common
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Presenter.Utility
Imports Calritro.View.UtilityView

''' <summary>
''' Sets the columns of an export file (their order) through ExportFileConfigurationPresenter,
''' which refuses a save while two columns share an order number.
''' </summary>
Public Class frmExportFileConfiguration
    Implements IExportFileConfigurationView

    Private mPresenter As ExportFileConfigurationPresenter
    Private mlstColumn As New List(Of ExportFileColumn)
    Private mlstFileType As New List(Of ExportFileType)
    Private mlstFileTypeReference As New List(Of ReferenceData)
    Private moFileType As ExportFileType
    Private miExportFileTypeID As Integer

    Private ReadOnly Property Presenter() As ExportFileConfigurationPresenter
        Get
            ' The presenter is created on first use, with this form as its view.
            If mPresenter Is Nothing Then mPresenter = New ExportFileConfigurationPresenter(Me)
            Return mPresenter
        End Get
    End Property

    Public Property SelectedExportFileTypeID() As Integer Implements IExportFileConfigurationView.SelectedExportFileTypeID
        Get
            ' Returns 0 when no file type is selected.
            Return If(cmbExportFileType.SelectedValue Is Nothing, 0, CInt(cmbExportFileType.SelectedValue))
        End Get
        Set(ByVal value As Integer)
            ' An ID that is not in the reference list is ignored, and the current selection stays
            ' as it is.
            If mlstFileTypeReference.Exists(Function(r) r.ID = value) Then cmbExportFileType.SelectedValue = value
        End Set
    End Property

    Public Property ExportFileTypeID() As Integer Implements IExportFileConfigurationView.ExportFileTypeID
        Get
            Return miExportFileTypeID
        End Get
        Set(ByVal value As Integer)
            miExportFileTypeID = value
        End Set
    End Property

    Public Property ExportFileType() As ExportFileType Implements IExportFileConfigurationView.ExportFileType
        Get
            Return moFileType
        End Get
        Set(ByVal value As ExportFileType)
            moFileType = value
        End Set
    End Property

    ''' <summary>The columns of the file, shown in the grid, where their order is edited.</summary>
    Public Property ExportFileColumnList() As List(Of ExportFileColumn) Implements IExportFileConfigurationView.ExportFileColumnList
        Get
            Return mlstColumn
        End Get
        Set(ByVal value As List(Of ExportFileColumn))
            mlstColumn = If(value, New List(Of ExportFileColumn))
            ' The data source is cleared first so the grid drops the previous list's columns and
            ' rows before the new list is bound.
            dgvColumns.DataSource = Nothing
            dgvColumns.DataSource = New BindingSource With {.DataSource = mlstColumn}
        End Set
    End Property

    Public Property ExportFileTypeList() As List(Of ExportFileType) Implements IExportFileConfigurationView.ExportFileTypeList
        Get
            Return mlstFileType
        End Get
        Set(ByVal value As List(Of ExportFileType))
            mlstFileType = If(value, New List(Of ExportFileType))
        End Set
    End Property

    Public Property ExportFileTypeReferenceList() As List(Of ReferenceData) Implements IExportFileConfigurationView.ExportFileTypeReferenceList
        Get
            Return mlstFileTypeReference
        End Get
        Set(ByVal value As List(Of ReferenceData))
            mlstFileTypeReference = If(value, New List(Of ReferenceData))
            ' The data source is cleared before the display and value members change. The list is
            ' then bound so each entry shows Name and yields ID.
            cmbExportFileType.DataSource = Nothing
            cmbExportFileType.DisplayMember = "Name"
            cmbExportFileType.ValueMember = "ID"
            cmbExportFileType.DataSource = mlstFileTypeReference
        End Set
    End Property

    Public WriteOnly Property ErrorMessage() As String Implements IMessages.ErrorMessage
        Set(ByVal value As String)
            ' Error and information texts go through TranslateText. Validation texts below are
            ' shown as given.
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
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Set
    End Property

    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements IMessages.Confirm
        Return MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function

    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = 1) Implements IBaseView.LoadForm
        ' The integer is cast to FormStartPosition and has to be set before the form is shown. The
        ' default of 1 is CenterScreen.
        StartPosition = CType(iFormStartPosition, FormStartPosition)
        If showDialog Then
            Me.ShowDialog()
        Else
            Me.Show()
        End If
    End Sub

    Private Sub frmExportFileConfiguration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The presenter first binds the file types and their columns; the file type list is
            ' then set from BindFileType.
            Presenter.BindExportFileTypesWithColumns()
            ExportFileTypeList = Presenter.BindFileType()
        Catch ex As Exception
            ErrorMessage = ex.Message
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Commits the cell being edited so the presenter sees its value in the bound column
            ' list.
            dgvColumns.EndEdit()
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
