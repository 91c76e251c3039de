' Lets the user search saved prospect filter queries by name and pick one or more of them. Load
' builds the grid columns; Search and BindData load the dealer's matching queries from the web
' service into dtResult, which feeds the grid. Selecting fills BuiltQueryIDList from the selected
' rows. If the owner is a frmMarketingCampaign the form then closes so the owner can read that
' list; otherwise the current row's query opens in frmProspectFilter and the results reload
' afterwards. The grid's MultiSelect depends on the owner, so SalestarOwner has to be set before
' the form loads.
Imports Calritro.View.Commission
Imports Calritro.View.Utility
Imports Calritro.View.Common

Public Class frmProspectFilterQuerySearch

    Private dtResult As DataTable

    ''' <summary>
    ''' Stays -1 unless a query was opened for editing, which happens only when the owner is not a
    ''' frmMarketingCampaign.
    ''' </summary>
    Private iBuiltQueryID As Integer = -1
    ''' <summary>
    ''' Nothing until the first selection, then replaced with a new list on each selection, so it
    ''' holds only the latest choice.
    ''' </summary>
    Private iBuiltQueryIDList As List(Of Integer)

    Public Sub New()
        InitializeComponent()
    End Sub

    Public ReadOnly Property BuiltQueryId() As Integer
        Get
            Return iBuiltQueryID
        End Get
    End Property

    Public ReadOnly Property BuiltQueryIDList() As List(Of Integer)
        Get
            Return iBuiltQueryIDList
        End Get
    End Property

    Private Sub frmQuerySearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SalestarOwner is read here at load rather than in New, so a caller can assign it after
        ' constructing the form.
        Call CreateGridColumnStyle()
        Call mCommon.GridStyling(dgvResults)
        txtName.Focus()
    End Sub
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Call BindData()
    End Sub

    ''' <summary>
    ''' Runs for both the Select button and a double-click on the grid.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click, dgvResults.DoubleClick
        Try
            ' BindData clears the grid when a search finds no rows but still keeps the empty table
            ' in dtResult, so both values are checked.
            If dgvResults.DataSource Is Nothing Or dtResult Is Nothing Then
                Exit Sub
            End If
            If CType(dgvResults.DataSource, DataTable).Rows.Count = 0 Then
                Exit Sub
            End If

            iBuiltQueryIDList = New List(Of Integer)

            ' Adds one ID per selected row. With MultiSelect off this is at most one ID; if no row
            ' is selected a campaign owner gets an empty list.
            For Each row As DataGridViewRow In dgvResults.SelectedRows
                iBuiltQueryIDList.Add(row.Cells("BuiltQueryID").Value)
            Next

            If TypeOf SalestarOwner Is frmMarketingCampaign Then
                Me.Close()
                Exit Sub
            End If
            Dim oCurrentMgr As CurrencyManager
            ' The CurrencyManager tracks the grid's current row, which under single full-row
            ' selection is the selected row.
            oCurrentMgr = CType(BindingContext(CType(dgvResults.DataSource, DataTable)), CurrencyManager)
            iBuiltQueryID = CType(oCurrentMgr.Current, DataRowView)("BuiltQueryID")

            Dim ofrmProspectFilter As New frmProspectFilter(iBuiltQueryID)
            ofrmProspectFilter.StartPosition = FormStartPosition.CenterParent
            ofrmProspectFilter.SalestarOwner = Me
            ofrmProspectFilter.WindowState = FormWindowState.Normal
            ofrmProspectFilter.ShowDialog()
            ofrmProspectFilter.Dispose()
            ' Reloads after the editor closes so that changes made there show in the grid.
            Call BindData()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Public Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            Dim ofrmProspectFilter As New frmProspectFilter
            ofrmProspectFilter.StartPosition = FormStartPosition.CenterParent
            ofrmProspectFilter.WindowState = FormWindowState.Normal
            ofrmProspectFilter.SalestarOwner = Me
            ofrmProspectFilter.ShowDialog()
            ofrmProspectFilter.Dispose()
            ' Only a campaign owner's list is refreshed after a new query is created; other owners
            ' see the old results until they search again.
            If TypeOf SalestarOwner Is frmMarketingCampaign Then
                Call BindData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CreateGridColumnStyle()
        Try
            dgvResults.AllowUserToAddRows = False
            dgvResults.AutoGenerateColumns = False
            dgvResults.EnableHeadersVisualStyles = False
            dgvResults.ScrollBars = ScrollBars.Vertical
            dgvResults.RowHeadersVisible = True
            dgvResults.RowHeadersWidth = 22
            ' Only a campaign owner may pick several queries at once.
            If TypeOf SalestarOwner Is frmMarketingCampaign Then
                dgvResults.MultiSelect = True
            Else
                dgvResults.MultiSelect = False
            End If


            dgvResults.ColumnHeadersHeight = 44

            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            With dgvResults.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Name", "QueryName", 400, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Include Customer", "bIncludeCustomers", 75, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Include Lead", "bIncludeLeads", 75, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Created Date", "InsertedDate", 90, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' This hidden key column is read by name in btnSelect_Click, both from the row
                ' cells and through the DataRowView.
                .Add(mCommon.AddDataGridViewColumn("Built Query ID", "BuiltQueryID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
            dgvResults.Columns("BuiltQueryID").Visible = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Public Function BindData()
        Try

            Me.Cursor = Cursors.WaitCursor
            ' The search text is trimmed before sending, so "  Leads " is sent as "Leads". The
            ' result is scoped to the session's dealer and taken from the table named
            ' tblBuiltQuery.
            dtResult = oWS.BuiltQueryList(txtName.Text.Trim, cSession.DealerCode).Tables("tblBuiltQuery")

            ' Cleared first so earlier results disappear even when this search returns nothing.
            dgvResults.DataSource = Nothing

            If Not dtResult Is Nothing AndAlso dtResult.Rows.Count > 0 Then
                dgvResults.DataSource = dtResult
            Else
                MessageBox.Show("No search results to be viewed.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtName.SelectAll()
                txtName.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs in Finally so the wait cursor is reset even when the service call throws.
            Me.Cursor = Cursors.Default
        End Try
    End Function

End Class
