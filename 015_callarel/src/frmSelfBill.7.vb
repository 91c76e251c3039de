' Prints a summary self-bill commission statement for the dealers ticked in the self-bill list and
' handles the form's other buttons, links and check boxes. The summary button collects the ticked
' dealer IDs and fetches a compressed statement DataSet from the web service, in a layout chosen
' by a system setting. It then appends one free-text commission row per ticked dealer with a
' non-zero free-text value and hands the result to PrintReport. The mdsInvoicePeriod list DataSet
' is shared with the details dialog, and the selected dealer IDs pass between this form and the
' dealer search dialog.
Option Compare Text
Imports Calritro.View.Presenter
Imports Calritro.View.Common
Partial Public Class frmSelfBill
    Inherits callarel.frmBase

#Region "Private Methods"

    ''' <summary>
    ''' Report choices passed to PrintReport; the unassigned export members continue the numbering
    ''' as 3, 4 and 5, and only Summary is used in this part of the class.
    ''' </summary>
    Private Enum ReportOption As Short
        Details ' = 0
        Summary ' = 1
        BothPrint '=2
        ExportInvoiceToPDF
        ExportStatmentToPDF
        ExportInvoiceDetailsToPDF
    End Enum

#End Region

#Region "Event Handlers"

    Private Sub btnSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSummary.Click
        Try
            ' Stops quietly when no printer is available or the grid is empty, before any web
            ' service call is made.
            If Not CheckSysPrinters() Then Exit Sub
            If dgvResults.RowCount = 0 Then Exit Sub
            ' With free-text-only, the period date is forced to the earliest date so the service
            ' call uses that cutoff instead of the chosen period.
            If chkFreetextOnly.Checked = True Then
                PriodDate = #1/1/1900#
            End If

            Dim NewDS As New DataSet
            Dim SelfBillInvoice As DataRow
            Dim DS As DataSet
            Dim PrintData As Byte()
            Dim PrintedDataCount As Integer
            Dim DealerIdWhereClause As String = ""

            Dim CommStatementarray() As DataRow = mdsInvoicePeriod.Tables("tblSelfBillList").Select("SelectDealer = 1")
            Dim iCounter As Integer

            ' Builds a comma-separated ID list with a trailing comma, e.g. ticked dealers 5 and 9
            ' give "5,9,".
            For iCounter = 0 To CommStatementarray.Length - 1
                SelfBillInvoice = CommStatementarray(iCounter)
                DealerIdWhereClause = DealerIdWhereClause & SelfBillInvoice.Item("DealerID") & ","
            Next


            ' An empty list means no dealer is ticked, so nothing is fetched or printed.
            If DealerIdWhereClause.Trim.Length = 0 Then Exit Sub


            Cursor = Cursors.WaitCursor

            ' The statement layout comes from system setting row 121 and falls back to 0 when that
            ' row is absent.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=121").Length > 0 Then

                iInvoiceFormat = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=121")(0)("Value")
            Else
                iInvoiceFormat = 0
            End If

            ' Formats 0 and 2 make the same call and format 1 differs only in the sixth argument.
            ' Each call trims the trailing comma with Mid, so "5,9," becomes "5,9". It appends
            ' 23:59:59 to the period date so the cutoff covers the whole of that day.
            If iInvoiceFormat = 0 Then
                'Decompress DataSet
                PrintData = Common.oWS.SelfBillCommissionStatmentDetails(cSession.DealerCode, CDate(Format(PriodDate, "dd/MMM/yyyy") & " 23:59:59"), chkIgnoreDate.Checked, Mid(DealerIdWhereClause, 1, Len(DealerIdWhereClause) - 1), True, False, False)
                DS = DecompressDataSet(PrintData, PrintedDataCount)
            ElseIf iInvoiceFormat = 1 Then
                'Decompress DataSet
                PrintData = Common.oWS.SelfBillCommissionStatmentDetails(cSession.DealerCode, CDate(Format(PriodDate, "dd/MMM/yyyy") & " 23:59:59"), chkIgnoreDate.Checked, Mid(DealerIdWhereClause, 1, Len(DealerIdWhereClause) - 1), True, True, False)
                DS = DecompressDataSet(PrintData, PrintedDataCount)
            ElseIf iInvoiceFormat = 2 Then
                PrintData = Common.oWS.SelfBillCommissionStatmentDetails(cSession.DealerCode, CDate(Format(PriodDate, "dd/MMM/yyyy") & " 23:59:59"), chkIgnoreDate.Checked, Mid(DealerIdWhereClause, 1, Len(DealerIdWhereClause) - 1), True, False, False)
                DS = DecompressDataSet(PrintData, PrintedDataCount)
            End If

            Dim row As DataRow
            ''Adding free text
            Dim CommStatementarray1() As DataRow = mdsInvoicePeriod.Tables("tblSelfBillList").Select("SelectDealer = 1")
            ' Appends a free-text commission row, in section 3 with vat set to -99, for each
            ' ticked dealer whose FreeTextValue is non-zero.
            For iCounter1 = 0 To CommStatementarray1.Length - 1
                row = CommStatementarray1(iCounter1)
                If row.Item("FreeTextValue") <> 0 Then
                    ' Normally the dealer's details are copied from that dealer's first fetched
                    ' invoice row. If the service returned no row for the dealer, the (0) index
                    ' throws and the Catch shows the message.
                    If chkFreetextOnly.Checked = False Then
                        Dim InvoiceRow As DataRow
                        Dim InvoiceRow1 As DataRow

                        InvoiceRow1 = DS.Tables("SelfBilledInvoice").NewRow
                        InvoiceRow = DS.Tables("SelfBilledInvoice").Select("DealerID =" & row.Item("DealerID"))(0)

                        ' The row is added to the table first and then filled in place through the
                        ' With block.
                        DS.Tables("SelfBilledInvoice").Rows.Add(InvoiceRow1)

                        With InvoiceRow1
                            .Item("DealerID") = InvoiceRow.Item("DealerID")
                            .Item("OrganisationName") = InvoiceRow.Item("OrganisationName")
                            .Item("DealerCommissionAdjustment") = row.Item("FreeTextValue")
                            .Item("NetworkName") = row.Item("FreeTextDesc")
                            .Item("NetworkID") = InvoiceRow.Item("NetworkID")
                            .Item("AccountCode") = InvoiceRow.Item("AccountCode")
                            .Item("CustomerAddress") = InvoiceRow.Item("CustomerAddress")
                            .Item("StatDate") = InvoiceRow.Item("StatDate")
                            .Item("SectionID") = 3
                            .Item("SectionName") = "Free Text Commission"
                            .Item("IsVatCustomer") = row.Item("IsVatCustomer")
                            .Item("vat") = -99

                        End With
                    Else

                        ' In free-text-only mode the row is built from the list row itself, with
                        ' NetworkID 0, today's date and "-" as the invoice number.
                        Dim InvoiceRow2 As DataRow
                        InvoiceRow2 = DS.Tables("SelfBilledInvoice").NewRow
                        DS.Tables("SelfBilledInvoice").Rows.Add(InvoiceRow2)
                        With InvoiceRow2
                            .Item("DealerID") = row.Item("DealerID")
                            .Item("OrganisationName") = row.Item("OrganisationName")
                            .Item("DealerCommissionAdjustment") = row.Item("FreeTextValue")
                            .Item("NetworkName") = row.Item("FreeTextDesc")
                            .Item("NetworkID") = 0
                            .Item("AccountCode") = row.Item("AccountCode")
                            .Item("CustomerAddress") = row.Item("CustomerAddress")
                            .Item("StatDate") = Today
                            .Item("SectionID") = 3
                            .Item("InvoiceNo") = "-"
                            .Item("SectionName") = "Free Text Commission"
                            .Item("IsVatCustomer") = row.Item("IsVatCustomer")
                            .Item("vat") = -99
                        End With
                    End If
                End If
            Next

            If DealerIdWhereClause.Trim.Length = 0 Then
                Cursor = Cursors.WaitCursor

                Exit Sub
            End If

            PrintReport(DS, ReportOption.Summary)

            Cursor = Cursors.Default
        Catch ex As Exception
            ' On any failure the cursor is reset before the error is shown, so the wait cursor
            ' never stays on screen.
            Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.Click

    End Sub

    Private Sub chkFreetextOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFreetextOnly.CheckedChanged
        Try
            ' Free-text-only printing disables the print options box and clears it; unticking
            ' restores it as ticked and enabled.
            If chkFreetextOnly.Checked = True Then
                chkPrintOpitons.Checked = False
                chkPrintOpitons.Enabled = False
            Else
                chkPrintOpitons.Checked = True
                chkPrintOpitons.Enabled = True
            End If

        Catch ex As Exception
            Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkMore_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMore.LinkClicked
        Try
            ' The details dialog gets the same mdsInvoicePeriod instance shown here, runs modally
            ' centred on this form, and is disposed once it closes.
            Dim open As New frmSelfBillCommissionStatmentDetails
            open.CalritroOwner = Me
            open.StatmentList = mdsInvoicePeriod
            open.StartPosition = FormStartPosition.CenterParent
            open.ShowDialog()
            open.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvResults_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvResults.Sorted
        Try
            ' Rebinds after a column sort so the grid reflects the new order.
            BindSearchResult()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnDealer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDealer.Click
        Try
            ' Cleared before the dealer search dialog opens, so the text box shows only what that
            ' dialog leaves in mSelectedDearlerIDs, and only when it closes with OK.
            mSelectedDearlerIDs = ""

            Dim open As New frmDealerSearch
            open.CalritroOwner = Me
            open.StartPosition = FormStartPosition.CenterParent
            If open.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtSelectedDealers.Text = mSelectedDearlerIDs
            End If

            open.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            ' Any error while clearing is swallowed without a message.
            iSelectedDearlerIDs = ""

            txtSelectedDealers.Text = ""
        Catch ex As Exception

        End Try
    End Sub
#End Region


End Class
