' Switches the payment screen between the session's base currency and the customer's currency.
' setCurrencyDetails gets the customer's rate from the web service and stores a CurrencyDetails
' object in the Tag of each currency radio button. The base entry always has rate 1.
' ConvertTOForienCurrency reads the customer Tag to fill each payment row's ExchangeAmount and
' ExchangeRate. Then, depending on which radio is checked, it shows the Amount or the
' ExchangeAmount grid column, sets the amount boxes' symbols and recomputes total, paid and
' pending. The customer Tag must be set before the conversion runs, and both methods show any
' exception in a message box instead of raising it.
Partial Public Class frmCustomerPayment
    Inherits callarel.frmBase

    Private Sub ConvertTOForienCurrency()
        Try
            If mdspayments Is Nothing Then Exit Sub
            If mdspayments.Tables.Count = 0 Then Exit Sub
            ' Only current rows are taken, so rows deleted but not yet accepted are skipped; the
            ' filter and sort strings are empty.
            Dim rows() As DataRow = mdspayments.Tables(0).Select("", "", DataViewRowState.CurrentRows)
            For i As Integer = 0 To rows.Length - 1
                Dim row As DataRow = rows(i)
                ' Worked example: Amount 50 at a customer rate of 1.5 gives ExchangeAmount 75.
                ' Rows are updated whichever radio is checked.
                row("ExchangeAmount") = row("Amount") * CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                row("ExchangeRate") = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
            Next
            ' Column visibility and totals change only once the grid has columns; before that,
            ' only the row values are updated.
            If dgvPayment.ColumnCount > 0 Then
                If rdoCurrecyBase.Checked = True Then
                    dgvPayment.Columns("ExchangeAmount").Visible = False
                    dgvPayment.Columns("Amount").Visible = True
                    txtCashAmount.Symbol = Calritro.View.Common.cSession.CurrencySymbol
                    txtTotalAmount.Symbol = Calritro.View.Common.cSession.CurrencySymbol
                    txtAmountPending.Symbol = Calritro.View.Common.cSession.CurrencySymbol
                    txtAmountPaid.Symbol = Calritro.View.Common.cSession.CurrencySymbol
                    Dim decpayment As Decimal
                    For Each drow As DataRow In mdspayments.Tables("tblPayment").Select("", "", DataViewRowState.CurrentRows)
                        decpayment += CDec(drow("Amount"))
                    Next
                    ' Base mode uses the base total and the plain Amount sum: total 200 with
                    ' payments 50 and 30 gives paid 80 and pending 120.
                    txtAmountPending.Amount = mdecTotalAmountBase - decpayment
                    txtAmountPaid.Amount = decpayment
                    txtTotalAmount.Amount = mdecTotalAmountBase
                Else
                    dgvPayment.Columns("ExchangeAmount").Visible = True
                    ' The format puts the customer symbol before the number, so an exchange amount
                    ' of 75 shows as that symbol followed by 75.00.
                    dgvPayment.Columns("ExchangeAmount").DefaultCellStyle.Format = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " #0.00"
                    dgvPayment.Columns("Amount").Visible = False
                    txtCashAmount.Symbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " "
                    txtTotalAmount.Symbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " "
                    txtAmountPending.Symbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " "
                    txtAmountPaid.Symbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " "

                    Dim decpayment As Decimal
                    For Each drow As DataRow In mdspayments.Tables("tblPayment").Select("", "", DataViewRowState.CurrentRows)
                        ' Each Amount is converted at the current customer rate rather than read
                        ' from the ExchangeAmount column; at rate 1.5, payments 50 and 30 give
                        ' paid 120.
                        decpayment += CDec(drow("Amount")) * CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                    Next
                    ' Pending subtracts the signed sum of the payments, as in base currency, so a
                    ' refund raises the pending amount (total 80, payments -20 gives pending 100,
                    ' paid -20).
                    txtAmountPending.Amount = mdecTotalAmount - decpayment
                    txtAmountPaid.Amount = decpayment
                    txtTotalAmount.Amount = mdecTotalAmount
                End If
            End If
            ' Text is reset from Amount after the branch, so it is refreshed even when the grid
            ' has no columns yet.
            txtTotalAmount.Text = txtTotalAmount.Amount
            txtCashAmount.Text = txtCashAmount.Amount

        Catch ex As Exception
            ' Errors, including a customer Tag that was never set, end in a message box; row
            ' values already changed before the error stay changed.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub setCurrencyDetails(ByVal CurrencyID As Integer, ByVal TransactionDate As Date)
        Try
            ' The service is asked for the rate of CurrencyID on TransactionDate for the session's
            ' dealer; only the first row of each returned table is used.
            Dim dsCurrency As DataSet = Calritro.View.Common.Common.oWS.CurrencyRatelist(CurrencyID, TransactionDate, Calritro.View.Common.cSession.DealerCode)
            grCurrency.Visible = True
            Dim currencybase As New CurrencyDetails
            currencybase.ID = Calritro.View.Common.cSession.CurrencyID
            currencybase.ExchangeRate = 1
            currencybase.Symbol = Calritro.View.Common.cSession.CurrencySymbol
            currencybase.Name = Calritro.View.Common.cSession.CurrencyName
            ' The base entry is built from session values alone and carries rate 1 whatever the
            ' service returns.
            rdoCurrecyBase.Tag = currencybase

            Dim currency As New CurrencyDetails
            ' A rate is taken only when tblCurrencyExchangeRates has at least one row; otherwise
            ' the fallback keeps the currency with no rate and an 1800 effective date.
            If Not (dsCurrency Is Nothing) AndAlso dsCurrency.Tables.Count > 0 AndAlso dsCurrency.Tables("tblCurrencyExchangeRates").Rows.Count > 0 Then
                currency.ID = CurrencyID
                currency.ExchangeRate = dsCurrency.Tables("tblCurrencyExchangeRates").Rows(0)("Rate")
                currency.EffectiveDate = dsCurrency.Tables("tblCurrencyExchangeRates").Rows(0)("EffectiveDate")
                currency.Symbol = CStr(dsCurrency.Tables("tblCurrency").Rows(0)("Symbol"))
                currency.Name = CStr(dsCurrency.Tables("tblCurrency").Rows(0)("Name"))
                rdoCurrecyCustomer.Tag = currency
            Else
                currency.ID = CurrencyID
                currency.ExchangeRate = Nothing
                currency.EffectiveDate = "1/1/1800"
                ' This branch still reads tblCurrency when that table holds a row.
                If Not dsCurrency Is Nothing AndAlso dsCurrency.Tables.Contains("tblCurrency") AndAlso dsCurrency.Tables("tblCurrency").Rows.Count > 0 Then
                    currency.Symbol = CStr(dsCurrency.Tables("tblCurrency").Rows(0)("Symbol"))
                    currency.Name = CStr(dsCurrency.Tables("tblCurrency").Rows(0)("Name"))
                End If
                rdoCurrecyCustomer.Tag = currency
                rdoCurrecyBase.Text = "(" & Calritro.View.Common.cSession.CurrencySymbol & ") " & Calritro.View.Common.cSession.CurrencyName
                rdoCurrecyCustomer.Text = "(" & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & ") " & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Name
            End If
            ' The label reads as one base unit equals the rate in customer units, with the rate
            ' shown to four decimal places and the date as day, month name and year.
            lblCurrencyMsg.Text = Calritro.View.Common.mCommon.TranslateText("Exchange rate", "") & ": 1 " & Calritro.View.Common.cSession.CurrencySymbol & " = " & Format(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate, "#.###0") & " " & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " (" & Calritro.View.Common.mCommon.TranslateText("Effective Date", "") & ": " & Format(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).EffectiveDate, "dd/MMM/yyyy") & ")"
            ' Both radio captions are set here for either branch, in the form "(symbol) name".
            rdoCurrecyBase.Text = "(" & Calritro.View.Common.cSession.CurrencySymbol & ") " & Calritro.View.Common.cSession.CurrencyName
            rdoCurrecyCustomer.Text = "(" & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & ") " & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Name
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
