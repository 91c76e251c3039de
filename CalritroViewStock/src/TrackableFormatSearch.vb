' Shows trackable formats in a single-selection grid and hands loading, new-item and select
' actions to a presenter that is created lazily with this form as its view. On Load the grid
' columns are built first and then the presenter is asked to load, so any list it assigns through
' TrackableFormatList binds to the columns already defined. SelectedTrackable and
' TrackableFormatList both read straight from the grid, so they reflect its current binding and
' selection.
Imports Calritro.View.Presenter
Imports AllCom = Calritro.View.Common
Imports Calritro.View.Presenter.Stock
Public Class TrackableFormatSearch
    Implements StockView.ITrackableFormatSearchView

    ' ''/// <summary>
    ' ''/// Bind local backing variable from main interface with Presenter object.
    ' ''/// </summary>
    ' ''/// <value>var of Presenter.</value>
    Private lpresenter As TrackableFormatSearchPresenter = Nothing
    ''' <summary>
    ''' The first read creates the presenter with this form as its view, so every event handler
    ''' shares one instance unless the setter replaces it.
    ''' </summary>
    Private Property Presenter() As TrackableFormatSearchPresenter
        Get
            If lpresenter Is Nothing Then
                lpresenter = New TrackableFormatSearchPresenter(Me)
            End If
            Return lpresenter
        End Get
        Set(ByVal Value As TrackableFormatSearchPresenter)
            lpresenter = Value
        End Set
    End Property

    Public Property TrackableFormatList() As List(Of AllCom.wsStockAPI.TrackableFormats) Implements StockView.ITrackableFormatSearchView.TrackableFormatList
        Get
            ' Returns whatever object is bound to the grid, which is Nothing before any list has
            ' been assigned.
            Return Me.grvTrackables.DataSource
        End Get
        Set(ByVal Value As List(Of AllCom.wsStockAPI.TrackableFormats))
            Me.grvTrackables.DataSource = Value
        End Set
    End Property

    Public ReadOnly Property SelectedTrackable() As AllCom.wsStockAPI.TrackableFormats Implements StockView.ITrackableFormatSearchView.SelectedTrackable
        Get
            ' With MultiSelect off and FullRowSelect on, at most one row is selected; if none is,
            ' indexing SelectedRows(0) raises an exception.
            Return Me.grvTrackables.SelectedRows(0).DataBoundItem
        End Get
    End Property

    ''' <summary>
    ''' Creates the dynamic columns for the custgrid.
    ''' Column creation must take place in the form because for some reason only the form can set the DataGridViewColumn.Width property in VS 2005
    ''' </summary>
    Private Sub CreateGridColumns()
        Try
            ' Clearing first keeps repeated calls from stacking duplicate columns, and turning off
            ' AutoGenerateColumns stops the bound list from adding columns beyond those added
            ' here.
            grvTrackables.Columns.Clear()
            grvTrackables.AllowUserToAddRows = False
            grvTrackables.AutoGenerateColumns = False
            grvTrackables.EnableHeadersVisualStyles = False
            grvTrackables.RowHeadersVisible = False
            grvTrackables.MultiSelect = False
            grvTrackables.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            grvTrackables.DefaultCellStyle.WrapMode = DataGridViewTriState.True


            With grvTrackables.Columns
                ' Widths are percentages of the grid's current width minus 25; for an 800-pixel
                ' grid, Name gets 800*50/100-25 = 375, the 25% columns get 175 and the 10% columns
                ' get 55. ObjectID is given width 0.
                .Add(AllCom.mCommon.AddDataGridViewColumn("ObjectID", "ObjectID", 0, DataGridViewContentAlignment.NotSet, True, AllCom.mCommon.GridColumnType.gcNumeric))
                .Add(AllCom.mCommon.AddDataGridViewColumn("Name", "Name", grvTrackables.Width * 50 / 100 - 25, DataGridViewContentAlignment.MiddleLeft, True, AllCom.mCommon.GridColumnType.gcText))
                .Add(AllCom.mCommon.AddDataGridViewColumn("Trackable Format Type", "TrackableFormatType", grvTrackables.Width * 25 / 100 - 25, DataGridViewContentAlignment.MiddleLeft, True, AllCom.mCommon.GridColumnType.gcText))
                .Add(AllCom.mCommon.AddDataGridViewColumn("Data Type", "DataTypeName", grvTrackables.Width * 25 / 100 - 25, DataGridViewContentAlignment.MiddleLeft, True, AllCom.mCommon.GridColumnType.gcText))
                .Add(AllCom.mCommon.AddDataGridViewColumn("Description", "Description", grvTrackables.Width * 50 / 100 - 25, DataGridViewContentAlignment.MiddleLeft, True, AllCom.mCommon.GridColumnType.gcText))
                .Add(AllCom.mCommon.AddDataGridViewColumn("Min Length", "MinLength", grvTrackables.Width * 10 / 100 - 25, DataGridViewContentAlignment.MiddleCenter, True, AllCom.mCommon.GridColumnType.gcText))
                .Add(AllCom.mCommon.AddDataGridViewColumn("Max Length", "MaxLength", grvTrackables.Width * 10 / 100 - 25, DataGridViewContentAlignment.MiddleCenter, True, AllCom.mCommon.GridColumnType.gcText))
                .Add(AllCom.mCommon.AddDataGridViewColumn("Entered At POS", "IsEnteredAtPOS", grvTrackables.Width * 10 / 100 - 25, DataGridViewContentAlignment.MiddleCenter, True, AllCom.mCommon.GridColumnType.gcCheckbox))
            End With
            ' Shared styling is applied only after all columns exist, so it covers each of them.
            AllCom.mCommon.GridStyling(grvTrackables)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = 1) Implements StockView.ITrackableFormatSearchView.LoadForm
        ' The integer is assigned to the form's FormStartPosition, so the default 1 means
        ' CenterScreen.
        StartPosition = iFormStartPosition
        If showDialog Then
            ' ShowDialog blocks the caller until the form closes, while Show returns at once.
            Me.ShowDialog()
        Else
            Show()
        End If
    End Sub

    Public Sub RefreshTrackableFormatList() Implements StockView.ITrackableFormatSearchView.RefreshTrackableFormatList
        ' Re-runs the same presenter load used at startup, so the grid is refilled without
        ' rebuilding its columns.
        Presenter.LoadForm()
    End Sub
    Private Sub TrackableFormatSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Columns must exist before the presenter loads data; any failure in either step is
            ' shown as a message box instead of ending the Load.
            CreateGridColumns()
            Presenter.LoadForm()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            ' A fresh TrackableFormatDetails instance is passed for the presenter to open as a new
            ' entry.
            Me.Presenter.ViewNewTrackableFormatDetail(New TrackableFormatDetails)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' A new details instance is passed here too; what gets shown is decided by the
            ' presenter.
            Me.Presenter.SelectTrackableFormatDetail(New TrackableFormatDetails)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Closing ends a modal ShowDialog call started by LoadForm.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
