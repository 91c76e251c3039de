' Works as the view of ImportExportTemplatePresenter. The form gathers the chosen row and the file
' paths, and the presenter does the reading, writing and saving. The grid is filled by hand from
' the template list, row for row, so a row's index is the index of its template in the list.
' Upload and download each set their path property first and then call the presenter, which reads
' that path back.
Imports Calritro.View
Imports Calritro.View.Common
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Presenter.Utility
Imports Calritro.View.UtilityView

''' <summary>
''' Lists the Excel templates of the import and export screens and lets the user upload a new
''' template file for the selected one, download it, and save the uploads, through
''' ImportExportTemplatePresenter.
''' </summary>
Public Class frmImportExportTemplates
    Implements IImportExportTemplatesView

    Private mPresenter As ImportExportTemplatePresenter
    Private mlstTemplates As New List(Of ImportExportTemplates)
    ''' <summary>
    ''' Paths picked in the file dialogs; the presenter reads them through UploadedFileName and
    ''' DownloadFileName.
    ''' </summary>
    Private msUploadedFileName As String = ""
    Private msDownloadFileName As String = ""

    Private ReadOnly Property Presenter() As ImportExportTemplatePresenter
        Get
            If mPresenter Is Nothing Then mPresenter = New ImportExportTemplatePresenter(Me)
            Return mPresenter
        End Get
    End Property

    Public Property ImportExportTemplatesList() As List(Of ImportExportTemplates) Implements IImportExportTemplatesView.ImportExportTemplatesList
        Get
            Return mlstTemplates
        End Get
        Set(ByVal value As List(Of ImportExportTemplates))
            mlstTemplates = If(value, New List(Of ImportExportTemplates))
            ' Rows are rebuilt in list order, which SelectedImportExportTemplate relies on to map
            ' a row index back to its template.
            dgvTemplates.Rows.Clear()
            For Each oTemplate As ImportExportTemplates In mlstTemplates
                ' The status column reads Uploaded when the template holds file content and is
                ' blank otherwise.
                dgvTemplates.Rows.Add(oTemplate.TemplateName, If(oTemplate.Template Is Nothing, "", "Uploaded"))
            Next
        End Set
    End Property

    Public Property SelectedImportExportTemplate() As ImportExportTemplates Implements IImportExportTemplatesView.SelectedImportExportTemplate
        Get
            ' Returns Nothing when no row is current or when the current row has no template
            ' behind it.
            If dgvTemplates.CurrentRow Is Nothing OrElse dgvTemplates.CurrentRow.Index >= mlstTemplates.Count Then Return Nothing
            Return mlstTemplates(dgvTemplates.CurrentRow.Index)
        End Get
        Set(ByVal value As ImportExportTemplates)
            Dim iIndex As Integer = mlstTemplates.IndexOf(value)
            ' A template that is not in the list is ignored. Otherwise its row's first cell
            ' becomes current, which also selects that row.
            If iIndex >= 0 Then dgvTemplates.CurrentCell = dgvTemplates.Rows(iIndex).Cells(0)
        End Set
    End Property

    Public Property UploadedFileName() As String Implements IImportExportTemplatesView.UploadedFileName
        Get
            Return msUploadedFileName
        End Get
        Set(ByVal value As String)
            msUploadedFileName = value
        End Set
    End Property

    Public Property DownloadFileName() As String Implements IImportExportTemplatesView.DownloadFileName
        Get
            Return msDownloadFileName
        End Get
        Set(ByVal value As String)
            msDownloadFileName = value
        End Set
    End Property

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
            ' Here all three message kinds go through TranslateText.
            MessageBox.Show(mCommon.TranslateText(value, ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Set
    End Property

    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements IMessages.Confirm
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

    Private Sub frmImportExportTemplates_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Presenter.OnLoadForm()
        Catch ex As Exception
            ErrorMessage = ex.Message
        End Try
    End Sub

    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        Try
            ' Without a selected template there is nothing to upload to, so the click does
            ' nothing.
            If SelectedImportExportTemplate Is Nothing Then Exit Sub
            Using dlg As New OpenFileDialog
                dlg.Filter = "Excel files (*.xls;*.xlsx)|*.xls;*.xlsx|All files (*.*)|*.*"
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                ' Cancelling the dialog leaves the upload path unchanged and the presenter is not
                ' called.
                UploadedFileName = dlg.FileName
            End Using
            Presenter.OnUpload()
            ' After the presenter runs, only the status cell is updated, and only if the selected
            ' template now holds content; the grid is not rebuilt.
            If SelectedImportExportTemplate.Template IsNot Nothing Then dgvTemplates.CurrentRow.Cells(1).Value = "Uploaded"
        Catch ex As Exception
            ErrorMessage = ex.Message
        End Try
    End Sub

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Try
            If SelectedImportExportTemplate Is Nothing Then Exit Sub
            Using dlg As New SaveFileDialog
                dlg.Filter = "Excel files (*.xlsx)|*.xlsx|All files (*.*)|*.*"
                ' The template's name is suggested as the file name.
                dlg.FileName = SelectedImportExportTemplate.TemplateName
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                DownloadFileName = dlg.FileName
            End Using
            ' The presenter reads the DownloadFileName set just above.
            Presenter.OnDownload()
        Catch ex As Exception
            ErrorMessage = ex.Message
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Saving is left entirely to the presenter. The wait cursor is restored even when it
            ' throws.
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
