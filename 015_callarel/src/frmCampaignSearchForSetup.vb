' Searches marketing campaigns through the web service and lists them in a read-only grid, in a
' role fixed by the constructor. Every constructor chains to New(), which builds the layout. The
' prospect and picker constructors then adjust the title and buttons; the picker changes must come
' after, because BuildScreen hides Select. The search runs on load, on Find or Enter, and after a
' New or Display campaign dialog closes. In picker mode, Select and double-click produce the
' result, and the form closes with DialogResult OK.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Marketing campaign search (wsMain.CampaignSearch), as frmMain and the campaign pickers open it:
''' - New(): the set-up search; New opens a blank frmMarketingCampaign, Open shows the campaign.
''' - New(True): the campaign prospect search; Open lists the campaign's prospects (frmProspect).
''' - New(SearchType, MultiSelect): a picker; Select puts the chosen rows in dtCampaignList.
''' - New(CampaignSearchType, CampaignID, Table): a picker that adds the chosen campaigns to the
'''   caller's table (the columns both hold).
''' </summary>
Public Class frmCampaignSearchForSetup
    Inherits frmBase

    ''' <summary>
    ''' If the search result lacks this table, the grid is unbound and shows nothing.
    ''' </summary>
    Private Const strCampaignTable As String = "tblCampaign"

    Private bProspectSearch As Boolean
    ''' <summary>
    ''' When set, a double-click selects instead of opening.
    ''' </summary>
    Private bPicker As Boolean
    ''' <summary>
    ''' Defaults to True but reaches the grid only through SetPickerButtons, so non-picker modes
    ''' keep the grid's own setting.
    ''' </summary>
    Private bMultiSelect As Boolean = True
    ''' <summary>
    ''' When set, Select appends the chosen rows here instead of filling dtCampaignList.
    ''' </summary>
    Private dtTarget As DataTable
    ''' <summary>
    ''' The table currently bound to the grid; Select clones its schema for dtCampaignList.
    ''' </summary>
    Private dtCampaigns As DataTable

    ''' <summary>
    ''' Filled only by Select without a target table; stays Nothing after Close or in target mode.
    ''' </summary>
    Public dtCampaignList As DataTable

    ''' <summary>
    ''' Created at declaration, so these controls exist before any constructor body calls
    ''' BuildScreen.
    ''' </summary>
    Friend WithEvents lblName As New Label
    Friend WithEvents txtName As New TextBox
    Friend WithEvents chkNotCompleted As New CheckBox
    Friend WithEvents btnFind As New Button
    Friend WithEvents dgvCampaigns As New DataGridView
    Friend WithEvents btnNew As New Button
    Friend WithEvents btnOpen As New Button
    Friend WithEvents btnSelect As New Button
    Friend WithEvents btnClose As New Button

    Public Sub New()
        MyBase.New()
        BuildScreen()
    End Sub

    ''' <summary>
    ''' Set-up layout with a prospect title; New is hidden, and Open lists the campaign's prospects.
    ''' </summary>
    Public Sub New(ByVal ProspectSearch As Boolean)
        Me.New()
        bProspectSearch = ProspectSearch
        If bProspectSearch Then Me.Text = "Campaign Prospects"
        btnNew.Visible = Not bProspectSearch
    End Sub

    Public Sub New(ByVal SearchType As Integer, ByVal MultiSelect As Boolean)
        Me.New()
        bPicker = True
        bMultiSelect = MultiSelect
        SetPickerButtons()
    End Sub

    ''' <summary>
    ''' Picker that appends to the caller's table; multi-select stays at its default of True.
    ''' </summary>
    Public Sub New(ByVal SearchType As CampaignSearchType, ByVal CampaignID As Integer, ByVal Target As DataTable)
        Me.New()
        bPicker = True
        dtTarget = Target
        SetPickerButtons()
    End Sub

    Private Sub BuildScreen()
        Me.Text = "Marketing Campaigns"
        Me.ClientSize = New Size(720, 460)
        lblName.Text = "Campaign"
        lblName.SetBounds(8, 12, 70, 20)
        txtName.SetBounds(80, 9, 240, 20)
        chkNotCompleted.Text = "Not completed only"
        chkNotCompleted.SetBounds(330, 9, 140, 22)
        btnFind.Text = "Find"
        btnFind.SetBounds(480, 8, 75, 24)
        dgvCampaigns.SetBounds(8, 40, 704, 376)
        dgvCampaigns.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dgvCampaigns.AllowUserToAddRows = False
        dgvCampaigns.AllowUserToDeleteRows = False
        dgvCampaigns.ReadOnly = True
        dgvCampaigns.RowHeadersVisible = False
        dgvCampaigns.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        For Each btn As Button In New Button() {btnNew, btnOpen, btnSelect, btnClose}
            btn.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Next
        btnNew.Text = "New"
        btnNew.SetBounds(394, 424, 75, 26)
        btnOpen.Text = "Open"
        btnOpen.SetBounds(475, 424, 75, 26)
        btnSelect.Text = "Select"
        btnSelect.SetBounds(556, 424, 75, 26)
        btnSelect.Visible = False
        btnClose.Text = "Close"
        btnClose.SetBounds(637, 424, 75, 26)
        ' Enter runs the search and Escape closes the form.
        Me.AcceptButton = btnFind
        Me.CancelButton = btnClose
        Me.Controls.AddRange(New Control() {lblName, txtName, chkNotCompleted, btnFind, dgvCampaigns, btnNew, btnOpen, btnSelect, btnClose})
    End Sub

    ''' <summary>
    ''' Must run after BuildScreen, which leaves Select hidden.
    ''' </summary>
    Private Sub SetPickerButtons()
        btnNew.Visible = False
        btnOpen.Visible = False
        btnSelect.Visible = True
        dgvCampaigns.MultiSelect = bMultiSelect
    End Sub

    Private Sub frmCampaignSearchForSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        FindCampaigns()
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FindCampaigns()
    End Sub

    Private Sub FindCampaigns()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Only the name text, the not-completed box and the signed-in employee vary; every
            ' other filter argument is a fixed zero, empty string or Date.MinValue.
            Dim ds As DataSet = Common.oWS.CampaignSearch(0, txtName.Text.Trim, "", 0, 0, 0, 0, 0, "", Date.MinValue, Date.MinValue, cSession.DealerCode, chkNotCompleted.Checked, "", cSession.LogedInEmployeeID)
            If ds Is Nothing OrElse Not ds.Tables.Contains(strCampaignTable) Then
                dtCampaigns = Nothing
            Else
                dtCampaigns = ds.Tables(strCampaignTable)
            End If
            dgvCampaigns.DataSource = dtCampaigns
            For Each col As DataGridViewColumn In dgvCampaigns.Columns
                ' String.EndsWith is case-sensitive and is not affected by Option Compare Text, so
                ' CampaignID is hidden but a column such as Valid stays visible; hidden columns
                ' remain in the bound rows that Open and Select read.
                If col.Name.EndsWith("ID") Then col.Visible = False
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' Restores the cursor whether the search succeeds or throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Function SelectedCampaigns() As List(Of DataRow)
        Dim rows As New List(Of DataRow)
        For Each r As DataGridViewRow In dgvCampaigns.SelectedRows
            ' Inserting at the front reverses the order in which SelectedRows enumerates the rows.
            rows.Insert(0, CType(r.DataBoundItem, DataRowView).Row)
        Next
        ' With no full-row selection, the current row stands in, so a single click is enough for
        ' Open or Select.
        If rows.Count = 0 AndAlso Not dgvCampaigns.CurrentRow Is Nothing Then rows.Add(CType(dgvCampaigns.CurrentRow.DataBoundItem, DataRowView).Row)
        Return rows
    End Function

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim f As New frmMarketingCampaign
        f.SetMode = frmMarketingCampaign.Mode.NewBlank
        f.SalestarOwner = Me
        f.StartPosition = FormStartPosition.CenterScreen
        f.ShowDialog()
        f.Dispose()
        ' Searches again so a campaign saved in the dialog appears in the list.
        FindCampaigns()
    End Sub

    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        OpenCampaign()
    End Sub

    Private Sub dgvCampaigns_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvCampaigns.CellDoubleClick
        ' A header click reports row index -1.
        If e.RowIndex < 0 Then Exit Sub
        If bPicker Then
            ' Routes through Select so a double-click has the same effect as pressing the button.
            btnSelect.PerformClick()
        Else
            OpenCampaign()
        End If
    End Sub

    Private Sub OpenCampaign()
        Dim rows As List(Of DataRow) = SelectedCampaigns()
        ' With several rows selected, only the first is opened.
        If rows.Count = 0 Then Exit Sub
        Dim iCampaignID As Integer = CInt(rows(0)("CampaignID"))
        If bProspectSearch Then
            Dim f As New frmProspect(iCampaignID, rows(0)("Name").ToString)
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.ShowDialog()
            f.Dispose()
        Else
            Dim f As New frmMarketingCampaign
            f.CampaignID = iCampaignID
            f.SetMode = frmMarketingCampaign.Mode.Display
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.ShowDialog()
            f.Dispose()
            ' Only the display dialog is followed by a new search; the prospect list changes
            ' nothing in this grid.
            FindCampaigns()
        End If
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim rows As List(Of DataRow) = SelectedCampaigns()
        If rows.Count = 0 Then Exit Sub
        If dtTarget Is Nothing Then
            ' Rows can only come from a bound grid, so dtCampaigns is set here; Clone copies the
            ' schema, and ImportRow copies each row's values and state.
            dtCampaignList = dtCampaigns.Clone()
            For Each dr As DataRow In rows
                dtCampaignList.ImportRow(dr)
            Next
        Else
            For Each dr As DataRow In rows
                Dim drNew As DataRow = dtTarget.NewRow()
                For Each col As DataColumn In dtTarget.Columns
                    ' Columns are matched by name, and read-only target columns are skipped. For
                    ' example, a target with CampaignID, Name and Notes gets CampaignID and Name,
                    ' while Notes keeps its default.
                    If dr.Table.Columns.Contains(col.ColumnName) AndAlso Not col.ReadOnly Then drNew(col.ColumnName) = dr(col.ColumnName)
                Next
                dtTarget.Rows.Add(drNew)
            Next
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
