' Shows the event history of a single sale order in a read-only grid. The caller sets SaleOrderID
' and SaleOrderRef before showing the form. On Load the form appends the reference to its title,
' builds three fixed grid columns, asks the web service for the order's history using the ID and
' the session dealer code, and binds the table named tblSaleHistory. Option Compare Text makes
' string comparisons, such as the empty-reference check, case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.UserControls
Public Class frmSaleHistory
    ''' <summary>
    ''' Stays 0 unless the caller sets SaleOrderID, and is passed to the service unchanged.
    ''' </summary>
    Dim iSaleOrderID As Integer = 0
    Dim sSaleOrderRef As String = ""
    Dim dsSaleHistory As DataSet

    ''' <summary>
    ''' Load reads this value only once, so it must be set before the form is shown.
    ''' </summary>
    Public Property SaleOrderID() As Integer
        Get
            Return iSaleOrderID
        End Get
        Set(ByVal value As Integer)
            iSaleOrderID = value
        End Set
    End Property

    ''' <summary>
    ''' An empty reference leaves the window title as it is.
    ''' </summary>
    Public Property SaleOrderRef() As String
        Get
            Return sSaleOrderRef
        End Get
        Set(ByVal value As String)
            sSaleOrderRef = value
        End Set
    End Property


    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvSalesHistory)
            dgvSalesHistory.AllowUserToAddRows = False
            ' With auto-generation off, the grid shows only the three columns added below, even if
            ' the bound table has more.
            dgvSalesHistory.AutoGenerateColumns = False
            dgvSalesHistory.EnableHeadersVisualStyles = False
            dgvSalesHistory.ScrollBars = ScrollBars.Both
            dgvSalesHistory.RowHeadersVisible = False
            dgvSalesHistory.MultiSelect = False
            dgvSalesHistory.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' The format shows a 12-hour clock with an AM/PM marker.
            dgvSalesHistory.Columns.Add(mCommon.AddDataGridViewColumn("Event Date", "EventDate", 125, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvSalesHistory.Columns.Add(mCommon.AddDataGridViewColumn("Event", "Event", 300, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvSalesHistory.Columns.Add(mCommon.AddDataGridViewColumn("Employee", "Employee", 170, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub frmSaleHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = IIf(sSaleOrderRef = "", Me.Text, Me.Text & " - " & sSaleOrderRef)
            CreateGridColumnStyle()
            dsSaleHistory = Common.oWS.SaleOrderHistoryList(iSaleOrderID, cSession.DealerCode)
            ' If the service returns nothing or lacks this table, the grid keeps its columns but
            ' shows no rows.
            If dsSaleHistory IsNot Nothing AndAlso dsSaleHistory.Tables("tblSaleHistory") IsNot Nothing Then
                dgvSalesHistory.DataSource = dsSaleHistory.Tables("tblSaleHistory")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The form only closes here, because there are no edits to save.
    ''' </summary>
    Private Sub btnSaveNClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
