' Searches a web service for courier tracking-number lines for the session's dealer within an
' optional date range, and saves them as a CSV file. The search handler keeps the returned DataSet
' in a field, and the export handler later reads it, so a search must run first. The first row is
' treated as a header of comma-separated column names, which are translated before saving.
' Exporting and undoing both restore the default range of yesterday to today and lock the export
' button again.
Option Compare Text

Imports Calritro.View.Common

Public Class frmDespatchDetailsExport
#Region " Variables Declaration "
    ''' <summary>
    ''' Set by btnSearch_Click and read by btnExport_Click. Only column 0 of table 0 is used, and it
    ''' holds whole CSV lines.
    ''' </summary>
    Dim dsDespatchExportDetails As DataSet
    Dim ObjWriter As System.IO.StreamWriter
    Dim FileName As String = "CourierTrackingNumbers"
    Dim FilePath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
    ''' <summary>
    ''' Rows found, not counting the header row.
    ''' </summary>
    Private iRecordCount As Integer
    Private strRecordDisplay As String
#End Region

#Region "Fucntions Declaration "
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' When a date picker is unchecked, the fixed value "01/01/1800" is sent in place of
            ' that date.
            dsDespatchExportDetails = Common.oWS.CouriorTrackingNumbrsExportSearch(IIf(dtpDateFrom.Checked = True, dtpDateFrom.Value.Date, "01/01/1800"), IIf(dtpDateTo.Checked = True, dtpDateTo.Value.Date, "01/01/1800"), cSession.DealerCode)
            ' Export needs more than one row, because row 0 is the header. While a result is
            ' pending, the header panel stays locked.
            If Not dsDespatchExportDetails Is Nothing AndAlso dsDespatchExportDetails.Tables(0).Rows.Count > 1 Then
                btnExport.Enabled = True
                pnlHeader.Enabled = False
            End If

            If dsDespatchExportDetails Is Nothing OrElse Not dsDespatchExportDetails.Tables(0) Is Nothing Then
                ' The header row is subtracted, so five returned rows show as "[4] despatches were
                ' found."
                iRecordCount = If(dsDespatchExportDetails Is Nothing, 0, dsDespatchExportDetails.Tables(0).Rows.Count - 1)
                strRecordDisplay = "[" & iRecordCount.ToString & "] " & mCommon.TranslateText("despatches were found.", "")
                lblRecordDisplay.Text = strRecordDisplay
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim Singleline() As String

        Try
            If Not dsDespatchExportDetails Is Nothing AndAlso dsDespatchExportDetails.Tables(0).Rows.Count > 0 Then
                sd.Title = "Save File As..."
                sd.FileName = GetFileNameWithDates()
                sd.Filter = "CSV (*.csv)|*.csv"
                sd.AddExtension = True
                sd.FilterIndex = 0
                ' On cancel the sub exits before the reset below, so the search result stays
                ' available and the export can be retried.
                If Not (sd.ShowDialog = DialogResult.OK) Then
                    Exit Sub
                End If

                ObjWriter = New System.IO.StreamWriter(sd.FileName)
                If dsDespatchExportDetails.Tables.Count > 0 AndAlso dsDespatchExportDetails.Tables(0).Rows.Count > 0 Then
                    ' The header names are translated one by one and joined back into row 0. This
                    ' changes the stored DataSet itself, which is why the reset below forces a
                    ' fresh search before the next export.
                    Singleline = CType(dsDespatchExportDetails.Tables(0).Rows(0).Item(0).ToString, String).Split(",")
                    For i As Integer = 0 To Singleline.Length - 1
                        Singleline(i) = mCommon.TranslateText(Singleline(i), "")
                    Next
                    dsDespatchExportDetails.Tables(0).Rows(0).Item(0) = String.Join(",", Singleline)
                End If

                ' Each row's first column is written as one line, with the translated header
                ' first.
                For Each drDataRow As DataRow In dsDespatchExportDetails.Tables(0).Rows
                    ObjWriter.WriteLine(drDataRow(0).ToString)
                Next

                ObjWriter.Close()
                ObjWriter.Dispose()
                MessageBox.Show("Successfully Exported", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' Puts the form back in its search state after an export, or after a click when there
            ' is no data.
            pnlHeader.Enabled = True
            dtpDateFrom.Value = DateAdd(DateInterval.Day, -1, Date.Today)
            dtpDateTo.Value = Date.Today
            btnExport.Enabled = False
            lblRecordDisplay.Text = ""
        Catch ex As Exception
            btnExport.Enabled = False
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Try
            dtpDateFrom.Checked = True
            dtpDateTo.Checked = True
            dtpDateFrom.Value = DateAdd(DateInterval.Day, -1, Date.Today)
            dtpDateTo.Value = Date.Today
            pnlHeader.Enabled = True
            btnExport.Enabled = False
            lblRecordDisplay.Text = ""
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmDespatchDetailsExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            dtpDateFrom.Value = DateAdd(DateInterval.Day, -1, Date.Today)
            dtpDateTo.Value = Date.Today
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the suggested file name. When both pickers are checked, it appends " &lt;from&gt; To
    ''' &lt;to&gt;" with slashes changed to dashes. Otherwise strDates stays Nothing and only the
    ''' base name is returned. The .csv extension is added by the dialog's AddExtension setting.
    ''' </summary>
    Function GetFileNameWithDates() As String
        Dim strDates As String
        Try

            If dtpDateFrom.Checked AndAlso dtpDateTo.Checked Then
                strDates = " " & dtpDateFrom.Text.Trim().Replace("/", "-") & " To " & dtpDateTo.Text.Trim().Replace("/", "-")
            End If

            Return FileName & strDates
        Catch ex As Exception
            Return FileName & ".csv"
        End Try
    End Function

#End Region

End Class
