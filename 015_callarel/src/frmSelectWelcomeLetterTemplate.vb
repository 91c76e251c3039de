' Lets the user pick a welcome letter template for a row handed in by the caller, and writes the
' chosen template's Name and CustomizableReportTemplateID back into that same row. On load it
' fills a grid from the cached template rule table. The list starts with a "<< Not Set >>" entry,
' then the closest default rule, then every non-default rule that fits the connection's fields.
' The caller must set TemplateSelelectedRow before the form loads, because Load reads its
' connection fields. Option Compare Text makes the file's string comparisons case-insensitive.
Option Compare Text
Imports calritro.cardtransaction
Imports calritro.cardtransaction.clsCardTransaction
Imports Calritro.View
Imports Calritro.View.Common
Imports System.Windows.Forms
Imports System.Data
Imports Calritro.Reports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Calritro.View.Presenter

Public Class frmSelectWelcomeLetterTemplate

#Region " Windows Form Designer generated code "


#End Region
    Dim sCaption As String = "calritro connect - " & TranslateText("Select Welcome Letter Template", "")
    ''' <summary>
    ''' This row is shared with the caller. Load reads ConnectionID and the matching fields from it,
    ''' and only OK writes to it, so Cancel leaves it unchanged.
    ''' </summary>
    Private mTmplateSelectedRow As DataRowView
    Public Property TemplateSelelectedRow() As DataRowView
        Get
            Return mTmplateSelectedRow
        End Get
        Set(ByVal value As DataRowView)
            mTmplateSelectedRow = value
        End Set
    End Property
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The grid uses single, full-row selection, so at most one row is selected here.
        If dgDepItems.SelectedRows.Count > 0 Then
            Dim drSelected As DataRowView = dgDepItems.SelectedRows(0).DataBoundItem
            If drSelected IsNot Nothing Then
                ' The template is written into the caller's row rather than returned, so the
                ' caller sees the choice through the row it still holds after the form closes.
                mTmplateSelectedRow("Name") = drSelected("Name")
                mTmplateSelectedRow("CustomizableReportTemplateID") = drSelected("CustomizableReportTemplateID")
            End If
            Me.Close()
        Else
            mCommon.MsgBox("Please select a template", MsgBoxStyle.Critical, "calritro connect")
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmSelectWelcomeLetterTemplate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clone copies only the schema, so the grid table has the rule columns but starts empty.
        Dim dtTemplates As DataTable = cSession.dsCache.Tables("tblWelcomeLetterTemplateRule").Clone
        Me.Text = sCaption
        Dim arrRules() As DataRow
        Dim arrRulesDefault() As DataRow
        ' With ConnectionID 0, blank criteria and bConnectionSale = 0 are used. Only rules whose
        ' four fields are blank and whose HandsetOption is '0' or '2' can match.
        If mTmplateSelectedRow("ConnectionID") = 0 Then
            arrRules = FindMatchingWelcomeLetterTemplates("", "", "", "", 0, True, False)
            arrRulesDefault = FindMatchingWelcomeLetterTemplates("", "", "", "", 0, False, False)
        Else
            arrRules = FindMatchingWelcomeLetterTemplates(mTmplateSelectedRow("NetworkID"), mTmplateSelectedRow("ConnectionCategory"), mTmplateSelectedRow("ConnectionTypeID"), mTmplateSelectedRow("BusinessTypeID"), mTmplateSelectedRow("WithHandSetOption"), True, True)
            arrRulesDefault = FindMatchingWelcomeLetterTemplates(mTmplateSelectedRow("NetworkID"), mTmplateSelectedRow("ConnectionCategory"), mTmplateSelectedRow("ConnectionTypeID"), mTmplateSelectedRow("BusinessTypeID"), mTmplateSelectedRow("WithHandSetOption"), False, True)
        End If

        Dim newRow As DataRow
        ' The placeholder with ID 0 is added first, so it is always the top choice and lets the
        ' user clear the template.
        newRow = dtTemplates.NewRow
        newRow("CustomizableReportTemplateID") = 0
        newRow("Name") = "<< Not Set >>"
        dtTemplates.Rows.Add(newRow)
        dtTemplates.AcceptChanges()
        ' arrRules holds at most one row, the best default match, so it sits just under the
        ' placeholder.
        For Each drRule As DataRow In arrRules
            dtTemplates.ImportRow(drRule)
        Next
        For Each drRule As DataRow In arrRulesDefault
            dtTemplates.ImportRow(drRule)
        Next

        ' With column generation off, only the Name column added below is shown, even though the
        ' table carries every rule column.
        dgDepItems.AutoGenerateColumns = False
        dgDepItems.AllowUserToAddRows = False
        dgDepItems.AutoGenerateColumns = False
        dgDepItems.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgDepItems.MultiSelect = False

        dgDepItems.DataSource = dtTemplates

        Dim dcTemplateName As New DataGridViewTextBoxColumn
        dcTemplateName.HeaderText = "Template Name"
        dcTemplateName.DataPropertyName = "Name"
        dcTemplateName.Width = 245

        dgDepItems.Columns.AddRange({dcTemplateName})

    End Sub

    Private Function FindMatchingWelcomeLetterTemplates(ByVal _NetworkID As String, ByVal _ConnectionCategory As String, _
                                                        ByVal _ConnectionType As String, ByVal _BusinessType As String, _
                                                        ByVal _HandsetOption As Integer, ByVal _bDefault As Boolean, ByVal _IsConnectionSale As Boolean) As DataRow()
        Dim sSQLfilter As String

        ' A blank rule field acts as a wildcard, and HandsetOption '2' matches any handset value.
        ' For example, NetworkID "A" accepts rules with Network 'A' or ''.
        sSQLfilter = "(Network ='" + _NetworkID + "' or Network='')" & _
            " and ( ConnectionCategory ='" + _ConnectionCategory + "' or ConnectionCategory = '')" & _
            " and ( ConnectionType = '" + _ConnectionType + "' or ConnectionType = '')" & _
            " and ( BusinessType = '" + _BusinessType + "' or BusinessType = '')" & _
            " and ( HandsetOption = '" & _HandsetOption & "' or HandsetOption = '2')" & _
            " and bDefault = " & IIf(_bDefault, "1", "0") & " and bConnectionSale = " & IIf(_IsConnectionSale, "1", "0")

        Dim arrDefault() As DataRow
        arrDefault = cSession.dsCache.Tables("tblWelcomeLetterTemplateRule").Select(sSQLfilter)
        If _bDefault = True Then
            ' The matches are copied into a schema clone so a DataView can sort them without
            ' reordering the cached table.
            Dim dtLetterTemplates As DataTable = cSession.dsCache.Tables("tblWelcomeLetterTemplateRule").Clone
            For Each drRule As DataRow In arrDefault
                dtLetterTemplates.ImportRow(drRule)
            Next
            Dim dvLetterTemplates As DataView = dtLetterTemplates.DefaultView
            ' Descending order puts rules with a value ahead of blank ones, and ascending HandsetOption
            ' puts the exact option ahead of '2', column by column with
            ' Network weighed first, so row 0 is taken as the closest match.
            dvLetterTemplates.Sort = "Network desc, ConnectionCategory desc, ConnectionType desc, BusinessType desc, HandsetOption asc"
            If dvLetterTemplates.Count > 0 Then
                Dim arrResult(0) As DataRow
                arrResult(0) = dvLetterTemplates(0).Row
                Return arrResult
            Else
                ' No match here means arrDefault is empty, so an empty array is returned.
                Return arrDefault
            End If
        Else
            ' Non-default lookups return every match in the order Select gives, with no ranking.
            Return arrDefault
        End If
    End Function
End Class
