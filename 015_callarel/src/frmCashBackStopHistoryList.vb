' Shows a read-only, one-column history list from oWS.CashBackStopHistoryList for the component ID
' set on the form before it loads. On load the form translates its title, adds the grid column,
' styles the grid, and then binds the first table of the returned data set.
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.cSession

Public Class frmCashBackStopHistoryList

    ''' <summary>
    ''' Shared, so every instance of this form reads and writes the same ID, and the last value set
    ''' before Load is the one queried.
    ''' </summary>
    Public Shared miConnectionComponentID As Integer

    Public Property ConnectionComponentID() As Integer
        Get
            Return miConnectionComponentID
        End Get
        Set(ByVal value As Integer)
            miConnectionComponentID = value
        End Set
    End Property
    Private Sub CreateGridColumnStyle(Optional ByVal IsEditable As Boolean = True, Optional ByVal IsReadOnly As Boolean = False)
        Try
            With dgvHistory
                ' With auto-generation off, only the History column added below is shown, whatever
                ' other columns the first table carries.
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = False
                .ColumnHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .ScrollBars = ScrollBars.Both
                .AllowUserToAddRows = False
                .ReadOnly = True

                .Columns.Add(mCommon.AddDataGridViewColumn("History", "History", 600, DataGridViewContentAlignment.TopLeft, IsReadOnly, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try

    End Sub
    Private Sub BindHistory()

        Try

            Dim dsResult As DataSet = oWS.CashBackStopHistoryList(ConnectionComponentID, DealerCode)

            ' An empty table shows an empty grid, while a result with no tables throws and the
            ' message box below reports it.
            dgvHistory.DataSource = dsResult.Tables(0).DefaultView

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub frmCashBackStopHistoryList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Text = mCommon.TranslateText("cash back stop history", "")
            CreateGridColumnStyle(True)

            mCommon.GridStyling(dgvHistory)

            ' Binding comes after the column setup so the grid uses the added column instead of
            ' generating its own.
            BindHistory()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
