' Lets the user pick an account statement format from a combo box and hands the chosen template ID
' back to the owning form. On load it binds the available formats and preselects a default. That
' default is the site channel's report-type-4 template or, failing that, the dealer's default
' template from the web service. On OK the selected value is written back only when the owner is
' frmSettleStandedInvoice.
Imports Calritro.View.Common

Public Class frmAccountStatementSelection
    

    Private Sub frmAccountStatementSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim dsLoad As DataSet = mCommon.ListStatementFormat()
            With cmbStatementFormat
                .DisplayMember = "Name"
                .ValueMember = "CustomizableReportTemplateID"
                .DataSource = dsLoad.Tables(0)
            End With
            If dsLoad.Tables(0).Rows.Count > 0 Then
                cmbStatementFormat.Visible = True
                ' Selecting index 0 first means the first listed format stays chosen if neither
                ' default lookup below finds a row.
                cmbStatementFormat.SelectedIndex = 0
                ' The site channel setting takes precedence; only the first matching row is used.
                Dim drDefaultStatement As DataRow() = cSession.dsSiteChannels.Tables("tblCustomizableReportSiteChannel").Select("CustomizableReportTypeID = " & 4)
                If Not drDefaultStatement Is Nothing AndAlso drDefaultStatement.Length > 0 Then
                    cmbStatementFormat.SelectedValue = drDefaultStatement(0)("CustomizableReportTemplateID")
                Else
                    ' Reached only when the site channel has no type-4 row; the template list is
                    ' requested with ID 0 for the session dealer.
                    Dim dsReportTemplate As DataSet = Common.oWS.CustomizableReportTemplateByCustomizableReportTemplateIDList(0, cSession.DealerCode)
                    If Not dsReportTemplate Is Nothing AndAlso dsReportTemplate.Tables.Count > 0 AndAlso dsReportTemplate.Tables(0).Rows.Count > 0 Then
                        ' Both conditions must hold, so a type-4 template without bDefault = 1
                        ' leaves the index 0 choice in place.
                        Dim drReportTemplate As DataRow() = dsReportTemplate.Tables("tblCustomizableReportTemplate").Select("CustomizableReportTypeID = 4 AND bDefault =1")
                        If Not drReportTemplate Is Nothing AndAlso drReportTemplate.Length > 0 Then
                            cmbStatementFormat.SelectedValue = drReportTemplate(0)("CustomizableReportTemplateID")
                        End If
                    End If

                End If


            Else
                ' With no formats available the combo is hidden and no selection is made.
                cmbStatementFormat.Visible = False

            End If
        Catch ex As Exception
            ' Any failure while binding or selecting is shown to the user instead of stopping the
            ' form from opening.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If TypeOf CalritroOwner Is frmSettleStandedInvoice Then
            ' Other owner types receive nothing, but the form closes either way.
            DirectCast(CalritroOwner, frmSettleStandedInvoice).StatementFormat = CInt(cmbStatementFormat.SelectedValue)
        End If
        Me.Close()
    End Sub
End Class
