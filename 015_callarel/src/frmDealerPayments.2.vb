' Drives the dealer payments screen: the user ticks dealers in dgvResults, posts BACS payments for
' them, then sees the posted rows in dgvBACSpayments. The post button first drops dealers whose
' last account statement date is on or after the payment date, when system setting 39 is "False".
' It then calls UpdateDealerPayments, which builds payment rows, a dealer ID table and remittance
' rows from the same ticked grid rows and sends them to oWS. The form switches from Panel1 to
' Panel2 after posting, and lnkLblShowHide switches it back. Option Compare Text makes every
' string "=" and "<>" here case-insensitive, so "false" from the settings table also matches
' "False".
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmDealerPayments
    Inherits callarel.frmBase


#Region "CheckUncheck"
    Private Sub chkSelect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSelect.CheckedChanged
        ' Only rows whose BankDtlExsist cell is true are ticked or unticked, so a dealer without
        ' bank details can never be picked through the master box. The Indeterminate state changes
        ' nothing.
        If (chkSelect.CheckState = CheckState.Checked) Then
            For RowInGrid As Integer = 0 To dgvResults.Rows.Count - 1
                If dgvResults.Rows(RowInGrid).Cells("BankDtlExsist").Value Then
                    dgvResults.Rows(RowInGrid).Cells("Selected").Value = True
                    dgvResults.RefreshEdit()
                End If
            Next
        ElseIf (chkSelect.CheckState = CheckState.Unchecked) Then
            For RowInGrid As Integer = 0 To dgvResults.Rows.Count - 1
                If dgvResults.Rows(RowInGrid).Cells("BankDtlExsist").Value Then
                    dgvResults.Rows(RowInGrid).Cells("Selected").Value = False
                    dgvResults.RefreshEdit()
                End If
            Next
        End If

        ' If the grid has rows but no current row, focusing it lets the grid set one.
        If dgvResults.CurrentRow Is Nothing And dgvResults.Rows.Count > 0 Then
            dgvResults.Select()
        End If

        ' Builds the status text "<grid rows> Dealers / <ticked rows> Selected" with both words
        ' translated. For example, 12 rows with 3 ticked gives "12 Dealers / 3 Selected".
        lblMsg.Text = dgvResults.Rows.Count.ToString & " " & Calritro.View.Common.mCommon.TranslateText("Dealers", "") & " / " & mCommon.GridRowCount(dgvResults, "Selected", "|", True).ToString & " " & Calritro.View.Common.mCommon.TranslateText("Selected", "")
    End Sub
#End Region

