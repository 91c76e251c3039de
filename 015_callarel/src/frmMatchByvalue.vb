' Lets the user match one ledger transaction against transactions on the opposite side of the same
' ledger, then sends the match for allocation. The caller sets the write-only properties before
' the form loads, above all SelectedDS, which supplies mdata and the filter values. Load builds
' both grids and binds them to views over the one shared tblCustomerAccountDetail table, so edits
' in either grid land in the same rows. To-grid edits go through Total, which keeps each row's
' Selecting flag in step with its selected amount and sums the ticked rows; the handlers then show
' the gap between the To and From totals. Finish validates, copies the ticked rows, can post an
' adjustment payment, rewrites signs and calls the allocation service. Option Compare Text makes
' the string equality tests on column and grid names case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.cSession


Public Class frmMatchByvalue
    ''' <summary>
    ''' Edits in dgvFrom and dgvTo are written into this DataSet's rows, so RejectChanges in Cancel
    ''' and Discard undoes them all at once.
    ''' </summary>
    Private mdata As DataSet
    ''' <summary>
    ''' Holds only the transaction being matched, found by DocID, Ledger and PaymentTypeID.
    ''' </summary>
    Private dvFrom As DataView
    ''' <summary>
    ''' Holds the counterpart rows: same ledger, other side, picked by mISCrAmount.
    ''' </summary>
    Private dvTo As DataView
    Private mSelectedLedgerTypeId As Integer
    Private mSelectedtransactionID As Integer
    ''' <summary>
    ''' When True, the To side is the rows with DebitAmount &gt; 0, otherwise the rows with
    ''' CreditAmount &gt; 0. It also decides the sign of the adjustment amount in CreateAdjusment.
    ''' </summary>
    Private mISCrAmount As Boolean
    Private mTransactionType As Integer
    Private mCutOffDate As Date
    Private mStartDate As Date
    Private mAllocationDate As Date
    Private miCustomerID As Integer
    Private mCurrencySymbol As String
    ''' <summary>
    ''' Absolute selected amount of the From row. It is set in BindSearchResult and again when that
    ''' amount is edited in CellValidating.
    ''' </summary>
    Private mDgvFromSelectedOutStandingAmountTotal As Decimal = 0
    ''' <summary>
    ''' Latest result of Total, the sum of the ticked To-side selected amounts.
    ''' </summary>
    Private mdgvToSelectedOutStandingAmountTotal As Decimal = 0
    ''' <summary>
    ''' The handlers show it as an absolute gap. CreateAdjusment recomputes it as To minus From and
    ''' then gives it a sign.
    ''' </summary>
    Private mDifference As Decimal = 0

    ''' <summary>
    ''' Must be set before the form loads, because BindSearchResult, Total and DateValidate read
    ''' mdata and these filter values. Example: DocID 5, Ledger 2 and PaymentTypeID 3 select the
    ''' From row, and Ledger 2 also limits the To view.
    ''' </summary>
    Public WriteOnly Property SelectedDS(ByVal SelectedLedgerTypeId As Integer, ByVal selectedtransactionID As Integer, ByVal isCRamount As Boolean, ByVal TransactionType As Integer) As DataSet
        Set(ByVal Value As DataSet)
            mdata = Value
            mSelectedtransactionID = selectedtransactionID
            mSelectedLedgerTypeId = SelectedLedgerTypeId
            mISCrAmount = isCRamount
            mTransactionType = TransactionType
        End Set
    End Property

    ''' <summary>
    ''' Written to the adjustment payment only when above 0, and passed to the allocation call as it
    ''' is.
    ''' </summary>
    Public WriteOnly Property CustomerID() As Integer

        Set(ByVal Value As Integer)
            miCustomerID = Value
        End Set
    End Property
    ''' <summary>
    ''' Only forwarded to PaymentAllocation.
    ''' </summary>
    Public WriteOnly Property CutOffDate() As Date
        Set(ByVal Value As Date)
            mCutOffDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Only forwarded to PaymentAllocation.
    ''' </summary>
    Public WriteOnly Property StartDate() As Date
        Set(ByVal Value As Date)
            mStartDate = Value
        End Set
    End Property
    ''' <summary>
    ''' Finish assigns the picked date plus the current time; DateValidate compares against this
    ''' value.
    ''' </summary>
    Public WriteOnly Property AllocationDate() As Date
        Set(ByVal Value As Date)
            mAllocationDate = Value
        End Set
    End Property
    ''' <summary>
    ''' Set before load: it prefixes the amount formats built in CreateGridColumnStyle and is
    ''' stripped from typed text in CellValidating before parsing.
    ''' </summary>
    Public WriteOnly Property CurrencySymbol() As String
        Set(ByVal Value As String)
            mCurrencySymbol = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns False, after showing its own message, when the allocation date is earlier than the
    ''' oldest ticked row. Sorting by Date ascending puts the oldest row at index 0. Its time part
    ''' is dropped with .Date, but mAllocationDate keeps its time, so an allocation on the same day
    ''' passes. Example: oldest ticked row on 10 Mar and allocation on 9 Mar 14:00 gives False. An
    ''' empty table, or one with no ticked rows, gives True.
    ''' </summary>
    Public ReadOnly Property DateValidate() As Boolean
        Get
            If Not mdata.Tables("tblCustomerAccountDetail") Is Nothing AndAlso mdata.Tables("tblCustomerAccountDetail").Rows.Count > 0 Then
                ' The From row is included here, because ValidateSelectedValues ticks it before
                ' Finish calls this property.
                Dim oRows() As DataRow = mdata.Tables("tblCustomerAccountDetail").Select("Selecting= 1 ", "Date ASC")

                If oRows.Length > 0 Then
                    Dim d As Date = oRows(0)("Date")
                    If mAllocationDate < d.Date Then
                        mCommon.MsgBox("Oldest transaction date is " & Format(d, "dd/MMM/yyyy") & vbCrLf & "Please select a date after oldest transaction date.", MsgBoxStyle.Information, "calritro connect")
                        Return False
                    End If
                End If
            End If

            Return True
        End Get
    End Property


    ''' <summary>
    ''' Builds the same nine columns on either grid. AutoGenerateColumns is off, so only these
    ''' columns appear. Later code looks columns up by the second argument, such as
    ''' Columns("Selecting") and Columns("SelectedOutstandingAmount"), so those strings must stay in
    ''' step. Load runs this before BindSearchResult, which relies on those lookups.
    ''' </summary>
    Private Sub CreateGridColumnStyle(ByVal dgvResults As DataGridView)

        Try

            mCommon.GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = True
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.RowHeadersWidth = 4
            dgvResults.ColumnHeadersHeight = 30
            dgvResults.RowHeadersVisible = False
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvResults.Columns
                .Clear()

                ' Selecting is added first, so Cells(0) in the dirty-state handler reads this
                ' checkbox.
                .Add(mCommon.AddDataGridViewColumn(" ", "Selecting", 20, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Date", "Date", 70, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Reference", "Reference", 90, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Type", "PaymentType", 210, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Debit  Amount", "CreditAmount", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, mCurrencySymbol & "##0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Credit Amount", "DebitAmount", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, mCurrencySymbol & "##0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Outstanding Amount", "OutstandingAmount", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, mCurrencySymbol & "##0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Selected Amount", "SelectedOutstandingAmount", 110, DataGridViewContentAlignment.MiddleRight, False, mCommon.GridColumnType.TextColumn, mCurrencySymbol & "##0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Reason", "AdjustmentReason", 110, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            End With
            dgvResults.Columns("OutstandingAmount").Selected = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub
    ''' <summary>
    ''' Binds both grids to fresh views and resets the From row's selected amount to its absolute
    ''' outstanding amount, which becomes the From total. Discard calls it again after RejectChanges
    ''' so the grids rebind to the restored rows.
    ''' </summary>
    Private Sub BindSearchResult()

        Try

            mCommon.GridStyling(dgvFrom)
            mCommon.GridStyling(dgvTo)
            ' The filter is built from the integer fields; the To view below uses the same Ledger
            ' value.
            dvFrom = New DataView(mdata.Tables("tblCustomerAccountDetail"), "DocID = " & mSelectedtransactionID & " and Ledger = " & mSelectedLedgerTypeId & " and PaymentTypeID =  " & mTransactionType, "", DataViewRowState.CurrentRows)
            With dvFrom
                .AllowDelete = False
                .AllowEdit = True
                .AllowNew = False

            End With

            dgvFrom.DataSource = dvFrom
            dgvFrom.Columns("SelectedOutstandingAmount").Selected = True
            ' The From row cannot be ticked by hand; ValidateSelectedValues ticks it when Finish
            ' runs.
            dgvFrom.Columns("Selecting").ReadOnly = True

            ' Index (0) takes the first match. If the filter finds no row, the error goes to the
            ' Catch and the To grid below is not bound.
            Dim DR As DataRow = mdata.Tables("tblCustomerAccountDetail").Select("DocID = " & mSelectedtransactionID & " and Ledger = " & mSelectedLedgerTypeId & " and PaymentTypeID =  " & mTransactionType)(0)
            ' Example: OutstandingAmount -250.00 becomes 250.00, so the From total is never
            ' negative.
            DR("SelectedOutstandingAmount") = System.Math.Abs(DR("OutstandingAmount"))
            mDgvFromSelectedOutStandingAmountTotal = DR("SelectedOutstandingAmount")

            mCommon.GridStylingSetEditableColor(dgvFrom)

            ' A credit From row is matched against debit rows and any other row against credit
            ' rows, in both cases within the same ledger.
            If mISCrAmount Then
                dvTo = New DataView(mdata.Tables("tblCustomerAccountDetail"), "DebitAmount  > 0 and Ledger =" & mSelectedLedgerTypeId, "", DataViewRowState.CurrentRows)
            Else
                dvTo = New DataView(mdata.Tables("tblCustomerAccountDetail"), "CreditAmount > 0 and Ledger =" & mSelectedLedgerTypeId, "", DataViewRowState.CurrentRows)
            End If

            With dvTo
                .AllowDelete = False
                .AllowEdit = True
                .AllowNew = False
            End With
            dgvTo.DataSource = dvTo
            dgvTo.Columns("SelectedOutstandingAmount").Selected = True
            mCommon.GridStylingSetEditableColor(dgvTo)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    ''' <summary>
    ''' First brings Selecting into line with SelectedOutstandingAmount for every row outside the
    ''' From transaction: a positive amount ticks the row, and a zero or null amount unticks it. It
    ''' then sums the absolute selected amounts of the ticked To-side rows in the ledger and shows
    ''' the sum in txttotal. Example: amounts 100 and 40 on unticked rows and 0 on a ticked row give
    ''' two ticks, one untick and a total of 140. On an error the Catch shows the message and 0 is
    ''' returned.
    ''' </summary>
    Private Function Total() As Decimal
        Try
            Dim Amount As Decimal = 0
            Dim Name As String
            ' isnull maps DBNull to 0, so a row with no flag or no amount counts as unticked or as
            ' zero.
            For Each dr As DataRow In mdata.Tables("tblCustomerAccountDetail").Select("DocID <> " & mSelectedtransactionID & " and  isnull(Selecting,0) = 0 and isnull(SelectedOutstandingAmount,0) > 0")
                dr("Selecting") = 1
            Next
            For Each dr As DataRow In mdata.Tables("tblCustomerAccountDetail").Select("DocID <> " & mSelectedtransactionID & " and isnull(Selecting,0) = 1 and isnull(SelectedOutstandingAmount,0) = 0")
                dr("Selecting") = 0
            Next
            If mISCrAmount Then
                Name = "DebitAmount"
            Else
                Name = "CreditAmount"
            End If
            ' Uses the same side test as the To view in BindSearchResult, plus the Selecting flag.
            For Each dr As DataRow In mdata.Tables("tblCustomerAccountDetail").Select(" Selecting = 1 and " & Name & "  > 0 and Ledger =" & mSelectedLedgerTypeId)
                ' Concatenating with "" turns DBNull into an empty string, which Val reads as 0.
                Amount += Math.Abs(Val(dr("SelectedOutstandingAmount") & ""))
            Next
            txttotal.Symbol = mCurrencySymbol
            txttotal.Amount = Amount
            Total = Amount

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Function

    ''' <summary>
    ''' Compares the From row's selected amount with the To total and returns whether Finish may go
    ''' on. Ignormsg comes back True only when the user has already agreed to an under-allocation,
    ''' and Finish then skips its own confirmation. When the adjustment box is ticked, any mismatch
    ''' is accepted at once, because an adjustment will cover the difference. If the From row is not
    ''' found, the result is True.
    ''' </summary>
    Private Function ValidateSelectedValues(ByRef Ignormsg As Boolean) As Boolean

        Try
            Ignormsg = False
            Dim Amount As Decimal
            ' Total also refreshes the Selecting flags that the Select below depends on.
            Amount = Total()

            Dim oDate() As DataRow
            Dim oMatchBy() As DataRow
            oDate = mdata.Tables("tblCustomerAccountDetail").Select("DocID = " & mSelectedtransactionID & " and Ledger = " & mSelectedLedgerTypeId & " and PaymentTypeID =  " & mTransactionType)
            If oDate.Length > 0 Then
                Dim Name As String
                If mISCrAmount Then
                    Name = "DebitAmount"
                Else
                    Name = "CreditAmount"
                End If

                oMatchBy = mdata.Tables("tblCustomerAccountDetail").Select(" Selecting = 1 and " & Name & "  > 0 and Ledger =" & mSelectedLedgerTypeId)
                ' At least one ticked To-side row is required.
                If oMatchBy.Length = 0 Then
                    mCommon.MsgBox("At least one transaction requires to be select with allocated value.", MsgBoxStyle.Information, "calritro connect")
                    ValidateSelectedValues = False
                    Exit Function
                Else
                    ' Ticking the From row makes Finish copy it with the others and lets
                    ' DateValidate see it.
                    oDate(0)("Selecting") = 1
                End If

                If Amount = 0 Then
                    mCommon.MsgBox("To value cannot be zero value.", MsgBoxStyle.Information, "calritro connect")
                    ValidateSelectedValues = False
                    Exit Function
                End If

                ' To exceeds From. Example: From 100 and To 140 is refused unless an adjustment
                ' for the difference was requested.
                If (Val(oDate(0)("SelectedOutstandingAmount") & "") < Amount) Then
                    If (Not chkAddAdjustmentForDifference.Checked) Then
                        mCommon.MsgBox("Matching amount of " & oDate(0)("Reference") & " is not enough to match with all matching values of selected transactions. Process cannot be continued.", MsgBoxStyle.Information, "calritro connect")
                        Return False
                    Else
                        Return True
                    End If

                End If

                ' From exceeds To. Example: From 100 and To 60 asks the user, who may go on with
                ' 40 of the From amount not allocated.
                If (Val(oDate(0)("SelectedOutstandingAmount") & "") > Amount) Then
                    If (Not chkAddAdjustmentForDifference.Checked) Then
                        If mCommon.MsgBox("Matching amount of " & oDate(0)("Reference") & " is not fully allocated to other Transaction. Do you want to proceed?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.No Then
                            Return False
                        Else
                            Ignormsg = True
                        End If
                    Else
                        Return True
                    End If
                End If
            End If
            ' Equal amounts reach this line and pass without a prompt.
            ValidateSelectedValues = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Function

    ''' <summary>
    ''' Saves a new payment for the difference on the server right away, after DateValidate and
    ''' before PaymentAllocation runs in btnFineshSend_Click. Any exit after this call leaves that payment
    ''' posted without the allocation.
    ''' </summary>
    Private Function CreateAdjusment(ByVal drAdjustment As DataRow) As DataRow
        Try


            ' ValidateSelectedValues has already ticked the From row, so drTemp(0) exists and
            ' supplies the ledger.
            Dim drTemp() As DataRow = mdata.Tables("tblCustomerAccountDetail").Select("Selecting=" & 1)
            ' The new row is added to the table this returns, so GetChanges below carries that
            ' added row.
            Dim oData As DataSet = oWS.PaymentList(-1, cSession.DealerCode)

            Dim dr As DataRow = oData.Tables("tblPayment").NewRow
            oData.Tables("tblPayment").Rows.Add(dr)
            dr("PaymentMethodID") = 10
            Dim drPaymentMethod() As DataRow = cSession.PaymentMethod.Tables(0).Select("PaymentMethodID=" & 1)

            If drPaymentMethod.Length > 0 Then
                dr("PaymentMethod") = drPaymentMethod(0)("Name")
            End If

            dr("PaymentTypeID") = 3

            dr("Reference") = mCommon.GetNextReference(LogedInSiteID, LogedInWorkstationID, 11)
            dr("SiteID") = LogedInSiteID
            dr("WorkstationID") = LogedInWorkstationID
            dr("ShiftID") = cSession.ShiftID
            dr("PaymentDate") = Format(dtpDate.Value, "dd/MMM/yyyy HH:mm:ss")
            dr("EmployeeID") = LogedInEmployeeID
            dr("Comment") = ""
            dr("CurrencyID") = cSession.CurrencyID
            dr("CurrencySymbol") = cSession.CurrencySymbol
            dr("CreatedEmployeeID") = LogedInEmployeeID

            dr("AdjustmentReason") = ""
            dr("AdjustmentLedgerTypeID") = drTemp(0)("Ledger")
            dr("AdjustmentCategoryID") = cmbAdjustmentCategory.SelectedValue

            If miCustomerID > 0 Then
                dr("CustomerID") = miCustomerID
            End If

            Dim exchangeRate As Decimal

            Dim oCurrencyRates As DataSet
            ' The rate is looked up for the CurrencyID of the first row of the whole table.
            Dim CurrencyID As Integer = CInt(mdata.Tables("tblCustomerAccountDetail").Rows(0)("CurrencyID"))


            oCurrencyRates = oWS.CurrencyRatelist(CurrencyID, Date.Now, cSession.DealerCode)
            ' When no rate row exists or the rate is null, the rate falls back to 1, which leaves
            ' the amount unchanged.
            If oCurrencyRates.Tables("tblCurrencyExchangeRates").Rows.Count = 0 OrElse IsDBNull(oCurrencyRates.Tables("tblCurrencyExchangeRates").Rows(0)("Rate")) Then
                exchangeRate = 1
            Else
                exchangeRate = CDec(oCurrencyRates.Tables("tblCurrencyExchangeRates").Rows(0)("Rate"))
            End If

            ' adjValue keeps this signed, unconverted To-minus-From value for the local row, while
            ' the payment receives the converted, re-signed amount.
            mDifference = mdgvToSelectedOutStandingAmountTotal - mDgvFromSelectedOutStandingAmountTotal

            Dim adjValue As Decimal = mDifference


            ' A To shortfall (negative difference) gives a positive payment on a credit match and
            ' a negative one otherwise, and a To excess gives the reverse. Example: From 100, To
            ' 140, rate 2 on a credit match gives 40, then 40 / 2 = 20, then -20.
            If (mDifference < 0) Then
                If mISCrAmount Then
                    mDifference = Math.Abs(mDifference) / exchangeRate
                Else
                    mDifference = (Math.Abs(mDifference) / exchangeRate) * Decimal.MinusOne
                End If

            Else
                If mISCrAmount Then
                    mDifference = (Math.Abs(mDifference) / exchangeRate) * Decimal.MinusOne
                Else
                    mDifference = Math.Abs(mDifference) / exchangeRate
                End If

            End If


            dr("Amount") = mDifference
            dr("TotalAmountAllocated") = IIf(IsDBNull(dr("TotalAmountAllocated")), 0, dr("TotalAmountAllocated"))
            dr("ExchangeRate") = exchangeRate

            Dim ilngPaymentID As Integer
            ' The service is called only when the DataSet holds changes, which here is the new
            ' row.
            If Not oData.GetChanges Is Nothing Then

                oData = oWS.PaymentUpdateWithOutAllocation(oData.GetChanges, cSession.DealerCode)

                ilngPaymentID = 0

                If ilngPaymentID <= 0 Then
                    If Not oData.Tables("tblPayment") Is Nothing AndAlso oData.Tables("tblPayment").Rows.Count > 0 Then
                        ' The PaymentID assigned by the server is read from the first row
                        ' returned.
                        ilngPaymentID = oData.Tables("tblPayment").Rows(0)("PaymentID")
                    End If

                End If

            End If


            ' Builds the local adjustment row as ticked, with PaymentTypeID 7 and the server's
            ' PaymentID used as both PaymentID and DocID. Type 7 is negated by the second sign
            ' pass in Finish.
            drAdjustment("Selecting") = 1
            drAdjustment("PaymentID") = oData.Tables("tblPayment").Rows(0)("PaymentID")
            drAdjustment("Date") = oData.Tables("tblPayment").Rows(0)("PaymentDate")
            drAdjustment("adjustmentLedgerTypeID") = drTemp(0)("Ledger")
            drAdjustment("Ledger") = drTemp(0)("Ledger")
            drAdjustment("DocID") = oData.Tables("tblPayment").Rows(0)("PaymentID")
            drAdjustment("PaymentTypeID") = 7
            ' Example: From 100 and To 60 give -40 here and in OutStandingAmount.
            drAdjustment("SelectedOutstandingAmount") = adjValue
            drAdjustment("OutStandingAmount") = adjValue
            drAdjustment("ExchangeRate") = exchangeRate

            Return drAdjustment

        Catch ex As Exception
            ' After the message, the function returns Nothing to Finish.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function

    ''' <summary>
    ''' Binds the categories for the combo. The combo stays disabled until the adjustment box is
    ''' ticked, and its SelectedValue becomes the adjustment's AdjustmentCategoryID. Errors are
    ''' rethrown to the Load handler.
    ''' </summary>
    Private Sub LoadAdjustmentCategory()
        Try
            Dim ds As DataSet = Nothing
            ds = oWS.ListAdjustmentCategoryForMatch(cSession.DealerCode)
            With cmbAdjustmentCategory
                .DataSource = ds.Tables(0)
                .DisplayMember = "Name"
                .ValueMember = "AdjustmentCategoryID"
            End With
            cmbAdjustmentCategory.Enabled = False
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Lets through only digits, backspace (code 8) and '.', so a minus sign cannot be typed into
    ''' the amount cell.
    ''' </summary>
    Private Sub textBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8 Or e.KeyChar = ".")
    End Sub

    ''' <summary>
    ''' After an amount edit, runs the same Selecting sync that Total does, then refreshes the To
    ''' total and the gap shown in txtDifference.
    ''' </summary>
    Private Sub dgvTo_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTo.CellEndEdit
        Try

            If dgvTo.Columns(e.ColumnIndex).Name = "SelectedOutstandingAmount" Then
                For Each dr As DataRow In mdata.Tables("tblCustomerAccountDetail").Select("DocID <> " & mSelectedtransactionID & " and isnull(Selecting,0) = 0 and isnull(SelectedOutstandingAmount,0) > 0")
                    dr("Selecting") = 1
                Next
                For Each dr As DataRow In mdata.Tables("tblCustomerAccountDetail").Select("DocID <> " & mSelectedtransactionID & " and  isnull(Selecting,0) = 1 and isnull(SelectedOutstandingAmount,0) = 0")
                    dr("Selecting") = 0
                Next
            End If

            ' After an edit of the Selecting cell on a row that has an amount, every row outside
            ' the From transaction that is still unticked but holds an amount has that amount
            ' cleared.
            If dgvTo.Columns(e.ColumnIndex).Name = "Selecting" AndAlso Val(dgvTo("SelectedOutstandingAmount", e.RowIndex).Value & "") > 0 Then
                For Each dr As DataRow In mdata.Tables("tblCustomerAccountDetail").Select("DocID <> " & mSelectedtransactionID & " and  isnull(Selecting,0) = 0 and isnull(SelectedOutstandingAmount,0) > 0")
                    dr("SelectedOutstandingAmount") = 0
                Next

            End If

            mdgvToSelectedOutStandingAmountTotal = Total()

            ' Absolute, so the label does not show which side is larger; CreateAdjusment works out
            ' the sign itself.
            mDifference = Math.Abs(mdgvToSelectedOutStandingAmountTotal - mDgvFromSelectedOutStandingAmountTotal)

            txtDifference.Symbol = mCurrencySymbol
            txtDifference.Amount = mDifference

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub dgvFrom_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFrom.CellEndEdit
        Try

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    ''' <summary>
    ''' Serves both grids: any value that fails to parse or commit gets the same message, and
    ''' e.Cancel keeps the cell in edit.
    ''' </summary>
    Private Sub dgvFrom_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvFrom.DataError, dgvTo.DataError
        Try

            MessageBox.Show("Please enter data in numeric format.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Editing controls are reused across cells, so the handler is removed before it is added,
    ''' which stops the key filter being attached twice to the same TextBox.
    ''' </summary>
    Private Sub dgvDealerReturnReceive_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvFrom.EditingControlShowing, dgvTo.EditingControlShowing
        Try
            With CType(sender, DataGridView)
                If .Columns(.CurrentCell.ColumnIndex).Name = "SelectedOutstandingAmount" Then

                    If TypeOf e.Control Is System.Windows.Forms.TextBox Then

                        ' Caps the typed length of an amount at 16 characters.
                        CType(e.Control, System.Windows.Forms.TextBox).MaxLength = 16

                        RemoveHandler CType(e.Control, System.Windows.Forms.TextBox).KeyPress, New System.Windows.Forms.KeyPressEventHandler(AddressOf textBox_KeyPress)
                        AddHandler CType(e.Control, System.Windows.Forms.TextBox).KeyPress, New System.Windows.Forms.KeyPressEventHandler(AddressOf textBox_KeyPress)

                    End If

                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Columns must exist before BindSearchResult binds and looks them up. With nothing ticked on
    ''' the To side, the gap starts equal to the From amount that BindSearchResult set.
    ''' </summary>
    Private Sub frmMatchByvalue_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            CreateGridColumnStyle(dgvFrom)
            CreateGridColumnStyle(dgvTo)
            dtpDate.Value = Date.Today
            BindSearchResult()
            txttotal.Symbol = mCurrencySymbol
            txtDifference.Symbol = mCurrencySymbol
            txttotal.Amount = 0
            txtDifference.Amount = mDgvFromSelectedOutStandingAmountTotal
            ' A failure in LoadAdjustmentCategory is rethrown and shown by this Catch.
            LoadAdjustmentCategory()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' RejectChanges undoes every change not yet accepted in mdata, including ticks and amounts.
    ''' The rebind then sets the From amount again.
    ''' </summary>
    Private Sub btnDisCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisCard.Click
        Try
            mdata.RejectChanges()
            Call BindSearchResult()
            txttotal.Text = 0

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Undoes the grid edits before closing, and DialogResult is left as it is rather than set to
    ''' OK.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            mdata.RejectChanges()
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Steps run in a fixed order: refresh the total, validate, copy the selected rows into a
    ''' separate DataSet, check the date, optionally post an adjustment, rewrite signs, then send.
    ''' Merging the selected rows into a new DataSet copies them, so the sign changes below do not
    ''' touch mdata.
    ''' </summary>
    Private Sub btnFineshSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFineshSend.Click
        Try

            mdgvToSelectedOutStandingAmountTotal = Total()

            Dim ignormsg As Boolean = False
            ' Returns early on refusal or error. In both cases nothing has been sent.
            If ValidateSelectedValues(ignormsg) = False Then
                Exit Sub
            End If

            Dim ds As New DataSet

            If mdata Is Nothing Then Exit Sub

            If mdata.Tables("tblCustomerAccountDetail").Rows.Count = 0 Then
                Exit Sub
            End If


            ' Copies only the ticked rows, including the From row ticked during validation; the
            ' copied table keeps the name tblCustomerAccountDetail.
            ds.Merge(mdata.Tables("tblCustomerAccountDetail").Select("Selecting=" & 1))


            ' When the user already agreed to an under-allocation in ValidateSelectedValues, no
            ' second question is asked.
            If Not ds Is Nothing AndAlso ds.Tables(0).Rows.Count > 0 AndAlso (ignormsg = True OrElse mCommon.MsgBox("Do you want to match ?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "calritro connect") = Windows.Forms.DialogResult.Yes) Then

                ' The string built here is converted to Date by the property setter.
                AllocationDate = CStr(dtpDate.Value.Date) & " " & Format(Now(), "HH:mm:ss")

                ' DateValidate reads Selecting flags in mdata, not ds. It runs before any
                ' adjustment is saved.
                If Not DateValidate Then Exit Sub

                ' The adjustment row is added only to ds, not to mdata.
                If chkAddAdjustmentForDifference.Checked Then
                    Dim drAdjustment As DataRow = CreateAdjusment(ds.Tables("tblCustomerAccountDetail").NewRow)
                    ds.Tables("tblCustomerAccountDetail").Rows.Add(drAdjustment)
                End If


                ' First pass: OutstandingAmount takes the absolute selected amount with the sign
                ' of the old outstanding amount. Example: outstanding -250 with 100 selected gives
                ' -100. Zero counts as negative.
                For Each itm As DataRow In ds.Tables("tblCustomerAccountDetail").Rows
                    If itm("OutstandingAmount") > 0 Then
                        itm("OutstandingAmount") = Math.Abs(itm("SelectedOutstandingAmount"))
                    Else
                        itm("OutstandingAmount") = Math.Abs(itm("SelectedOutstandingAmount")) * (-1)
                    End If
                Next


                ' Second pass negates payment types 2, 4, 6 and 7. Example: a type 2 row at -100
                ' becomes 100, and the type 7 adjustment row flips as well.
                For Each itm As DataRow In ds.Tables("tblCustomerAccountDetail").Rows
                    If itm("PaymentTypeID") = 2 Or itm("PaymentTypeID") = 4 Then
                        itm("OutstandingAmount") = (-1) * itm("OutstandingAmount")
                    ElseIf itm("PaymentTypeID") = 7 Then
                        itm("OutstandingAmount") = (-1) * itm("OutstandingAmount")
                    ElseIf itm("PaymentTypeID") = 6 Then
                        itm("OutstandingAmount") = (-1) * itm("OutstandingAmount")
                    End If
                Next

                ds = oWS.PaymentAllocation(ds, LogedInSiteID, LogedInEmployeeID, miCustomerID, mStartDate, mCutOffDate, True, False, False, False, mAllocationDate, cSession.DealerCode)

                ' OK tells the caller that the allocation was sent.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub


    ''' <summary>
    ''' Commits a checkbox edit at once, so ticking counts without leaving the cell. Ending the row
    ''' edit keeps these edits pending in mdata, so RejectChanges in the Cancel and discard handlers
    ''' can undo them. Ticking fills the selected amount with the absolute outstanding amount.
    ''' Unticking, or a null Selecting value, sets it to 0.
    ''' </summary>
    Private Sub dgTo_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvTo.CurrentCellDirtyStateChanged
        Try

            If dgvTo.Columns(dgvTo.CurrentCell.ColumnIndex).Name = "Selecting" Then
                If dgvTo.IsCurrentCellDirty Then
                    dgvTo.CommitEdit(DataGridViewDataErrorContexts.Commit)
                    CType(BindingContext(dvTo), CurrencyManager).EndCurrentEdit()
                End If

                ' Cells(0) is the Selecting column, because CreateGridColumnStyle adds it first.
                If Not IsDBNull(dgvTo.CurrentRow.Cells(0).Value) Then
                    If dgvTo.CurrentRow.Cells(0).Value = 1 Then

                        dgvTo.CurrentRow.Cells("SelectedOutStandingAmount").Value = System.Math.Abs(dgvTo.CurrentRow.Cells("OutStandingAmount").Value)
                        dgvTo.CommitEdit(DataGridViewDataErrorContexts.Commit)
                        CType(BindingContext(dvTo), CurrencyManager).EndCurrentEdit()
                    Else
                        dgvTo.CurrentRow.Cells("SelectedOutStandingAmount").Value = 0
                        CType(BindingContext(dvTo), CurrencyManager).EndCurrentEdit()
                    End If
                Else
                    dgvTo.CurrentRow.Cells("SelectedOutStandingAmount").Value = 0
                End If
            End If

            ' The total is refreshed after any cell dirty change in dgvTo, not only checkbox
            ' changes.
            mdgvToSelectedOutStandingAmountTotal = Total()

            mDifference = Math.Abs(mdgvToSelectedOutStandingAmountTotal - mDgvFromSelectedOutStandingAmountTotal)

            txtDifference.Symbol = mCurrencySymbol
            txtDifference.Amount = mDifference

            mCommon.GridStylingSetEditableColor(dgvTo)
            mCommon.GridStylingSetEditableColor(dgvFrom)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Serves both grids. It takes the currency manager of the grid that raised the event, so
    ''' cm.Current is the row being edited. An amount is rejected when its absolute value exceeds
    ''' the row's absolute outstanding amount rounded to 2 places. Example: outstanding -250.004
    ''' allows at most 250.00.
    ''' </summary>
    Private Sub dgvTo_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvTo.CellValidating, dgvFrom.CellValidating

        Try

            Dim cm As CurrencyManager
            Dim _Grid As DataGridView
            If CType(sender, DataGridView).Name = "dgvTo" Then
                cm = CType(BindingContext(dvTo), CurrencyManager)
                _Grid = dgvTo
            Else
                cm = CType(BindingContext(dvFrom), CurrencyManager)
                _Grid = dgvFrom
            End If

            If _Grid.Columns(_Grid.CurrentCell.ColumnIndex).Name = "SelectedOutstandingAmount" Then

                ' The currency symbol is stripped before parsing. Text that does not parse throws,
                ' and the empty Catch lets the edit continue without this check.
                If Math.Abs(Decimal.Parse(e.FormattedValue.ToString.Replace(mCurrencySymbol, ""))) > Math.Round(Math.Abs(Decimal.Parse(DirectCast(cm.Current, DataRowView)("OutstandingAmount").ToString)), 2) Then

                    e.Cancel = True
                    mCommon.MsgBox("Selected Amount exceeds the outstanding amount.", MsgBoxStyle.Information, "calritro connect")
                Else
                    Total()
                End If
                ' For the From grid, the typed amount becomes the From total directly, because the
                ' From view holds only that transaction.
                If Not e.Cancel AndAlso CType(sender, DataGridView).Name = "dgvFrom" Then

                    mDgvFromSelectedOutStandingAmountTotal = Math.Abs(Decimal.Parse(e.FormattedValue.ToString.Replace(mCurrencySymbol, "")))
                    mDifference = Math.Abs(mdgvToSelectedOutStandingAmountTotal - mDgvFromSelectedOutStandingAmountTotal)
                    txtDifference.Symbol = mCurrencySymbol
                    txtDifference.Amount = mDifference

                End If
            ElseIf _Grid.Columns(_Grid.CurrentCell.ColumnIndex).Name = "Selecting" Then

            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub dgvTo_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTo.CellValueChanged
        Try

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Only enables or disables the category combo. Ticking the box also changes what
    ''' ValidateSelectedValues accepts, and makes Finish post an adjustment.
    ''' </summary>
    Private Sub chkAddAdjustmentForDifference_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddAdjustmentForDifference.CheckedChanged
        Try
            If chkAddAdjustmentForDifference.Checked Then
                cmbAdjustmentCategory.Enabled = True
            Else
                cmbAdjustmentCategory.Enabled = False
            End If
        Catch ex As Exception
            Throw ex
        End Try


    End Sub
End Class
