' Serves as the view of ImportFilePresenter. Before showing the dialog, the caller sets
' ImportType, ObjectID, ExistingData or Data, EffectiveDate and ImportFinancialDetails, and the
' presenter reads them when it runs. Browse and Import both call the presenter's OnFind for the
' chosen file. Import then calls OnImport, and its result decides whether the dialog closes with
' OK. The import runs on the UI thread, so TasksList and Progress pump window messages to keep the
' task grid and progress bar painted while it works.
Imports Calritro.View
Imports Calritro.View.Common
Imports Calritro.View.Presenter.Utility
Imports Calritro.View.UtilityView

''' <summary>
''' Imports an Excel file of the kind ImportType names (products, price book commissions, selling
''' price books, B2B connections) through ImportFilePresenter. The caller gives ObjectID, the
''' rows it already holds (ExistingData) or its data set (Data); the presenter reports each step
''' in TasksList, the rows it refused in ValidationErrors, and a successful import closes the
''' dialog with OK so that the caller reloads.
''' </summary>
Public Class frmImportFile
    Implements IImportFileView

    Private mPresenter As ImportFilePresenter
    Private mlstTasks As New List(Of ImportTasks)
    Private meImportType As ImportExportTypes
    Private mExistingData As IList
    Private miObjectID As Integer
    Private mdsData As DataSet
    ''' <summary>
    ''' Defaults to today unless the caller sets another date.
    ''' </summary>
    Private mdtEffectiveDate As Date = Date.Today
    Private mbImportFinancialDetails As Boolean

    Private ReadOnly Property Presenter() As ImportFilePresenter
        Get
            If mPresenter Is Nothing Then mPresenter = New ImportFilePresenter(Me)
            Return mPresenter
        End Get
    End Property

    Public Property Title() As String Implements IImportFileView.Title
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

    Public Property FileName() As String Implements IImportFileView.FileName
        Get
            ' The path is trimmed, so spaces typed around it are ignored.
            Return txtFileName.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtFileName.Text = value
        End Set
    End Property

    ''' <summary>The steps of the import, each shown with its state image.</summary>
    Public Property TasksList() As List(Of ImportTasks) Implements IImportFileView.TasksList
        Get
            Return mlstTasks
        End Get
        Set(ByVal value As List(Of ImportTasks))
            mlstTasks = If(value, New List(Of ImportTasks))
            ' The grid is rebuilt each time the list is set, so showing a step's new state means
            ' setting the whole list again.
            dgvTasks.Rows.Clear()
            For Each oTask As ImportTasks In mlstTasks
                dgvTasks.Rows.Add(oTask.Image, oTask.TaskName)
            Next
            ' DoEvents repaints the grid while the import keeps the UI thread busy. It also lets
            ' clicks through, which is why Import disables its own button.
            Application.DoEvents()
        End Set
    End Property

    Public Property ImportType() As ImportExportTypes Implements IImportFileView.ImportType
        Get
            Return meImportType
        End Get
        Set(ByVal value As ImportExportTypes)
            meImportType = value
        End Set
    End Property

    Public Property Progress() As Integer Implements IImportFileView.Progress
        Get
            Return pbProgress.Value
        End Get
        Set(ByVal value As Integer)
            ' The value is clamped to the bar's range because ProgressBar throws outside it. With
            ' a range of 0 to 100, 120 shows as 100 and -5 as 0.
            pbProgress.Value = Math.Max(pbProgress.Minimum, Math.Min(pbProgress.Maximum, value))
            Application.DoEvents()
        End Set
    End Property

    Public Property ValidationErrors() As String Implements IImportFileView.ValidationErrors
        Get
            Return txtValidationErrors.Text
        End Get
        Set(ByVal value As String)
            txtValidationErrors.Text = value
        End Set
    End Property

    Public Property ExistingData() As IList Implements IImportFileView.ExistingData
        Get
            Return mExistingData
        End Get
        Set(ByVal value As IList)
            mExistingData = value
        End Set
    End Property

    Public Property ObjectID() As Integer Implements IImportFileView.ObjectID
        Get
            Return miObjectID
        End Get
        Set(ByVal value As Integer)
            miObjectID = value
        End Set
    End Property

    Public Property Data() As DataSet Implements IImportFileView.Data
        Get
            Return mdsData
        End Get
        Set(ByVal value As DataSet)
            mdsData = value
        End Set
    End Property

    Public Property EffectiveDate() As Date Implements IImportFileView.EffectiveDate
        Get
            Return mdtEffectiveDate
        End Get
        Set(ByVal value As Date)
            mdtEffectiveDate = value
        End Set
    End Property

    Public Property ImportFinancialDetails() As Boolean Implements IImportFileView.ImportFinancialDetails
        Get
            Return mbImportFinancialDetails
        End Get
        Set(ByVal value As Boolean)
            mbImportFinancialDetails = value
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

    Private Sub frmImportFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Presenter.OnLoad()
        Catch ex As Exception
            ErrorMessage = ex.Message
        End Try
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Try
            Using dlg As New OpenFileDialog
                dlg.Filter = "Excel files (*.xls;*.xlsx)|*.xls;*.xlsx|All files (*.*)|*.*"
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                FileName = dlg.FileName
            End Using
            Presenter.OnFind()
        Catch ex As Exception
            ErrorMessage = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Imports the chosen file. True when the presenter imported it: the dialog then closes with OK.
    ''' </summary>
    Public Function ImportFile() As Boolean
        ' A missing or non-existent path stops here with a message and returns False, before the
        ' presenter is called.
        If FileName = "" OrElse Not IO.File.Exists(FileName) Then
            ValidationMessage = "Please select the file to import."
            Return False
        End If
        ' Errors from an earlier attempt are cleared before the new run.
        txtValidationErrors.Text = ""
        ' OnFind runs again so that a path typed into the box, and not only one picked with
        ' Browse, is read before importing.
        Presenter.OnFind()
        Return Presenter.OnImport()
    End Function

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The button is disabled while importing so that a click let through by DoEvents
            ' cannot start a second import.
            btnImport.Enabled = False
            If ImportFile() Then
                ' OK tells the caller the import succeeded so it can reload. A False result keeps
                ' the dialog open.
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            ErrorMessage = ex.Message
        Finally
            ' The button is re-enabled in Finally so that a failed or refused import can be tried
            ' again.
            btnImport.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Cancel is returned so the caller does not treat this close as a successful import.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
