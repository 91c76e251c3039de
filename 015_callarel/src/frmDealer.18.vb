' Loads one dealer's customer record, ledger balances and account transactions from the web
' service into this form, and opens a history window for a single transaction. A search runs
' LoadCustomerBankDetails, which fetches the transactions, refreshes balances through
' FillInformation, filters rows by the chosen ledger and hands them to Binddataset for the grid.
' SetCustomerData fills the customer fields and decides whether the currency group is shown and
' what each currency radio button carries in its Tag. mdsAccounts and dvSearchData are shared:
' Binddataset replaces them, and ShowHistory and SelectRows read them. The history path runs
' btnHistory_Click, LoadAccData, then ShowHistory.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmDealer
    Inherits frmBase

    Private Sub SetCustomerData()
        ' Reads row 0 of tblcustomer, so the customer table must already hold at least one row or
        ' this line throws.
        txtAccountCode.Text = mdsDealer.Tables("tblcustomer").Rows(0).Item("AccountCode")
        ' A null credit limit shows as 0.
        txtCreditLimt.Amount = If(IsDBNull(mdsDealer.Tables("tblcustomer").Rows(0).Item("CreditLimit")), 0D, CDec(mdsDealer.Tables("tblcustomer").Rows(0).Item("CreditLimit")))
        ' Called with no dataset, so the ledger balances are fetched fresh here.
        FillInformation()
        ' A null currency falls back to ID 1. IIf evaluates both branches, which is harmless here
        ' because reading a DBNull item does not throw.
        CustomerCurrencyID = IIf(IsDBNull(mdsDealer.Tables("tblcustomer").Rows(0).Item("CurrencyID")), 1, mdsDealer.Tables("tblcustomer").Rows(0).Item("CurrencyID"))
        ' Same currency as the session means no conversion is offered: the currency group is
        ' hidden, every amount uses the session symbol, and the method returns before any exchange
        ' rate is requested.
        If cSession.CurrencyID.Equals(CustomerCurrencyID) Then
            grCurrency.Visible = False
            txtPurchesLedgerBalance.Symbol = cSession.CurrencySymbol
            txtSalesLedgerBalance.Symbol = cSession.CurrencySymbol
            txtAccountBalance.Symbol = cSession.CurrencySymbol
            txtCreditLimt.Symbol = cSession.CurrencySymbol
            txtCreditLimt.Amount = txtCreditLimt.Amount
            ' The grid has no columns until its column style is built, and looking up a named
            ' column on an empty collection would fail.
            If dgvAccDetail.Columns.Count > 0 Then
                dgvAccDetail.Columns("CreditAmount").DefaultCellStyle.Format = cSession.CurrencySymbol & "##0.00"
                dgvAccDetail.Columns("DebitAmount").DefaultCellStyle.Format = cSession.CurrencySymbol & "##0.00"
                dgvAccDetail.Columns("OutstandingAmount").DefaultCellStyle.Format = cSession.CurrencySymbol & "##0.00"
            End If
            Return
        End If
        Dim CurrencyDetails As New CurrencyDetails
        ' Asks for the customer currency's rate as of the current moment for this dealer code.
        Dim ds = Common.oWS.CurrencyRatelist(CustomerCurrencyID, DateTime.Now, cSession.DealerCode)
        ' A rate row exists, so the customer option carries the real rate and its effective date.
        If (ds IsNot Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables("tblCurrencyExchangeRates").Rows.Count > 0) Then
            CurrencyDetails.ID = CustomerCurrencyID
            CurrencyDetails.ExchangeRate = ds.Tables("tblCurrencyExchangeRates").Rows(0).Item("Rate")
            CurrencyDetails.EffectiveDate = ds.Tables("tblCurrencyExchangeRates").Rows(0).Item("EffectiveDate")
            CurrencyDetails.Symbol = ds.Tables("tblCurrency").Rows(0).Item("Symbol")
            CurrencyDetails.Name = ds.Tables("tblCurrency").Rows(0).Item("Name")
            rdoCurrecyCustomer.Tag = CurrencyDetails
            ' The base option always carries rate 1 and the session currency, so choosing it
            ' leaves amounts unconverted.
            Dim BaseCurrencyDetails As New CurrencyDetails
            BaseCurrencyDetails.ID = cSession.CurrencyID
            BaseCurrencyDetails.ExchangeRate = 1
            BaseCurrencyDetails.Symbol = cSession.CurrencySymbol
            BaseCurrencyDetails.Name = cSession.CurrencyName
            rdoCurrecyBase.Tag = BaseCurrencyDetails
            rdoCurrecyBase.Text = "(" & cSession.CurrencySymbol & ") " & cSession.CurrencyName
            ' Builds the label as "(symbol) name" from the Tag just stored, for example "(€)
            ' Euro".
            rdoCurrecyCustomer.Text = "(" & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & ") " & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Name
        ElseIf (ds IsNot Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables("tblCurrency").Rows.Count > 0) Then
            CurrencyDetails.ID = CustomerCurrencyID
            ' No rate was found but the currency itself is known, so the rate is left empty and 1
            ' January 1800 stands in for the effective date.
            CurrencyDetails.ExchangeRate = Nothing
            CurrencyDetails.EffectiveDate = New Date(1800, 1, 1)
            CurrencyDetails.Symbol = ds.Tables("tblCurrency").Rows(0).Item("Symbol")
            CurrencyDetails.Name = ds.Tables("tblCurrency").Rows(0).Item("Name")
            rdoCurrecyCustomer.Tag = CurrencyDetails
            Dim BaseCurrencyDetails As New CurrencyDetails
            BaseCurrencyDetails.ID = cSession.CurrencyID
            BaseCurrencyDetails.ExchangeRate = 1
            BaseCurrencyDetails.Symbol = cSession.CurrencySymbol
            BaseCurrencyDetails.Name = cSession.CurrencyName
            rdoCurrecyBase.Tag = BaseCurrencyDetails
            rdoCurrecyBase.Text = "(" & cSession.CurrencySymbol & ") " & cSession.CurrencyName
            rdoCurrecyCustomer.Text = "(" & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & ") " & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Name
        End If
        ' Reached whenever the currencies differ, even when the service returned nothing and
        ' neither radio button's Tag was set by this call.
        grCurrency.Visible = True
    End Sub

    Private Sub LoadCustomerBankDetails()
        ' An unchecked date picker sends the string "01/01/1800" in place of a date, which leaves
        ' that end of the range open. The unallocated flag and both ledger options go to the
        ' service as well.
        mdsAccounts = Common.oWS.CustomerAccountDetailSelect(miDealerID, IIf(Me.dtpFrom.Checked, Me.dtpFrom.Value, "01/01/1800"), IIf(Me.dtpTo.Checked, Me.dtpTo.Value, "01/01/1800"), Me.chkUnAllocated.Checked, Me.optPLedgerOnly.Checked, Me.optSLedgerOnly.Checked, cSession.DealerCode)
        FillInformation(mdsAccounts)
        ds = New DataSet
        ' Clone copies only the schema, giving empty tables for the filtered rows to be merged
        ' into.
        ds = mdsAccounts.Clone()
        If optPLedgerOnly.Checked Then
            ' Purchase ledger keeps types 6 and -9, types 2, 4 and 7 whose AdjustmentLedgerTypeID
            ' is 2, and type 5 rows with a nonzero credit. This filter reads Tables(0), while
            ' Binddataset looks the table up by name, so table 0 is assumed to be
            ' tblCustomerAccountDetail.
            ds.Merge(mdsAccounts.Tables(0).Select("PaymentTypeID in(6,-9) or   ( PaymentTypeID = 2 and AdjustmentLedgerTypeID = 2 ) or ( PaymentTypeID = 7 and AdjustmentLedgerTypeID = 2 ) or  ( PaymentTypeID = 4 and AdjustmentLedgerTypeID = 2 ) or  ( PaymentTypeID = 5 and  CreditAmount <> 0)"))
        ElseIf optSLedgerOnly.Checked Then
            ' Sales ledger keeps types 1, 3 and -8, type 2 whose adjustment ledger is 1 or null,
            ' types 4 and 7 with ledger 1, and type 5 rows with a nonzero debit. For example, a
            ' type 2 row with no AdjustmentLedgerTypeID lands here and never in the purchase view.
            ds.Merge(mdsAccounts.Tables(0).Select("PaymentTypeID in(1,3,-8) or  ( PaymentTypeID = 2 and isnull(AdjustmentLedgerTypeID,1) = 1 ) or  (PaymentTypeID = 7 and AdjustmentLedgerTypeID = 1) or ( PaymentTypeID = 4 and AdjustmentLedgerTypeID = 1 ) or   ( PaymentTypeID = 5 and  DebitAmount <> 0)"))
        Else
            ' With no ledger option chosen, the service's own dataset is bound as it is, not a
            ' copy.
            ds = mdsAccounts
        End If
        If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then
            Binddataset(ds)
        End If
        ' Base is checked first and customer second, so the customer option ends up checked when
        ' both buttons share a container.
        If grCurrency.Visible = True Then
            rdoCurrecyBase.Checked = True
            rdoCurrecyCustomer.Checked = True
        End If
    End Sub


    Private Sub FillInformation(Optional ByVal ds As DataSet = Nothing)
        Try
            ' The balances always come from this AccountBalance call for the current dealer.
            ds = Common.oWS.AccountBalance(miDealerID, cSession.DealerCode)
            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                ' Each balance is rounded to two places, and a null becomes 0. The FC figures are
                ' stored here but not shown by this method.
                SalesLedgerBalance = Math.Round(IIf(IsDBNull(ds.Tables(0).Rows(0).Item("SalesledgerBalance")), 0, ds.Tables(0).Rows(0).Item("SalesledgerBalance")), 2)
                PurchLedgerBalance = Math.Round(IIf(IsDBNull(ds.Tables(0).Rows(0).Item("PurcheseLedgerBalance")), 0, ds.Tables(0).Rows(0).Item("PurcheseLedgerBalance")), 2)
                OutstandingBalance = Math.Round(IIf(IsDBNull(ds.Tables(0).Rows(0).Item("AccountBalance")), 0, ds.Tables(0).Rows(0).Item("AccountBalance")), 2)
                FCSalesLedgerBalance = Math.Round(IIf(IsDBNull(ds.Tables(0).Rows(0).Item("FCSalesledgerBalance")), 0, ds.Tables(0).Rows(0).Item("FCSalesledgerBalance")), 2)
                FCPurchLedgerBalance = Math.Round(IIf(IsDBNull(ds.Tables(0).Rows(0).Item("FCPurcheseLedgerBalance")), 0, ds.Tables(0).Rows(0).Item("FCPurcheseLedgerBalance")), 2)
                FCOutstandingBalance = Math.Round(IIf(IsDBNull(ds.Tables(0).Rows(0).Item("FCAccountBalance")), 0, ds.Tables(0).Rows(0).Item("FCAccountBalance")), 2)
            End If
            ' When the service returns no row, the text boxes show the balances kept from the last
            ' successful load.
            txtSalesLedgerBalance.Amount = SalesLedgerBalance
            txtPurchesLedgerBalance.Amount = PurchLedgerBalance
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Bingdata set to dataview
    ''' </summary>
    ''' <param name="dsBind">dataset of customeraccout details</param>
    Private Sub Binddataset(ByVal dsBind As DataSet)
        Dim row As DataRow
        Dim dsSort As New DataSet
        ' A blank filter matches every row, so this copies the whole table into a new dataset
        ' sorted by date.
        dsSort.Merge(dsBind.Tables("tblCustomerAccountDetail").Select(" ", "date"))
        ' The sorted copy replaces the input only when it holds rows. mdsAccounts then points at
        ' it, so ShowHistory and SelectRows search exactly the rows shown in the grid.
        If dsBind.Tables("tblCustomerAccountDetail").Select(" ", "date").Length > 0 Then
            dsBind = dsSort
            mdsAccounts = dsBind
        End If

        dvSearchData = dsBind.Tables("tblCustomerAccountDetail").DefaultView
        ' Outstanding amounts for payment types 2, 4, 6 and 7 are negated for display. For
        ' example, a type 6 row with 50 outstanding shows -50. The rows are edited in place.
        For Each row In dsBind.Tables("tblCustomerAccountDetail").Rows
            If row("PaymentTypeID") = 2 Or row("PaymentTypeID") = 4 Then
                row("OutstandingAmount") = -1 * row("OutstandingAmount")
            ElseIf row("PaymentTypeID") = 7 Then
                row("OutstandingAmount") = -1 * row("OutstandingAmount")
            ElseIf row("PaymentTypeID") = 6 Then
                row("OutstandingAmount") = -1 * row("OutstandingAmount")
            End If
            ' Invoice types 1 and 3 that have a sale order reference get it appended, so "INV1"
            ' becomes "INV1 (SO5)".
            If (row("PaymentTypeID") = 1 Or row("PaymentTypeID") = 3) And row("SaleOrderReference") IsNot DBNull.Value Then
                row("Reference") &= " (" + row("SaleOrderReference") + ")"
            End If
        Next
        With dvSearchData
            .AllowDelete = False
            .AllowEdit = True
            .AllowNew = False
        End With
        dgvAccDetail.DataSource = dvSearchData
    End Sub
    ''' <summary>
    ''' Create gridColumnStyle for history datagrid
    ''' </summary>
    Private Sub CreateAccountsGridColumnStyle(Optional ByVal IsEditable As Boolean = False)
        Try
            With dgvAccDetail
                ' With auto generation off, only the six columns added below appear, whatever the
                ' bound table holds.
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .ScrollBars = ScrollBars.Both
                .ReadOnly = True
                With .Columns
                    ' Clearing first lets this method run again without duplicating columns.
                    .Clear()
                    ' The date format renders values like "05/Mar/2024 02:30 PM".
                    .Add(mCommon.AddDataGridViewColumn("Date", "Date", 95, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt"))
                    .Add(mCommon.AddDataGridViewColumn("Reference", "Reference", 142, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn))
                    .Add(mCommon.AddDataGridViewColumn("Type", "PaymentType", 115, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn))
                    .Add(mCommon.AddDataGridViewColumn("Debit Amount", "CreditAmount", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0"))
                    .Add(mCommon.AddDataGridViewColumn("Credit Amount", "DebitAmount", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0"))
                    .Add(mCommon.AddDataGridViewColumn("Outstanding Amount", "OutstandingAmount", 110, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0"))
                End With
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Validates History
    ''' </summary>
    Private Function ValidateHistory() As Boolean
        ' Exactly one row flagged for selection is required. Zero or several rows each produce
        ' their own message and a False result.
        Dim drSelected = SelectRows()
        If drSelected.Length = 0 Then
            mCommon.MsgBox("Please select invoice,customer payment,credit note or refund to view history.", MsgBoxStyle.Information, "salestar connect")
            Return False
        ElseIf drSelected.Length > 1 Then
            mCommon.MsgBox("Please select only one transaction type.", MsgBoxStyle.Information, "salestar connect")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' shows history
    ''' </summary>
    Private Sub ShowHistory()
        Dim row As DataRow
        Dim dsHistory As DataSet
        Dim VoucherID As Integer
        Dim frm As New frmAccountHistory
        ' With no data loaded or an empty grid, it returns without any message.
        If mdsAccounts Is Nothing Then
            Return

        ElseIf dgvAccDetail.RowCount = 0 Then
            Return
        End If
        ' The transaction comes from the grid's current row through the binding manager, not from
        ' the Selecting flag.
        Dim bm As CurrencyManager = DirectCast(Me.BindingContext(dvSearchData), CurrencyManager)
        ' Types 1 and 3 are looked up by InvoiceID; 2, 4, 5, 6 and 7 by PaymentID. Any other type
        ' leaves row unset, so reading its date below throws, LoadAccData reports it, and no
        ' window opens.
        Dim ref = CInt(Val(CType(bm.Current, DataRowView)("PaymentTypeID")))
        If ref = 1 Then
            VoucherID = CInt(Val(CType(bm.Current, DataRowView)("InvoiceID")))
            ' The first row in mdsAccounts with this ID is used. If no row matches, indexing the
            ' empty result throws, and LoadAccData reports the error.
            row = mdsAccounts.Tables("tblCustomerAccountDetail").Select("InvoiceID=" & VoucherID)(0)
        ElseIf ref = 2 Then
            VoucherID = CInt(Val(CType(bm.Current, DataRowView)("PaymentID")))
            row = mdsAccounts.Tables("tblCustomerAccountDetail").Select("PaymentID=" & VoucherID)(0)
        ElseIf ref = 3 Then
            VoucherID = CInt(Val(CType(bm.Current, DataRowView)("InvoiceID")))
            row = mdsAccounts.Tables("tblCustomerAccountDetail").Select("InvoiceID=" & VoucherID)(0)
        ElseIf ref = 4 Then
            VoucherID = CInt(Val(CType(bm.Current, DataRowView)("PaymentID")))
            row = mdsAccounts.Tables("tblCustomerAccountDetail").Select("PaymentID=" & VoucherID)(0)
        ElseIf ref = 5 Then
            VoucherID = CInt(Val(CType(bm.Current, DataRowView)("PaymentID")))
            row = mdsAccounts.Tables("tblCustomerAccountDetail").Select("PaymentID=" & VoucherID)(0)
        ElseIf ref = 6 Then
            VoucherID = CInt(Val(CType(bm.Current, DataRowView)("PaymentID")))
            row = mdsAccounts.Tables("tblCustomerAccountDetail").Select("PaymentID=" & VoucherID)(0)
        ElseIf ref = 7 Then
            VoucherID = CInt(Val(CType(bm.Current, DataRowView)("PaymentID")))
            row = mdsAccounts.Tables("tblCustomerAccountDetail").Select("PaymentID=" & VoucherID)(0)
        End If
        ' The voucher ID, its payment type and that row's date identify the history to fetch.
        dsHistory = Common.oWS.ShowHistoryForContra(VoucherID, ref, cSession.DealerCode, CDate(row("date")), miDealerID)
        frm.SalestarOwner = Me
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.History = dsHistory
        frm.SelectedRow = row
        ' Shown modally, so the form is disposed only after the user closes it.
        frm.ShowDialog()
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Select rows with selecting = 1
    ''' </summary>
    ''' <returns>Array of datarows</returns>
    Private Function SelectRows() As DataRow()
        Dim drSelected As DataRow()
        Try
            ' On any exception the function returns an empty array.
            drSelected = mdsAccounts.Tables("tblCustomerAccountDetail").Select("Selecting=" & 1)
            Return drSelected
        Catch ex As Exception
            Return New DataRow() {}
        End Try
    End Function

    Private Sub LoadAccData()
        ' Any exception while showing history is reported in a message box.
        Try
            'show history if invoice or credit note or customer payment or refund
            ShowHistory()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Returns without loading history when CheckSelectItemWithContraType returns True.
        If CheckSelectItemWithContraType() Then
            Return
        End If
        LoadAccData()
    End Sub

#Region "Selection Tab Events"

    Public Sub btnSelectionSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectionSearch.Click
        Try
            ' The message is cleared and printing disabled before the reload, so neither carries
            ' over from an earlier search even if loading fails.
            lblMsg.Text = ""
            btnPrint.Enabled = False
            LoadCustomerBankDetails()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

End Class
