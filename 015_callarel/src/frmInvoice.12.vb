' Handles part of the invoice form's behaviour. It returns the form to a blank new-invoice layout,
' keeps the note box to five lines, reads two system settings (print behaviour and statement-date
' checking), cancels invoices through the web service and steps through a list of invoice IDs.
' State is shared through form fields: dsInvoice, DsSelectedInvoice, intSelectedinvoiceID,
' miCurrentElement and the text of lblCompleteStatus, which acts as the marker for an incomplete
' invoice. Option Compare Text makes every "=" string comparison in this file case-insensitive,
' including the status-label checks.
Option Compare Text

Imports Calritro.View.Common
Imports Salestar.PDFGenarator
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.ComponentModel
Imports calritro.cardtransaction
Imports System.Xml.Serialization
Imports Spire.Pdf

Partial Public Class frmInvoice
    Inherits callarel.frmBase

#Region "Functions"
    ''' <summary>
    ''' Always resets the labels, panels and buttons. The grid columns, date and employee are
    ''' rebuilt only when the grid has no rows, so a form that already shows lines keeps its columns
    ''' and date. Errors show the message together with the stack trace.
    ''' </summary>
    Private Sub ResetForm()
        Try
            ' The invoice list is fetched, with -1 as its ID argument, only while the dataset has
            ' no tables, so later resets reuse the first result.
            If dsInvoice.Tables.Count = 0 Then
                dsInvoice = oWS.InvoiceList(-1, cSession.DealerCode)
            End If
            miReversVATStatus = 0
            lblCompleteStatus.Text = mstrIncompleteText
            lblCompleteStatus.Visible = False
            ' The whole column set is rebuilt from scratch only for an empty grid. Every later
            ' Columns("name") lookup depends on the names added below being present.
            If dgvDetail.Rows.Count = 0 Then
                dtpDate.Value = System.DateTime.Today
                ' The date picker is disabled only when date editing is not allowed. When it is
                ' allowed, Enabled is left as it was rather than set to True.
                If bEditInvoiceDate = False Then
                    dtpDate.Enabled = bEditInvoiceDate
                End If
                txtEmployee.Text = cSession.UserFullName

                ' Columns are cleared first so that repeated resets do not append a second copy of
                ' each column.
                dgvDetail.Columns.Clear()
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 110, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Description", "Description", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Qty", "Qty", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "##0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Price", "Price", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Discount", "Discount", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn(mCommon.sVATText & " Amount", "Vat", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Total", "Total", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("AverageCost", "AverageCost", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing))
                ' The Exchange* columns reuse the headers of Price, Discount, VAT and Total but
                ' have distinct names, so code must address them by name, not by header text.
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Price", "ExchangePrice", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Discount", "ExchangeDiscount", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn(mCommon.sVATText & " Amount", "ExchangeTax", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Restocking", "ExchangeRestockingFee", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Total", "ExchangeTotal", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("RestockingFee", "RestockingFee", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                dgvDetail.Columns("RestockingFee").Visible = False
                ' The header reads "TaxRate" but the column name is TotalTax. Columns("TaxRate")
                ' refers to the separate column added further down.
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("TaxRate", "TotalTax", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvDetail.Columns("RestockingFee").Visible = False
                dgvDetail.Columns("TotalTax").Visible = False
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("ProductID", "ProductID", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "##0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvDetail.Columns("ProductID").Visible = False
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("SaleOrderDetailID", "SaleOrderDetailID", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "##0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvDetail.Columns("SaleOrderDetailID").Visible = False
                ' These hidden columns carry per-line reverse-VAT and tax data alongside the
                ' visible amounts.
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("bAppliedReverseVATRule", "bAppliedReverseVATRule", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing))
                dgvDetail.Columns("bAppliedReverseVATRule").Visible = False
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("ProductTaxRate", "ProductTaxRate", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing))
                dgvDetail.Columns("ProductTaxRate").Visible = False
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("TaxGroupID", "TaxGroupID", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing))
                dgvDetail.Columns("TaxGroupID").Visible = False
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("TaxRate", "TaxRate", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing))
                dgvDetail.Columns("TaxRate").Visible = False
                ' The status label was set to the incomplete text and hidden at the start of this
                ' method, so this condition holds on every reset and ActualPrice is always added.
                ' Its format keeps many more decimals than the displayed Price.
                If (lblCompleteStatus.Text.ToUpper.Contains(mstrIncompleteText.ToUpper) = True) Or (lblCompleteStatus.Visible = False) Then
                    dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("ActualPrice", "ActualPrice", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "##0.#0000000", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                    dgvDetail.Columns("ActualPrice").Visible = False
                End If
                ' Zeros the first row's amounts when such a row exists. A missing row or column
                ' throws, and the empty Catch lets the reset carry on. The lower-case names work
                ' because DataGridView looks up column names case-insensitively.
                Try
                    dgvDetail.Rows(0).Cells("Price").Value = 0
                    dgvDetail.Rows(0).Cells("Qty").Value = 0
                    dgvDetail.Rows(0).Cells("discount").Value = 0
                    dgvDetail.Rows(0).Cells("AverageCost").Value = 0
                    dgvDetail.Rows(0).Cells("vat").Value = 0
                    ' vatAmt is not among the columns added above, so it is checked before use.
                    If dgvDetail.Columns.Contains("vatAmt") Then dgvDetail.Rows(0).Cells("vatAmt").Value = 0
                    dgvDetail.Rows(0).Cells("total").Value = 0
                    dgvDetail.Rows(0).Cells("ActualPrice").Value = 0
                Catch ex As Exception
                End Try
                DisplayRowCount = 0
            End If
            ' Totals are shown as the session currency symbol followed by 0.00, e.g. "£0.00" for a
            ' £ symbol.
            lblNetVal.Text = cSession.CurrencySymbol & "0.00"
            lblDiscount.Text = cSession.CurrencySymbol & "0.00"
            lblVat.Text = cSession.CurrencySymbol & "0.00"
            lblGross.Text = cSession.CurrencySymbol & "0.00"
            lnkDispatchRef.Visible = False
            lblDispatchRef.Visible = False
            lnkFullFilmentRef.Visible = False
            lblFulfilREf.Visible = False
            btnPrtOrSend.Enabled = True

            lblCustPurRef.Visible = False
            lblCustPurRefTitle.Visible = False
            lblSaleOrderRef.Visible = True
            lnkSaleOrderRef.Visible = True

            btnSaleOrderSerch.Visible = True
            btnSaleOrderSerch.Enabled = True
            btnCustomerSearch.Enabled = True
            btnDealerSearch.Enabled = True
            GridStyling(dgvDetail)
            dgvDetail.RowHeadersVisible = True
            dgvDetail.MultiSelect = False
            dgvDetail.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetail.AllowUserToResizeColumns = True
            dgvDetail.RowHeadersWidth = 22
            dgvDetail.ReadOnly = True
            GridStylingSetEditableColor(dgvDetail)

            ' The panel is shown and then hidden again when all three of its labels are hidden.
            ' The reset hides all three above, so the panel ends up hidden.
            Panel10.Visible = True
            lblCompleteStatus.Text = mstrIncompleteText
            If (lblCustPurRef.Visible = False) And (lblCompleteStatus.Visible = False) And (lblFulfilREf.Visible = False) Then
                Panel10.Visible = False
            End If
            ' Each toggle button's Tag is given the same value as its Text, so both agree on the
            ' collapsed "More" state.
            pnlMainHeader2.Visible = False
            pnlMainHeader1.Visible = True
            btnShowHide.Text = "<<More"
            btnShowHide2.Text = "More>>"
            btnShowHide.Tag = "<<More"
            btnShowHide2.Tag = "More>>"
            btnEditDate.Visible = False
            btnSaveDate.Visible = False

        Catch ex As Exception

            MsgBox(ex.Message & ex.StackTrace)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Runs the line-limit check on every keystroke, not only when focus leaves the box. The
    ''' Nothing arguments tell the validator there is no event to cancel.
    ''' </summary>
    Private Sub txtDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txtDescription_Validating(Nothing, Nothing)
    End Sub

    Private Sub txtDescription_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim textLines As String()

        textLines = txtDescription.Lines

        ' The limit is enforced only while the invoice is incomplete. The comparison ignores case
        ' because of Option Compare Text.
        If lblCompleteStatus.Text = mstrIncompleteText Then
            If textLines Is Nothing Then
                Return
            End If
            ' UBound is the last line's index, so more than five lines trips this. For example,
            ' six lines give UBound 5, and the array is cut back to indices 0 to 4.
            If UBound(textLines) > 4 Then
                MsgBox("Please use maximum of 5 lines for a note.", MsgBoxStyle.Information, "salestar connect")

                ' e is Nothing when the check comes from TextChanged, so Cancel is set only on a
                ' real Validating event.
                If e IsNot Nothing Then
                    e.Cancel = True
                End If
                ' The handler is detached while Lines is rewritten so that the assignment does not
                ' fire TextChanged and re-enter this check. It is attached again afterwards.
                RemoveHandler txtDescription.TextChanged, AddressOf Me.txtDescription_TextChanged

                ReDim Preserve textLines(4)
                txtDescription.Lines = textLines
                AddHandler txtDescription.TextChanged, AddressOf Me.txtDescription_TextChanged
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the value of system setting 38 converted to Boolean. A missing setting table or row,
    ''' or a DBNull value, gives True. An exception shows a message and returns False.
    ''' </summary>
    Private Function CheckCompleteInvoiceWithourPrint() As Boolean
        Dim bIsPrintEnabled As Boolean
        Try
            bIsPrintEnabled = False
            If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=38").Length > 0 Then
                bIsPrintEnabled = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=38")(0)("Value")), True, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=38")(0)("Value"))
            Else
                bIsPrintEnabled = True
            End If
            Return bIsPrintEnabled
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Runs only when setting 39 is False; a DBNull value counts as True and skips the check. If a
    ''' last statement date is set and the invoice date is on or before it, the date is moved to the
    ''' day after. For example, a last statement on 10 Mar with an invoice dated 10 Mar becomes 11
    ''' Mar.
    ''' </summary>
    Private Sub Check_LastAccountStatementPrintDate()
        Dim drSelectedData() As DataRow
        drSelectedData = cSession.SystemSettings.Tables(0).Select("SystemSettingID = 39")
        If drSelectedData.Length > 0 Then
            If IIf(IsDBNull(drSelectedData(0).Item("Value")), True, drSelectedData(0).Item("Value")) = False Then
                ' Comparing a Date with Nothing tests for the default Date value, so an unset
                ' statement date skips the check.
                If LastAccountStatementPrintDate <> Nothing Then
                    If LastAccountStatementPrintDate >= dtpDate.Value.Date Then
                        dtpDate.Value = LastAccountStatementPrintDate.AddDays(1)
                        MsgBox("Invoice date cannot be earlier than the last statement date ( " & Format(LastAccountStatementPrintDate, "dd - MMM - yyyy") & " ).", MsgBoxStyle.Information, "salestar connect")
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enforces the statement-date rule first. Currency details are then refreshed for the possibly
    ''' moved date, but only for an unsaved invoice (intSelectedinvoiceID equal to Nothing, that is
    ''' 0) that has a chosen customer or dealer and a visible currency group.
    ''' </summary>
    Private Sub dtpDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.LostFocus
        Check_LastAccountStatementPrintDate()
        If drSeletedCustOrDealer IsNot Nothing Then
            If intSelectedinvoiceID = Nothing Then
                If grCurrency.Visible Then
                    setCurrencyDetails(drSeletedCustOrDealer.Item("CurrencyID"), dtpDate.Value.Date, 0, True)
                End If
            End If
        End If

    End Sub

    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Only status 1 and status 2 invoices can be cancelled, and status 2 gets a stronger warning.
    ''' Both cases also need the first detail row's SaleorderdetailID to be DBNull. Any other status
    ''' does nothing. Any exception, such as an invoice with no detail rows, shows a generic failure
    ''' message.
    ''' </summary>
    Private Sub btnCancelInvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelInvoice.Click
        Try
            If DsSelectedInvoice.Tables("tblInvoice").Rows(0).Item("InvoiceStatusID") = 1 Then
                If (IsDBNull(DsSelectedInvoice.Tables("tblInvoiceDetail").Rows(0).Item("SaleorderdetailID"))) Then
                    If MessageBox.Show("Are you sure you want to cancel this invoice?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        CancelInvoice()
                    End If
                End If
            ElseIf DsSelectedInvoice.Tables("tblInvoice").Rows(0).Item("InvoiceStatusID") = 2 Then
                If (IsDBNull(DsSelectedInvoice.Tables("tblInvoiceDetail").Rows(0).Item("SaleorderdetailID"))) Then
                    If MessageBox.Show("This is a completed invoice. Are you sure you want to cancel it?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        CancelInvoice()
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Faild to cancel the Invoice", MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Asks the service to set the status to 3, reloads the invoice and redisplays it. Success is
    ''' reported only when the reloaded row really has status 3, so a failed update shows no
    ''' message; the service's return value is kept in bCancelInvoice.
    ''' </summary>
    Private Sub CancelInvoice()
        bCancelInvoice = oWS.UpdateInvoiceStatusID_2(DsSelectedInvoice.Tables(0).Rows(0)("InvoiceID"), 3, cSession.DealerCode)
        DsSelectedInvoice = oWS.InvoiceList(DsSelectedInvoice.Tables(0).Rows(0)("InvoiceID"), cSession.DealerCode)
        DisplayInvoice(DsSelectedInvoice)

        If DsSelectedInvoice.Tables("tblInvoice").Rows(0).Item("InvoiceStatusID") = 3 Then
            MsgBox("Successfully Cancelled", MsgBoxStyle.Information, "salestar connect")
        End If
    End Sub

#Region "Currency"

    ''' <summary>
    ''' Swaps the two buttons' images so the checked one looks active, then re-renders the amounts
    ''' in the chosen currency. Errors are ignored silently.
    ''' </summary>
    Private Sub rdoCurrecyBase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCurrecyBase.CheckedChanged
        Try
            If rdoCurrecyBase.Checked Then
                rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_over
                rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_click
            Else
                rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_over
                rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_click
            End If
            ConvertTOForienCurrency()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Requires the add/edit right 1082. The dialog is filled from rdoCurrecyCustomer.Tag, which
    ''' must hold a CurrencyDetails, otherwise the cast throws and the message box shows. The form
    ''' is disposed explicitly because a form shown with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub btnCurrencyEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCurrencyEdit.Click
        Try
            If Not (frmUserRightsValidate.VerifyUserRight(1082, UserRightType.Add_Edit, cSession.LogedInEmployeeID, True)) Then
                MsgBox("You don't have rights to change exchange rates.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            Dim frm As New frmSaleExchangeRate
            frm.SalestarOwner = Me
            frm.ExchaneCurrecySymbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol
            frm.ExchangeRate = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
            frm.CurrencyID = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ID
            frm.EmployeeID = cSession.LogedInEmployeeID
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

#Region "Commands"

    ''' <summary>
    ''' Moves to the next ID in iSelectedInvoiceIDs, then fetches and shows that invoice. Advancing
    ''' stops once miCurrentElement reaches Length - 2. For example, with 5 entries the index goes
    ''' no higher than 3. The cursor is restored in Finally even when loading fails.
    ''' </summary>
    Private Sub btnNavigateNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavigateNext.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If Not (miCurrentElement = iSelectedInvoiceIDs.Length - 2) Then

                miCurrentElement += 1
                intSelectedinvoiceID = iSelectedInvoiceIDs(miCurrentElement)
                DsSelectedInvoice = oWS.InvoiceList(intSelectedinvoiceID, cSession.DealerCode)
                DisplayInvoice(DsSelectedInvoice)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

End Class
