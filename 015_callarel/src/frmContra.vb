' Lets a user load one customer's or dealer's sales-ledger (Ledger 1) and purchase-ledger (Ledger
' 2) transactions into a single DataTable, tick rows in two grids, and then either match rows
' within one ledger or contra rows across both. SetCustomerData and the search button both lead to
' LoadData, which refetches tblCustomerAccountDetail, negates outstanding amounts for payment
' types 2, 4, 6 and 7, and binds per-ledger DataViews to dgvSL and dgvPL. Ticks, select-all
' changes and currency toggles end in CalculateTotals, which rebuilds the five total boxes and the
' select-all checkboxes under the IsCheckfromCalculate guard. Before a contra or multi-row match
' is sent, the ticked rows are merged into a separate DataSet and their signs flipped back.
' Afterwards the grids are reloaded, with each grid's sort captured before the reload and restored
' after it. Under Option Compare Text, string comparisons made with = in this file, such as the
' column-name checks, ignore case.
Option Compare Text

Imports System.ComponentModel
Imports Calritro.View.Common

Public Class frmContra
    ''' <summary>
    ''' Customer row handed in through the Customer property. Its CustomerID, CustomerTypeID,
    ''' display names, CurrencyID and LastAccountStatementPrintDate drive loading, and lnkCustomer
    ''' passes the row on to frmCustomer.
    ''' </summary>
    Private drCustomer As DataRow
    ''' <summary>
    ''' Account currently loaded; 0 means none, and the match, contra and account-link actions
    ''' return early while it is 0. It is compared with the incoming row's ID to decide whether
    ''' Clear must wipe the old rows.
    ''' </summary>
    Private miCustomerID As Integer
    ''' <summary>
    ''' DataSet returned by GetContraDetails. All grids, totals and selections read its
    ''' tblCustomerAccountDetail table, and each reload replaces the whole DataSet.
    ''' </summary>
    Private mdata As DataSet
    ''' <summary>
    ''' Unfiltered per-ledger views (Ledger = 1 and Ledger = 2) over the same table, rebuilt by
    ''' BindSearchResult. Edits made through either grid land in the shared rows of mdata.
    ''' </summary>
    Private dvSL As DataView
    Private dvPL As DataView
    ''' <summary>
    ''' Reference currently filtering the sales grid, already quote-escaped by BindFilteredResult so
    ''' it can go straight into Select filter strings. Empty means that grid is unfiltered;
    ''' strTransReferenceP plays the same role for purchases.
    ''' </summary>
    Private strTransReferenceS As String = ""
    Private strTransReferenceP As String = ""
    ''' <summary>
    ''' Views bound while a reference filter is active. Each filter search replaces them, and
    ''' BindSearchResult rebinds the grids to dvSL and dvPL instead.
    ''' </summary>
    Private dvSL_Filtered As DataView
    Private dvPL_Filtered As DataView
    ''' <summary>
    ''' True once either grid shows a reference filter. selectAll and CalculateTotals then count and
    ''' tick only the rows carrying the stored reference.
    ''' </summary>
    Private bFilterbyReference As Boolean = False
    Private iLedger As Integer = 0
    ''' <summary>
    ''' Set to 1 for CustomerTypeID 1, 2 for CustomerTypeID 6 and 3 for CustomerTypeID 2. It picks
    ''' the display-name column, whether the currency choice appears, and which screen lnkCustomer
    ''' opens.
    ''' </summary>
    Private IsDealerOrCustomer As Integer
    ''' <summary>
    ''' Raised while CalculateTotals updates the select-all checkboxes. During that time their
    ''' CheckedChanged handlers and the grid CellValueChanged handlers return at once, instead of
    ''' calling selectAll and recursing back into CalculateTotals.
    ''' </summary>
    Private IsCheckfromCalculate As Boolean = False
    ''' <summary>
    ''' Contra dates earlier than this are rejected. A null in the customer row becomes 1/1/1800,
    ''' which lets any later date pass.
    ''' </summary>
    Private mLastAccountStatmentPrintDate As Date = #1/1/1900#
    ''' <summary>
    ''' Filled through the AllocationDate property and sent to PaymentAllocation by both match
    ''' handlers once the allocation-date dialog returns OK.
    ''' </summary>
    Private mAllocationDate As Date
    ''' <summary>
    ''' Ledger being matched. It is set just before the allocation-date dialog opens, so
    ''' DateValidate looks only at that ledger's ticked rows.
    ''' </summary>
    Private mLedgertype As LedgerType

    ''' <summary>
    ''' Sort state of each grid. GetSortedColumnsAndOrder captures it before a rebind and
    ''' SortGridViews reapplies it afterwards, because BindSearchResult binds new DataViews created
    ''' with an empty sort.
    ''' </summary>
    Private SLGridViewSortedCoiumn As New DataGridViewColumn
    Private SLGridViewSortedOrder As SortOrder
    Private PLGridViewSortedCoiumn As New DataGridViewColumn
    Private PLGridViewSortedOrder As SortOrder
    ''' <summary>
    ''' Customer's CurrencyID, with a null read as 1. When it equals the session currency,
    ''' ConvertTOForienCurrency exits at once and amounts stay in base currency.
    ''' </summary>
    Private CustomerCurrencyID As Integer
    Private ExRate As Decimal

    ''' <summary>
    ''' SL and PL equal the Ledger column's values 1 and 2. Concatenated into a filter they render
    ''' as numbers, so "Ledger = " &amp; LedgerType.PL gives "Ledger = 2". All is used only as a
    ''' Validate mode.
    ''' </summary>
    Private Enum LedgerType
        SL = 1
        PL = 2
        All = 3
    End Enum
    ''' <summary>
    ''' Currency description kept in the Tag of each currency radio button. The customer Symbol is
    ''' read back from the Tag for grid formats, the total boxes and the dialogs' currency symbol.
    ''' </summary>
    Public Structure CurrencyDetails
        Dim Symbol As String
        Dim Name As String
        Dim ExchangeRate As Decimal
        Dim ID As Integer
        Dim EffectiveDate As Date
    End Structure

    ''' <summary>
    ''' Assigning a row reloads the whole screen for that account at once, through SetCustomerData.
    ''' </summary>
    Public WriteOnly Property Customer() As DataRow
        Set(ByVal Value As DataRow)
            drCustomer = Value
            SetCustomerData()
        End Set
    End Property
    ''' <summary>
    ''' Supplies mAllocationDate, which both multi-row match handlers pass to PaymentAllocation.
    ''' </summary>
    Public WriteOnly Property AllocationDate() As Date
        Set(ByVal Value As Date)
            mAllocationDate = Value
        End Set
    End Property
    ''' <summary>
    ''' Tells the user and returns False when the allocation date falls before the oldest ticked row
    ''' of the ledger named by mLedgertype. Sorting that selection by Date ascending makes element 0
    ''' the oldest row. With no table, no rows or no ticked rows in that ledger it returns True.
    ''' Example: the oldest ticked PL row is 03/Mar, mLedgertype is PL and the allocation date is
    ''' 01/Mar, so it returns False.
    ''' </summary>
    Public ReadOnly Property DateValidate() As Boolean
        Get
            If ((mdata.Tables("tblCustomerAccountDetail") IsNot Nothing) AndAlso (mdata.Tables("tblCustomerAccountDetail").Rows.Count > 0)) Then
                Dim drrr() As DataRow = mdata.Tables("tblCustomerAccountDetail").Select("Selecting= 1 and Ledger =  " & mLedgertype, "Date ASC")
                If drrr.Length > 0 Then
                    Dim mFarestOldDate As Date = CDate(drrr(0).Item("Date"))
                    If mAllocationDate < mFarestOldDate.Date Then
                        MsgBox("Oldest transaction date is " & Format(mFarestOldDate, "dd/MMM/yyyy") & vbCrLf & "Please select a date after oldest transaction date.", MsgBoxStyle.Information, "calritro connect")
                        Return False
                    End If
                End If
            End If
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Resets the currency controls and buttons, records the new customer, and resolves its type
    ''' and currency. For a nonzero ID it then reloads the data while keeping the sort. Any error is
    ''' shown in a message box and skips the rest of the setup.
    ''' </summary>
    Private Sub SetCustomerData()
        Try

            ' Hidden by default; only the CustomerTypeID 6 branch below can show it. LoadData and
            ' BindSearchResult touch the currency radio only while this group is visible.
            grCurrency.Visible = False
            btnMatchPurchLedger.Enabled = True
            btnMatchSalesLedger.Enabled = True
            btnFineshSend.Enabled = True
            txtSLCRValue.Symbol = cSession.CurrencySymbol
            txtPLCRValue.Symbol = cSession.CurrencySymbol
            txtSLDRValue.Symbol = cSession.CurrencySymbol
            txtPLDRValue.Symbol = cSession.CurrencySymbol
            txtContravalue.Symbol = cSession.CurrencySymbol
            ' Switching to a different account discards the old rows and resets both dates. On the
            ' first assignment miCustomerID is still 0, so Clear runs for any nonzero ID.
            If miCustomerID <> drCustomer.Item("CustomerID") Then
                Clear()
            End If
            miCustomerID = drCustomer.Item("CustomerID")
            mLastAccountStatmentPrintDate = IIf(drCustomer.Item("LastAccountStatementPrintDate") Is DBNull.Value, #1/1/1800#, drCustomer.Item("LastAccountStatementPrintDate"))
            ' Only these three types set IsDealerOrCustomer. For any other CustomerTypeID the
            ' previous value stays, so the label and link behave as they did for the last
            ' recognised type.
            If drCustomer.Item("CustomerTypeID") = 6 Then IsDealerOrCustomer = 2
            If drCustomer.Item("CustomerTypeID") = 1 Then IsDealerOrCustomer = 1
            If drCustomer.Item("CustomerTypeID") = 2 Then IsDealerOrCustomer = 3
            If IsDealerOrCustomer = 1 Then
                lnkCustomer.Text = drCustomer.Item("CustomerDispayName") & ""
            ElseIf IsDealerOrCustomer = 2 Then
                lnkCustomer.Text = drCustomer.Item("OrganisationName") & ""
                ' This is the only branch that looks up a currency, and a null CurrencyID is read
                ' as 1 here.
                CustomerCurrencyID = IIf((IsDBNull(drCustomer.Item("CurrencyID"))), 1, drCustomer.Item("CurrencyID"))
                If (cSession.CurrencyID.Equals(CustomerCurrencyID)) Then
                    grCurrency.Visible = False
                Else
                    Dim d As New CurrencyDetails
                    ' Rates are fetched for the customer currency as of now. When rows come back,
                    ' the customer tag takes the first rate and its effective date, and the base
                    ' tag gets a rate of 1. Otherwise the customer tag gets rate 0 and 1/1/1800,
                    ' and the base tag is left as it was.
                    Dim mdataSet As DataSet = Common.oWS.CurrencyRatelist(CustomerCurrencyID, Date.Now, cSession.DealerCode)
                    If Not (mdataSet Is Nothing OrElse mdataSet.Tables.Count <= 0) AndAlso mdataSet.Tables("tblCurrencyExchangeRates").Rows.Count > 0 Then
                        d.ID = CustomerCurrencyID
                        d.ExchangeRate = mdataSet.Tables("tblCurrencyExchangeRates").Rows(0).Item("Rate")
                        d.EffectiveDate = mdataSet.Tables("tblCurrencyExchangeRates").Rows(0).Item("EffectiveDate")
                        d.Symbol = mdataSet.Tables("tblCurrency").Rows(0).Item("Symbol")
                        d.Name = mdataSet.Tables("tblCurrency").Rows(0).Item("Name")
                        rdoCurrecyCustomer.Tag = d

                        Dim objBaseCurrency As New CurrencyDetails
                        objBaseCurrency.ID = cSession.CurrencyID
                        objBaseCurrency.ExchangeRate = 1
                        objBaseCurrency.Symbol = cSession.CurrencySymbol
                        objBaseCurrency.Name = cSession.CurrencyName

                        rdoCurrecyBase.Tag = objBaseCurrency

                        rdoCurrecyBase.Text = "(" & cSession.CurrencySymbol & ") " & cSession.CurrencyName
                        rdoCurrecyCustomer.Text = "(" & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & ") " & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Name
                    Else
                        d.ID = CustomerCurrencyID
                        d.ExchangeRate = 0
                        d.EffectiveDate = "1/1/1800"
                        d.Symbol = mdataSet.Tables("tblCurrency").Rows(0).Item("Symbol")
                        d.Name = mdataSet.Tables("tblCurrency").Rows(0).Item("Name")
                        rdoCurrecyCustomer.Tag = d
                        rdoCurrecyBase.Text = "(" & cSession.CurrencySymbol & ") " & cSession.CurrencyName
                        rdoCurrecyCustomer.Text = "(" & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & ") " & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Name
                    End If
                    ' Shown whenever the two currencies differ, even when no rate came back.
                    grCurrency.Visible = True
                End If

            ElseIf IsDealerOrCustomer = 3 Then
                lnkCustomer.Text = drCustomer.Item("OrganisationName") & ""
            End If

            ' Sort state is captured before LoadData rebinds both grids and reapplied afterwards.
            If (miCustomerID > 0) Then
                GetSortedColumnsAndOrder()
                LoadData()
                SortGridViews()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' With ClearOnlyTotales False it also forgets the customer, empties the loaded rows and resets
    ''' both dates to today. In either mode it zeroes the five totals, unticks both select-all boxes
    ''' and restores the base-currency formats. Exceptions are swallowed, so a failure part-way
    ''' leaves the remaining steps undone without any notice.
    ''' </summary>
    Private Sub Clear(Optional ByVal ClearOnlyTotales As Boolean = False)
        Try
            If Not ClearOnlyTotales Then
                miCustomerID = 0
                If mdata IsNot Nothing Then
                    ' Rows are removed but the table and its schema stay, so views bound to this
                    ' table remain valid and show nothing.
                    mdata.Tables("tblCustomerAccountDetail").Rows.Clear()
                End If

                lnkCustomer.Text = ""
                dtpContraDate.Value = Date.Today
                dtpCutOffDate.Value = Date.Today
            End If
            txtPLDRValue.Amount = 0
            txtSLDRValue.Amount = 0
            txtPLCRValue.Amount = 0
            txtSLCRValue.Amount = 0
            txtContravalue.Amount = 0
            chkPlselectAll.Checked = False
            chkSLselectAll.Checked = False
            ' The format is the symbol followed by ##0.00. So 1234.5 shows as the symbol then
            ' 1234.50, with no thousands separator and at least one integer digit.
            dgvPL.Columns("CreditAmount").DefaultCellStyle.Format = cSession.CurrencySymbol & "##0.00"
            dgvPL.Columns("DebitAmount").DefaultCellStyle.Format = cSession.CurrencySymbol & "##0.00"
            dgvPL.Columns("OutstandingAmount").DefaultCellStyle.Format = cSession.CurrencySymbol & "##0.00"
            dgvSL.Columns("CreditAmount").DefaultCellStyle.Format = cSession.CurrencySymbol & "##0.00"
            dgvSL.Columns("DebitAmount").DefaultCellStyle.Format = cSession.CurrencySymbol & "##0.00"
            dgvSL.Columns("OutstandingAmount").DefaultCellStyle.Format = cSession.CurrencySymbol & "##0.00"

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fetches all transactions from 1/1/1800 up to the cut-off date into a new mdata. It then
    ''' negates the three outstanding columns for payment types 2, 4, 6 and 7, so those rows carry
    ''' the opposite sign to the service's in the grids and totals. Example: a type 2 row returned
    ''' with OutstandingAmount 50 shows -50. If the service call throws, mdata keeps its previous
    ''' value.
    ''' </summary>
    Private Sub getDisplayData()
        Try
            mdata = Common.oWS.GetContraDetails(miCustomerID, #1/1/1800#, dtpCutOffDate.Value.Date, True, cSession.DealerCode)
            Dim drr As DataRow
            For Each drr In mdata.Tables("tblCustomerAccountDetail").Rows
                ' The three branches do the same thing. The match and contra handlers undo these
                ' flips on their merged copies before sending them, so the sign convention here
                ' and there has to stay the same.
                If (drr("PaymentTypeID") = 2) Or (drr("PaymentTypeID") = 4) Then
                    drr("OutstandingAmount") = -1 * drr("OutstandingAmount")
                    drr("WROutstandingAmount") = -1 * drr("WROutstandingAmount")
                    drr("FCROutstandingAmount") = -1 * drr("FCROutstandingAmount")
                ElseIf (drr("PaymentTypeID") = 7) Then
                    drr("OutstandingAmount") = -1 * drr("OutstandingAmount")
                    drr("WROutstandingAmount") = -1 * drr("WROutstandingAmount")
                    drr("FCROutstandingAmount") = -1 * drr("FCROutstandingAmount")
                ElseIf (drr("PaymentTypeID") = 6) Then
                    drr("OutstandingAmount") = -1 * drr("OutstandingAmount")
                    drr("WROutstandingAmount") = -1 * drr("WROutstandingAmount")
                    drr("FCROutstandingAmount") = -1 * drr("FCROutstandingAmount")
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Order matters. Totals are zeroed first. If the customer-currency radio was checked,
    ''' unchecking it before the fetch raises its CheckedChanged handler, which puts the old rows
    ''' back in base amounts and disables the match and finish buttons. BindSearchResult later
    ''' checks the radio again, converting the fresh rows to customer currency and enabling the
    ''' buttons again.
    ''' </summary>
    Private Sub LoadData()
        Try
            Clear(True)
            If grCurrency.Visible Then
                rdoCurrecyCustomer.Checked = False
            End If
            getDisplayData()
            BindSearchResult()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Configures one results grid: styling, no user add or delete, single full-row selection and a
    ''' fixed set of eight columns. With AutoGenerateColumns off, only these columns appear even
    ''' though the table also holds the WR and FCR amount columns. Later code looks columns up as
    ''' Selecting, CreditAmount, DebitAmount and OutstandingAmount, the second arguments here.
    ''' </summary>
    Private Sub CreateGridColumnStyle(ByVal dgvResults As DataGridView)
        Try
            GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.RowHeadersWidth = 4
            dgvResults.RowHeadersVisible = False
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvResults.Columns
                .Clear()
                ' Ticks in this column correspond to the table's Selecting field, which every
                ' Select filter in this form tests as = 1.
                .Add(AddDataGridViewColumn(" ", "Selecting", 20, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Date", "Date", 70, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Reference", "Reference", 75, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Type", "PaymentType", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Debit  Amount", "CreditAmount", 80, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Credit Amount", "DebitAmount", 80, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Outstanding Amount", "OutstandingAmount", 80, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Reason", "AdjustmentReason", 120, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
            dgvResults.Columns("OutstandingAmount").Selected = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Clears any reference filter, then binds each grid to a fresh, unsorted, single-ledger view
    ''' over the shared table. Edits are allowed so ticks write straight into mdata; adding and
    ''' deleting rows are not. If the customer radio is already checked, setting it again raises no
    ''' event and the amounts are left as they are.
    ''' </summary>
    Private Sub BindSearchResult()
        Try
            bFilterbyReference = False
            txtTransReference.Text = ""
            strTransReferenceS = ""
            strTransReferenceP = ""
            dvSL = New DataView(mdata.Tables("tblCustomerAccountDetail"), "Ledger = 1", "", DataViewRowState.CurrentRows)
            With dvSL
                .AllowDelete = False
                .AllowEdit = True
                .AllowNew = False
            End With

            dgvSL.DataSource = dvSL
            dgvSL.Columns("OutstandingAmount").Selected = True
            dvPL = New DataView(mdata.Tables("tblCustomerAccountDetail"), "Ledger = 2", "", DataViewRowState.CurrentRows)
            With dvPL
                .AllowDelete = False
                .AllowEdit = True
                .AllowNew = False
            End With
            dgvPL.DataSource = dvPL
            dgvPL.Columns("OutstandingAmount").Selected = True
            If grCurrency.Visible Then
                ' After LoadData has unchecked it, this check raises the currency handler, which
                ' converts the newly loaded rows to customer currency.
                rdoCurrecyCustomer.Checked = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Ticks or unticks the rows of one ledger, then recalculates the totals. While that ledger's
    ''' grid is filtered it covers only rows with the stored reference; otherwise it covers every
    ''' row of the ledger. Does nothing when nothing is loaded.
    ''' </summary>
    Private Sub selectAll(ByVal type As LedgerType, ByVal bselect As Boolean)
        Try
            If (mdata Is Nothing) OrElse (mdata.Tables("tblCustomerAccountDetail").Rows.Count = 0) Then Exit Sub
            ' The type test makes each ledger use its own stored reference. A filter active only
            ' on the other ledger falls through to the last branch, which ticks the whole of this
            ' ledger.
            If bFilterbyReference AndAlso strTransReferenceS <> "" AndAlso type = LedgerType.SL Then

                For Each dr As DataRow In mdata.Tables("tblCustomerAccountDetail").Select("Ledger = " & type & " And Reference = '" & strTransReferenceS & "'")
                    ' Stores 1 or 0, the values the Selecting = 1 filters elsewhere test.
                    dr.Item("Selecting") = IIf(bselect, 1, 0)
                Next

            ElseIf bFilterbyReference AndAlso strTransReferenceP <> "" AndAlso type = LedgerType.PL Then

                For Each dr As DataRow In mdata.Tables("tblCustomerAccountDetail").Select("Ledger = " & type & " And Reference = '" & strTransReferenceP & "'")
                    dr.Item("Selecting") = IIf(bselect, 1, 0)
                Next

            Else
                For Each dr As DataRow In mdata.Tables("tblCustomerAccountDetail").Select("Ledger = " & type)
                    dr.Item("Selecting") = IIf(bselect, 1, 0)
                Next
            End If

            CalculateTotals()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Sums the absolute outstanding amounts of ticked rows into four boxes, keyed by ledger and by
    ''' whether DebitAmount is positive, and derives the contra value from them. It then sets each
    ''' select-all box to whether every row its ledger currently covers is ticked.
    ''' </summary>
    Private Sub CalculateTotals()
        Dim noOfPLSelected As Integer
        Dim noOfSLSelected As Integer
        Dim noOfPL As Integer
        Dim noOfSL As Integer

        Try
            If (mdata.Tables("tblCustomerAccountDetail") Is Nothing) OrElse (mdata.Tables("tblCustomerAccountDetail").Rows.Count = 0) Then Exit Sub

            noOfPLSelected = 0
            noOfSLSelected = 0
            noOfPL = 0
            noOfSL = 0

            txtPLDRValue.Amount = 0
            txtSLDRValue.Amount = 0
            txtPLCRValue.Amount = 0
            txtSLCRValue.Amount = 0
            txtContravalue.Amount = 0

            ' Marks every row Unchanged, so ticks, sign flips and currency conversions no longer
            ' appear as pending changes in mdata's row states.
            mdata.Tables("tblCustomerAccountDetail").AcceptChanges()

            For Each dr As DataRow In mdata.Tables("tblCustomerAccountDetail").Select("Selecting = 1")
                ' Val of the text form turns a null into 0, so a row with no DebitAmount counts on
                ' the DR side. Example: an SL row with DebitAmount 100 and outstanding 100 adds
                ' 100 to txtSLCRValue. A PL row with DebitAmount 0 and outstanding -60 adds 60 to
                ' txtPLDRValue.
                If Val(dr.Item("DebitAmount") & "") > 0 Then
                    If dr.Item("Ledger") = 1 Then
                        txtSLCRValue.Amount += Math.Abs(Val(dr.Item("OutstandingAmount") & ""))
                        noOfSLSelected += 1
                    Else
                        noOfPLSelected += 1
                        txtPLCRValue.Amount += Math.Abs(Val(dr.Item("OutstandingAmount") & ""))
                    End If
                Else
                    If dr.Item("Ledger") = 1 Then
                        noOfSLSelected += 1
                        txtSLDRValue.Amount += Math.Abs(Val(dr.Item("OutstandingAmount") & ""))
                    Else
                        noOfPLSelected += 1
                        txtPLDRValue.Amount += Math.Abs(Val(dr.Item("OutstandingAmount") & ""))
                    End If
                End If
            Next
            ' The contra value is |min(PLDR, SLCR) - min(PLCR, SLDR)|. Continuing the example:
            ' min(60, 100) = 60 and min(0, 0) = 0, giving 60. When the two minima are equal the
            ' contra value is 0.
            txtContravalue.Amount = Math.Abs(IIf(txtPLDRValue.Amount <= txtSLCRValue.Amount, txtPLDRValue.Amount, txtSLCRValue.Amount) - IIf(txtPLCRValue.Amount <= txtSLDRValue.Amount, txtPLCRValue.Amount, txtSLDRValue.Amount))
            ' Row counts come from the table rather than the grids and follow the same reference
            ' rule as selectAll. The ticked counts above include every ticked row of the ledger,
            ' whether it is filtered out or not.
            If bFilterbyReference AndAlso strTransReferenceS <> "" Then
                noOfSL = mdata.Tables("tblCustomerAccountDetail").Select("Ledger = 1  And Reference = '" & strTransReferenceS & "'").Length
            Else
                noOfSL = mdata.Tables("tblCustomerAccountDetail").Select("Ledger = 1 ").Length
            End If

            If bFilterbyReference AndAlso strTransReferenceP <> "" Then
                noOfPL = mdata.Tables("tblCustomerAccountDetail").Select("Ledger = 2 And Reference = '" & strTransReferenceP & "'").Length
            Else
                noOfPL = mdata.Tables("tblCustomerAccountDetail").Select("Ledger = 2 ").Length
            End If
            ' The guard stays up while the boxes change, so their handlers don't call selectAll
            ' back. The Catch also lowers it, so a failure cannot leave it raised.
            IsCheckfromCalculate = True

            ' A ledger with no rows gives 0 = 0, so its select-all box is ticked.
            If noOfSL = noOfSLSelected Then
                chkSLselectAll.Checked = True
            Else
                chkSLselectAll.Checked = False
            End If

            If noOfPL = noOfPLSelected Then
                chkPlselectAll.Checked = True
            Else
                chkPlselectAll.Checked = False
            End If
            IsCheckfromCalculate = False


        Catch ex As Exception
            IsCheckfromCalculate = False
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' All mode, used by the contra, needs at least one ticked row in each ledger and then checks
    ''' the contra date. SL and PL modes, used by the match buttons, need at least two ticked rows
    ''' in that ledger, return ValidateMatch's answer and skip the date checks. Exit Function
    ''' returns the default False. Any exception returns False without a message.
    ''' </summary>
    Private Function Validate(Optional ByVal Ledger As LedgerType = LedgerType.All) As Boolean
        Dim dratr() As DataRow
        Dim dratr2() As DataRow
        Try
            dratr = mdata.Tables("tblCustomerAccountDetail").Select(" Ledger = 1 and Selecting = 1")
            dratr2 = mdata.Tables("tblCustomerAccountDetail").Select(" Ledger = 2 and Selecting = 1")

            If (Ledger = LedgerType.All) Then
                If (dratr.Length = 0) And (dratr2.Length = 0) Then
                    MessageBox.Show("Please select at least two matching types in sales ledger and purchase ledger.  ", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (dratr.Length = 0) Then
                    MessageBox.Show("Please select sales ledger matching types.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (dratr2.Length = 0) Then
                    MessageBox.Show("Please select purchase ledger matching types.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If

            If (Ledger = LedgerType.PL) Then
                If (dratr2.Length = 0) Then
                    MessageBox.Show("Please select purchase ledger matching types.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (dratr2.Length = 1) Then
                    MsgBox("Please select at least two matching types to match", MsgBoxStyle.Information, "calritro connect")
                    Exit Function
                End If
                ' Merge copies the ticked rows into a new DataSet under a table of the same name,
                ' which SelectRows then looks up.
                Dim mds As New DataSet
                mds.Merge(dratr2)
                Return ValidateMatch(mds)

            ElseIf (Ledger = LedgerType.SL) Then
                If (dratr.Length = 0) Then
                    MessageBox.Show("Please select sales ledger matching types.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                If (dratr.Length = 1) Then
                    MsgBox("Please select at least two matching types to match", MsgBoxStyle.Information, "calritro connect")
                    Exit Function
                End If
                Dim mds As New DataSet
                mds.Merge(dratr)
                Return ValidateMatch(mds)
            End If

            ' The contra date may not be earlier than the last statement print date, or than the
            ' oldest ticked row across both ledgers. dtpContraDate_Validating applies the same two
            ' rules when the picker loses focus.
            If (dtpContraDate.Value.Date < mLastAccountStatmentPrintDate) Then
                MsgBox("Last account statement print date is " & Format(mLastAccountStatmentPrintDate, "dd/MMM/yyyy") & vbCrLf & "Please select a date after last account statement print date.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If
            If ((mdata.Tables("tblCustomerAccountDetail") IsNot Nothing) AndAlso (mdata.Tables("tblCustomerAccountDetail").Rows.Count > 0)) Then
                Dim drrr() As DataRow = mdata.Tables("tblCustomerAccountDetail").Select("Selecting= 1 ", "Date ASC")
                If drrr.Length > 0 Then
                    Dim mFarestOldDate As Date = CDate(drrr(0).Item("Date"))
                    If dtpContraDate.Value.Date < mFarestOldDate.Date Then
                        MsgBox("Oldest transaction date is " & Format(mFarestOldDate, "dd/MMM/yyyy") & vbCrLf & "Please select a date after oldest transaction date.", MsgBoxStyle.Information, "calritro connect")
                        Return False
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Counts ticked rows of payment types 1, 2, 3, 4, 6 and 7. It rejects a selection made only of
    ''' two or more rows of a single type from 1 to 4, with a message naming that type. Example: two
    ''' type 1 rows alone fail, while two type 1 rows plus one type 2 row pass. Types 6 and 7 have
    ''' no such rule, and other types are not counted, so two type 1 rows plus one type 5 row still
    ''' fail.
    ''' </summary>
    Private Function ValidateMatch(ByVal ds As DataSet) As Boolean
        Dim drSel2() As DataRow
        drSel2 = SelectRows(ds, 1)
        Dim Ivn As Integer = drSel2.Length
        drSel2 = SelectRows(ds, 2)
        Dim Pay As Integer = drSel2.Length

        drSel2 = SelectRows(ds, 3)
        Dim Cdn As Integer = drSel2.Length
        drSel2 = SelectRows(ds, 4)
        Dim Rfd As Integer = drSel2.Length

        drSel2 = SelectRows(ds, 6)
        Dim Upf As Integer = drSel2.Length
        drSel2 = SelectRows(ds, 7)
        Dim Epf As Integer = drSel2.Length


        If Ivn > 1 And Pay = 0 And Cdn = 0 And Rfd = 0 And Upf = 0 And Epf = 0 Then
            MsgBox("Unable to match invoice to another invoice", MsgBoxStyle.Information, "calritro connect")
            Return False
        ElseIf Ivn = 0 And Pay > 1 And Cdn = 0 And Rfd = 0 And Upf = 0 And Epf = 0 Then
            MsgBox("Unable to match customer payment to another customer payment", MsgBoxStyle.Information, "calritro connect")
            Return False
        ElseIf Ivn = 0 And Pay = 0 And Cdn > 1 And Rfd = 0 And Upf = 0 And Epf = 0 Then
            MsgBox("Unable to match credit note to another credit note", MsgBoxStyle.Information, "calritro connect")
            Return False
        ElseIf Ivn = 0 And Pay = 0 And Cdn = 0 And Rfd > 1 And Upf = 0 And Epf = 0 Then
            MsgBox("Unable to match refund to another refund", MsgBoxStyle.Information, "calritro connect")
            Return False
        End If
        Return True

    End Function


    ''' <summary>
    ''' Returns the ticked rows of one PaymentTypeID from the given DataSet's
    ''' tblCustomerAccountDetail table. The default of 0 selects type 0.
    ''' </summary>
    Private Function SelectRows(ByVal ds As DataSet, Optional ByVal Invoicetype As Integer = 0) As DataRow()
        Dim DR() As DataRow
        Try
            If (ds.Tables("tblCustomerAccountDetail") IsNot Nothing) Then
                DR = ds.Tables("tblCustomerAccountDetail").Select("Selecting=" & 1 & " and PaymentTypeID = " & Invoicetype)
            End If
            Return DR
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function


    ''' <summary>
    ''' Switches displayed amounts between customer currency (the FCR columns) and base currency
    ''' (the WR columns rounded to 2 places). It overwrites CreditAmount, DebitAmount and
    ''' OutstandingAmount in place on every row of the first table. Does nothing when nothing is
    ''' loaded or when the customer uses the session currency. Switching back rereads the FCR or WR
    ''' source columns, whose outstanding values getDisplayData negated along with the visible one.
    ''' </summary>
    Public Sub ConvertTOForienCurrency()
        Dim d As New CurrencyDetails
        Try
            If mdata Is Nothing Then Exit Sub

            If mdata.Tables.Count = 0 Then Exit Sub
            If (cSession.CurrencyID.Equals(CustomerCurrencyID)) Then Exit Sub

            Dim dr() As DataRow = mdata.Tables(0).Select
            For Each dr2 As DataRow In dr
                ' The radio's state, not an argument, picks the direction, so callers set Checked
                ' before calling.
                If rdoCurrecyCustomer.Checked Then
                    dr2.Item("CreditAmount") = dr2.Item("FCRCreditAmount")
                    dr2.Item("DebitAmount") = dr2.Item("FCRDebitAmount")
                    dr2.Item("OutstandingAmount") = dr2.Item("FCROutstandingAmount")
                Else
                    dr2.Item("CreditAmount") = Math.Round(dr2.Item(("WRCreditAmount")), 2)
                    dr2.Item("DebitAmount") = Math.Round(dr2.Item(("WRDebitAmount")), 2)
                    dr2.Item("OutstandingAmount") = Math.Round(dr2.Item(("WROutstandingAmount")), 2)
                End If
            Next
            ' While customer currency is shown, the match and contra buttons are enabled. While
            ' base currency is shown, all three are disabled.
            If rdoCurrecyCustomer.Checked Then
                txtSLCRValue.Symbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " "
                txtPLCRValue.Symbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " "
                txtSLDRValue.Symbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " "
                txtPLDRValue.Symbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " "
                txtContravalue.Symbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " "
                ' Each amount is assigned to itself, so its value stays the same after the symbol
                ' changes.
                txtSLCRValue.Amount = txtSLCRValue.Amount
                txtPLCRValue.Amount = txtPLCRValue.Amount
                txtSLDRValue.Amount = txtSLDRValue.Amount
                txtPLDRValue.Amount = txtPLDRValue.Amount
                txtContravalue.Amount = txtContravalue.Amount
                btnMatchPurchLedger.Enabled = True
                btnMatchSalesLedger.Enabled = True
                btnFineshSend.Enabled = True
                rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_over
                rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_click
                dgvPL.Columns("CreditAmount").DefaultCellStyle.Format = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " ##0.00"
                dgvPL.Columns("DebitAmount").DefaultCellStyle.Format = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " ##0.00"
                dgvPL.Columns("OutstandingAmount").DefaultCellStyle.Format = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " ##0.00"
                dgvSL.Columns("CreditAmount").DefaultCellStyle.Format = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " ##0.00"
                dgvSL.Columns("DebitAmount").DefaultCellStyle.Format = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " ##0.00"
                dgvSL.Columns("OutstandingAmount").DefaultCellStyle.Format = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " ##0.00"
            Else
                txtSLCRValue.Symbol = cSession.CurrencySymbol
                txtPLCRValue.Symbol = cSession.CurrencySymbol
                txtSLDRValue.Symbol = cSession.CurrencySymbol
                txtPLDRValue.Symbol = cSession.CurrencySymbol
                txtContravalue.Symbol = cSession.CurrencySymbol
                txtSLCRValue.Amount = txtSLCRValue.Amount
                txtPLCRValue.Amount = txtPLCRValue.Amount
                txtSLDRValue.Amount = txtSLDRValue.Amount
                txtPLDRValue.Amount = txtPLDRValue.Amount
                txtContravalue.Amount = txtContravalue.Amount
                btnMatchPurchLedger.Enabled = False
                btnMatchSalesLedger.Enabled = False
                btnFineshSend.Enabled = False

                rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_over
                rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_click

                dgvPL.Columns("CreditAmount").DefaultCellStyle.Format = cSession.CurrencySymbol & "##0.00"
                dgvPL.Columns("DebitAmount").DefaultCellStyle.Format = cSession.CurrencySymbol & "##0.00"
                dgvPL.Columns("OutstandingAmount").DefaultCellStyle.Format = cSession.CurrencySymbol & "##0.00"
                dgvSL.Columns("CreditAmount").DefaultCellStyle.Format = cSession.CurrencySymbol & "##0.00"
                dgvSL.Columns("DebitAmount").DefaultCellStyle.Format = cSession.CurrencySymbol & "##0.00"
                dgvSL.Columns("OutstandingAmount").DefaultCellStyle.Format = cSession.CurrencySymbol & "##0.00"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Listens only to the customer radio, whose Checked value ConvertTOForienCurrency reads.
    ''' Unchecking it converts to base amounts and checking it converts to customer amounts; either
    ''' way the totals are then recomputed in the currency shown.
    ''' </summary>
    Private Sub rdoCurrecy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCurrecyCustomer.CheckedChanged
        Try
            ConvertTOForienCurrency()
            CalculateTotals()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Recalculates only for edits to the Selecting column. Any other edit, and any change made
    ''' while CalculateTotals runs, is ignored.
    ''' </summary>
    Private Sub dgvSL_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSL.CellValueChanged
        Try
            If IsCheckfromCalculate Then Exit Sub
            If (e.RowIndex >= 0 And e.ColumnIndex >= 0) Then
                If dgvSL.Columns(e.ColumnIndex).Name = "Selecting" Then
                    CalculateTotals()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub dgvPL_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPL.CellValueChanged
        Try
            If IsCheckfromCalculate Then Exit Sub
            If (e.RowIndex >= 0 And e.ColumnIndex >= 0) Then
                If dgvPL.Columns(e.ColumnIndex).Name = "Selecting" Then
                    CalculateTotals()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' A checkbox cell normally raises CellValueChanged only once its edit is committed, for
    ''' example on leaving the cell. Committing as soon as Selecting turns dirty makes each click
    ''' update the totals at once.
    ''' </summary>
    Private Sub dgvPL_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvPL.CurrentCellDirtyStateChanged
        Try
            If dgvPL.Columns(dgvPL.CurrentCell.ColumnIndex).Name = "Selecting" Then
                dgvPL.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    Private Sub dgvSL_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvSL.CurrentCellDirtyStateChanged
        Try
            If dgvSL.Columns(dgvSL.CurrentCell.ColumnIndex).Name = "Selecting" Then
                dgvSL.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the editor that matches IsDealerOrCustomer: the customer form with this row, the
    ''' dealer form by ID, or, for type 3, the web application through mCommon.
    ''' </summary>
    Private Sub lnkCustomer_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCustomer.LinkClicked
        Try
            If (IsDealerOrCustomer = 1) Then
                Dim frmNewCustomer As New frmCustomer()
                frmNewCustomer.CustomerID = miCustomerID
                frmNewCustomer.CalritroOwner = Me
                frmNewCustomer.CustomerDataRow = drCustomer
                frmNewCustomer.StartPosition = FormStartPosition.CenterParent
                frmNewCustomer.ShowDialog()
                frmNewCustomer.Dispose()
            ElseIf (IsDealerOrCustomer = 2) Then
                Dim Dealer As Boolean = True
                Dim frmdealer As frmDealer = New frmDealer(miCustomerID, Dealer)
                If Dealer = True Then
                    frmdealer.DealerID = miCustomerID
                    frmdealer.CalritroOwner = Me
                    frmdealer.StartPosition = FormStartPosition.CenterParent
                    frmdealer.ShowDialog()
                    frmdealer.Dispose()
                Else
                    frmdealer = Nothing
                End If

            ElseIf IsDealerOrCustomer = 3 Then
                Dim bIsRetailCustomer As Boolean = True
                mCommon.OpenB2BCustomerFromWebApplication(miCustomerID, Me)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnDealer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDealer.Click
        Try
            Dim frmNewSearch As New frmDealerSearch
            frmNewSearch.CalritroOwner = Me
            frmNewSearch.StartPosition = FormStartPosition.CenterParent
            frmNewSearch.ShowDialog()
            frmNewSearch.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Builds both grid column sets before anything binds to them. When the settle-invoice form
    ''' owns this form, the controls that switch customer or open settlement are disabled. Without
    ''' the settlement permission the account link is hidden. When frmMain is not the owner and the
    ''' currency group is already visible (Customer was set before Load), customer currency is
    ''' shown, either by a direct conversion or by checking the radio and letting its handler
    ''' convert.
    ''' </summary>
    Private Sub frmContra_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            dtpContraDate.Value = Date.Today
            dtpCutOffDate.Value = Date.Today
            CreateGridColumnStyle(dgvPL)
            CreateGridColumnStyle(dgvSL)
            If TypeOf Me.CalritroOwner Is frmSettleStandedInvoice Then
                lnkAccount.Enabled = False
                btnDisCard.Enabled = False
                btnDealer.Enabled = False
                btnSearchCustomer.Enabled = False
            End If
            If Not EmployeeAccessPermited(EmployeePermissions.SalesLedgerAccountSettlement, False) Then
                lnkAccount.Visible = False
            End If
            If Not TypeOf Me.CalritroOwner Is frmMain Then
                If grCurrency.Visible Then
                    If rdoCurrecyCustomer.Checked Then
                        ConvertTOForienCurrency()
                    Else
                        rdoCurrecyCustomer.Checked = True
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Full Clear: forgets the customer and empties the rows, leaving the grids bound to the
    ''' now-empty table.
    ''' </summary>
    Private Sub btnDisCard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisCard.Click
        Try
            Clear()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the current account up to the chosen cut-off date and keeps each grid's sort. The
    ''' single-row match branches also call this after their dialog returns OK.
    ''' </summary>
    Private Sub btnSelectionSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectionSearch.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            GetSortedColumnsAndOrder()
            LoadData()
            SortGridViews()
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens the settlement screen for the loaded account unless one is already among the owner's
    ''' forms, compared by form Name; the My.Forms instance only supplies that name. The customer
    ''' row comes from DealerListForSale, and once the dialog closes the grids are reloaded with
    ''' their sort kept.
    ''' </summary>
    Private Sub lnkAccount_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAccount.LinkClicked
        Try
            If miCustomerID <> 0 Then
                Dim iflg As Boolean = False
                Dim objForm As Form
                For Each objForm In CalritroOwner.OwnedForms
                    If My.Forms.frmSettleStandedInvoice.Name = objForm.Name Then
                        MsgBox("Please close '" & objForm.Text & "' to use this option.", MsgBoxStyle.Information, "calritro connect")
                        iflg = True
                        Exit Sub
                    End If
                Next
                Dim newfrmSettleStandedInvoice As New frmSettleStandedInvoice
                newfrmSettleStandedInvoice.CalritroOwner = Me
                newfrmSettleStandedInvoice.FromCustomerScreen = True
                ' This local drCustomer shadows the field, so the form's own customer row is not
                ' replaced here.
                Dim drCustomer As DataRow = Common.oWS.DealerListForSale(miCustomerID, cSession.DealerCode).Tables("tblCustomerSearch").Rows(0)
                newfrmSettleStandedInvoice.Customer = drCustomer
                newfrmSettleStandedInvoice.SetCustomerAccount = miCustomerID
                newfrmSettleStandedInvoice.ShowDialog()
                newfrmSettleStandedInvoice.Dispose()
                GetSortedColumnsAndOrder()
                LoadData()
                SortGridViews()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnSearchCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchCustomer.Click
        Try
            Dim frmCustomerSearch As New frmCustomerSearchSimple(False, 0)
            frmCustomerSearch.CalritroOwner = Me
            frmCustomerSearch.StartPosition = FormStartPosition.CenterScreen
            frmCustomerSearch.ShowDialog()
            frmCustomerSearch.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Ignored while CalculateTotals is syncing the box. Otherwise it ticks or unticks the purchase
    ''' rows that selectAll covers.
    ''' </summary>
    Private Sub chkPlselectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPlselectAll.CheckedChanged
        Try
            If IsCheckfromCalculate Then Exit Sub
            If chkPlselectAll.Checked = True Then
                selectAll(LedgerType.PL, True)
            Else
                selectAll(LedgerType.PL, False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sales-ledger counterpart of the purchase select-all handler, with the same guard.
    ''' </summary>
    Private Sub chkSLselectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSLselectAll.CheckedChanged
        Try
            If IsCheckfromCalculate Then Exit Sub
            If chkSLselectAll.Checked = True Then
                selectAll(LedgerType.SL, True)
            Else
                selectAll(LedgerType.SL, False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Contra flow. It checks that there are data and a customer, validates in All mode and copies
    ''' the ticked rows of both ledgers. After the user confirms the amount and date, it restores
    ''' the service's sign on the copies, sends them to PaymentAllocationForContra and reloads. The
    ''' confirmation uses the customer symbol only when the currency group is visible and customer
    ''' currency is chosen.
    ''' </summary>
    Private Sub btnFineshSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFineshSend.Click
        Try
            Dim mdsContraMatching As New DataSet
            If mdata Is Nothing Then Exit Sub
            If mdata.Tables("tblCustomerAccountDetail").Rows.Count = 0 Then Exit Sub
            If miCustomerID = 0 Then Exit Sub
            If Not Validate(LedgerType.All) Then Exit Sub
            ' Merge copies the rows, so the sign flips below change only mdsContraMatching and not
            ' the rows still on screen.
            mdsContraMatching.Merge(mdata.Tables("tblCustomerAccountDetail").Select("Selecting=" & 1))
            If (mdsContraMatching IsNot Nothing) AndAlso mdsContraMatching.Tables(0).Rows.Count > 0 Then
                If MsgBox("You have selected to contra a total of " & IIf(grCurrency.Visible AndAlso rdoCurrecyCustomer.Checked, CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol, cSession.CurrencySymbol) & " " & txtContravalue.Text & ". on " & Format(dtpContraDate.Value.Date, "dd/MMM/yyyy") & vbCrLf & "Do you want to continue?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "calritro connect") = DialogResult.Yes Then
                    Cursor.Current = Cursors.WaitCursor
                    For Each dr As DataRow In mdsContraMatching.Tables("tblCustomerAccountDetail").Rows
                        ' Reverses getDisplayData's negation for types 2, 4, 6 and 7, so the
                        ' service receives amounts in its own sign.
                        If (dr("PaymentTypeID") = 2) Or (dr("PaymentTypeID") = 4) Then
                            dr("OutstandingAmount") = -1 * dr("OutstandingAmount")
                            dr("WROutstandingAmount") = -1 * dr("WROutstandingAmount")
                            dr("FCROutstandingAmount") = -1 * dr("FCROutstandingAmount")
                        ElseIf (dr("PaymentTypeID") = 7) Then
                            dr("OutstandingAmount") = -1 * dr("OutstandingAmount")
                            dr("WROutstandingAmount") = -1 * dr("WROutstandingAmount")
                            dr("FCROutstandingAmount") = -1 * dr("FCROutstandingAmount")
                        ElseIf (dr("PaymentTypeID") = 6) Then
                            dr("OutstandingAmount") = -1 * dr("OutstandingAmount")
                            dr("WROutstandingAmount") = -1 * dr("WROutstandingAmount")
                            dr("FCROutstandingAmount") = -1 * dr("FCROutstandingAmount")
                        End If
                    Next
                    ' The contra date is sent as text: the picker value followed by the current
                    ' time as HH:mm:ss. The returned DataSet is not read; LoadData refetches
                    ' everything.
                    mdsContraMatching = Common.oWS.PaymentAllocationForContra(mdsContraMatching, cSession.LogedInSiteID, cSession.LogedInEmployeeID, miCustomerID, #1/1/1800#, dtpCutOffDate.Value.Date, True, False, False, False, CDate(dtpContraDate.Value) & " " & Format(Now, "HH:mm:ss"), cSession.DealerCode)
                    GetSortedColumnsAndOrder()
                    LoadData()
                    SortGridViews()
                    Cursor.Current = Cursors.Default
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same two date rules as Validate when the picker loses focus. Setting e.Cancel
    ''' keeps focus on the picker until a valid date is chosen. Skipped when nothing is loaded, and
    ''' any exception is ignored.
    ''' </summary>
    Private Sub dtpContraDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dtpContraDate.Validating
        Try
            If mdata Is Nothing OrElse mdata.Tables("tblCustomerAccountDetail").Rows.Count = 0 Then Exit Sub

            If dtpContraDate.Value.Date < mLastAccountStatmentPrintDate Then
                MsgBox("Last account statement print date is " & Format(mLastAccountStatmentPrintDate, "dd/MMM/yyyy") & vbCrLf & "Please select a date after last account statement print date.", MsgBoxStyle.Information, "calritro connect")
                e.Cancel = True
                Exit Sub
            End If

            If ((mdata.Tables("tblCustomerAccountDetail") IsNot Nothing) AndAlso (mdata.Tables("tblCustomerAccountDetail").Rows.Count > 0)) Then
                Dim drrr() As DataRow = mdata.Tables("tblCustomerAccountDetail").Select("Selecting= 1 ", "Date ASC")
                If drrr.Length > 0 Then
                    Dim mFarestOldDate As Date = CDate(drrr(0).Item("Date"))
                    If dtpContraDate.Value.Date < mFarestOldDate.Date Then
                        MsgBox("Oldest transaction date is " & Format(mFarestOldDate, "dd/MMM/yyyy") & vbCrLf & "Please select a date after oldest transaction date.", MsgBoxStyle.Information, "calritro connect")
                        e.Cancel = True
                    End If
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub dtpCutOffDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dtpCutOffDate.Validating
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' With exactly one ticked purchase row, matching goes to frmMatchByvalue with the whole of
    ''' mdata, and the grids are reloaded if it returns OK. Otherwise the ticked purchase rows are
    ''' validated, copied, sign-restored and sent to PaymentAllocation with the allocation date. The
    ''' earlier selection is then ticked again on the reloaded data.
    ''' </summary>
    Private Sub btnMatchPurchLedger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMatchPurchLedger.Click
        Try
            Dim dratr() As DataRow
            Dim mds As New DataSet
            Dim mMatchDs As DataSet
            Dim objfrmAllActivation As frmMatchByvalue
            Dim objfrmAllocationDate As frmAllocationDate
            If Not mdata Is Nothing Then
                dratr = mdata.Tables("tblCustomerAccountDetail").Select(" Ledger = 2 and Selecting = 1")
                If (dratr.Length = 1) Then
                    objfrmAllActivation = New frmMatchByvalue
                    ' SelectedDS is a parameterised property taking ledger 2, the row's DocID,
                    ' whether its CreditAmount is positive, and its PaymentTypeID, with mdata as
                    ' the value.
                    objfrmAllActivation.SelectedDS(2, dratr(0).Item("DocID"), IIf((Val(dratr(0).Item("CreditAmount") & "")) > 0, True, False), dratr(0).Item("PaymentTypeID")) = mdata
                    objfrmAllActivation.CustomerID = miCustomerID
                    objfrmAllActivation.CutOffDate = #1/1/1800#
                    objfrmAllActivation.StartDate = dtpCutOffDate.Value.Date
                    objfrmAllActivation.CalritroOwner = Me
                    ' This uses the customer symbol whenever the currency group is visible,
                    ' whichever radio is checked. The allocation-date dialog below also requires
                    ' the customer radio to be checked.
                    If grCurrency.Visible Then
                        objfrmAllActivation.CurrencySymbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " "
                    Else
                        objfrmAllActivation.CurrencySymbol = cSession.CurrencySymbol
                    End If
                    objfrmAllActivation.StartPosition = FormStartPosition.CenterParent
                    If (objfrmAllActivation.ShowDialog() <> DialogResult.OK) Then
                        objfrmAllActivation.Dispose()
                        Exit Sub
                    End If
                    objfrmAllActivation.Dispose()
                    GetSortedColumnsAndOrder()
                    btnSelectionSearch_Click(Nothing, Nothing)
                    Exit Sub
                End If
            End If

            mMatchDs = New DataSet
            If mdata Is Nothing Then Exit Sub
            If mdata.Tables("tblCustomerAccountDetail").Rows.Count = 0 Then Exit Sub
            If miCustomerID = 0 Then Exit Sub
            If Not Validate(LedgerType.PL) Then Exit Sub
            mMatchDs.Merge(mdata.Tables("tblCustomerAccountDetail").Select(" Ledger = 2 and Selecting=" & 1))
            If (mMatchDs IsNot Nothing) AndAlso mMatchDs.Tables(0).Rows.Count > 0 Then
                If MsgBox("Do you want to match purchase ledger ?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "calritro connect") = MsgBoxResult.Yes Then
                    ' Captured before the reload: the ticked rows of both ledgers, whose DocIDs
                    ' are used to tick the same documents again afterwards. LoadData calls
                    ' Clear(True), which leaves the old table's rows in place, so these references
                    ' stay readable after mdata is replaced.
                    Dim ddd() As DataRow = mdata.Tables("tblCustomerAccountDetail").Select("Selecting=" & 1)
                    ' Only the merged copies are flipped; the rows in mdata keep the displayed
                    ' sign.
                    For Each dr As DataRow In mMatchDs.Tables("tblCustomerAccountDetail").Rows
                        If (dr("PaymentTypeID") = 2) Or (dr("PaymentTypeID") = 4) Then
                            dr("OutstandingAmount") = -1 * dr("OutstandingAmount")
                            dr("WROutstandingAmount") = -1 * dr("WROutstandingAmount")
                            dr("FCROutstandingAmount") = -1 * dr("FCROutstandingAmount")
                        ElseIf (dr("PaymentTypeID") = 7) Then
                            dr("OutstandingAmount") = -1 * dr("OutstandingAmount")
                            dr("WROutstandingAmount") = -1 * dr("WROutstandingAmount")
                            dr("FCROutstandingAmount") = -1 * dr("FCROutstandingAmount")
                        ElseIf (dr("PaymentTypeID") = 6) Then
                            dr("OutstandingAmount") = -1 * dr("OutstandingAmount")
                            dr("WROutstandingAmount") = -1 * dr("WROutstandingAmount")
                            dr("FCROutstandingAmount") = -1 * dr("FCROutstandingAmount")
                        End If
                    Next
                    ' Set before the dialog opens, so DateValidate checks purchase rows only.
                    mLedgertype = LedgerType.PL

                    objfrmAllocationDate = New frmAllocationDate
                    objfrmAllocationDate.CalritroOwner = Me
                    objfrmAllocationDate.StartPosition = FormStartPosition.CenterParent
                    If grCurrency.Visible AndAlso rdoCurrecyCustomer.Checked Then
                        objfrmAllocationDate.CurrencySymbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " "
                    Else
                        objfrmAllocationDate.CurrencySymbol = cSession.CurrencySymbol
                    End If

                    If (objfrmAllocationDate.ShowDialog() <> DialogResult.OK) Then
                        objfrmAllocationDate.Dispose()
                        Exit Sub
                    End If
                    objfrmAllocationDate.Dispose()
                    ' mAllocationDate holds whatever AllocationDate last received. The returned
                    ' DataSet is not read afterwards.
                    mMatchDs = Common.oWS.PaymentAllocation(mMatchDs, cSession.LogedInSiteID, cSession.LogedInEmployeeID, miCustomerID, #1/1/1800#, dtpCutOffDate.Value.Date, True, False, False, False, mAllocationDate, cSession.DealerCode)
                    GetSortedColumnsAndOrder()
                    LoadData()
                    SortGridViews()
                    ' Only the first reloaded row with each DocID is ticked again, a document
                    ' missing from the new data is skipped, and a null DocID becomes 0 through
                    ' Val. These ticks bypass the grid's edit path, so totals are recomputed
                    ' explicitly afterwards.
                    If ddd.Length > 0 Then
                        For Each dr As DataRow In ddd
                            Dim ss() As DataRow
                            ss = mdata.Tables("tblCustomerAccountDetail").Select("DocID=" & Val(dr.Item("DocID") & ""))
                            If ss.Length > 0 Then
                                ss(0).Item("Selecting") = True
                            End If
                        Next
                    End If
                    CalculateTotals()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sales-ledger counterpart of btnMatchPurchLedger_Click. It takes the same single-row and
    ''' multi-row paths, using Ledger 1, ledger code 1 for frmMatchByvalue and mLedgertype SL.
    ''' </summary>
    Private Sub btnMatchSalesLedger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMatchSalesLedger.Click
        Try
            Dim dratr() As DataRow
            Dim mds As New DataSet
            Dim mMatchDs As DataSet
            Dim objfrmAllActivation As frmMatchByvalue
            Dim objfrmAllocationDate As frmAllocationDate
            If Not mdata Is Nothing Then
                dratr = mdata.Tables("tblCustomerAccountDetail").Select(" Ledger = 1 and Selecting = 1")
                If (dratr.Length = 1) Then
                    objfrmAllActivation = New frmMatchByvalue
                    objfrmAllActivation.SelectedDS(1, dratr(0).Item("DocID"), IIf((Val(dratr(0).Item("CreditAmount") & "")) > 0, True, False), dratr(0).Item("PaymentTypeID")) = mdata
                    objfrmAllActivation.CustomerID = miCustomerID
                    objfrmAllActivation.CutOffDate = #1/1/1800#
                    objfrmAllActivation.StartDate = dtpCutOffDate.Value.Date
                    objfrmAllActivation.CalritroOwner = Me
                    If grCurrency.Visible Then
                        objfrmAllActivation.CurrencySymbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " "
                    Else
                        objfrmAllActivation.CurrencySymbol = cSession.CurrencySymbol
                    End If
                    objfrmAllActivation.StartPosition = FormStartPosition.CenterParent
                    If (objfrmAllActivation.ShowDialog() <> DialogResult.OK) Then
                        objfrmAllActivation.Dispose()
                        Exit Sub
                    End If
                    objfrmAllActivation.Dispose()
                    GetSortedColumnsAndOrder()
                    btnSelectionSearch_Click(Nothing, Nothing)
                    Exit Sub
                End If
            End If

            mMatchDs = New DataSet
            If mdata Is Nothing Then Exit Sub
            If mdata.Tables("tblCustomerAccountDetail").Rows.Count = 0 Then Exit Sub
            If miCustomerID = 0 Then Exit Sub
            If Not Validate(LedgerType.SL) Then Exit Sub
            mMatchDs.Merge(mdata.Tables("tblCustomerAccountDetail").Select(" Ledger = 1 and Selecting=" & 1))
            If (mMatchDs IsNot Nothing) AndAlso mMatchDs.Tables(0).Rows.Count > 0 Then
                If MsgBox("Do you want to match sales ledger ?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "calritro connect") = MsgBoxResult.Yes Then
                    ' Rows from both ledgers are kept for re-ticking, not just the sales rows
                    ' being sent.
                    Dim ddd() As DataRow = mdata.Tables("tblCustomerAccountDetail").Select("Selecting=" & 1)
                    For Each dr As DataRow In mMatchDs.Tables("tblCustomerAccountDetail").Rows
                        If (dr("PaymentTypeID") = 2) Or (dr("PaymentTypeID") = 4) Then
                            dr("OutstandingAmount") = -1 * dr("OutstandingAmount")
                            dr("WROutstandingAmount") = -1 * dr("WROutstandingAmount")
                            dr("FCROutstandingAmount") = -1 * dr("FCROutstandingAmount")
                        ElseIf (dr("PaymentTypeID") = 7) Then
                            dr("OutstandingAmount") = -1 * dr("OutstandingAmount")
                            dr("WROutstandingAmount") = -1 * dr("WROutstandingAmount")
                            dr("FCROutstandingAmount") = -1 * dr("FCROutstandingAmount")
                        ElseIf (dr("PaymentTypeID") = 6) Then
                            dr("OutstandingAmount") = -1 * dr("OutstandingAmount")
                            dr("WROutstandingAmount") = -1 * dr("WROutstandingAmount")
                            dr("FCROutstandingAmount") = -1 * dr("FCROutstandingAmount")
                        End If
                    Next

                    mLedgertype = LedgerType.SL

                    objfrmAllocationDate = New frmAllocationDate
                    objfrmAllocationDate.CalritroOwner = Me
                    objfrmAllocationDate.StartPosition = FormStartPosition.CenterParent
                    If grCurrency.Visible AndAlso rdoCurrecyCustomer.Checked Then
                        objfrmAllocationDate.CurrencySymbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " "
                    Else
                        objfrmAllocationDate.CurrencySymbol = cSession.CurrencySymbol
                    End If

                    If (objfrmAllocationDate.ShowDialog() <> DialogResult.OK) Then
                        objfrmAllocationDate.Dispose()
                        Exit Sub
                    End If
                    objfrmAllocationDate.Dispose()
                    mMatchDs = Common.oWS.PaymentAllocation(mMatchDs, cSession.LogedInSiteID, cSession.LogedInEmployeeID, miCustomerID, #1/1/1800#, dtpCutOffDate.Value.Date, True, False, False, False, mAllocationDate, cSession.DealerCode)
                    GetSortedColumnsAndOrder()
                    LoadData()
                    SortGridViews()
                    If ddd.Length > 0 Then
                        For Each dr As DataRow In ddd
                            Dim ss() As DataRow
                            ss = mdata.Tables("tblCustomerAccountDetail").Select("DocID=" & Val(dr.Item("DocID") & ""))
                            If ss.Length > 0 Then
                                ss(0).Item("Selecting") = True
                            End If
                        Next
                    End If
                    CalculateTotals()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Must run before anything rebinds the grids. SortedColumn is Nothing when a grid is unsorted.
    ''' The saved columns belong to the grids, which CreateGridColumnStyle builds, so they stay
    ''' valid across rebinds.
    ''' </summary>
    Public Sub GetSortedColumnsAndOrder()
        SLGridViewSortedCoiumn = dgvSL.SortedColumn
        SLGridViewSortedOrder = dgvSL.SortOrder
        PLGridViewSortedCoiumn = dgvPL.SortedColumn
        PLGridViewSortedOrder = dgvPL.SortOrder
    End Sub
    ''' <summary>
    ''' Reapplies a saved sort only when both a column and a direction were saved and the grid has
    ''' rows.
    ''' </summary>
    Public Sub SortGridViews()
        If (Not SLGridViewSortedCoiumn Is Nothing) AndAlso SLGridViewSortedOrder <> SortOrder.None AndAlso dgvSL.Rows.Count > 0 Then
            dgvSL.Sort(SLGridViewSortedCoiumn, GetListSortDirection(SLGridViewSortedOrder))
        End If
        If (Not PLGridViewSortedCoiumn Is Nothing) AndAlso PLGridViewSortedOrder <> SortOrder.None AndAlso dgvPL.Rows.Count > 0 Then
            dgvPL.Sort(PLGridViewSortedCoiumn, GetListSortDirection(PLGridViewSortedOrder))
        End If
    End Sub
    ''' <summary>
    ''' Anything other than Ascending, including None, maps to Descending. SortGridViews never
    ''' passes None.
    ''' </summary>
    Public Function GetListSortDirection(ByVal GridSortedOrder As SortOrder) As ListSortDirection
        If GridSortedOrder = SortOrder.Ascending Then
            Return ListSortDirection.Ascending
        Else
            Return ListSortDirection.Descending
        End If
    End Function

    Private Sub btnSearchReference_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearchReference.Click
        BindFilteredResult()
    End Sub
    ''' <summary>
    ''' Applies the reference in txtTransReference to each ledger separately. A ledger with rows
    ''' carrying exactly that reference is rebound to a filtered view and remembers the reference. A
    ''' ledger with no match keeps its current binding and stored reference. Both select-all boxes
    ''' are unticked first; if a box was ticked, that unticks the rows it currently covers through
    ''' selectAll.
    ''' </summary>
    Private Sub BindFilteredResult()
        Try
            Me.chkSLselectAll.Checked = False
            Me.chkPlselectAll.Checked = False
            If IsNothing(mdata) Then Exit Sub
            ' Single quotes are doubled for the filter syntax, so AB'12 becomes AB''12. That
            ' escaped form is what gets stored and reused by later filters.
            Dim strReference As String = txtTransReference.Text.Replace("'", "''")
            If mdata.Tables("tblCustomerAccountDetail").Select("Ledger = 1 And Reference = '" & strReference & "'").Length > 0 Then
                dvSL_Filtered = New DataView(mdata.Tables("tblCustomerAccountDetail"), "Ledger = 1 And Reference = '" & strReference & "'", "", DataViewRowState.CurrentRows)
                With dvSL_Filtered
                    .AllowDelete = False
                    .AllowEdit = True
                    .AllowNew = False
                End With

                dgvSL.DataSource = dvSL_Filtered
                dgvSL.Columns("OutstandingAmount").Selected = True
                bFilterbyReference = True
                strTransReferenceS = strReference
                iLedger = 1
                btnClearFilter.Enabled = True
            End If

            If mdata.Tables("tblCustomerAccountDetail").Select("Ledger = 2 And Reference = '" & strReference & "'").Length > 0 Then
                dvPL_Filtered = New DataView(mdata.Tables("tblCustomerAccountDetail"), "Ledger = 2 And Reference = '" & strReference & "'", "", DataViewRowState.CurrentRows)
                With dvPL_Filtered
                    .AllowDelete = False
                    .AllowEdit = True
                    .AllowNew = False
                End With

                dgvPL.DataSource = dvPL_Filtered
                dgvPL.Columns("OutstandingAmount").Selected = True
                bFilterbyReference = True
                strTransReferenceP = strReference
                iLedger = 2
                btnClearFilter.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The select-all boxes are unticked while the filter fields are still set, so they clear only
    ''' the ticks within the current filter scope. BindSearchResult then rebinds both full views and
    ''' already resets the filter fields.
    ''' </summary>
    Private Sub btnClearFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearFilter.Click
        Me.chkSLselectAll.Checked = False
        Me.chkPlselectAll.Checked = False
        BindSearchResult()
        btnClearFilter.Enabled = False
        bFilterbyReference = False
        strTransReferenceP = ""
        strTransReferenceS = ""
    End Sub

End Class
