' Option Compare Text makes every string comparison in this file ignore case, including the
' empty-path test on the export URL and the customer check before saving. The partial class drives
' a free-text invoice screen. Loading builds the detail grid's visible and hidden columns and
' reads system settings 64, 84 and 1066, along with user rights, into form-level flags. The
' print-or-send button validates the grid through CheckGridNumericColmuns, calls save(True), then
' redisplays DsSelectedInvoice. Opening an invoice shows a search dialog and reads
' DsSelectedInvoice after it closes, while pressing Enter in the grid moves the cursor and
' recalculates totals through setTotals.
Option Compare Text

Imports Salestar.Reports
Imports Salestar.Reports.FastReports
Imports System.Net.Mail
Imports Calritro.View.Common
Imports System.Windows.Forms
Imports Calritro.View.Common.Common
Imports Salestar.BusinessObjects.Invoice
Imports Salestar.BusinessObjects
Imports Salestar.PDFGenarator
Imports Calritro.View.Utility
Imports Salestar.BusinessObjects.Taxation
Imports System.Windows.Forms.DataGridView
Imports System.Linq
Imports System.Drawing.Printing
Imports Calritro.View.Stock
Imports Calritro.View.UserControls.Customer
Imports Calritro.View.Repair
Imports Salestar.DTO
Imports Calritro.View.ClassLookups
Imports Salestar.Services.Host.ServiceInterfaces
Imports Salestar.BusinessEntities


