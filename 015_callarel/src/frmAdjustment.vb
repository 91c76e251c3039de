' Records a manual credit or debit adjustment against a customer's ledger as a payment row and
' submits it through the web service, optionally letting the amount be entered in the customer's
' foreign currency. The caller sets the default DisplayInFC property before the form loads. Load
' then sets the date, which loads that currency's rate through setCurrencyDetails into
' rdoCurrecyCustomer.Tag; SetExchangeRate can later replace that rate. btnAdd reads the tag,
' converts a foreign amount to base currency, saves the payment, and then calls
' ReceiveMakePayments with the invoice rows from the constructor. Option Compare Text makes string
' comparisons here case-insensitive.
Option Compare Text
Imports Calritro.View.Common

Public Class frmAdjustment

    ''' <summary>
    ''' Currency snapshot stored in a radio button's Tag. rdoCurrecyBase carries the session
    ''' currency with rate 1, and rdoCurrecyCustomer carries the customer currency whose
    ''' ExchangeRate is units of that currency per one base unit, as the label "1 base = rate
    ''' symbol" shows.
    ''' </summary>
    Structure CurrencyDetails
        Public Symbol As String
        Public Name As String
        Public ExchangeRate As Decimal
        Public ID As Integer
        Public EffectiveDate As Date
    End Structure
    Dim miCustomerID As Integer
    Dim mFromDate As Date
    Dim mToDate As Date
    Dim mboolUnallocated As Boolean
    Dim mboolPLedger As Boolean
    Dim mboolSLedger As Boolean
    ''' <summary>
    ''' Rows handed in by the caller; the constructor merges them into dsInvoice, which btnAdd sends
    ''' to ReceiveMakePayments.
    ''' </summary>
    Dim mdrPaymentInfo() As DataRow
    Dim dsInvoice As New DataSet
    ''' <summary>
    ''' Date.MinValue means no statement date is known, and Check_LastAccountStatementPrintDate then
    ''' skips its date limit.
    ''' </summary>
    Public LastAccountStatementPrintDate As Date

    ''' <summary>
    ''' Both fields are written only by the DisplayInFC indexer and read at Load and on every date
    ''' change, so they must be set before the form is shown.
    ''' </summary>
    Dim mbDisplayInFC As Boolean = False
    Dim mCurrencyID As Integer = 1
    ''' <summary>
    ''' Default indexer used as frm(currencyID) = True: it records whether amounts may be entered in
    ''' the given foreign currency and which currency that is.
    ''' </summary>
    Default Public WriteOnly Property DisplayInFC(ByVal CurrencyID As Integer) As Boolean
        Set(ByVal value As Boolean)
            mbDisplayInFC = value
            mCurrencyID = CurrencyID
        End Set
    End Property

    ''' <summary>
    ''' Replaces the customer currency's rate in rdoCurrecyCustomer.Tag while keeping its ID, symbol
    ''' and name. If EffectiveDate is left at the 1/1/1800 sentinel, the existing effective date is
    ''' kept; otherwise the given date replaces it. The label, radio texts and amount symbols are
    ''' then refreshed.
    ''' </summary>
    Public WriteOnly Property SetExchangeRate(Optional ByVal EffectiveDate As DateTime = #1/1/1800#) As Decimal
        Set(ByVal Value As Decimal)
            Dim THNCurrencyDetails As New CurrencyDetails
            Dim objCurrencyDetails As CurrencyDetails

            If EffectiveDate = #1/1/1800# Then
                Dim NewobjCurrencyDetails As CurrencyDetails = Me.rdoCurrecyCustomer.Tag

                THNCurrencyDetails.ID = NewobjCurrencyDetails.ID
                THNCurrencyDetails.ExchangeRate = Value

                Dim objCustomerCurrencyForDate As CurrencyDetails = Me.rdoCurrecyCustomer.Tag
                THNCurrencyDetails.EffectiveDate = objCustomerCurrencyForDate.EffectiveDate

                Dim objCustomerCurrencyForSymbol As CurrencyDetails = Me.rdoCurrecyCustomer.Tag
                THNCurrencyDetails.Symbol = objCustomerCurrencyForSymbol.Symbol

                Dim objCustomerCurrencyForName As CurrencyDetails = Me.rdoCurrecyCustomer.Tag
                THNCurrencyDetails.Name = objCustomerCurrencyForName.Name
            Else
                Dim NewobjCurrencyDetails As CurrencyDetails = Me.rdoCurrecyCustomer.Tag
                THNCurrencyDetails.ID = NewobjCurrencyDetails.ID
                THNCurrencyDetails.ExchangeRate = Value
                THNCurrencyDetails.EffectiveDate = EffectiveDate

                Dim objCustomerCurrencyForSymbol As CurrencyDetails = Me.rdoCurrecyCustomer.Tag
                THNCurrencyDetails.Symbol = objCustomerCurrencyForSymbol.Symbol
                Dim objCustomerCurrencyForName As CurrencyDetails = Me.rdoCurrecyCustomer.Tag
                THNCurrencyDetails.Name = objCustomerCurrencyForName.Name
            End If

            ' CurrencyDetails is a structure, so the Tag holds its own boxed copy; the rebuilt
            ' value must be assigned back, or the new rate would never reach btnAdd.
            Me.rdoCurrecyCustomer.Tag = Nothing
            Me.rdoCurrecyCustomer.Tag = THNCurrencyDetails


            ' Shows the rate to four decimal places, with the effective date, so the user sees
            ' which rate the conversion will use.
            Me.lblCurrencyMsg.Text = Calritro.View.Common.mCommon.TranslateText("Exchange rate", "") & ": 1 " & Calritro.View.Common.cSession.CurrencySymbol & " = " & Format(CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate, "#.###0") & " " & CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " (" & Calritro.View.Common.mCommon.TranslateText("Effective Date", "") & ": " & Format(CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).EffectiveDate, "dd/MMM/yyyy") & ")"
            Me.rdoCurrecyBase.Text = "(" & Calritro.View.Common.cSession.CurrencySymbol & ") " & Calritro.View.Common.cSession.CurrencyName

            Me.rdoCurrecyCustomer.Text = "(" & CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & ") " & CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).Name

            ConvertTOForienCurrency()
        End Set
    End Property

    ''' <summary>
    ''' Switches the symbol shown in both amount boxes between the base and the customer currency.
    ''' The entered amounts are not changed here; the conversion to base currency happens only in
    ''' btnAdd. Errors are reported in a message box.
    ''' </summary>
    Private Sub ConvertTOForienCurrency()
        Try
            If Me.rdoCurrecyBase.Checked = True Then
                txtAdjustmentDebit.Symbol = Calritro.View.Common.cSession.CurrencySymbol
                txtAdjustment.Symbol = Calritro.View.Common.cSession.CurrencySymbol
            Else
                txtAdjustmentDebit.Symbol = CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " "
                txtAdjustment.Symbol = CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " "
            End If
            txtAdjustmentDebit.Text = txtAdjustmentDebit.Text
            txtAdjustment.Text = txtAdjustment.Text
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Stores the ledger filter values used later by ReceiveMakePayments. When PaymentInfo is
    ''' Nothing, dsInvoice stays an empty DataSet and is still sent.
    ''' </summary>
    Public Sub New(ByVal CustomerID As Integer, ByVal PaymentInfo() As DataRow, ByVal FromDate As Date, ByVal ToDate As Date, ByVal boolUnallocated As Boolean, ByVal boolPLedger As Boolean, ByVal boolSLedger As Boolean)
        InitializeComponent()
        mdrPaymentInfo = PaymentInfo
        miCustomerID = CustomerID
        mFromDate = FromDate
        mToDate = ToDate
        mboolUnallocated = boolUnallocated
        mboolPLedger = boolPLedger
        mboolSLedger = boolSLedger

        If Not (mdrPaymentInfo Is Nothing) Then
            dsInvoice.Merge(mdrPaymentInfo)
        End If

    End Sub


    ''' <summary>
    ''' Wired only to the customer radio's CheckedChanged; when the selection moves between the two
    ''' radios that radio's Checked flips either way, so one handler covers both directions.
    ''' Exceptions are swallowed silently.
    ''' </summary>
    Private Sub rdoCurrecyBase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCurrecyCustomer.CheckedChanged
        Try
            If Me.rdoCurrecyBase.Checked = True Then
                Me.rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_over
                Me.rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_click
            Else
                Me.rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_over
                Me.rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_click
            End If
            ConvertTOForienCurrency()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the rate dialog only if the user-right check passes, passing the current customer
    ''' currency, with this form as owner. The dialog is disposed once it closes.
    ''' </summary>
    Private Sub btnCurrencyEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCurrencyEdit.Click
        Try
            If frmUserRightsValidate.VerifyUserRight(1082, 2, cSession.LogedInEmployeeID, True) = False Then
                mCommon.MsgBox(("You don't have rights to change exchange rates."), MsgBoxStyle.Information, ("calritro connect"))
                Exit Sub
            End If
            Dim frmSaleSelectExchangeRate As New frmSaleExchangeRate
            frmSaleSelectExchangeRate.CalritroOwner = Me
            frmSaleSelectExchangeRate.ExchaneCurrecySymbol = CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol
            frmSaleSelectExchangeRate.ExchangeRate = CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
            frmSaleSelectExchangeRate.CurrencyID = CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).ID
            frmSaleSelectExchangeRate.EmployeeID = cSession.LogedInEmployeeID
            frmSaleSelectExchangeRate.StartPosition = FormStartPosition.CenterScreen
            frmSaleSelectExchangeRate.ShowDialog()
            frmSaleSelectExchangeRate.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, ("calritro connect"))
        End Try
    End Sub

    ''' <summary>
    ''' Validates the entry, builds one new tblPayment row in base currency, saves it, runs
    ''' ReceiveMakePayments, and closes with OK. Any exception is shown and the form stays open.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            ' Only both amounts being zero is rejected; the TextChanged handlers keep at most one
            ' of them non-zero.
            If txtAdjustment.Amount = 0 And txtAdjustmentDebit.Amount = 0 Then
                mCommon.MsgBox("Please enter an adjustment amount", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            ' A zero rate, which setCurrencyDetails stores when no rate exists for the date, is
            ' rejected here before the conversion below divides by it.
            If grCurrency.Visible = True Then
                Dim obj As CurrencyDetails = Me.rdoCurrecyCustomer.Tag
                If obj.ExchangeRate = 0 Then
                    MessageBox.Show("Exchange rate is not define for customer's currency.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            ' Only the tblPayment table of this result is used. The new row is added before any
            ' column is set, so it is in the Added state and GetChanges below returns it.
            Dim dsPayments As DataSet = oWS.PaymentList(-1,, cSession.DealerCode)
            Dim drNewPayment As DataRow = dsPayments.Tables("tblPayment").NewRow
            dsPayments.Tables("tblPayment").Rows.Add(drNewPayment)

            ' The ID is fixed at 1, while the display name is looked up by
            ' mBLL.CashPaymentMethodID; the name stays unset if that lookup finds nothing.
            drNewPayment("PaymentMethodID") = 1
            Dim dr() As DataRow = cSession.PaymentMethod.Tables(0).Select("PaymentMethodID=" & mBLL.CashPaymentMethodID)
            If dr.Length > 0 Then
                drNewPayment("PaymentMethod") = dr(0)("Name")
            End If

            drNewPayment("PaymentTypeID") = 3
            drNewPayment("Reference") = Me.lblReference.Text
            drNewPayment("SiteID") = cSession.LogedInSiteID
            drNewPayment("WorkstationID") = cSession.LogedInWorkstationID
            drNewPayment("ShiftID") = cSession.ShiftID
            ' Stored as formatted text to the second, not as a Date value.
            drNewPayment("PaymentDate") = Format(Me.dtpDate.Value, "dd/MMM/yyyy HH:mm:ss")
            drNewPayment("EmployeeID") = cSession.LogedInEmployeeID
            drNewPayment("Comment") = ""
            ' Currency columns always carry the session base currency, because any foreign amount
            ' is converted before it is stored.
            drNewPayment("CurrencyID") = cSession.CurrencyID
            drNewPayment("CurrencySymbol") = cSession.CurrencySymbol

            drNewPayment("CreatedEmployeeID") = cSession.LogedInEmployeeID
            drNewPayment("AdjustmentReason") = Trim(Me.txtReason.Text)
            ' Sales ledger option gives 1; anything else gives 2.
            drNewPayment("AdjustmentLedgerTypeID") = IIf(Me.optSalesLedgerAdjustment.Checked, 1, 2)
            drNewPayment("AdjustmentCategoryID") = Me.cboAdjustmentCategory.SelectedValue
            ' For a zero or negative customer ID the column is left unset.
            If miCustomerID > 0 Then
                drNewPayment("CustomerID") = miCustomerID
            End If
            ' Credits are stored positive and debits negative. Example: rate 1.25 with the
            ' customer currency selected and a debit of 100 gives 100 / 1.25 × -1 = -80 in base
            ' currency. If neither option is checked, Amount stays unset.
            If Me.optCreditAdjustment.Checked = True Then
                If grCurrency.Visible = True And rdoCurrecyCustomer.Checked = True Then
                    drNewPayment("Amount") = Me.txtAdjustment.Amount / CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                Else
                    drNewPayment("Amount") = Me.txtAdjustment.Amount
                End If
            End If

            If Me.optDebitAdjustment.Checked = True Then
                If grCurrency.Visible = True And rdoCurrecyCustomer.Checked = True Then
                    drNewPayment("Amount") = (Me.txtAdjustmentDebit.Amount / CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate) * -1
                Else
                    drNewPayment("Amount") = Me.txtAdjustmentDebit.Amount * -1
                End If
            End If
            ' A new row's TotalAmountAllocated is null unless the table supplies a default; it is
            ' stored as 0 in that case.
            drNewPayment("TotalAmountAllocated") = IIf(IsDBNull(drNewPayment("TotalAmountAllocated")), 0, drNewPayment("TotalAmountAllocated"))
            ' The rate is recorded whenever the currency group is shown, even when the amount was
            ' entered in base currency.
            If grCurrency.Visible = True Then
                drNewPayment("ExchangeRate") = CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
            End If

            ' The returned dataset replaces dsPayments, and that result is what
            ' ReceiveMakePayments receives.
            If dsPayments.GetChanges IsNot Nothing Then
                dsPayments = oWS.PaymentUpdateWithOutAllocation(dsPayments.GetChanges, cSession.DealerCode)
                Dim lngPaymentID As Integer = 0
                If lngPaymentID <= 0 Then
                    If dsPayments.Tables("tblPayment") IsNot Nothing Then
                        If dsPayments.Tables("tblPayment").Rows.Count > 0 Then
                            lngPaymentID = dsPayments.Tables("tblPayment").Rows(0)("PaymentID")
                        End If
                    End If
                End If
            End If

            ' Passes the saved payment with the invoice rows and the ledger filter from the
            ' constructor. The result is expected to contain a tblCustomerSearch table.
            dsPayments = oWS.ReceiveMakePayments(dsPayments, dsInvoice, cSession.LogedInSiteID, cSession.LogedInEmployeeID, miCustomerID, cSession.ShiftID, cSession.LogedInWorkstationID, mFromDate, mToDate, mboolUnallocated, mboolPLedger, mboolSLedger, Now, cSession.DealerCode)

            ' Pushes the refreshed customer row back to a settlement owner, so it sees the new
            ' balance without reloading.
            If miCustomerID > 0 Then
                If TypeOf (CalritroOwner) Is frmSettleStandedInvoice Then
                    CType(CalritroOwner, frmSettleStandedInvoice).Customer = dsPayments.Tables("tblCustomerSearch").Rows(0)
                End If
            End If

            ' OK is set only on this success path; closing by any other route leaves the caller
            ' with a non-OK result.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the reference, date and category list, then shows or hides the currency group based on
    ''' DisplayInFC.
    ''' </summary>
    Private Sub frmAdjustment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Reference type 11 is passed to the shared reference generator for this site and
            ' workstation.
            Me.lblReference.Text = mCommon.GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, 11)

            ' If this changes the value, ValueChanged fires, and when DisplayInFC was set that
            ' loads the customer rate for today.
            Me.dtpDate.Value = Date.Today

            Me.txtAdjustmentDebit.SelectAll()

            Dim aAdjustmentCategoryList As DataSet = Nothing
            aAdjustmentCategoryList = oWS.ListAdjustmentCategory(cSession.DealerCode)

            With Me.cboAdjustmentCategory
                .DataSource = aAdjustmentCategoryList.Tables(0)
                .DisplayMember = "Name"
                .ValueMember = "AdjustmentCategoryID"
            End With

            If mbDisplayInFC = True Then
                grCurrency.Visible = True
                ' Checking the customer radio raises its CheckedChanged handler, which sets the
                ' button images and the foreign symbols.
                rdoCurrecyCustomer.Checked = True
            Else
                grCurrency.Visible = False
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Closing a modal form this way leaves DialogResult as Cancel, so the caller sees no
    ''' adjustment.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub txtAdjustmentDebit_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdjustmentDebit.GotFocus
        Try
            Me.txtAdjustmentDebit.SelectAll()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' A negative debit is rejected and reset to 0; the sign is applied in btnAdd instead.
    ''' </summary>
    Private Sub txtAdjustmentDebit_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdjustmentDebit.LostFocus
        Try
            If Me.txtAdjustmentDebit.Amount < 0 Then
                mCommon.MsgBox("You cannot pay this amount.", MsgBoxStyle.Information, "calritro connect")
                Me.txtAdjustmentDebit.Amount = 0
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Typing a debit selects the debit option and clears the credit box, keeping only one amount
    ''' active.
    ''' </summary>
    Private Sub txtAdjustmentDebit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdjustmentDebit.TextChanged
        Try
            Me.optDebitAdjustment.Checked = True
            Me.txtAdjustment.Amount = 0
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub txtAdjustment_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdjustment.GotFocus
        Try
            Me.txtAdjustment.SelectAll()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' A negative credit is rejected and reset to 0, the same as for the debit box.
    ''' </summary>
    Private Sub txtAdjustment_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdjustment.LostFocus
        Try
            If Me.txtAdjustment.Amount < 0 Then
                mCommon.MsgBox("You cannot pay this amount.", MsgBoxStyle.Information, "calritro connect")
                Me.txtAdjustment.Amount = 0
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Typing a credit selects the credit option and clears the debit box.
    ''' </summary>
    Private Sub txtAdjustment_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdjustment.TextChanged
        Try
            Me.optCreditAdjustment.Checked = True
            Me.txtAdjustmentDebit.Amount = 0
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Changing the option clears the other side's amount, so btnAdd never sees both.
    ''' </summary>
    Private Sub optDebitAdjustment_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDebitAdjustment.CheckedChanged
        Try
            Me.txtAdjustment.Amount = 0
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub optCreditAdjustment_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCreditAdjustment.CheckedChanged
        Try
            Me.txtAdjustmentDebit.Amount = 0
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Applies only when system setting 39 has the value False; a DBNull value counts as True and
    ''' skips the check. A date on or before the last statement date is moved to the day after.
    ''' Example: statement printed 10 Mar and 10 Mar chosen, so the date becomes 11 Mar and a
    ''' message is shown.
    ''' </summary>
    Private Sub Check_LastAccountStatementPrintDate()
        Dim arrDR() As DataRow
        arrDR = Calritro.View.Common.cSession.SystemSettings.Tables(0).Select("SystemSettingID = 39")
        If arrDR.Length > 0 Then
            If IIf(IsDBNull(arrDR(0)("Value")) = True, True, arrDR(0)("Value")) = False Then
                If LastAccountStatementPrintDate <> Date.MinValue Then
                    If LastAccountStatementPrintDate >= Me.dtpDate.Value.Date Then
                        Me.dtpDate.Value = LastAccountStatementPrintDate.AddDays(1)
                        mCommon.MsgBox("Adjustment date cannot be earlier than the last statement date ( " & Format(LastAccountStatementPrintDate, "dd - MMM - yyyy") & " ) .", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The statement-date check runs only when the picker loses focus, not on every value change.
    ''' </summary>
    Private Sub dtpPaymentDate_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.LostFocus
        Check_LastAccountStatementPrintDate()
    End Sub

    ''' <summary>
    ''' Each date change reloads the rate effective on that date, so the conversion in btnAdd uses
    ''' the rate for the adjustment date.
    ''' </summary>
    Private Sub dtpDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        If mbDisplayInFC = True Then
            Me.setCurrencyDetails(mCurrencyID, Me.dtpDate.Value.Date)
        End If
    End Sub

    ''' <summary>
    ''' Sets the base radio's tag to the session currency at rate 1 and the customer radio's tag
    ''' from the first returned rate row. With no rate rows, the rate becomes 0 and the effective
    ''' date becomes the 1/1/1800 sentinel, which btnAdd then rejects. Symbol and name come from
    ''' tblCurrency in both branches.
    ''' </summary>
    Private Sub setCurrencyDetails(ByVal CurrencyID As Integer, ByVal TransactionDate As Date)
        Try
            Dim dsRate As DataSet = oWS.CurrencyRatelist(CurrencyID, TransactionDate, Calritro.View.Common.cSession.DealerCode)
            Dim objCurrencyDetails As CurrencyDetails

            grCurrency.Visible = True
            Dim ObjBaseExchangeRate As New CurrencyDetails
            ObjBaseExchangeRate.ID = Calritro.View.Common.cSession.CurrencyID
            ObjBaseExchangeRate.ExchangeRate = 1
            ObjBaseExchangeRate.Symbol = Calritro.View.Common.cSession.CurrencySymbol
            ObjBaseExchangeRate.Name = Calritro.View.Common.cSession.CurrencyName
            rdoCurrecyBase.Tag = ObjBaseExchangeRate

            objCurrencyDetails = New CurrencyDetails
            If Not (dsRate Is Nothing) AndAlso dsRate.Tables.Count > 0 AndAlso dsRate.Tables("tblCurrencyExchangeRates").Rows.Count > 0 Then
                objCurrencyDetails.ID = CurrencyID
                objCurrencyDetails.ExchangeRate = dsRate.Tables("tblCurrencyExchangeRates").Rows(0)("Rate")
                objCurrencyDetails.EffectiveDate = dsRate.Tables("tblCurrencyExchangeRates").Rows(0)("EffectiveDate")
                objCurrencyDetails.Symbol = dsRate.Tables("tblCurrency").Rows(0)("Symbol")
                objCurrencyDetails.Name = dsRate.Tables("tblCurrency").Rows(0)("Name")
                rdoCurrecyCustomer.Tag = objCurrencyDetails
            Else
                objCurrencyDetails.ID = CurrencyID
                objCurrencyDetails.ExchangeRate = Nothing
                objCurrencyDetails.EffectiveDate = CDate("1/1/1800")
                objCurrencyDetails.Symbol = dsRate.Tables("tblCurrency").Rows(0)("Symbol")
                objCurrencyDetails.Name = dsRate.Tables("tblCurrency").Rows(0)("Name")
                rdoCurrecyCustomer.Tag = objCurrencyDetails
            End If
            Me.lblCurrencyMsg.Text = Calritro.View.Common.mCommon.TranslateText("Exchange rate", "") & ": 1 " & Calritro.View.Common.cSession.CurrencySymbol & " = " & Format(CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate, "#.###0") & " " & CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " (" & Calritro.View.Common.mCommon.TranslateText("Effective Date", "") & ": " & Format(CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).EffectiveDate, "dd/MMM/yyyy") & ")"
            Me.rdoCurrecyBase.Text = "(" & Calritro.View.Common.cSession.CurrencySymbol & ") " & Calritro.View.Common.cSession.CurrencyName

            Me.rdoCurrecyCustomer.Text = "(" & CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & ") " & CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).Name

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
