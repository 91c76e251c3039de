' Shows a read-only, one-column history list for the dealer ID held in a shared field. On load it
' titles itself by the owner form's type, defines the grid column, applies the shared grid
' styling, then fetches the history through the web service and binds the first returned table.
Imports Calritro.View.Common
Imports Calritro.View.Common.mCommon
Public Class frmDealerHistoryList

    ''' <summary>
    ''' Shared, so a value set through DealerID on any instance is seen by every instance; it must
    ''' be set before the form loads, because BindHistory reads it during Load.
    ''' </summary>
    Public Shared miDealerID As Integer
    Public Property DealerID() As Integer
        Get
            Return miDealerID
        End Get
        Set(ByVal value As Integer)
            miDealerID = value
        End Set
    End Property

    Private Sub CreateGridColumnStyle(Optional ByVal IsEditable As Boolean = True, Optional ByVal IsReadOnly As Boolean = False)
        Try
            With dgvHistory
                ' With auto-generation off, only the columns added below are shown, whatever else
                ' the returned table holds.
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = False
                .ColumnHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .ScrollBars = ScrollBars.Both
                .AllowUserToAddRows = False
                .ReadOnly = True
                With .Columns
                    .Add(AddDataGridViewColumn("History", "History", 600, DataGridViewContentAlignment.TopLeft, IsReadOnly, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End With
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub BindHistory()
        Try
            Dim oDataSet As DataSet
            ' An exception from the call or an empty table collection is caught and shown, leaving
            ' the grid empty.
            oDataSet = oWS.CustomerHistoryList(0, DealerID, cSession.DealerCode)

            dgvHistory.DataSource = oDataSet.Tables(0).DefaultView
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmDealerHistoryList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If TypeOf (CalritroOwner) Is frmDealer Then
            Me.Text = TranslateText("dealer history")
        Else
            Me.Text = TranslateText("customer history")
        End If

        ' The column must exist before binding so the bound view fills it.
        CreateGridColumnStyle()
        GridStyling(dgvHistory)
        BindHistory()
    End Sub
End Class
