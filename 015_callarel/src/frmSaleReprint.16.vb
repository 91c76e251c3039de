' Writes a sale order's stored voucher PDFs to the temp folder, one file per voucher reference,
' and then either opens each one in the default PDF viewer or prints it to the session's receipt
' printer through Spire.Pdf. PrintFile is a second, shell-based way of printing a file to that
' same printer. Both printing paths read cSession.ReceiptPrinter and throw when it is Nothing, and
' errors are passed on to the caller.
Imports System.Drawing.Printing
Imports Calritro.View.Common
Imports Word = Microsoft.Office.Interop.Word
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.Net.Mail
Imports System.Web.Services
Imports System.IO

Partial Public Class frmSaleReprint
    Inherits frmBase

#Region "Forms Events"
    Private Sub chkbxVoucher_CheckedChanged(sender As Object, e As EventArgs) Handles chkbxVoucher.CheckedChanged

    End Sub

#End Region

    ''' <summary>
    ''' Gets the voucher rows for this sale order and dealer. The return value is False when no row
    ''' has a PDF and True otherwise, and bView chooses between viewing and printing.
    ''' </summary>
    Private Function VoucherPrint(ByVal soid As Integer, ByVal bView As Boolean)
        Try
            Dim _print As Boolean = True
            Dim Rows() As DataRow
            Dim vVDataTable As DataTable
            Dim vVDataSet As DataSet
            vVDataSet = oWS.VocherMeListBySaleorderID(soid, cSession.DealerCode)
            vVDataTable = vVDataSet.Tables("tblSaleOrderVoucherItem")
            ' Rows whose PDF column is null are left out here, so the byte conversion below only
            ' ever sees real data.
            Rows = vVDataTable.Select("[PDF] is not null")
            Dim index As Integer = 1
            If Rows.Length > 0 Then

                For Each row As DataRow In Rows

                    Dim strVoucherPDF As String = Convert.ToBase64String(row("PDF"))
                    Dim strVoucher As String = row("VoucherReference")
                    Dim byteVoucher() As Byte = Convert.FromBase64String(strVoucherPDF)
                    Dim byteVoucherLength As Long = byteVoucher.Length
                    ' The path is the temp folder plus the reference plus "VoucherMe.pdf", so
                    ' reference "A12" gives "A12VoucherMe.pdf". The old file is deleted first
                    ' because OpenOrCreate does not truncate, and a longer earlier file would
                    ' otherwise keep its trailing bytes.
                    If System.IO.File.Exists(System.IO.Path.GetTempPath + strVoucher & "VoucherMe.pdf") Then System.IO.File.Delete(System.IO.Path.GetTempPath + strVoucher & "VoucherMe.pdf")
                    Dim pFS As FileStream = New FileStream(System.IO.Path.GetTempPath + strVoucher & "VoucherMe.pdf", FileMode.OpenOrCreate, FileAccess.Write)
                    'Write the bytes and close
                    pFS.Write(byteVoucher, 0, byteVoucherLength)
                    Dim fileName As String
                    ' The stream has to be closed before the viewer or Spire opens the file, so
                    ' the bytes are flushed and the file is not held open.
                    pFS.Close()
                    pFS = Nothing
                    If bView Then
                        ' Starts the application associated with .pdf and returns without waiting
                        ' for it.
                        System.Diagnostics.Process.Start(System.IO.Path.GetTempPath + strVoucher & "VoucherMe.pdf")
                    Else
                        fileName = System.IO.Path.GetTempPath + strVoucher & "VoucherMe.pdf"
                        ' If no receipt printer is set, this throws and the remaining vouchers are
                        ' not printed.
                        spirePdfPrint(fileName)
                    End If
                    index = index + 1
                Next
            Else
                _print = False
            End If
            Return _print
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' This prints through the shell "PrintTo" verb and passes the receipt printer as the argument.
    ''' It returns True once the process starts. Any failure throws.
    ''' </summary>
    Public Shared Function PrintFile(ByVal fileName As String) As Boolean
        Dim _return As Boolean
        Dim startInfo As ProcessStartInfo
        Dim p As System.Diagnostics.Process = Nothing
        _return = False
        Try
            If Not cSession.ReceiptPrinter Is Nothing Then

                startInfo = New ProcessStartInfo()
                startInfo.Verb = "PrintTo"
                ' The printer name is wrapped in quotes so a name with spaces reaches the verb as
                ' one argument.
                startInfo.Arguments = """" & cSession.ReceiptPrinter & """"
                startInfo.FileName = fileName
                startInfo.UseShellExecute = True

                startInfo.CreateNoWindow = True
                startInfo.WindowStyle = ProcessWindowStyle.Hidden

                Using pProcess As System.Diagnostics.Process = System.Diagnostics.Process.Start(startInfo)

                    ' Waits at most ten seconds. A process that is still running is only asked to
                    ' close its main window.
                    pProcess.WaitForExit(10000)
                    If Not pProcess.HasExited Then
                        If pProcess.CloseMainWindow() Then
                            _return = True
                        Else
                            _return = True
                        End If
                    Else
                        _return = True
                    End If
                    pProcess.Close()
                End Using
            Else
                ' A missing receipt printer ends up as an exception for the caller rather than a
                ' False result.
                Throw New Exception("Printers not found in the system...")
            End If
        Catch ex As Exception
            Throw
        End Try
        Return _return
    End Function

    Private Function spirePdfPrint(ByVal fileName As String)
        Try
            If Not cSession.ReceiptPrinter Is Nothing Then
                ' The Using block disposes the loaded document once Print returns.
                Using pdfDoc As New Spire.Pdf.PdfDocument
                    pdfDoc.LoadFromFile(fileName)
                    pdfDoc.PrintSettings.Color = True
                    pdfDoc.PrintSettings.Landscape = False
                    ' The receipt printer is set on both the document and its print settings.
                    pdfDoc.PrinterName = cSession.ReceiptPrinter
                    pdfDoc.PrintSettings.PrinterName = cSession.ReceiptPrinter
                    pdfDoc.Print()
                End Using
            Else
                Throw New Exception("Receipt printer not found in the system...")
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
