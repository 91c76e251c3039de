' Hosts a Crystal Reports viewer whose ReportSource must already hold a ReportDocument before the
' form loads. Load sets the caption, hides the tool panel, can write an empty marker file to a log
' folder, translates static report text and hands the document to mCommon.SetImageSize. Errors
' mentioning RPC are absorbed with one warning per form. Closing the form closes and disposes the
' document.
Option Compare Text
Imports Calritro.View.Common
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Windows.Forms
Partial Public Class frmReportViewer


    ''' <summary>
    ''' Set on the first RPC error so later errors on this form stay silent.
    ''' </summary>
    Private bPrinterWarningGiven As Boolean

    Private Sub frmReportViewer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CleanOutViewer()
    End Sub

    Private Sub frmReportViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "salestar connect - " & mCommon.TranslateText("report viewer")
        ' Held as Object; it is cast to ReportDocument wherever report members are used.
        Dim isCrDoc As Object = crvReport.ReportSource
        crvReport.ToolPanelView = ToolPanelViewType.None

        If cSession.bCreateMemoryErrorLogs Then
            If Not IO.Directory.Exists(Application.StartupPath & "\MemoryErrorLogs") Then IO.Directory.CreateDirectory(Application.StartupPath & "\MemoryErrorLogs")

            ' The empty file is disposed at once; only its name records the time, form type and
            ' report type.
            IO.File.Create(Application.StartupPath & "\MemoryErrorLogs\" & DateTime.Now.ToString("yyyyMMddhhmmss") & "_" & sender.GetType().Name & "_" & isCrDoc.GetType().Name & ".txt").Dispose()
        End If

        If cSession.bUseLanguageTranslation Then
            For nSectionCount As Integer = 0 To CType(isCrDoc, ReportDocument).ReportDefinition.Sections.Count - 1
                For Each ncrRepObj As ReportObject In CType(isCrDoc, ReportDocument).ReportDefinition.Sections(nSectionCount).ReportObjects
                    If TypeOf ncrRepObj Is TextObject Then
                        Try
                            Dim strText As String = CType(ncrRepObj, TextObject).Text
                            ' Text with either brace is left as is, so "Total {Amount}" keeps its
                            ' original wording.
                            If strText.Contains("{") = False AndAlso strText.Contains("}") = False Then

                                CType(ncrRepObj, TextObject).Text = mCommon.TranslateText(strText, "RPT_")
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Next
            Next
        End If
        Call mCommon.SetImageSize(isCrDoc)
    End Sub

    Private Sub crvReport_Error(ByVal source As Object, ByVal e As CrystalDecisions.Windows.Forms.ExceptionEventArgs) Handles crvReport.Error
        ' Upper-casing makes the match case-blind; Handled stops the viewer's own error display.
        If e.Exception.Message.ToString.ToUpper.Contains("RPC ") Then
            e.Handled = True
            If Not bPrinterWarningGiven Then
                mCommon.MsgBox("Printing process generated an error." & vbCrLf & "Please make sure your printer is connected properly.", MsgBoxStyle.Information, "salestar connect")
            End If
            bPrinterWarningGiven = True
        End If
    End Sub

    Private Sub crvReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles crvReport.Load

    End Sub

    Private Sub CleanOutViewer()
        ' Clearing ReportSource afterwards makes a repeat call do nothing.
        If Not crvReport.ReportSource Is Nothing Then
            CType(crvReport.ReportSource, ReportDocument).Close()
            CType(crvReport.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).Dispose()
            crvReport.ReportSource = Nothing
            GC.Collect()
        End If
    End Sub
End Class
