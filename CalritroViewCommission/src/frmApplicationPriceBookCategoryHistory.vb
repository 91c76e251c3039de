' Shows a read-only grid of a single application's price book category history, newest effective
' date first, and acts as the view its presenter drives through
' IApplicationPriceBookCategoryHistoryView. On load the form builds the grid columns and then
' hands control to the presenter's OnFormLoad. Data arrives through the list properties:
' PriceBookCategoryList supplies ID-to-name lookup data, and setting
' ApplicationPriceBookCategoryList rebuilds and rebinds the grid. Names are resolved while the
' grid rows are built, so the lookup list must already be set when the history list is assigned.
' Messages and confirmations from the presenter are shown as modal message boxes.
Imports Calritro.View.Common
Imports Calritro.View.PriceBook
Imports Calritro.View.Presenter.PriceBook

Public Class frmApplicationPriceBookCategoryHistory
    Inherits Common.frmBase
    Implements IApplicationPriceBookCategoryHistoryView

    ''' <summary>
    ''' Backing store for ApplicationID; nothing in this form reads it apart from that property.
    ''' </summary>
    Private mSelectedApplicationID As Integer

    Private objPresenter As ApplicationPriceBookCategoryHistoryPresenter = Nothing
    ''' <summary>
    ''' The presenter is created on first read with this form as its view, so every later call goes
    ''' to that same instance until the setter replaces it.
    ''' </summary>
    Private Property Presenter() As ApplicationPriceBookCategoryHistoryPresenter
        Get
            If objPresenter Is Nothing Then
                objPresenter = New ApplicationPriceBookCategoryHistoryPresenter(Me)
            End If
            Return objPresenter
        End Get
        Set(ByVal value As ApplicationPriceBookCategoryHistoryPresenter)
            objPresenter = value
        End Set
    End Property
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Holds the last history list given to ApplicationPriceBookCategoryList; the grid itself is
    ''' bound to a table built from it, not to the list.
    ''' </summary>
    Private ApplicationPriceBookCategories As List(Of wsPriceBookAPI.ApplicationPriceBookCategory) = Nothing
    ''' <summary>
    ''' Lookup data used by GenerateGridDataSource to turn a category ID into its display name.
    ''' </summary>
    Private PriceBookCategories As List(Of wsUtilityAPI.ReferenceData) = Nothing
    ''' <summary>
    ''' Clears the columns before adding them, so repeated calls from Load and from the list setter
    ''' rebuild the grid rather than add duplicate columns.
    ''' </summary>
    Private Sub CreateGridColumns()
        Try
            With dgvHistory
                .Columns.Clear()
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .ReadOnly = True
                .AllowUserToResizeRows = False
                With .Columns
                    .Add(AddDataGridViewColumn("Effective Date", "EffectiveDate", 180, , True))
                    .Add(AddDataGridViewColumn("Application Price Book Category", "PriceBookCategoryName", 275, , True))
                    ' The category ID is carried as a zero-width column so the row keeps its ID
                    ' without taking visible space.
                    .Add(AddDataGridViewColumn("PriceBookCategoryID", "PriceBookCategoryID", 0, , True, mCommon.GridColumnType.PlainText, , , , , , DataGridViewColumnSortMode.Automatic, 0, , , , False))
                End With
                .Columns(0).DefaultCellStyle.Format = "dd MMM yyyy"
                mCommon.GridStyling(dgvHistory)
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Builds a three-column table from the history list, keeping only entries with a category ID
    ''' above zero. For example, entries with IDs 3, 0 and 5 give two rows.
    ''' </summary>
    Public Function GenerateGridDataSource(ByVal lData As List(Of wsPriceBookAPI.ApplicationPriceBookCategory)) As DataTable
        Try
            Dim objData As New DataSet
            objData.Tables.Add("ApplicationPriceBookCategory")
            With objData.Tables("ApplicationPriceBookCategory").Columns
                .Add("EffectiveDate", GetType(DateTime))
                .Add("PriceBookCategoryName", GetType(String))
                .Add("PriceBookCategoryID", GetType(Integer))
            End With
            If Not lData Is Nothing Then
                Dim objDataRow As DataRow
                For Each PriceBookCategory In lData
                    'Do not add row if not eligible
                    If PriceBookCategory.PriceBookCategoryID > 0 Then
                        objDataRow = objData.Tables("ApplicationPriceBookCategory").NewRow
                        objDataRow("PriceBookCategoryID") = PriceBookCategory.PriceBookCategoryID
                        ' Choosing the name: if the lookup list is Nothing, the row shows the
                        ' translated "N/A". If the list exists but has no matching ID, the name
                        ' cell is left as DBNull and shows blank.
                        If Not Me.PriceBookCategoryList Is Nothing AndAlso PriceBookCategory.PriceBookCategoryID > 0 Then
                            Dim objPriceBookCategory As wsUtilityAPI.ReferenceData = PriceBookCategoryList.Find(Function(x) x.ID = PriceBookCategory.PriceBookCategoryID)
                            If Not objPriceBookCategory Is Nothing Then
                                objDataRow("PriceBookCategoryName") = objPriceBookCategory.Name
                            End If
                        Else
                            objDataRow("PriceBookCategoryName") = mCommon.TranslateText("N/A")
                        End If
                        objDataRow("EffectiveDate") = PriceBookCategory.EffectiveDate
                        objData.Tables("ApplicationPriceBookCategory").Rows.Add(objDataRow)
                    End If
                Next
                ' Marks the new rows as unchanged, so the table starts with no pending edits.
                objData.AcceptChanges()
                ' A grid bound to a DataTable displays its DefaultView, so this sort makes the
                ' newest effective date appear first.
                objData.Tables("ApplicationPriceBookCategory").DefaultView.Sort = "EffectiveDate desc"
                dgvHistory.Columns("EffectiveDate").DefaultCellStyle.Format = "dd MMM yyyy"
                Return objData.Tables("ApplicationPriceBookCategory")
            End If
            ' A Nothing list returns Nothing, which leaves the grid with its columns but no rows.
            Return Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Columns are created before the presenter runs, so the grid is ready for any data it sets.
    ''' Errors are shown rather than rethrown, and the Finally block restores the cursor even on
    ''' failure.
    ''' </summary>
    Private Sub frmDealerPriceBookCategoryHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = cSession.BusyMousePointer
            CreateGridColumns()
            Me.Presenter.OnFormLoad()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' The start position is set before showing. ShowDialog blocks until the form closes, while
    ''' Show returns at once.
    ''' </summary>
    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = 1) Implements IApplicationPriceBookCategoryHistoryView.LoadForm
        Try
            Me.StartPosition = iFormStartPosition
            If showDialog Then
                Me.ShowDialog()
            Else
                Me.Show()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements IApplicationPriceBookCategoryHistoryView.Confirm
        Try
            ' Returns True only when the user clicks Yes. Closing the box any other way counts as
            ' No.
            Return MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Write-only: assigning a value shows it at once as an error box. ShowMessage and
    ''' ValidationMessage do the same with the information and exclamation icons.
    ''' </summary>
    Public WriteOnly Property ErrorMessage() As String Implements IApplicationPriceBookCategoryHistoryView.ErrorMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property

    Public WriteOnly Property ShowMessage() As String Implements IApplicationPriceBookCategoryHistoryView.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property
    Public WriteOnly Property ValidationMessage() As String Implements IApplicationPriceBookCategoryHistoryView.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Set
    End Property

    Public Property ApplicationID() As Integer Implements IApplicationPriceBookCategoryHistoryView.ApplicationID
        Get
            Return mSelectedApplicationID
        End Get
        Set(ByVal value As Integer)
            mSelectedApplicationID = value
        End Set
    End Property

    Public Property ApplicationPriceBookCategoryList() As System.Collections.Generic.List(Of Common.wsPriceBookAPI.ApplicationPriceBookCategory) Implements IApplicationPriceBookCategoryHistoryView.ApplicationPriceBookCategoryList
        Get
            Return ApplicationPriceBookCategories
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsPriceBookAPI.ApplicationPriceBookCategory))
            ' The list is stored first, then the columns are rebuilt and the grid is rebound, so
            ' each assignment replaces the whole grid content.
            ApplicationPriceBookCategories = value
            Me.CreateGridColumns()
            dgvHistory.DataSource = GenerateGridDataSource(value)
        End Set
    End Property

    ''' <summary>
    ''' Setting this does not refresh the grid; names only change the next time
    ''' ApplicationPriceBookCategoryList is assigned.
    ''' </summary>
    Public Property PriceBookCategoryList() As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData) Implements IApplicationPriceBookCategoryHistoryView.PriceBookCategoryList
        Get
            Return PriceBookCategories
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData))
            PriceBookCategories = value
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes the label text directly, so the value is whatever the label currently
    ''' shows.
    ''' </summary>
    Public Property ApplicationName() As String
        Get
            Return lblApplication.Text
        End Get
        Set(ByVal value As String)
            lblApplication.Text = value
        End Set
    End Property

End Class
