' Lists a campaign's prospects in a grid that is built in code rather than by a designer. Load
' copies the service table, drops the rows the caller did not hand in, adds the bSelect tick
' column in allocation mode and binds the grid. btnOK and FormClosed then decide what
' dtCampaignProspectList holds once the dialog ends.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' A campaign's prospects (wsMain.ListCampaignProspectList), as frmMarketingCampaign opens it.
''' Given dtCampaignProspectList (rows holding CampaignProspectListID) only those prospects are
''' listed; opened for allocation, the ticked prospects go back in dtCampaignProspectList when OK is
''' pressed, and Nothing when the dialog is closed otherwise.
''' </summary>
Public Class frmProspect
    Inherits frmBase

    Private Const strCampaignProspectListTable As String = "tblCampaignProspectList"

    Private iCampaignID As Integer
    Private bForAllocation As Boolean
    Private dtProspects As DataTable

    Friend WithEvents dgvProspects As New DataGridView
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnClose As New Button

    Public Property dtCampaignProspectList() As DataTable

    ''' <summary>
    ''' Opens the list for viewing only, with no tick column and the OK button hidden.
    ''' </summary>
    Public Sub New(ByVal CampaignID As Integer, ByVal CampaignName As String)
        Me.New(CampaignID, False, CampaignName)
    End Sub

    Public Sub New(ByVal CampaignID As Integer, ByVal ForAllocation As Boolean, ByVal CampaignName As String)
        MyBase.New()
        iCampaignID = CampaignID
        bForAllocation = ForAllocation
        Me.Text = "Prospects - " & CampaignName
        Me.ClientSize = New Size(640, 420)
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        dgvProspects.SetBounds(8, 8, 624, 366)
        dgvProspects.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dgvProspects.AllowUserToAddRows = False
        dgvProspects.AllowUserToDeleteRows = False
        dgvProspects.RowHeadersVisible = False
        btnOK.Text = "OK"
        btnOK.SetBounds(476, 384, 75, 26)
        btnOK.Visible = bForAllocation
        btnClose.Text = "Close"
        btnClose.SetBounds(557, 384, 75, 26)
        ' Pressing Esc runs btnClose, which ends the dialog without OK.
        Me.CancelButton = btnClose
        Me.Controls.AddRange(New Control() {dgvProspects, btnOK, btnClose})
    End Sub

    Private Sub frmProspect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim ds As DataSet = Common.oWS.ListCampaignProspectList(iCampaignID, cSession.DealerCode)
            ' The table is copied so that deleting rows and adding bSelect leave the service's
            ' DataSet untouched; if no table has this name, Tables returns Nothing and the Copy
            ' call throws into the Catch.
            dtProspects = ds.Tables(strCampaignProspectListTable).Copy()
            If Not dtCampaignProspectList Is Nothing Then
                ' Only the prospects the caller handed in are listed.
                For Each dr As DataRow In dtProspects.Select()
                    If dtCampaignProspectList.Select("CampaignProspectListID = " & dr("CampaignProspectListID").ToString()).Length = 0 Then dr.Delete()
                Next
                dtProspects.AcceptChanges()
            End If
            If bForAllocation AndAlso Not dtProspects.Columns.Contains("bSelect") Then
                ' DefaultValue only applies to rows added later, so the existing rows are set to
                ' False explicitly; the bSelect = True filter in btnOK then never meets DBNull.
                dtProspects.Columns.Add("bSelect", GetType(Boolean)).DefaultValue = False
                For Each dr As DataRow In dtProspects.Rows
                    dr("bSelect") = False
                Next
            End If
            dgvProspects.DataSource = dtProspects
            For Each col As DataGridViewColumn In dgvProspects.Columns
                ' Only bSelect stays editable, and this name test ignores case under Option
                ' Compare Text. ID columns are only hidden, so they stay in the table for btnOK to
                ' copy.
                col.ReadOnly = col.Name <> "bSelect"
                If col.Name.EndsWith("ID") Then col.Visible = False
            Next
            If bForAllocation Then dgvProspects.Columns("bSelect").DisplayIndex = 0
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Commits a tick still being edited, without which the last checkbox clicked would be
        ' missing from the table.
        dgvProspects.EndEdit()
        ' Clone copies only the columns; ImportRow then brings each ticked row across with all its
        ' values.
        Dim dtSelected As DataTable = dtProspects.Clone()
        For Each dr As DataRow In dtProspects.Select("bSelect = True")
            dtSelected.ImportRow(dr)
        Next
        dtCampaignProspectList = dtSelected
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmProspect_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Outside allocation mode the property keeps whatever the caller set.
        If bForAllocation AndAlso Me.DialogResult <> Windows.Forms.DialogResult.OK Then dtCampaignProspectList = Nothing
    End Sub

End Class
