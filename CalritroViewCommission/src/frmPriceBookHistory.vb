' Shows a read-only grid of activity for one price book, listing who made each change, when, and
' the comment. On load the form fills the price book label, builds three grid columns, and calls
' the presenter's OnFormLoad with a form type chosen from the owning setup form. Data arrives
' through the interface properties. Setting PriceBookHistoryList turns activity records into a
' DataTable, resolving each creator ID to an employee name from EmployeeLookUpList, so that list
' must be set first. Every message box uses the same caption and differs only in buttons and icon.
Imports Calritro.View.Common
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Utility
Imports Calritro.View.PriceBook

Public Class frmPriceBookHistory
    Inherits frmBase
    Implements PriceBook.IPriceBookHistoryView


#Region "Constructor"
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

#Region "Variables"
    ''' <summary>
    ''' Created on first use by the Presenter property, so the form needs no explicit setup step
    ''' before Load.
    ''' </summary>
    Private objPresenter As Presenter.PriceBook.PriceBookHistoryPresenter = Nothing
    Private mPriceBook As Dictionary(Of Integer, String) = Nothing
    ''' <summary>
    ''' Searched by ID for every history row, so it must be assigned before PriceBookHistoryList;
    ''' while it is Nothing the row-building lambda fails.
    ''' </summary>
    Private mEmployeeLookUpList As List(Of ReferenceData) = Nothing
    ''' <summary>
    ''' Replaced on every call to GenerateGridDataSource and holds the table the grid is bound to.
    ''' </summary>
    Private mDS As DataSet = Nothing

#End Region

#Region "Private Methods"
    Private Property Presenter() As Presenter.PriceBook.PriceBookHistoryPresenter
        Get
            ' Passes this form as the view, so the presenter is tied to this instance and later
            ' writes back through its interface members.
            If objPresenter Is Nothing Then objPresenter = New Presenter.PriceBook.PriceBookHistoryPresenter(Me)
            Return objPresenter
        End Get
        Set(ByVal value As Presenter.PriceBook.PriceBookHistoryPresenter)
            objPresenter = value
        End Set
    End Property

    Private Sub CreateGridColumns()

        Try
            ' Clearing first lets this run again without duplicating columns.
            dgvDetails.Columns.Clear()

            ' With auto generation off only the three columns below appear; the table from
            ' GenerateGridDataSource uses the same three names.
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.EnableHeadersVisualStyles = False
            dgvDetails.RowHeadersVisible = False
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.ReadOnly = True
            dgvDetails.AllowUserToResizeRows = False

            With dgvDetails.Columns
                .Add(mCommon.AddDataGridViewColumn("Employee", "Employee", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                .Add(mCommon.AddDataGridViewColumn("Date", "Date", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                .Add(mCommon.AddDataGridViewColumn("Comment", "Comment", 300, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
            End With

            ' Index 1 is the Date column, the second one added. Because the table's Date column is
            ' DateTime, the format applies and shows day, short month name and four-digit year.
            dgvDetails.Columns(1).DefaultCellStyle.Format = "dd MMM yyyy"

            mCommon.GridStyling(dgvDetails)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub Initialize()
        Try
            ' Shows the value of the dictionary's first entry; if PriceBook was not set before
            ' Load the label keeps its designer text.
            If PriceBook IsNot Nothing Then lblPriceBook.Text = PriceBook.Values(0)

            CreateGridColumns()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function GenerateGridDataSource(ByVal lData As List(Of wsPriceBookAPI.PriceBookActivity)) As DataTable
        Try
            ' A new DataSet on each call means earlier rows never carry over into a new binding.
            mDS = New DataSet

            ' A Nothing list skips table creation and ends at the final Return Nothing, which
            ' unbinds the grid.
            If lData IsNot Nothing Then
                mDS.Tables.Add("PriceBookHistory")

                With mDS.Tables("PriceBookHistory").Columns
                    .Add("Employee", GetType(String))
                    .Add("Date", GetType(DateTime))
                    .Add("Comment", GetType(String))
                End With

                lData.ForEach(Sub(x)
                                  Dim dr As DataRow = mDS.Tables("PriceBookHistory").NewRow
                                  ' Linear search on ID; an unmatched creator gives a blank
                                  ' Employee cell rather than an error.
                                  Dim objEmployee As ReferenceData = EmployeeLookUpList.Find(Function(f) f.ID = x.CreatedUserID)
                                  dr("Employee") = If(objEmployee Is Nothing, String.Empty, objEmployee.Name)
                                  dr("Date") = x.CreatedDate
                                  dr("Comment") = x.Comment

                                  mDS.Tables("PriceBookHistory").Rows.Add(dr)
                              End Sub)

                ' Marks all added rows as Unchanged, so the table holds no pending edits.
                mDS.AcceptChanges()
                ' The grid binds through the table's DefaultView, so rows appear in ascending date
                ' order, oldest first.
                mDS.Tables("PriceBookHistory").DefaultView.Sort = "Date"

                Return mDS.Tables("PriceBookHistory")
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return Nothing
    End Function

#End Region

#Region "Form Events"
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmPriceBookCommission_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = BusyMousePointer
            Initialize()

            ' Only these two owner types trigger loading; any other owner leaves the grid with
            ' columns but no rows.
            If TypeOf CalritroOwner Is frmPriceBookSetUp Then
                Presenter.OnFormLoad(PriceBookFormType.PriceBookSetup)
            ElseIf TypeOf CalritroOwner Is frmSellingPriceBookSetup Then
                Presenter.OnFormLoad(PriceBookFormType.SellingPriceBookSetup)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs even after an error, so the busy cursor never stays on.
            Me.Cursor = NormalMousePointer
        End Try
    End Sub
#End Region

#Region "Interface IPriceBookHistory"

    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = 1) Implements IBaseView.LoadForm
        ' The integer is cast to FormStartPosition; the default 1 is CenterScreen.
        Me.StartPosition = iFormStartPosition

        If showDialog Then
            ' Blocks until the form closes; Show returns at once.
            Me.ShowDialog()
        Else
            Me.Show()
        End If

    End Sub

    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements IMessages.Confirm
        ' True only when the user picks Yes; closing the box counts as No.
        Return (MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes)
    End Function

    Public WriteOnly Property ErrorMessage() As String Implements IMessages.ErrorMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property

    Public WriteOnly Property ShowMessage() As String Implements IMessages.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property

    Public WriteOnly Property ValidationMessage() As String Implements IMessages.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Set
    End Property

    Public Property PriceBook() As Dictionary(Of Integer, String) Implements PriceBook.IPriceBookHistoryView.PriceBook
        Get
            Return mPriceBook
        End Get
        Set(ByVal value As Dictionary(Of Integer, String))
            mPriceBook = value
        End Set
    End Property

    Public Property PriceBookID() As Integer Implements PriceBook.IPriceBookHistoryView.PriceBookID
        Get
            ' Derived from the first key of PriceBook, so PriceBook must be set before this is
            ' read; values passed to the setter are not stored.
            Return PriceBook.Keys(0)
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property EmployeeLookUpList() As System.Collections.Generic.List(Of wsUtilityAPI.ReferenceData) Implements PriceBook.IPriceBookHistoryView.EmployeeLookUpList
        Get
            Return mEmployeeLookUpList
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of wsUtilityAPI.ReferenceData))
            mEmployeeLookUpList = value
        End Set
    End Property

    Public Property PriceBookHistoryList() As System.Collections.Generic.List(Of wsPriceBookAPI.PriceBookActivity) Implements PriceBook.IPriceBookHistoryView.PriceBookHistoryList
        Get
            Return Nothing
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of wsPriceBookAPI.PriceBookActivity))
            ' Each assignment rebuilds the table and rebinds the grid; assigning Nothing clears
            ' the grid.
            dgvDetails.DataSource = GenerateGridDataSource(value)
        End Set
    End Property

#End Region
End Class
