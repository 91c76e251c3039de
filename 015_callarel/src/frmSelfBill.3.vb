' Loads a dealer self-bill list for a cut-off date (or free-text items only) from the web service,
' shows it in the results grid and totals the selected dealers' commission, free text, adjustment
' and VAT. GetInvoiceListForPriod drives the flow: it fills mdsInvoicePeriod, then calls
' BindSearchResult and CalculateTotals, and the bBinding flag tells CalculateTotals to skip row
' work while the grid is being rebound. On the first period search the detail tables are kept in
' mdsSelfBillsSource, and GetSelfBill reuses that cache for id -1. Option Compare Text makes the
' string comparisons here, such as the column name test, case-insensitive.
Option Compare Text
Imports salestar.View.Common
Imports callarel.mCommon

Partial Public Class frmSelfBill
    Inherits callarel.frmBase

    ''' <summary>
    ''' Rebinds the grid to the default view of tblSelfBillList; the view only allows edits, so the
    ''' grid can change cells such as the selection flag but cannot add or delete rows.
    ''' </summary>
    Private Sub BindSearchResult()
        Dim r As DataGridViewRow
        Dim c As DataGridViewColumn
        Dim oCell As DataGridViewLinkCell
        Try
            ' Both references are dropped first so the grid lets go of the old view before the new
            ' one is attached.
            dvSearchData = Nothing
            dgvResults.DataSource = Nothing
            dvSearchData = mdsInvoicePeriod.Tables("tblSelfBillList").DefaultView
            With dvSearchData
                .AllowDelete = False
                .AllowEdit = True
                .AllowNew = False
            End With
            ' While bBinding is True, any CalculateTotals call fired by grid events only refreshes
            ' labels and does not recompute per-row VAT and totals.
            bBinding = True
            dgvResults.DataSource = dvSearchData
            bBinding = False
            ' Dealers flagged bonstop are shown in red; the organisation column is a link cell, so
            ' its link colour is set instead of the cell fore colour.
            For Each r In dgvResults.Rows
                If r.Cells("bonstop").Value = True Then
                    For Each c In dgvResults.Columns
                        If c.Name = "OrganisationName" Then
                            oCell = DirectCast(r.Cells("OrganisationName"), DataGridViewLinkCell)
                            oCell.LinkColor = Color.Red
                        Else
                            r.Cells(c.Name).Style.ForeColor = Color.Red
                        End If
                    Next
                End If
            Next
            ' The count is the full table row count; nothing is selected straight after binding.
            lblMsg.Text = mdsInvoicePeriod.Tables("tblSelfBillList").Rows.Count & " " & TranslateText("Dealers Listed / 0 Selected", "")
            IsDatabind = True
            chkSelect.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Reset here too so a failed bind does not leave totals recalculation switched off.
            bBinding = False
        End Try
    End Sub
    Private Sub GetInvoiceListForPriod()
        Dim Buffer() As Byte
        Dim size As Integer
        Dim oDs As DataSet
        Dim sGreaterThan, sLessThan As String
        Dim bIsSourceDoWs As Boolean
        Try


            ' Free-text-only mode calls a separate service method that returns the DataSet
            ' directly, with no date, value range or compression.
            If chkFreetextOnly.Checked = True Then
                Clear()
                Me.Cursor = Cursors.WaitCursor
                mdsInvoicePeriod = Common.oWS.SearchSelfInvoicesForFreeTextOnly(cSession.DealerCode, 0, iSelectedDearlerIDs, cmbDealerCategory.SelectedValue)
                If Not mdsInvoicePeriod Is Nothing Then
                    If mdsInvoicePeriod.Tables("tblSelfBillList").Rows.Count <> 0 Then
                        BindSearchResult()
                        CalculateTotals()
                    Else
                        BindSearchResult()
                        CalculateTotals()
                        Me.Cursor = Cursors.Default
                        MessageBox.Show("No dealers found to preview", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
                Me.Cursor = Cursors.Default
            Else
                ' Future cut-off dates are rejected before any service call.
                If Format(dtpCutOffDate.Value, "dd/MMM/yyyy") > Date.Today Then
                    MessageBox.Show("Unable to set future date", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Me.Cursor = Cursors.WaitCursor
                mdsInvoicePeriod = New DataSet
                ' When mdsSelfBillsSource already holds data, the service is told so through
                ' bIsSourceDoWs, and the detail tables in the reply are not merged again.
                If Not mdsSelfBillsSource Is Nothing Then
                    bIsSourceDoWs = True
                Else
                    mdsSelfBillsSource = New DataSet
                    bIsSourceDoWs = False
                End If
                ' Blank range boxes are sent as Nothing rather than as empty strings.
                sGreaterThan = IIf(Common.IsNullOrEmpty(Trim(txtGreaterThan.Text)) = True, Nothing, Trim(txtGreaterThan.Text))
                sLessThan = IIf(Common.IsNullOrEmpty(Trim(txtLessThan.Text)) = True, Nothing, Trim(txtLessThan.Text))
                ' The cut-off is sent as the end of that day, so invoices dated on the cut-off
                ' date itself are included.
                Buffer = Common.oWS.SearchSelfInvoicesForPeriod(cSession.DealerCode, Format(dtpCutOffDate.Value, "dd/MMM/yyyy") & " 23:59:59", chkIgnoreDate.Checked, cmbDealerCategory.SelectedValue, iSelectedDearlerIDs, True, bIsSourceDoWs, sGreaterThan, sLessThan)
                ' The service returns a compressed buffer that DecompressDataSet turns back into a
                ' DataSet holding both the list tables and the detail tables.
                oDs = DecompressDataSet(Buffer, size)
                ' Only the list and the commission statement go into the freshly created
                ' mdsInvoicePeriod, so each search starts from an empty list.
                mdsInvoicePeriod.Merge(oDs.Tables("tblSelfBillList"))
                mdsInvoicePeriod.Merge(oDs.Tables("tblCommissionStatment"))
                If bIsSourceDoWs = False Then
                    mdsSelfBillsSource.Merge(oDs.Tables("tblSelfBill"))
                    mdsSelfBillsSource.Merge(oDs.Tables("tblSelfBillConnection"))
                    mdsSelfBillsSource.Merge(oDs.Tables("tblSelfBillCommission"))
                    mdsSelfBillsSource.Merge(oDs.Tables("tblSelfBillFreeText"))
                End If
                ' Binding and totals run even when the list is empty, so the grid and the labels
                ' are cleared before the message is shown.
                If Not mdsInvoicePeriod Is Nothing Then
                    If mdsInvoicePeriod.Tables("tblSelfBillList").Rows.Count <> 0 Then
                        BindSearchResult()
                        CalculateTotals()
                    Else
                        BindSearchResult()
                        CalculateTotals()
                        Me.Cursor = Cursors.Default
                        MessageBox.Show("No self bills found to preview", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
                ' The chosen cut-off date is kept in PriodDate.
                PriodDate = dtpCutOffDate.Value
                grCommissionStatment.Enabled = True
                ' The first statement row gives the reconciliation date; with no table or no rows,
                ' the commission link and label are disabled.
                If Not mdsInvoicePeriod.Tables("tblCommissionStatment") Is Nothing Then
                    If mdsInvoicePeriod.Tables("tblCommissionStatment").Rows.Count > 0 Then
                        lblCommissionDate.Text = TranslateText("Commission reconciled up to", "") & " " & Format(mdsInvoicePeriod.Tables("tblCommissionStatment").Rows(0).Item("StatementDate"), "dd/MMM/yyyy")
                        lnkMore.Enabled = True
                        lblSelfBillCommission.Enabled = True
                    Else
                        lblCommissionDate.Text = TranslateText("Commission not yet reconciled", "")
                        lnkMore.Enabled = False
                        lblSelfBillCommission.Enabled = False
                    End If
                Else
                    lblCommissionDate.Text = TranslateText("Commission not yet reconciled", "")
                    lnkMore.Enabled = False
                    lblSelfBillCommission.Enabled = False
                End If
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ' InStr returns the match position, and any non-zero value counts as True, so an error
            ' message mentioning tmpList is shown as a clash with a running self-bill process.
            If InStr(ex.Message, "tmpList", CompareMethod.Text) Then
                MessageBox.Show("Unable to complete the operation since there is an active selfbill process", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Any real id, or a missing cache, goes to the service. For -1 with a cache present,
    ''' DataSet.Clone copies the cached schema only, not its rows.
    ''' </summary>
    Private Sub GetSelfBill(ByVal SelfBillId As Integer)
        Try

            If SelfBillId <> -1 OrElse mdsSelfBillsSource Is Nothing Then
                mdsSelfBills = Common.oWS.SelfBillTablesList(cSession.DealerCode, SelfBillId, CDate("1900/Jan/01"))
            Else
                mdsSelfBills = mdsSelfBillsSource.Clone
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Works out VAT and Total for each selected row, writes them back into the table, then adds up
    ''' the selected rows for the labels and sets the select-all box.
    ''' </summary>
    Private Sub CalculateTotals()
        Dim decCommissionAdjustment As Decimal
        Dim decFreeText As Decimal
        Dim decSelectedCommission As Decimal
        Dim decVat As Decimal
        Dim degTotal As Decimal
        Dim iStart As Integer
        Dim Drow() As DataRow
        Dim oRow As DataRow
        Dim iSelectCount As Integer
        Dim DealerCount As Integer
        Try
            ' With an empty grid every label shows zero in the session currency, and nothing else
            ' is changed.
            If dgvResults.RowCount = 0 Then
                lblSelfBillCommission.Text = Format(0, cSession.CurrencySymbol & "#0.00")
                lblFreeTextCommission.Text = Format(0, cSession.CurrencySymbol & "#0.00")
                lblAdjustmentCommission.Text = Format(0, cSession.CurrencySymbol & "#0.00")
                lblVat.Text = Format(0, cSession.CurrencySymbol & "#0.00")
                lblTotal.Text = Format(0, cSession.CurrencySymbol & "#0.00")
                Exit Sub
            End If
            If bBinding = False Then
                Drow = mdsInvoicePeriod.Tables("tblSelfBillList").Select("SelectDealer=1")
                For iStart = 0 To Drow.Length - 1
                    oRow = Drow(iStart)
                    ' Example: free text 10, commission due 90, adjustment 0 and VatPer 20 gives
                    ' Vat = 100 × 20 / 100 = 20 and Total = 120; non-VAT customers get Vat 0 and
                    ' Total 100.
                    If oRow("IsVatCustomer") = 1 Then
                        oRow("Vat") = ((oRow("FreeTextValue") + oRow("DealerCommissionDue") + oRow("DealerCommissionAdjustment")) * VatPer) / 100
                    Else
                        oRow("Vat") = 0
                    End If
                    oRow("Total") = oRow("FreeTextValue") + oRow("DealerCommissionDue") + oRow("DealerCommissionAdjustment") + oRow("Vat")
                    If Val(oRow("SelectDealer") & "") = 1 Then
                        decFreeText = decFreeText + oRow("FreeTextValue")
                        decSelectedCommission = decSelectedCommission + oRow("DealerCommissionDue")
                        decCommissionAdjustment = decCommissionAdjustment + oRow("DealerCommissionAdjustment")
                        decVat = decVat + oRow("Vat")
                        degTotal = degTotal + (oRow("FreeTextValue") + oRow("DealerCommissionDue") + oRow("DealerCommissionAdjustment") + oRow("Vat"))
                        iSelectCount = iSelectCount + 1
                    End If
                    DealerCount = DealerCount + 1
                Next
            End If
            ' The dealer count is taken from the whole table, so it includes unselected rows.
            DealerCount = mdsInvoicePeriod.Tables("tblSelfBillList").Rows.Count
            lblMsg.Text = DealerCount & " " & TranslateText("Dealers Listed", "") & " / " & iSelectCount & " " & TranslateText("Selected", "")

            lblSelfBillCommission.Text = Format(decSelectedCommission, cSession.CurrencySymbol & "#0.00")
            lblFreeTextCommission.Text = Format(decFreeText, cSession.CurrencySymbol & "#0.00")
            lblAdjustmentCommission.Text = Format(decCommissionAdjustment, cSession.CurrencySymbol & "#0.00")
            lblVat.Text = Format(decVat, cSession.CurrencySymbol & "#0.00")
            lblTotal.Text = Format(degTotal, cSession.CurrencySymbol & "#0.00")
            ' The select-all box is ticked when every dealer is selected and cleared when none is;
            ' for a partial selection it is left as it was.
            If DealerCount = iSelectCount Then
                chkSelect.Checked = True
            ElseIf iSelectCount = 0 Then
                chkSelect.Checked = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the list rows while keeping the table and grid bound, so CalculateTotals sees an
    ''' empty grid and zeroes the labels.
    ''' </summary>
    Private Sub Clear()
        Try
            If Not mdsInvoicePeriod Is Nothing Then
                mdsInvoicePeriod.Tables("tblSelfBillList").Rows.Clear()
            End If
            IsDatabind = False
            chkSelect.Checked = False
            chkSelect.Enabled = False
            CalculateTotals()
            lblMsg.Text = TranslateText("0 Dealers Listed / 0 Selected", "")
            grCommissionStatment.Enabled = False
            ' Only the prefix text remains until a new search fills in the statement date.
            lblCommissionDate.Text = TranslateText("Commission reconciled up to", "") & " "
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
