Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The leads of a lead import that look like leads already held (wsMain.LeadImportDetailList,
''' compressed; all imports when opened from the main window). The ticked ones are rejected or
''' replace the held leads (wsMain.ProcessSuspectedDuplicateAction with ImportActions.Reject or
''' Replace), optionally updating the lead source.
''' </summary>
Public Class frmSuspectDuplicates
    Inherits frmBase

    Private Const strLeadImportDetailTable As String = "tblLeadImportDetail"

    Private iLeadImportID As Integer = -1
    Private mdsSuspects As DataSet

    Public Property CustomerTypeID() As Integer

    Friend WithEvents dgvSuspects As New DataGridView
    Friend WithEvents chkUpdateLeadSource As New CheckBox
    Friend WithEvents btnReject As New Button
    Friend WithEvents btnReplace As New Button
    Friend WithEvents btnClose As New Button

    Public Sub New()
        MyBase.New()
        Me.Text = "Suspected Duplicate Leads"
        Me.ClientSize = New Size(760, 440)
        dgvSuspects.SetBounds(8, 8, 744, 386)
        dgvSuspects.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dgvSuspects.AllowUserToAddRows = False
        dgvSuspects.AllowUserToDeleteRows = False
        dgvSuspects.RowHeadersVisible = False
        chkUpdateLeadSource.Text = "Update lead source"
        chkUpdateLeadSource.SetBounds(8, 406, 200, 24)
        btnReject.Text = "Reject"
        btnReject.SetBounds(515, 404, 75, 26)
        btnReplace.Text = "Replace"
        btnReplace.SetBounds(596, 404, 75, 26)
        btnClose.Text = "Close"
        btnClose.SetBounds(677, 404, 75, 26)
        For Each ctl As Control In New Control() {chkUpdateLeadSource, btnReject, btnReplace, btnClose}
            ctl.Anchor = AnchorStyles.Bottom Or If(ctl Is chkUpdateLeadSource, AnchorStyles.Left, AnchorStyles.Right)
        Next
        Me.CancelButton = btnClose
        Me.Controls.AddRange(New Control() {dgvSuspects, chkUpdateLeadSource, btnReject, btnReplace, btnClose})
    End Sub

    Public Sub New(ByVal LeadImportID As Integer)
        Me.New()
        iLeadImportID = LeadImportID
    End Sub

    Private Sub frmSuspectDuplicates_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadSuspects()
    End Sub

    Private Sub LoadSuspects()
        Try
            Dim iRows As Integer
            mdsSuspects = mCommon.DecompressDataSet(Common.oWS.LeadImportDetailList(iLeadImportID, cSession.DealerCode), iRows)
            If mdsSuspects Is Nothing OrElse Not mdsSuspects.Tables.Contains(strLeadImportDetailTable) Then
                dgvSuspects.DataSource = Nothing
                Exit Sub
            End If
            Dim dt As DataTable = mdsSuspects.Tables(strLeadImportDetailTable)
            If Not dt.Columns.Contains("bSelect") Then dt.Columns.Add("bSelect", GetType(Boolean)).DefaultValue = False
            For Each dr As DataRow In dt.Rows
                If IsDBNull(dr("bSelect")) Then dr("bSelect") = False
            Next
            dgvSuspects.DataSource = dt
            For Each col As DataGridViewColumn In dgvSuspects.Columns
                col.ReadOnly = col.Name <> "bSelect"
                If col.Name.EndsWith("ID") Then col.Visible = False
            Next
            dgvSuspects.Columns("bSelect").DisplayIndex = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnReject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReject.Click
        ProcessSelected(ImportActions.Reject)
    End Sub

    Private Sub btnReplace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReplace.Click
        ProcessSelected(ImportActions.Replace)
    End Sub

    Private Sub ProcessSelected(ByVal eAction As ImportActions)
        Try
            If mdsSuspects Is Nothing Then Exit Sub
            dgvSuspects.EndEdit()
            Dim dt As DataTable = mdsSuspects.Tables(strLeadImportDetailTable)
            Dim dsSelected As New DataSet
            Dim dtSelected As DataTable = dt.Clone()
            For Each dr As DataRow In dt.Select("bSelect = True")
                dtSelected.ImportRow(dr)
            Next
            If dtSelected.Rows.Count = 0 Then
                MessageBox.Show("Please select the leads.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            dtSelected.Columns.Remove("bSelect")
            dsSelected.Tables.Add(dtSelected)
            Common.oWS.ProcessSuspectedDuplicateAction(dsSelected, eAction, chkUpdateLeadSource.Checked, cSession.DealerCode)
            MessageBox.Show(dtSelected.Rows.Count & " lead(s) processed.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            LoadSuspects()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
