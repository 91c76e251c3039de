' Loads the server's template list once and then filters it locally through the table's
' DefaultView, so a search makes no further server call. The load builds a report type list from
' the distinct type IDs found in the templates and puts an <<All>> entry with ID 0 at its head.
' Search joins the chosen type and the typed name into one row filter and updates the count label.
' Search runs on load and on the Search button only, not while the user types.
Imports Calritro.View.Common

''' <summary>
''' The customizable report templates (invoices, statements, tokens ...) the printing uses
''' (Common.PrintCustomizableReport), listed from the server and narrowed by report type and name;
''' opened from the main window's customizable invoice template button.
''' </summary>
Public Class frmCustomizableReportTemplateSearch

    Private mdtTemplate As DataTable

    Private Sub frmCustomizableReportTemplateSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim dsTemplate As DataSet = Common.oWS.CustomizableReportTemplateByCustomizableReportTemplateIDList(0, cSession.DealerCode)
            ' Falls back to an empty table when the reply has no tblCustomizableReportTemplate, so
            ' the grid binding and Search below still have a view to work on.
            mdtTemplate = If(dsTemplate IsNot Nothing AndAlso dsTemplate.Tables.Contains("tblCustomizableReportTemplate"), dsTemplate.Tables("tblCustomizableReportTemplate"), New DataTable("tblCustomizableReportTemplate"))
            Dim dtType As New DataTable("tblType")
            dtType.Columns.Add("CustomizableReportTypeID", GetType(Integer))
            dtType.Columns.Add("Name", GetType(String))
            ' ID 0 means no type filter, because Search only filters on a type ID above 0.
            dtType.Rows.Add(0, mCommon.TranslateText("<<All>>", ""))
            If mdtTemplate.Columns.Contains("CustomizableReportTypeID") Then
                For Each oTypeID As Object In mdtTemplate.Rows.Cast(Of DataRow)().Select(Function(r) r("CustomizableReportTypeID")).Where(Function(o) Not IsDBNull(o)).Distinct()
                    ' Each type is labelled with its own ID text, since the template rows carry no
                    ' type name. CInt requires the type IDs to be numeric.
                    dtType.Rows.Add(CInt(oTypeID), oTypeID.ToString())
                Next
            End If
            cmbReportType.DisplayMember = "Name"
            cmbReportType.ValueMember = "CustomizableReportTypeID"
            cmbReportType.DataSource = dtType
            dgvTemplates.DataSource = mdtTemplate.DefaultView
            Search()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>The templates of the chosen type whose name holds the text typed.</summary>
    Private Sub Search()
        If mdtTemplate Is Nothing Then Exit Sub
        Dim lstFilter As New List(Of String)
        If cmbReportType.SelectedValue IsNot Nothing AndAlso TypeOf cmbReportType.SelectedValue Is Integer AndAlso CInt(cmbReportType.SelectedValue) > 0 AndAlso mdtTemplate.Columns.Contains("CustomizableReportTypeID") Then
            lstFilter.Add("CustomizableReportTypeID = " & CInt(cmbReportType.SelectedValue))
        End If
        If txtName.Text.Trim().Length > 0 AndAlso mdtTemplate.Columns.Contains("Name") Then
            ' Escapes the text for a DataView LIKE: quotes are doubled, and [, % and * are put in
            ' brackets, so typing 50% gives Name LIKE '%50[%]%'. "[" is replaced first so that the
            ' brackets added for % and * are not escaped again.
            lstFilter.Add("Name LIKE '%" & txtName.Text.Trim().Replace("'", "''").Replace("[", "[[]").Replace("%", "[%]").Replace("*", "[*]") & "%'")
        End If
        ' With no filter parts the join gives an empty string, which clears the filter and shows
        ' every template.
        mdtTemplate.DefaultView.RowFilter = String.Join(" AND ", lstFilter)
        lblCount.Text = mdtTemplate.DefaultView.Count & " " & mCommon.TranslateText("template(s)", "")
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Search()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