#Region "CellContentClick"
    Private Sub dgvResults_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellContentClick
        Try
            ' Only a click on the Dealer column of a data row opens the dealer; a header click has
            ' RowIndex -1.
            If (dgvResults.Columns(e.ColumnIndex).Name = "Dealer" And e.RowIndex > -1) Then
                If (dgvResults.RowCount = 0) Then
                    Exit Sub
                End If
                Dim CustomerID As Integer = dgvResults.Rows(e.RowIndex).Cells("DealerID").Value
                ' A row with DealerID 0 has no dealer to open.
                If (CustomerID = 0) Then Exit Sub
                ' The flag starts True and is checked after the form is built. When it is False
                ' the dialog is skipped, but the form is still disposed below.
                Dim blnIsDealerExist As Boolean = True
                Dim oCustomer As New frmDealer(CustomerID, blnIsDealerExist)
                If (blnIsDealerExist = True) Then
                    oCustomer.DealerID = CustomerID
                    oCustomer.CalritroOwner = Me
                    oCustomer.StartPosition = FormStartPosition.CenterParent
                    ' Opens the dealer form on its tenth tab (index 9). This throws if that form
                    ' has fewer than ten tabs, and the Catch below reports it.
                    oCustomer.tcCustomer.SelectedTab = oCustomer.tcCustomer.TabPages(9)
                    oCustomer.ShowDialog()

                    ' After the modal dialog closes, the previous-payments handler is called
                    ' directly with Nothing arguments to reload the grid.
                    btnPrevDealerPayments_Click(Nothing, Nothing)

                    ' If the reload leaves no current row, the grid gets focus and a Right key
                    ' press, which puts the cursor in a cell.
                    If dgvResults.CurrentRow Is Nothing And dgvResults.Rows.Count > 0 Then
                        dgvResults.Select()
                        SendKeys.Send("{Right}")
                    End If
                Else

                End If
                oCustomer.Dispose()
            End If
        Catch ex As Exception
            ' Any failure here is shown as an error box. If it happens before Dispose is reached,
            ' the dealer form is not disposed.
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region "Post BACS Payments"
    Private Sub btnPostBACSpayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPostBACSpayments.Click

        ' Posting needs at least one ticked row; otherwise the user only gets the prompt at the
        ' end of this handler.
        If mCommon.GridRowCount(dgvResults, "Selected", "|", True) > 0 Then
            If mCommon.MsgBox("Please confirm posting BACS payments to selected dealer(s)", MsgBoxStyle.YesNo, "calritro connect") = DialogResult.Yes Then
                Me.Cursor = Cursors.WaitCursor
                Dim dtrPeriodClosedBillCreated As DataRow()
                Dim strPeriodClosedBillCreatedDealers As String = ""
                Dim dRowFindDateRow As DataRow()
                ' The statement-date check runs only when setting 39 exists and its value is
                ' "False". A missing row skips the check. A null value is read as "True", which
                ' also skips it.
                dRowFindDateRow = cSession.SystemSettings.Tables(0).Select("SystemSettingID = 39")
                If dRowFindDateRow.Length > 0 Then
                    If IIf(IsDBNull(dRowFindDateRow(0)("Value")), "True", dRowFindDateRow(0)("Value").ToString.Trim) = "False" Then
                        ' The check reads ticked rows from dsSearchDate's first table rather than
                        ' from the grid cells.
                        dtrPeriodClosedBillCreated = dsSearchDate.Tables(0).Select("Selected = 1")
                        For i As Integer = 0 To dtrPeriodClosedBillCreated.Length - 1
                            Dim row As DataRow = dtrPeriodClosedBillCreated(i)
                            If IsDBNull(row("LastAccountStatementPrintDate")) = False Then
                                ' A statement date equal to the payment date also excludes the
                                ' dealer, because the test is >=.
                                If row("LastAccountStatementPrintDate") >= dtpPaymentDate.Value.Date Then
                                    ' Unticks the dealer and adds " - <name> ( <dd - MMM - yyyy> )
                                    ' " to the warning text.
                                    row("Selected") = 0
                                    strPeriodClosedBillCreatedDealers = strPeriodClosedBillCreatedDealers & " - " & row("OrganisationName").ToString() & " ( " & Format(row("LastAccountStatementPrintDate"), "dd - MMM - yyyy") & " ) "
                                End If
                            End If
                        Next
                    End If
                End If

                If strPeriodClosedBillCreatedDealers <> "" Then
                    ' Answering No restores the cursor and posts nothing. Dealers unticked above
                    ' stay unticked.
                    If mCommon.MsgBox("Payment date is earlier than the last account statement date of following dealers and cannot create self bills for these dealers. " & vbNewLine + strPeriodClosedBillCreatedDealers & vbNewLine & " Do you want to proceed with other dealers? ", MsgBoxStyle.YesNo, "calritro connect") = DialogResult.No Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If

                ' The cursor stays a wait cursor for the whole web-service round trip in
                ' UpdateDealerPayments.
                UpdateDealerPayments()
                Me.Cursor = Cursors.Default
                Panel1.Visible = False
                Panel2.Visible = True
            End If
        Else
            mCommon.MsgBox("Please select payment making dealers.", MsgBoxStyle.Information, "calritro connect")
        End If
    End Sub
#End Region

