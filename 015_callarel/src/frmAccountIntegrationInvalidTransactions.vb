' Shows the account-integration transactions that a web-service call reports as invalid for the
' session's dealer, in a read-only grid. Loading the form and clicking the refresh button both run
' LoadData. LoadData first rebuilds the columns through GridInitialize, which applies GridStyling,
' and then binds the first returned table's default view. The DataSet and DataView fields keep the
' latest result until the next refresh replaces them.
Imports Calritro.View.Common
Public Class frmAccountIntegrationInvalidTransactions

    ''' <summary>
    ''' Replaced by a fresh result set from the service on every LoadData call.
    ''' </summary>
    Dim dsBulkInvalidTransactions As DataSet
    ''' <summary>
    ''' Default view of the first returned table; it is the grid's data source, so header-click
    ''' sorting acts on this view.
    ''' </summary>
    Dim dvBulkInvalidTransactions As DataView

#Region "GridStyling"

    ''' <summary>
    ''' Builds separate cell styles for column headers, rows and row headers, then applies them with
    ''' the grid's colours and border settings.
    ''' </summary>
    Public Sub GridStyling(ByRef dgv As DataGridView)
        Try
            Dim TRANSAPRENTCOLOR As New Color
            Dim cs_DataGridView_Heading As New DataGridViewCellStyle
            Dim cs_DataGridView_Row As New DataGridViewCellStyle
            Dim cs_DataGridView_RowHead As New DataGridViewCellStyle
            With cs_DataGridView_Heading
                .WrapMode = DataGridViewTriState.True
                .BackColor = Color.FromArgb(110, 150, 214)
                .ForeColor = Color.FromArgb(255, 255, 255)
                .Font = New Font("Tahoma", 8, FontStyle.Bold)
            End With

            With cs_DataGridView_Row
                .BackColor = Color.GhostWhite
                .ForeColor = Color.MidnightBlue
                .Font = New Font("Tahoma", 8)
                .SelectionBackColor = Color.LightSeaGreen
                .SelectionForeColor = Color.Yellow
            End With
            With cs_DataGridView_RowHead
                .BackColor = Color.FromArgb(170, 201, 233)
                .ForeColor = Color.MidnightBlue
                ' Selection colours match the normal ones, so a selected row's header keeps its
                ' look.
                .SelectionBackColor = .BackColor
                .SelectionForeColor = .ForeColor
            End With
            With dgv
                .BackColor = Color.GhostWhite
                .BackgroundColor = Color.FromArgb(228, 235, 247)
                .BorderStyle = BorderStyle.None
                .GridColor = Color.RoyalBlue
                .ColumnHeadersDefaultCellStyle = cs_DataGridView_Heading
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
                .RowsDefaultCellStyle = cs_DataGridView_Row
                .RowTemplate.DefaultCellStyle = cs_DataGridView_Row
                ' Header visual styles must be off, or Windows draws its own header look over the
                ' custom heading colours.
                .EnableHeadersVisualStyles = False
                .RowHeadersDefaultCellStyle = cs_DataGridView_RowHead
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

    Private Sub GridInitialize()
        Try
            ' Clearing first lets every refresh call this again without adding the three columns a
            ' second time.
            dgvInvalidTransaction.Columns.Clear()
            GridStyling(dgvInvalidTransaction)
            dgvInvalidTransaction.AllowUserToAddRows = False
            dgvInvalidTransaction.AllowUserToDeleteRows = False
            ' With auto-generation off, only the three columns added below are shown, even if the
            ' returned table has other columns.
            dgvInvalidTransaction.AutoGenerateColumns = False
            dgvInvalidTransaction.MultiSelect = False
            dgvInvalidTransaction.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvInvalidTransaction.AllowUserToResizeColumns = True
            dgvInvalidTransaction.RowHeadersWidth = 22
            dgvInvalidTransaction.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            With dgvInvalidTransaction.Columns
                .Add(AddDataGridViewColumn("Reference", "reference", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Posting Error", "PostingError", 350, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Posted Date", "PostingDate", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
            GridStyling(dgvInvalidTransaction)
        Catch ex As Exception
            ' The error is reported rather than rethrown, so LoadData still goes on to fetch data.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmAccountIntegrationInvalidTransactions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadData()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call LoadData()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The columns must exist before DataSource is set, so the grid is initialized before the fetch
    ''' and bind.
    ''' </summary>
    Private Sub LoadData()
        Try
            Call GridInitialize()
            dsBulkInvalidTransactions = New DataSet
            Dim transType As Integer = 1
            dsBulkInvalidTransactions = Common.oWS.AccountIntegrationInvalidTransactions(cSession.DealerCode, transType)
            ' Only the first table is read; if the DataSet has no tables, this throws and the
            ' handler below reports it, leaving the columns with no rows.
            dvBulkInvalidTransactions = dsBulkInvalidTransactions.Tables(0).DefaultView
            dgvInvalidTransaction.DataSource = dvBulkInvalidTransactions
        Catch ex As Exception
            ' Any failure in the fetch or bind ends in this message box, and the form stays open.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler is wired to the refresh button's Click and reloads the grid.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Call LoadData()
    End Sub

    ''' <summary>
    ''' This handler is wired to the close button's Click.
    ''' </summary>
    Private Sub btnClose_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub Panel2_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

    End Sub
End Class
