' Event handlers for the dealer payments form. The remittance handler copies the selected BACS
' payment rows out of tblRemittanceList into a report. If the first selected dealer's send method
' is 3, the report is emailed as a PDF; otherwise it is printed. The CSV handler writes the same
' selected grid rows to a file the user picks. The statement handler walks the selected customers
' in dsSearchDate, fetching each one's account lines and passing them to FillInformation and
' PrintReport, which share the AccountCode, CreatedDate and fromDate fields it sets.
Option Compare Text

Imports System.Threading.Thread
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.ws
Imports Salestar.Reports
Imports CrystalDecisions.CrystalReports.Engine


Partial Public Class frmDealerPayments
    Inherits callarel.frmBase


    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim blnError As Boolean
        Try
            Me.Cursor = Cursors.WaitCursor
            ' A fresh report instance is stored in the rptRemitList field on every click, so no
            ' data source is left over from an earlier run.
            rptRemitList = New Calritro.Reports.rptRemmitenceAdvice
            Dim rptRemitListTemp As New DataTable
            Dim Pdffilename As String
            Dim dsSaveInDealerFolder As DataSet

            Dim dtDealerInfo As New DataTable  ' datatable contains selected dealer details

            '1. filter the selected dealers into datatable
            '2 via datatable set datasource to the reports

            rptRemitListTemp = tblRemittanceList.Copy
            ' Copying and then clearing keeps the column schema of tblRemittanceList, which
            ' ImportRow needs, while starting with no rows.
            rptRemitListTemp.Rows.Clear()

            For Each obj As DataGridViewRow In dgvBACSpayments.Rows
                If obj.Cells("Selected").Value = True Then
                    ' Each ticked DealerId is expected to exist in tblRemittanceList; if the
                    ' select finds nothing, dr(0) throws and the outer handler shows the message.
                    Dim dr() As DataRow = tblRemittanceList.Select("DealerID=" & obj.Cells("DealerId").Value.ToString)
                    rptRemitListTemp.ImportRow(dr(0))
                End If

            Next

            ' The gate checks dgvResults even though the selection comes from dgvBACSpayments, so
            ' an empty results grid blocks the report whatever is ticked.
            If dgvResults.RowCount > 0 Then
                If rptRemitListTemp.Rows.Count > 0 Then

                    rptRemitList.SetDataSource(rptRemitListTemp)
                    ' The logo subreport is bound separately to the company table because
                    ' subreports do not inherit the main report's data source.
                    rptRemitList.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                    mCommon.SetImageSize(rptRemitList)

                    Dim MybankDetails As DataSet
                    Dim customerList As DataSet

                    If Not IsDBNull(rptRemitListTemp.Rows(0).Item("DealerId")) Then
                        ' Session credentials are attached to the web service proxy before
                        ' CustomerListAll, which is called next.
                        Dim oAuthentication = New cSalestarAuthentication
                        oAuthentication.UserName = cSession.UserName
                        oAuthentication.Password = cSession.Password
                        oWS.cSalestarAuthenticationValue = oAuthentication

                        customerList = oWS.CustomerListAll(rptRemitListTemp.Rows(0).Item("DealerId"), cSession.DealerCode)

                        ' Only the first selected dealer's SendMethod is read, and the whole
                        ' report, with every selected dealer in it, follows that choice.
                        If IsNumeric(customerList.Tables(0).Rows(0).Item("SendMethod")) AndAlso customerList.Tables(0).Rows(0).Item("SendMethod") = 3 Then

                            Pdffilename = Application.StartupPath.ToString & "\RemittanceAdvice.pdf"

                            rptRemitList.SetParameterValue("Currency", cSession.CurrencySymbol)
                            ' The PDF is written to a fixed name under the startup folder, so each
                            ' emailed run overwrites the previous file.
                            rptRemitList.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, Pdffilename)

                            If Not IsDBNull(rptRemitListTemp.Rows(0).Item("DealerId")) Then
                                ' Merging the remittance rows into the customer dataset hands the
                                ' mail call both the recipient data and the payment data in one
                                ' dataset.
                                customerList.Merge(rptRemitListTemp.Copy())
                                Dim Mail As New cMail()
                                Mail.Send(cMail.enumMailType.eMailRemittenceList, customerList, False, Pdffilename, "", Nothing, "", Nothing, "", False, False, "", False)
                                ' The cursor is reset here because Exit Sub skips the reset after
                                ' the If block, and printing is not done for emailed advice.
                                Me.Cursor = Cursors.[Default]
                                Exit Sub
                            End If
                        End If
                    End If

                    Try
                        ' The Currency parameter is set again on this path because the email path
                        ' that also sets it may not have run.
                        rptRemitList.SetParameterValue("Currency", cSession.CurrencySymbol)
                        rptRemitList.PrintToPrinter(1, False, 0, 0)

                    Catch ex As Exception
                        ' Errors whose message contains "RPC " get a printer-connection hint; any
                        ' other print error shows its own message.
                        If ex.Message.Contains("RPC ") And Not blnError Then
                            mCommon.MsgBox("Printing process generated an error." & vbCrLf & "Please make sure your printer is connected properly.", MsgBoxStyle.Information, "salestar connect")
                            blnError = True
                        Else
                            mCommon.MsgBox(ex.Message, MsgBoxStyle.Information, "salestar connect")
                        End If


                    End Try

                Else
                    mCommon.MsgBox("Please select one or more payment(s) to proceed.", MsgBoxStyle.Information, "salestar connect")
                End If
            Else
                MessageBox.Show("Please select one or more payments to view remittance list.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim CSV_File_Content As String = ""
        Dim objSave As New SaveFileDialog
        Try

            For Each obj As DataGridViewRow In dgvBACSpayments.Rows
                If obj.Cells("Selected").Value = True Then
                    ' Each row becomes six fields, each followed by a comma, so every line ends in
                    ' a trailing comma. The amount uses "#.00", so 1234.5 becomes "1234.50" and
                    ' 0.5 becomes ".50".
                    CSV_File_Content = CSV_File_Content & obj.Cells("DealerReference").Value.ToString & "," & obj.Cells("Dealer").Value.ToString & "," & obj.Cells("BBMnumber").Value.ToString & "," & obj.Cells("SortCode").Value.ToString & "," & obj.Cells("AccountNumber").Value.ToString & "," & Format(obj.Cells("BACSpayAmt").Value, "#.00").ToString & "," & vbNewLine
                End If
            Next

            objSave.Filter = "(*." & CSV_File_Extention & ")|"
            objSave.ShowDialog()

            ' The dialog's result is not checked; cancelling leaves FileName empty, and this test
            ' is what skips the save.
            If objSave.FileName <> "" Then
                Try
                    ' Any existing file is deleted first, and failures such as the file not
                    ' existing are ignored.
                    Kill(objSave.FileName)
                Catch ex As Exception

                End Try
                If Not objSave.FileName.ToString.ToUpper.Contains("." & CSV_File_Extention) Then
                    objSave.FileName = objSave.FileName & "." & CSV_File_Extention
                End If
                Dim oWriter As New System.IO.StreamWriter(objSave.FileName)
                oWriter.Write(CSV_File_Content)
                oWriter.Close()
                mCommon.MsgBox("Payment information saved in to " & objSave.FileName, MsgBoxStyle.Information, "salestar connect")
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")

        End Try
    End Sub



    Private Sub dgvBACSpayments_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvBACSpayments.CellLeave


    End Sub

    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub dtpCutOffDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpCutOffDate.ValueChanged


    End Sub

    Private Sub btnPrintStatment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintStatment.Click
        Try
            ' CalculateClosingBalance is set before any customer is processed, so it is already
            ' True when FillInformation and PrintReport run.
            CalculateClosingBalance = True
            Me.Cursor = cSession.BusyMousePointer
            If dgvResults.RowCount > 0 Then
                Dim dsPrntInvoice As DataSet
                Dim printInvoice As DataSet
                Dim Selection As Boolean
                Dim custId As Integer
                Dim Selected As Boolean
                dsPrntInvoice = New DataSet
                printInvoice = New DataSet
                Selection = False

                If dgvResults.Rows.Count = 0 Then
                    Exit Sub
                End If
                Dim IsPrinted As Boolean = False
                For Each searchRow As DataRow In dsSearchDate.Tables(0).Rows
                    ' A null Selected value counts as not selected.
                    Selected = IIf(IsDBNull(searchRow.Item("Selected")), False, searchRow.Item("Selected"))
                    If Selected Then
                        Selection = True
                        AccountCode = searchRow.Item("CustomerReference")
                        CreatedDate = searchRow.Item("CreatedDate")
                        ' With no earlier statement, the day before creation is used. Because the
                        ' query adds one day, a customer created 10 Mar is queried from 10 Mar,
                        ' and one last printed 31 Mar is queried from 1 Apr, up to the cut-off
                        ' date.
                        fromDate = IIf(IsDBNull(searchRow.Item("LastAccountStatementPrintDate")), CreatedDate.AddDays(-1), searchRow.Item("LastAccountStatementPrintDate"))
                        custId = searchRow.Item("CustomerID")
                        dsPrntInvoice = oWS.CustomerAccountDetailSelectForFoerignCustomers(custId, fromDate.AddDays(1), dtpCutOffDate.Value, False, False, False, chkPrintInCurtomerCurrency.Checked, cSession.DealerCode)
                        ' FillInformation runs for every selected customer, even when the query
                        ' returns no rows to print.
                        FillInformation(custId, dsPrntInvoice)
                        printInvoice = New DataSet
                        If dsPrntInvoice.Tables(0).Rows.Count > 0 Then
                            ' Rows with PaymentTypeID -9 or -8 are left out. Merging an empty row
                            ' array adds no table, which is why the next line checks Tables.Count.
                            printInvoice.Merge(dsPrntInvoice.Tables(0).Select("PaymentTypeID not in(-9,-8)"))
                            If (printInvoice IsNot Nothing AndAlso printInvoice.Tables.Count > 0 AndAlso printInvoice.Tables(0).Rows.Count > 0) Then
                                ' The success message below depends on IsPrinted, which only
                                ' PrintReport, receiving it here, can change.
                                PrintReport(printInvoice, custId, False, IsPrinted)
                            End If
                        End If
                    End If
                Next

                ' The no-selection check runs only after the whole loop. Its Exit Sub skips the
                ' later cursor reset, so the cursor is restored here first.
                If Not Selection Then
                    Me.Cursor = cSession.NormalMousePointer
                    MessageBox.Show("Please select dealer(s).", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If IsPrinted Then
                    MessageBox.Show("Successfully printed.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