#Region "InsertPayments"
    ''' <summary>
    ''' Makes one pass over dgvResults. For each ticked row with bank details it adds four things: a
    ''' negative refund payment row, a DealerID row in ds's Dealers table, a row in dgvBACSpayments
    ''' and a row in tblRemittanceList. It then sends the payments with
    ''' PaymentUpdateForDealerPayments, merges that result into ds, and passes ds to
    ''' PaymentAllocationForDealerBatch. The payments must be sent before the allocation call is
    ''' made.
    ''' </summary>
    Sub UpdateDealerPayments()
        Dim ds As New DataSet, dbPaymentReturn As DataSet
        Dim PaymentsTable As New DataTable
        PaymentsTable.TableName = "Dealers"
        PaymentsTable.Columns.Add("DealerID", GetType(Integer))
        PaymentsTable.Columns.Add("PaymentReferance", GetType(String))
        ds.Tables.Add(PaymentsTable)

        ' tblRemittanceList is a form-level table that is rebuilt on every post, so it holds only
        ' this run's dealers.
        tblRemittanceList = New DataTable

        tblRemittanceList.Rows.Clear()
        tblRemittanceList.Columns.Clear()

        ' Rows are filled by column position further down, so these Add calls must stay in the
        ' order given by the index comments.
        tblRemittanceList.Columns.Add("DealerID", GetType(Integer)) '0
        tblRemittanceList.Columns.Add("DealerName", GetType(String)) '1
        tblRemittanceList.Columns.Add("AddressLine1", GetType(String)) '2
        tblRemittanceList.Columns.Add("AddressLine2", GetType(String)) '3
        tblRemittanceList.Columns.Add("AddressLine3", GetType(String)) '4
        tblRemittanceList.Columns.Add("AddressLine4", GetType(String)) '5
        tblRemittanceList.Columns.Add("CustomerFullAddress", GetType(String)) '6
        tblRemittanceList.Columns.Add("City", GetType(String)) '7
        tblRemittanceList.Columns.Add("State", GetType(String)) '8
        tblRemittanceList.Columns.Add("Country", GetType(String)) '9
        tblRemittanceList.Columns.Add("PostCode", GetType(String)) '10
        tblRemittanceList.Columns.Add("CreditDate", GetType(DateTime)) '11
        tblRemittanceList.Columns.Add("Amount", GetType(Double)) '12
        tblRemittanceList.Columns.Add("Accountcode", GetType(String)) '13
        tblRemittanceList.Columns.Add("CompanyAddress", GetType(String)) '14
        tblRemittanceList.Columns.Add("VatRegNumber", GetType(String)) '15
        tblRemittanceList.Columns.Add("Selected", GetType(Boolean)) '16
        tblRemittanceList.Columns.Add("CompanyName", GetType(String)) '17
        tblRemittanceList.Columns.Add("DealerRef", GetType(String)) '18


        ' The BACS grid is emptied so it lists only the dealers posted in this run.
        dgvBACSpayments.Rows.Clear()
        ' The returned tblPayment table gives the schema for the new payment rows added below. All
        ' of them are sent back together in one update call.
        dbPaymentReturn = oWS.PaymentList(-1, cSession.DealerCode)
        For Each oRow As DataGridViewRow In dgvResults.Rows
            ' Both the bank-details flag and the tick are required. A ticked row without bank
            ' details is skipped.
            If oRow.Cells("BankDtlExsist").Value And oRow.Cells("Selected").Value Then

                Dim oPaymentRow As DataRow = dbPaymentReturn.Tables("tblPayment").NewRow
                oPaymentRow("PaymentID") = -1
                ' GetNextReference is called once per dealer, so each payment gets its own
                ' reference.
                oPaymentRow("Reference") = mCommon.GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, mCommon.EnumReferenceType.Payment)
                oPaymentRow("PaymentDate") = Me.dtpPaymentDate.Value
                oPaymentRow("SiteID") = cSession.LogedInSiteID
                oPaymentRow("WorkstationID") = cSession.LogedInWorkstationID
                oPaymentRow("ShiftID") = cSession.ShiftID
                oPaymentRow("EmployeeID") = cSession.LogedInEmployeeID
                oPaymentRow("IsRefund") = 1
                oPaymentRow("PaymentMethodID") = 6
                oPaymentRow("ExternalReference") = oRow.Cells("ExternalReference").Value
                oPaymentRow("Comment") = ""
                oPaymentRow("CurrencyID") = cSession.CurrencyID
                ' The amount is stored negated with IsRefund 1. For example, ToBePaid 250.00 is
                ' stored as -250.00.
                oPaymentRow("Amount") = oRow.Cells("ToBePaid").Value * -1
                oPaymentRow("TotalAmountAllocated") = 0
                oPaymentRow("CustomerID") = oRow.Cells("DealerID").Value
                oPaymentRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
                oPaymentRow("PaymentTypeID") = 2
                oPaymentRow("PaymentLedgerTypeID") = 2 '1 = customer ledger 2=dealer ledger
                dbPaymentReturn.Tables("tblPayment").Rows.Add(oPaymentRow)

                ' Rows.Add with one value fills only DealerID. PaymentReferance is left empty
                ' here.
                ds.Tables("Dealers").Rows.Add(oRow.Cells("DealerID").Value)


                dgvBACSpayments.Rows.Add()
                ' GetLastRow of the visible rows gives the index of the last row, the row just
                ' added above (Mono finds no row for the None filter).
                dgvBACSpayments.Rows(dgvBACSpayments.Rows.GetLastRow(DataGridViewElementStates.Visible)).Cells("DealerID").Value = oRow.Cells("DealerID").Value
                dgvBACSpayments.Rows(dgvBACSpayments.Rows.GetLastRow(DataGridViewElementStates.Visible)).Cells("Dealer").Value = oRow.Cells("Dealer").Value
                dgvBACSpayments.Rows(dgvBACSpayments.Rows.GetLastRow(DataGridViewElementStates.Visible)).Cells("BACSpayAmt").Value = oRow.Cells("ToBePaid").Value
                dgvBACSpayments.Rows(dgvBACSpayments.Rows.GetLastRow(DataGridViewElementStates.Visible)).Cells("DealerReference").Value = oRow.Cells("CustomerReference").Value
                dgvBACSpayments.Rows(dgvBACSpayments.Rows.GetLastRow(DataGridViewElementStates.Visible)).Cells("AccountNumber").Value = oRow.Cells("AccountNumber").Value
                dgvBACSpayments.Rows(dgvBACSpayments.Rows.GetLastRow(DataGridViewElementStates.Visible)).Cells("BBMNumber").Value = oRow.Cells("BBMNumber").Value
                ' The two grids name this field differently: BankSortCode in dgvResults becomes
                ' SortCode here.
                dgvBACSpayments.Rows(dgvBACSpayments.Rows.GetLastRow(DataGridViewElementStates.Visible)).Cells("SortCode").Value = oRow.Cells("BankSortCode").Value

                Dim oRowdr As DataRow

                oRowdr = tblRemittanceList.NewRow
                oRowdr(0) = oRow.Cells("DealerID").Value
                oRowdr(1) = oRow.Cells("Dealer").Value
                ' The company name, address and VAT number come from form-level fields shared by
                ' every remittance row.
                oRowdr(17) = strCompanyName
                oRowdr(2) = oRow.Cells("AddressLine1").Value
                oRowdr(3) = oRow.Cells("AddressLine2").Value
                oRowdr(4) = oRow.Cells("AddressLine3").Value
                oRowdr(5) = oRow.Cells("AddressLine4").Value
                oRowdr(6) = oRow.Cells("CustomerFullAddress").Value
                oRowdr(8) = oRow.Cells("State").Value
                oRowdr(9) = oRow.Cells("Country").Value
                oRowdr(7) = oRow.Cells("City").Value
                oRowdr(10) = oRow.Cells("PostCode").Value
                oRowdr(11) = dtpPaymentDate.Value
                ' Formatting with "#.00" gives text with two decimals that is converted back into
                ' the Double column. For example, 250 becomes "250.00" and 0.5 becomes ".50".
                oRowdr(12) = Format(oRow.Cells("ToBePaid").Value, "#.00")
                oRowdr(13) = oRow.Cells("AccountCode").Value
                oRowdr(14) = strCompanyAddrss
                oRowdr(15) = strCompanyVatNo
                oRowdr(18) = oRow.Cells("CustomerReference").Value
                ' Remittance rows always start unticked.
                oRowdr(16) = False
                tblRemittanceList.Rows.Add(oRowdr)
            End If
        Next

        Dim DBPaymentUpdateReturn As DataSet = oWS.PaymentUpdateForDealerPayments(dbPaymentReturn, -1, cSession.LogedInSiteID, cSession.LogedInEmployeeID, -1, cSession.DealerCode)
        ' Merge combines what the payment update returns with the Dealers table, and the combined
        ' set goes to the allocation call.
        ds.Merge(DBPaymentUpdateReturn)
        ' Allocation uses the payment date together with fixed flags and fixed dates.
        oWS.PaymentAllocationForDealerBatch(ds, cSession.LogedInSiteID, cSession.LogedInEmployeeID, "1/Jan/1900", dtpPaymentDate.Value, False, False, False, False, "1/Jan/1900", cSession.DealerCode)

    End Sub
