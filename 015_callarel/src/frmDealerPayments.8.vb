' Sends or prints account statements for the dealers ticked in the search results. The click
' handler first drops dealers whose last statement date is on or after the cut-off, when system
' setting 39 asks for that. For each remaining dealer it then fetches account detail rows and runs
' them through FillInformation, which flips signs in place and adds into the form-level ledger and
' outstanding balance fields. It works out a closing balance, then either queues an e-mail or
' sends or prints directly, and records the new statement date. Option Compare Text makes string
' comparisons such as the "False" check case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmDealerPayments
    Inherits frmBase


    ''' <summary>
    ''' Changes the rows of ds in place and only adds to SalesLedgerBalance, PurchLedgerBalance and
    ''' OutstandingBalance, so the caller must zero those fields first. For example, a type 2
    ''' payment row with OutstandingAmount 100 becomes -100, and with AdjustmentLedgerTypeID 1 it
    ''' lowers both SalesLedgerBalance and OutstandingBalance by 100.
    ''' </summary>
    Private Sub FillInformation(iCustomerID As Integer, ds As DataSet)
        Try
            'Update OSAmount when payment or credit note or refund credit note.
            For Each dr As DataRow In ds.Tables(0).Rows
                ' The sign is flipped before the Select Case below, so every sum for types 2, 4, 6
                ' and 7 uses the negated amount.
                If dr("PaymentTypeID") = 2 Or dr("PaymentTypeID") = 4 Then
                    dr("OutstandingAmount") = (-1) * dr("OutstandingAmount")
                ElseIf dr("PaymentTypeID") = 7 Then
                    dr("OutstandingAmount") = (-1) * dr("OutstandingAmount")
                ElseIf dr("PaymentTypeID") = 6 Then
                    dr("OutstandingAmount") = (-1) * dr("OutstandingAmount")
                End If
                Select Case Val(dr("PaymentTypeID"))
                    Case 1, 3 'invoice, credit note JV
                        ' Concatenating "" turns a DBNull amount into an empty string, which Val
                        ' reads as 0, so a null amount adds nothing instead of throwing.
                        SalesLedgerBalance += Val(dr("OutStandingAmount") & "")
                    Case 6 ' deposit JV
                        PurchLedgerBalance += Val(dr("OutStandingAmount") & "")
                    Case 7, 2, 4 'payment,  refund
                        ' Payments and refunds go to the ledger named by AdjustmentLedgerTypeID.
                        ' Any other value skips both ledgers, but the row still counts toward
                        ' OutstandingBalance further down.
                        Select Case Val(dr("AdjustmentLedgerTypeID") & "")
                            Case 1 ' Sales invoice ledger
                                SalesLedgerBalance += Val(dr("OutStandingAmount") & "")
                            Case 2 ' purchase ledger
                                PurchLedgerBalance += Val(dr("OutStandingAmount") & "")
                            Case Else
                        End Select
                    ' A type 5 row with a credit adds its amount to the purchase ledger, and one
                    ' with a debit subtracts it from the sales ledger. A row with both touches
                    ' both ledgers, and a row with neither touches neither.
                    Case 5
                        If Val(dr("CreditAmount") & "") <> 0 Then
                            PurchLedgerBalance += Val(dr("OutStandingAmount") & "")
                        End If
                        If Val(dr("DebitAmount") & "") <> 0 Then
                            SalesLedgerBalance += Val(dr("OutStandingAmount") & "") * -1
                        End If
                    Case Else
                End Select

                ' Every row is counted here, including rows of any other type and rows the caller
                ' later filters out of the report.
                OutstandingBalance += Val(dr("OutStandingAmount") & "")
            Next

        Catch ex As Exception
            ' After an error the balance fields keep whatever was added before the failing row,
            ' and the caller carries on with those partial totals.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnSendAccountStatement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendAccountStatement.Click
        Try
            Dim bCheck As Boolean
            Dim iCustomerID As Integer
            ' This flag is passed as 1 to the e-mail queue, asking for the closing balance to be
            ' calculated.
            CalculateClosingBalance = True
            Me.Cursor = cSession.BusyMousePointer
            If dgvResults.RowCount > 0 Then
                Dim ds As New DataSet
                Dim dsNewReports As New DataSet
                Dim bIsSelected As Boolean = False
                Dim bSendMessage As Boolean = False
                Dim bPrintReportMessage As Boolean = False

                If dgvResults.Rows.Count = 0 Then
                    Return
                End If
                Dim bEmailTemplateExists As Boolean

                'checking the print cut off date
                Dim strdatas() As DataRow
                Dim strsdate As String = ""
                Dim dealerName As String = ""
                ' A null value for setting 39 counts as "True", which skips the cut-off check.
                ' Only "False" turns the check on.
                strdatas = cSession.SystemSettings.Tables(0).Select("SystemSettingID = 39")
                If strdatas.Length > 0 Then
                    If IIf(IsDBNull(strdatas(0).Item("Value")) = True, "True", strdatas(0).Item("Value").ToString.Trim) = "False" Then
                        Dim selectedRows() As DataRow = dsSearchDate.Tables(0).Select("isnull(Selected,0) = 1")
                        Dim i As Integer = 0
                        While i < selectedRows.Length
                            Dim drow As DataRow = selectedRows(i)
                            dealerName = ""
                            dealerName = drow.Item("Organisationname")
                            If Not IsDBNull(drow.Item("LastAccountStatementPrintDate")) Then
                                ' A dealer whose last statement date is on or after the cut-off is
                                ' deselected in dsSearchDate and listed. For example, a last date
                                ' of 31 Mar with a cut-off of 31 Mar deselects that dealer.
                                If drow.Item("LastAccountStatementPrintDate") >= dtpCutOffDate.Value.Date Then
                                    drow.Item("Selected") = 0
                                    strsdate = strsdate + " - " & dealerName & " ( " & Format(drow.Item("LastAccountStatementPrintDate"), "dd - MMM - yyyy") & " ) "
                                End If
                            End If
                            i += 1
                        End While
                    End If
                End If
                If strsdate <> "" Then
                    Dim selecteddealer As String = "dealers"
                    ' Answering No stops the whole run. Answering Yes continues with the dealers
                    ' that are still selected.
                    If MsgBox("Cut-off date is earlier than the last account statement date of following " & selecteddealer & " and cannot send statement. " & vbNewLine & strsdate & vbNewLine & " Do you want to proceed with other " & selecteddealer & "? ", MsgBoxStyle.YesNo, "calritro connect") = System.Windows.Forms.DialogResult.No Then
                        Me.Cursor = Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                End If
                ' This is checked once for all dealers and decides between the queued e-mail path
                ' and direct sending or printing.
                bEmailTemplateExists = IsEmailTemplateExists(8, 0, "en", 0)
                ' The Select runs again here, so dealers deselected by the cut-off check are left
                ' out.
                For Each dr As DataRow In dsSearchDate.Tables(0).Select("isnull(Selected,0) =1")
                    ' These are reset for each dealer because FillInformation only adds to them.
                    mClosingBalance = 0
                    SalesLedgerBalance = 0
                    PurchLedgerBalance = 0
                    OutstandingBalance = 0
                    Dim CollectionAmount As Decimal = 0

                    bCheck = IIf(IsDBNull(dr("Selected")) = True, False, dr("Selected"))
                    If bCheck = True Then
                        bIsSelected = True
                        dsNewReports = New DataSet 'Clears for every dealer
                        CreatedDate = dr("CreatedDate")
                        ' A dealer who has never had a statement gets the day before CreatedDate,
                        ' so AddDays(1) below starts at the creation date. Otherwise a last print
                        ' date of 31 Mar fetches from 1 Apr up to the cut-off.
                        fromDate = IIf(IsDBNull(dr("LastAccountStatementPrintDate")) = True, CreatedDate.AddDays(-1), dr("LastAccountStatementPrintDate"))
                        iCustomerID = dr("CustomerID")

                        ds = oWS.CustomerAccountDetailSelectForFoerignCustomers(iCustomerID, fromDate.AddDays(1), dtpCutOffDate.Value, False, False, False, chkPrintInCurtomerCurrency.Checked, cSession.DealerCode)
                        ' This runs before the -9/-8 filter, so the ledger balances include those
                        ' rows even though the report leaves them out.
                        FillInformation(iCustomerID, ds)
                        If ds.Tables(0).Rows.Count > 0 Then
                            ' Only rows whose PaymentTypeID is not -9 or -8 are copied into the
                            ' fresh report DataSet.
                            dsNewReports.Merge(ds.Tables(0).Select("PaymentTypeID not in(-9,-8)"))

                            If (Not dsNewReports Is Nothing) AndAlso dsNewReports.Tables.Count > 0 AndAlso dsNewReports.Tables(0).Rows.Count > 0 Then
                                AccountCode = dsSearchDate.Tables(0).Select("CustomerID=" & iCustomerID)(0)("CustomerReference")
                                CreditLimit = dsSearchDate.Tables(0).Select("CustomerID=" & iCustomerID)(0).Item("CreditLimit")
                                CustomerDisplayName = dsSearchDate.Tables(0).Select("CustomerID=" & iCustomerID)(0).Item("CustomerDispayname")
                                'Changed for pricerow issues
                                If Not cSession.CurrencyID = ds.Tables(0).Rows(0)("CurrencyID") Then
                                    For Each drCollection As DataRow In dsNewReports.Tables(0).Rows
                                        ' When the dealer's currency differs from the session's,
                                        ' each value is converted by its own rate. For example,
                                        ' OpenBalFC 200 with values 100 and -40, both at rate 1.5,
                                        ' gives 200 + 150 - 60 = 290.
                                        CollectionAmount += Val(drCollection("TrastraionValue")) * Val(drCollection("ExchangeRate"))
                                    Next
                                    mClosingBalance = Val(dsNewReports.Tables(0).Rows(0)("OpenBalFC")) + CollectionAmount
                                Else
                                    For Each drCollection As DataRow In dsNewReports.Tables(0).Rows
                                        ' In the same currency the raw values are added onto
                                        ' OpeningBal, taken from the first report row.
                                        CollectionAmount += Val(drCollection("TrastraionValue"))
                                    Next
                                    mClosingBalance = Val(dsNewReports.Tables(0).Rows(0)("OpeningBal")) + CollectionAmount
                                End If
                                'Changed for pricerow issues

                                If bEmailTemplateExists Then
                                    ' The cut-off date goes in twice, formatted dd/MM/yyyy,
                                    ' together with the computed balances, so the e-mail is built
                                    ' later from the queue instead of now.
                                    SaveEmailPendingQueue(iCustomerID, 8, fromDate.AddDays(1).ToString("dd/MM/yyyy"), dtpCutOffDate.Value.ToString("dd/MM/yyyy"), dtpCutOffDate.Value.ToString("dd/MM/yyyy"), 0, 1, 0, 0, 0, 0, 0, IIf(chkPrintInCurtomerCurrency.Checked = True, 1, 0), SalesLedgerBalance, PurchLedgerBalance, OutstandingBalance, mClosingBalance, IIf(CalculateClosingBalance = True, 1, 0), 0, 0, 0, True)
                                    bSendMessage = True
                                Else
                                    SendOrPrintAccountStatement(dsNewReports, iCustomerID, False, bSendMessage, bPrintReportMessage)
                                End If

                                ' This runs for both the e-mail and print paths once the statement
                                ' is queued, sent or printed, so the next run starts the day after
                                ' this cut-off. It runs per dealer, so an error later in the loop
                                ' leaves earlier dealers already updated.
                                If bSendMessage OrElse bPrintReportMessage Then oWS.UpdateCustomerLastAccountStatmentDetails(dtpCutOffDate.Value, iCustomerID, cSession.DealerCode, mClosingBalance)

                            End If
                        End If
                    End If
                Next
                Me.Cursor = cSession.NormalMousePointer
                ' This is still False when nothing was selected, including when the cut-off check
                ' deselected every dealer and the user chose to proceed.
                If bIsSelected = False Then
                    MessageBox.Show("Please select dealer(s).", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If bSendMessage = True Then
                    ' The results are refreshed only after the e-mail path, so the updated
                    ' statement dates show.
                    PrevDealerPayments()
                    MessageBox.Show("Account statement(s) emailed successfully.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                If bPrintReportMessage = True Then
                    MsgBox("Account statement(s) printed successfully.", MsgBoxStyle.Information, "calritro connect")
                End If
            End If
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            ' The cursor is restored on any error, and the dealers already updated stay updated.
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