Partial Public Class frmInvoice
    Inherits callarel.frmBase

    Private Sub frmInvoiceFrTxt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bFlag As Boolean
        Try
            Me.Label3.Text = sVATText & ":"

            ' The invoice list is fetched from the service only when the dataset has no tables, so
            ' a form reused with data already loaded skips the call.
            If dsInvoice.Tables.Count = 0 Then
                dsInvoice = oWS.InvoiceList(-1, cSession.DealerCode)
            End If
            ' If setting 64 is missing, bEditInvoiceDate keeps whatever value it already held;
            ' otherwise the setting's Value is implicitly converted to Boolean.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=64").Length > 0 Then
                bEditInvoiceDate = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=64")(0)("Value")
            End If
            ' The status label is set before the grid is built because the check that decides
            ' whether the ActualPrice column is added reads this label's text.
            lblCompleteStatus.Text = mstrIncompleteText
            ' Columns are cleared and rebuilt only while the grid has no rows, so loading a form
            ' that already shows detail lines keeps its existing columns and values.
            If dgvDetail.Rows.Count = 0 Then

                dtpDate.Value = Date.Today
                ' This only ever disables the date picker; nothing here re-enables it when the
                ' setting allows editing.
                If Not bEditInvoiceDate Then dtpDate.Enabled = bEditInvoiceDate
                txtEmployee.Text = cSession.UserFullName
                dgvDetail.Columns.Clear()
                ' The second argument is the column name that other code indexes by, such as
                ' Cells("Price"); the first is only the header text.
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 110))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Description", "Description", 200))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Qty", "Qty", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "##0"))
                ' Money columns are formatted with the currency symbol in front, which is why the
                ' numeric check strips that symbol before testing a value.
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Price", "Price", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Discount", "Discount", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn(sVATText & " Amount", "Vat", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Total", "Total", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable))
                '//Hidden fields
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("AverageCost", "AverageCost", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False))
                ' These Exchange columns reuse the headers Price, Discount, tax Amount and Total,
                ' so they must always be reached by name rather than by header.
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Price", "ExchangePrice", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Discount", "ExchangeDiscount", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn(sVATText & " Amount", "ExchangeTax", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Restocking", "ExchangeRestockingFee", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Total", "ExchangeTotal", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False))
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("RestockingFee", "RestockingFee", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable))
                dgvDetail.Columns("RestockingFee").Visible = False
                ' This column is headed TaxRate but named TotalTax; a lookup of "TaxRate" finds
                ' the separate column added further down, not this one.
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("TaxRate", "TotalTax", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "##0.#0"))
                ' RestockingFee is hidden a second time here, which has no further effect.
                dgvDetail.Columns("RestockingFee").Visible = False
                dgvDetail.Columns("TotalTax").Visible = False
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("ProductID", "ProductID", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "##0"))
                dgvDetail.Columns("ProductID").Visible = False
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("SaleOrderDetailID", "SaleOrderDetailID", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "##0"))
                dgvDetail.Columns("SaleOrderDetailID").Visible = False
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("bAppliedReverseVATRule", "bAppliedReverseVATRule", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False))
                dgvDetail.Columns("bAppliedReverseVATRule").Visible = False
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("ProductTaxRate", "ProductTaxRate", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False))
                dgvDetail.Columns("ProductTaxRate").Visible = False

                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("TaxGroupID", "TaxGroupID", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False))
                dgvDetail.Columns("TaxGroupID").Visible = False
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("TaxRate", "TaxRate", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False))
                dgvDetail.Columns("TaxRate").Visible = False
                ' ActualPrice carries eight decimal places and exists only when the status reads
                ' incomplete or the label is hidden, so code that writes to it can fail when the
                ' column is absent.
                If lblCompleteStatus.Text.ToUpper.Contains(mCommon.mstrIncompleteText.ToUpper) Or lblCompleteStatus.Visible = False Then
                    dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("ActualPrice", "ActualPrice", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "##0.#0000000", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable))
                    dgvDetail.Columns("ActualPrice").Visible = False
                End If
                ' Any failure here, such as there being no row 0 or no ActualPrice column, is
                ' swallowed so loading continues; the assignments after the failing one are
                ' skipped.
                Try
                    Me.dgvDetail.Rows.Item(0).Cells.Item("Price").Value = 0
                    Me.dgvDetail.Rows.Item(0).Cells.Item("Qty").Value = 0
                    ' Lower-case names like "discount" still resolve, because DataGridView
                    ' column-name lookup ignores case.
                    Me.dgvDetail.Rows.Item(0).Cells.Item("discount").Value = 0
                    Me.dgvDetail.Rows.Item(0).Cells.Item("AverageCost").Value = 0
                    Me.dgvDetail.Rows.Item(0).Cells.Item("vat").Value = 0
                    ' No vatAmt column is created above, so it is tested with Contains before
                    ' being written.
                    If Me.dgvDetail.Columns.Contains("vatAmt") Then Me.dgvDetail.Rows.Item(0).Cells.Item("vatAmt").Value = 0
                    Me.dgvDetail.Rows.Item(0).Cells.Item("total").Value = 0
                    Me.dgvDetail.Rows.Item(0).Cells.Item("ActualPrice").Value = 0
                Catch ex As Exception
                End Try
                DisplayRowCount = 0
            End If
            ' The totals labels are zeroed only when no invoice is selected, which leaves a
            ' displayed invoice's figures untouched.
            If DsSelectedInvoice Is Nothing Then
                lblNetVal.Text = cSession.CurrencySymbol & "0.00"
                lblDiscount.Text = cSession.CurrencySymbol & "0.00"
                lblVat.Text = cSession.CurrencySymbol & "0.00"
                lblGross.Text = cSession.CurrencySymbol & "0.00"
            End If
            GridStyling(dgvDetail)
            dgvDetail.RowHeadersVisible = True
            dgvDetail.MultiSelect = False
            dgvDetail.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetail.AllowUserToResizeColumns = True
            dgvDetail.RowHeadersWidth = 22
            dgvDetail.ReadOnly = True
            ' Editable-colour styling is applied after ReadOnly is set, so the colours are in
            ' place even while the grid refuses edits.
            GridStylingSetEditableColor(dgvDetail)
            ' The header panel is hidden only when none of the three reference and status labels
            ' is visible.
            If Not (lblCustPurRef.Visible Or lblCompleteStatus.Visible Or lblFulfilREf.Visible) Then Me.Panel10.Visible = False
            If (Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=84").Length > 0) Then
                ' A DBNull value in setting 84 becomes False; otherwise the stored value is used
                ' as the reverse-VAT rule flag.
                mbVATRule = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=84")(0)("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=84")(0)("Value"))
            Else
                mbVATRule = False
            End If
            ' Navigation is enabled only for more than two selected IDs, so with exactly two both
            ' buttons stay disabled.
            If Not iSelectedInvoiceIDs Is Nothing AndAlso iSelectedInvoiceIDs.Length > 2 Then
                btnNavigateNext.Enabled = True
                btnNavigatePrevious.Enabled = True
            Else
                btnNavigateNext.Enabled = False
                btnNavigatePrevious.Enabled = False
            End If

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1066").Length > 0 Then
                Dim dr As DataRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1066")(0)
                ' A DBNull setting value becomes an empty path; if setting 1066 is absent,
                ' mInvoiceExportURLPath keeps its previous value.
                mInvoiceExportURLPath = If(IsDBNull(dr("Value")), "", CStr(dr("Value")))
            End If
            If mCommon.CheckUserRight(10031, bFlag) Then
                Me.tsSaleOrder.Visible = True
            Else
                Me.tsSaleOrder.Visible = False
            End If
            ' An empty export path hides the save-to-local-PC menu item; nothing here shows it
            ' again once it is hidden.
            If mInvoiceExportURLPath = "" Then
                Me.tsmiSaveToLocalPC.Visible = False
            End If
        Catch ex As Exception
            ' Any load error is reported with its stack trace, and the remaining setup steps are
            ' skipped.
            mCommon.MsgBox(ex.Message & ex.StackTrace)
        End Try

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' ClearForm runs before ResetForm, and Preview is then disabled because no invoice remains
        ' on screen.
        ClearForm()
        ResetForm()
        Me.btnPreview.Enabled = False
    End Sub
    Private Sub btnPrtOrSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrtOrSend.Click

        Dim bCurrencyBase As Boolean
        Try
            bCurrencyBase = False
            ' When the currency choice is shown, the user's base-currency selection is remembered
            ' and base currency is forced for the save; it is restored only after a successful
            ' save, so on an error the form stays on base currency.
            If grCurrency.Visible Then
                bCurrencyBase = rdoCurrecyBase.Checked
                rdoCurrecyBase.Checked = True
            End If
            ' At least one printer source is required: the handler exits silently unless server
            ' printers or system printers are found.
            If Not CheckServerPrinters() AndAlso Not CheckSysPrinters() Then Exit Sub
            If txtCustOrDealer.Text = "" Then
                mCommon.MsgBox(WinResourceFile.FreeTextInv_CustomerNotSelected, MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            ' The numeric check has already moved CurrentCell to the offending cell, so focusing
            ' the grid puts the user on that cell.
            If CheckGridNumericColmuns() = False Then
                mCommon.MsgBox(WinResourceFile.FreeTextInv_InvalidNumeric, MsgBoxStyle.Information, "salestar connect")
                dgvDetail.Focus()
                Exit Sub
            End If
            ' A SelectedValue of zero or less is treated as no sales channel chosen.
            If Me.txtChannel.SelectedValue <= 0 Then
                mCommon.MsgBox("Please specify the sales channel", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            If dgvDetail.RowCount = 0 Then
                mCommon.MsgBox("No item information to save.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            Cursor = Windows.Forms.Cursors.WaitCursor
            ' The wait cursor is reset right after save, and the catch block resets it again if
            ' save throws.
            save(True)
            Cursor = Windows.Forms.Cursors.Default
            mCommon.MsgBox(WinResourceFile.FreeTextInv_SaveSuccess, MsgBoxStyle.Information, "salestar connect")
            ' The invoice is redisplayed from DsSelectedInvoice and the grid is locked again, so
            ' the saved invoice is shown read-only.
            DisplayInvoice(DsSelectedInvoice)
            dgvDetail.ReadOnly = True
            If Me.grCurrency.Visible Then
                rdoCurrecyBase.Checked = bCurrencyBase
            End If
        Catch ex As Exception
            Cursor = Windows.Forms.Cursors.Default
            mCommon.MsgBox(ex.Message & ex.StackTrace)
        End Try

    End Sub



    Private Sub dgvDetail_UserAddedRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvDetail.UserAddedRow
        Try
            ' New rows get zero amounts so the numeric check and totals see numbers rather than
            ' empty cells; ProductCode and SaleOrderDetailID are left unset.
            e.Row.Cells.Item("Price").Value = 0
            e.Row.Cells.Item("Qty").Value = 0
            e.Row.Cells.Item("discount").Value = 0
            e.Row.Cells.Item("AverageCost").Value = 0
            e.Row.Cells.Item("vat").Value = 0
            e.Row.Cells.Item("total").Value = 0
            ' Each added row gets a default description, because description cells are not checked
            ' for content.
            e.Row.Cells.Item("Description").Value = "Free Text Invoice item"
            GridStylingSetEditableColor(dgvDetail)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message & ex.StackTrace)
        End Try
    End Sub
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        ' Any open report view is disposed before another invoice is opened.
        If Not oReportView Is Nothing Then oReportView.Dispose()

        Dim oInvoice As New frmInvoiceSearch
        ' SalestarOwner gives the search dialog a reference back to this form; once the modal
        ' dialog closes, the handler reads DsSelectedInvoice.
        oInvoice.SalestarOwner = Me
        oInvoice.StartPosition = FormStartPosition.CenterParent
        oInvoice.ShowDialog()
        oInvoice.Dispose()
        Try
            ' The chained AndAlso tests stop at the first failure, so the tblInvoice row is read
            ' only when the dataset, the table and at least one row all exist.
            If Not DsSelectedInvoice Is Nothing AndAlso DsSelectedInvoice.Tables.Count > 0 AndAlso Not DsSelectedInvoice.Tables("tblInvoice") Is Nothing AndAlso DsSelectedInvoice.Tables("tblInvoice").Rows.Count > 0 Then
                Dim bFlag As New Boolean
                ' The date-edit buttons appear only with user right 1146, an InvoiceTypeID other
                ' than 2 and an InvoiceStatusID equal to 2; every other case hides both buttons.
                If mCommon.CheckUserRight(1146, bFlag) AndAlso (Not DsSelectedInvoice.Tables("tblInvoice").Rows(0)("InvoiceTypeID") = 2) AndAlso (DsSelectedInvoice.Tables("tblInvoice").Rows(0)("InvoiceStatusID") = 2) Then
                    Me.btnEditDate.Visible = True
                    Me.btnSaveDate.Visible = True
                Else
                    Me.btnEditDate.Visible = False
                    Me.btnSaveDate.Visible = False
                End If
            End If
        Catch ex As Exception
            ' Unlike the other handlers, this one reports errors through MessageBox with the
            ' message alone and no stack trace.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvDetail.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    ' SendKeys only queues these keystrokes, which are processed after this
                    ' handler returns; Enter on the Vat column sends Home, while any other column
                    ' sends Tab then Up.
                    If dgvDetail.CurrentCell.ColumnIndex = dgvDetail.Columns("Vat").Index Then
                        SendKeys.Send("{Home}")
                    Else
                        SendKeys.Send("{tab}")
                        SendKeys.Send("{Up}")
                    End If
                    ' Totals are recalculated on every Enter, whichever column the cursor is in.
                    setTotals(False)
            End Select
        Catch ex As Exception
            mCommon.MsgBox(ex.Message & ex.StackTrace)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message & ex.StackTrace)
        End Try
    End Sub

    Private Sub frmInvoiceFrTxt_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The grid's width follows the form's width minus a fixed 150-pixel margin.
        dgvDetail.Width = Me.Width - 150
    End Sub


    ''' <summary>
    ''' Returns True only when every row whose SaleOrderDetailID equals 0 has numeric visible cells
    ''' apart from ProductCode and Description, with non-zero Qty and Price. On the first failure it
    ''' moves CurrentCell there and returns False. An exception shows a message and also returns
    ''' False, the Boolean default.
    ''' </summary>
    Private Function CheckGridNumericColmuns() As Boolean
        Try
            ' Int16 counters cap the loops at 32767 rows or columns; a larger grid would overflow
            ' and end up in the catch block.
            Dim i, j As Int16
            For i = 0 To dgvDetail.Rows.Count - 1
                ' Rows with a non-zero SaleOrderDetailID are skipped entirely; an unset cell
                ' compares as 0 in this late-bound test, so rows added by the user are checked.
                If dgvDetail.Rows(i).Cells("SaleOrderDetailID").Value = 0 Then
                    For j = 0 To dgvDetail.Columns.Count - 1
                        ' Only visible cells are checked, so hidden columns such as the Exchange
                        ' amounts, TaxRate and ActualPrice are never validated.
                        If dgvDetail.Rows(i).Cells(j).Visible Then
                            If dgvDetail.Columns(j).Name.ToUpper <> "PRODUCTCODE" And dgvDetail.Columns(j).Name.ToUpper <> "DESCRIPTION" Then
                                ' The currency symbol is stripped before the test, so a
                                ' symbol-prefixed "12.50" passes as numeric; a cell with no value
                                ' throws on ToString and is caught as a failure.
                                If Not IsNumeric(dgvDetail.Rows(i).Cells(j).Value.ToString.Replace(cSession.CurrencySymbol, "")) Then
                                    CheckGridNumericColmuns = False
                                    dgvDetail.CurrentCell = dgvDetail.Rows(i).Cells(j)
                                    Exit Function
                                Else
                                    ' The ToUpper calls are redundant under Option Compare Text
                                    ' but harmless. For example, a Qty of "0" or a Price of "0.00"
                                    ' after stripping becomes CDbl 0 and fails the row.
                                    If dgvDetail.Columns(j).Name.ToUpper = "QTY" Or dgvDetail.Columns(j).Name.ToUpper = "PRICE" Then
                                        If CDbl(dgvDetail.Rows(i).Cells(j).Value.ToString.Replace(cSession.CurrencySymbol, "")) = 0 Then
                                            CheckGridNumericColmuns = False
                                            dgvDetail.CurrentCell = dgvDetail.Rows(i).Cells(j)
                                            Exit Function
                                        End If
                                    End If
                                End If

                            End If
                        End If
                    Next
                End If
            Next
            ' Reaching here means no checked cell failed, and an empty grid also returns True.
            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message & ex.StackTrace)
        End Try
    End Function

End Class