#End Region

    ''' <summary>
    ''' Reverses the panel swap made after posting and reloads the list through PrevDealerPayments.
    ''' </summary>
    Private Sub lnkLblShowHide_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLblShowHide.LinkClicked
        Panel2.Visible = False
        Panel1.Visible = True
        PrevDealerPayments()
    End Sub
    Private Sub dtpCutOffDate_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dtpCutOffDate.Validating
        ' The cut-off date must be before today. Today or any later date is reset to yesterday,
        ' and e.Cancel keeps focus in the picker.
        If dtpCutOffDate.Value.Date >= Today.Date Then
            mCommon.MsgBox("Please select a past date", MsgBoxStyle.Information, "calritro connect")
            dtpCutOffDate.Value = Today.Date.AddDays(-1)
            e.Cancel = True
        End If
    End Sub

    Private Sub dgvResults_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellEnter
    End Sub

    ''' <summary>
    ''' Counts ticked rows in the bound DataTable rather than in the grid cells. Both figures in the
    ''' label therefore come from the table. If the DataSource is not a DataTable, the cast fails
    ''' and the error is shown.
    ''' </summary>
    Private Sub SelectLableChange()
        Try
            Dim SelectedRowCount As Integer = 0
            dgvResults.Refresh()
            For Each dRow As DataRow In CType(dgvResults.DataSource, DataTable).Select
                If Val(dRow("Selected")) = True Then
                    SelectedRowCount = SelectedRowCount + 1
                End If
            Next
            lblMsg.Text = CType(dgvResults.DataSource, DataTable).Rows.Count & " " & Calritro.View.Common.mCommon.TranslateText("Dealers", "") & " / " & SelectedRowCount.ToString & " " & Calritro.View.Common.mCommon.TranslateText("Selected", "")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
    ''' <summary>
    ''' Any cell edit in dgvResults recounts the ticked rows for the status label.
    ''' </summary>
    Private Sub dgvResults_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellValueChanged
        Try
            SelectLableChange()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub dgvBACSpayments_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvBACSpayments.CellClick
        ' The settle form opens only when the current cell is in the Dealer column and the grid's
        ' cursor is currently Hand.
        If dgvBACSpayments.CurrentCell.ColumnIndex = dgvBACSpayments.Columns("Dealer").Index And dgvBACSpayments.Cursor = Cursors.Hand Then
            Dim oSettleStandedInvoices As New frmSettleStandedInvoice()
            oSettleStandedInvoices.CalritroOwner = Me.CalritroOwner
            Dim CustomerID As Integer = dgvBACSpayments.Rows(e.RowIndex).Cells("DealerID").Value
            ' Looks up the clicked dealer by DealerID in the table bound to dgvResults. If there
            ' is no match, the settle form is never shown.
            Dim drSelectedCustomer As DataRow() = CType(dgvResults.DataSource, DataTable).Select("DealerID = " & CustomerID)
            If drSelectedCustomer.Length > 0 Then
                ' The form is shown before its Customer is assigned, so the customer is set on a
                ' form that is already open.
                oSettleStandedInvoices.Show()
                oSettleStandedInvoices.Customer = drSelectedCustomer(0)
            End If
        End If
    End Sub

    Private Sub chkSelectBACS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectBACS.CheckedChanged
        ' Unlike chkSelect, this ticks or unticks every BACS row with no bank-details test.
        If (chkSelectBACS.CheckState = CheckState.Checked) Then
            For RowInGrid As Integer = 0 To dgvBACSpayments.Rows.Count - 1
                dgvBACSpayments.Rows(RowInGrid).Cells("Selected").Value = True
                dgvBACSpayments.RefreshEdit()
            Next
        ElseIf (chkSelectBACS.CheckState = CheckState.Unchecked) Then
            For RowInGrid As Integer = 0 To dgvBACSpayments.Rows.Count - 1
                dgvBACSpayments.Rows(RowInGrid).Cells("Selected").Value = False
                dgvBACSpayments.RefreshEdit()
            Next
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Switches dgvResults from dealer selection to a read-only list of BACS payments already made.
    ''' The list is loaded for the single day in dtpPaymentDate, which is passed as both range ends.
    ''' </summary>
    Private Sub btnMadePayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMadePayments.Click
        dgvResults.Columns.Clear()

        dgvResults.Columns.Add(mCommon.AddDataGridViewColumn("Select", "Selected", 60, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, ""))
        dgvResults.Columns.Add(mCommon.AddDataGridViewColumn(" Reference", "Reference", 100, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, ""))
        dgvResults.Columns.Add(mCommon.AddDataGridViewColumn("Account No.", "AccountNumber", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ""))
        dgvResults.Columns.Add(mCommon.AddDataGridViewColumn("Dealer", "DisplayName", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ""))
        dgvResults.Columns.Add(mCommon.AddDataGridViewColumn("Bank Code(BBM No.)", "BBMNumber", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ""))
        dgvResults.Columns.Add(mCommon.AddDataGridViewColumn("Paid Amount", "Amount", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol + "##0.#0"))

        ' bOnStop is added so each row's on-stop flag can be read below. ShowOnlyThisColumns then
        ' keeps only the five listed columns visible.
        dgvResults.Columns.Add(mCommon.AddDataGridViewColumn("bOnStop", "bOnStop", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", , , , , , , , , , False))

        Dim ds As DataSet
        ds = oWS.BACSpaymentList(dtpPaymentDate.Value, dtpPaymentDate.Value, cSession.DealerCode)

        dgvResults.DataSource = ds.Tables(0)
        ' Places the BBMNumber column fifth, counting from 0.
        dgvResults.Columns("BBMNumber").DisplayIndex = 4

        mCommon.ShowOnlyThisColumns(dgvResults, "AccountNumber", "Reference", "DisplayName", "BBMNumber", "Amount")

        ' Selection, posting, printing and other-payment controls are disabled while the grid
        ' shows made payments.
        chkSelect.Enabled = False
        btnPostBACSpayments.Enabled = False
        tsPrintList.Enabled = False
        btnPayUsingOtherMethods.Enabled = False

        For Each row As DataGridViewRow In dgvResults.Rows
            ' DataGridView looks up column names without regard to case, so "bonstop" finds the
            ' bOnStop column. Every cell of an on-stop dealer's row is coloured red.
            If row.Cells("bonstop").Value = True Then
                For Each col As DataGridViewColumn In dgvResults.Columns
                    row.Cells(col.Name).Style.ForeColor = System.Drawing.Color.Red
                Next
            End If
        Next
    End Sub

    Private Sub btnPrintList_Click(sender As Object, e As EventArgs)

    End Sub
End Class
