' Switches the invoice detail grid and the total labels between the session's base currency and
' the customer's currency, and builds the currency details both modes rely on. setCurrencyDetails
' fetches rate data through oWS.CurrencyRatelist, stores a CurrencyDetails object in the Tag of
' each currency radio button and checks the customer option. ConvertTOForienCurrency reads
' rdoCurrecyCustomer.Tag for its symbol, so the foreign-currency view can only format once
' setCurrencyDetails has stored that Tag. The totals it shows come from the form fields
' mInvoiceAmount, mInvoiceTax, mInvoiceTotal and mInvoiceDiscount and their foreign-currency
' counterparts.
Imports Calritro.View.Common

Partial Public Class frmInvoice
    Inherits frmBase

    ''' <summary>
    ''' Shows one of two column sets, either Price, Discount, Vat and Total or their Exchange
    ''' counterparts, and hides the other. It also rewrites the four total labels with the matching
    ''' amounts and symbol. Any exception is caught and ignored, so columns toggled before the
    ''' failure keep their new visibility.
    ''' </summary>
    Private Sub ConvertTOForienCurrency()
        Try
            ' Before the grid has columns, the lookups by column name below cannot succeed, so the
            ' method returns without doing anything.
            If dgvDetail.ColumnCount <= 0 Then Exit Sub
            If rdoCurrecyBase.Checked Then
                dgvDetail.Columns("Price").Visible = True
                dgvDetail.Columns("Discount").Visible = True
                dgvDetail.Columns("Vat").Visible = True
                ' The restocking-fee columns are toggled only when mIsRestckColVisibal is True;
                ' otherwise their visibility is left as it was.
                If mIsRestckColVisibal = True Then
                    dgvDetail.Columns("RestockingFee").Visible = True
                End If
                dgvDetail.Columns("Total").Visible = True
                dgvDetail.Columns("ExchangePrice").Visible = False
                dgvDetail.Columns("ExchangeDiscount").Visible = False
                dgvDetail.Columns("ExchangeTax").Visible = False
                dgvDetail.Columns("ExchangeTotal").Visible = False
                If mIsRestckColVisibal = True Then
                    dgvDetail.Columns("ExchangeRestockingFee").Visible = False

                End If

                ' With symbol "$" and an amount of 1234.5 this gives "$1234.50": at least one
                ' integer digit, exactly two decimals and no digit grouping.
                lblNetVal.Text = Format(mInvoiceAmount, cSession.CurrencySymbol & "#######0.00")
                lblVat.Text = Format(mInvoiceTax, cSession.CurrencySymbol & "#######0.00")
                lblGross.Text = Format(mInvoiceTotal, cSession.CurrencySymbol & "#######0.00")
                lblDiscount.Text = Format(mInvoiceDiscount, cSession.CurrencySymbol & "#######0.00")

            Else
                dgvDetail.Columns("ExchangePrice").Visible = True
                dgvDetail.Columns("ExchangeDiscount").Visible = True
                dgvDetail.Columns("ExchangeTax").Visible = True
                dgvDetail.Columns("ExchangeTotal").Visible = True
                If mIsRestckColVisibal = True Then
                    dgvDetail.Columns("ExchangeRestockingFee").Visible = True

                End If

                ' The cast needs rdoCurrecyCustomer.Tag to hold a CurrencyDetails, which
                ' setCurrencyDetails stores; with symbol "€" a value of 12.3 displays as "€
                ' 12.30".
                dgvDetail.Columns("ExchangePrice").DefaultCellStyle.Format = (CType(rdoCurrecyCustomer.Tag, CurrencyDetails)).Symbol + " #0.00"

                dgvDetail.Columns("ExchangeDiscount").DefaultCellStyle.Format = (CType(rdoCurrecyCustomer.Tag, CurrencyDetails)).Symbol + " #0.00"
                dgvDetail.Columns("ExchangeTax").DefaultCellStyle.Format = (CType(rdoCurrecyCustomer.Tag, CurrencyDetails)).Symbol + " #0.00"
                dgvDetail.Columns("ExchangeTotal").DefaultCellStyle.Format = (CType(rdoCurrecyCustomer.Tag, CurrencyDetails)).Symbol + " #0.00"
                ' Unlike the visibility changes, this format is set whatever mIsRestckColVisibal
                ' holds, so the grid needs an ExchangeRestockingFee column here.
                dgvDetail.Columns("ExchangeRestockingFee").DefaultCellStyle.Format = (CType(rdoCurrecyCustomer.Tag, CurrencyDetails)).Symbol + " #0.00"
                dgvDetail.Columns("Price").Visible = False
                dgvDetail.Columns("Discount").Visible = False
                dgvDetail.Columns("Vat").Visible = False
                If mIsRestckColVisibal = True Then
                    dgvDetail.Columns("RestockingFee").Visible = False

                End If
                dgvDetail.Columns("Total").Visible = False
                ' The foreign labels put a space between the symbol and the amount, which the
                ' base-currency labels do not.
                lblNetVal.Text = Format(mInvoiceAmountinForiegnCurrency, (CType(rdoCurrecyCustomer.Tag, CurrencyDetails)).Symbol + " #######0.00")
                lblVat.Text = Format(mInvoiceTaxinForiegnCurrency, (CType(rdoCurrecyCustomer.Tag, CurrencyDetails)).Symbol + " #######0.00")
                lblGross.Text = Format(mInvoiceTotalinForiegnCurrency, (CType(rdoCurrecyCustomer.Tag, CurrencyDetails)).Symbol + " #######0.00")
                lblDiscount.Text = Format(mInvoiceDiscountinForiegnCurrency, (CType(rdoCurrecyCustomer.Tag, CurrencyDetails)).Symbol + " #######0.00")
                dgvDetail.Refresh()
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Rate is the caller's exchange rate. isFreeTest chooses between the fetched rate and Rate,
    ''' and it also decides whether the rate can be edited through btnCurrencyEdit.
    ''' </summary>
    Private Sub setCurrencyDetails(ByVal CurrencyID As Integer, ByVal invDate As Date, ByVal Rate As Decimal, ByVal isFreeTest As Boolean)
        Try
            Dim ds As DataSet = oWS.CurrencyRatelist(CurrencyID, invDate, cSession.DealerCode)
            grCurrency.Visible = True
            rdoCurrecyCustomer.Checked = True
            Dim lBaseCurrencyDetils As New CurrencyDetails
            lBaseCurrencyDetils.ID = cSession.CurrencyID
            ' The base currency is the reference, so its rate is fixed at 1.
            lBaseCurrencyDetils.ExchangeRate = 1
            lBaseCurrencyDetils.Symbol = cSession.CurrencySymbol
            lBaseCurrencyDetils.Name = cSession.CurrencyName

            rdoCurrecyBase.Tag = lBaseCurrencyDetils
            Dim lCustomerCurrencyDetails As New CurrencyDetails
            Dim crrate As Decimal = Decimal.Zero
            crrate = Rate
            ' This branch needs a rate row, and it also reads tblCurrency without first checking
            ' that the table exists.
            If Not ds Is Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables("tblCurrencyExchangeRates").Rows.Count > 0 Then
                lCustomerCurrencyDetails.ID = CurrencyID
                ' When isFreeTest is True the first fetched rate is used; otherwise it is the
                ' passed Rate, so Rate 1.25 with isFreeTest False gives 1.25.
                lCustomerCurrencyDetails.ExchangeRate = CDec(IIf(isFreeTest, ds.Tables("tblCurrencyExchangeRates").Rows(0).Item("Rate"), crrate))
                lCustomerCurrencyDetails.EffectiveDate = CDate(ds.Tables("tblCurrencyExchangeRates").Rows(0).Item("EffectiveDate"))
                lCustomerCurrencyDetails.Symbol = CStr(ds.Tables("tblCurrency").Rows(0).Item("Symbol"))
                lCustomerCurrencyDetails.Name = CStr(ds.Tables("tblCurrency").Rows(0).Item("Name"))
                rdoCurrecyCustomer.Tag = lCustomerCurrencyDetails
            Else
                lCustomerCurrencyDetails.ID = CurrencyID
                ' With no rate row, a non-positive Rate becomes 0, so Rate -2 stores 0.
                lCustomerCurrencyDetails.ExchangeRate = CDec(IIf(crrate > 0, crrate, 0))
                ' With no rate row, this fixed date is what the message label shows as the
                ' effective date.
                lCustomerCurrencyDetails.EffectiveDate = CDate("1/1/1800")
                ' Without a currency row, Symbol and Name keep whatever defaults CurrencyDetails
                ' has.
                If Not ds Is Nothing AndAlso ds.Tables.Contains("tblCurrency") AndAlso ds.Tables("tblCurrency").Rows.Count > 0 Then
                    lCustomerCurrencyDetails.Symbol = CStr(ds.Tables("tblCurrency").Rows(0).Item("Symbol"))
                    lCustomerCurrencyDetails.Name = CStr(ds.Tables("tblCurrency").Rows(0).Item("Name"))
                End If
                rdoCurrecyCustomer.Tag = lCustomerCurrencyDetails
            End If

            ' The rate is shown with four decimals, so with base "$", rate 1.25 and symbol "€" the
            ' label reads "Exchange rate: 1 $ = 1.2500 €" followed by the effective date.
            lblCurrencyMsg.Text = mCommon.TranslateText("Exchange rate: 1", "") + " " + cSession.CurrencySymbol + " = " + Format((CType(rdoCurrecyCustomer.Tag, CurrencyDetails)).ExchangeRate, "#.###0") + " " + (CType(rdoCurrecyCustomer.Tag, CurrencyDetails)).Symbol + " (" + mCommon.TranslateText("Effective Date:", "") + " " + Format((CType(rdoCurrecyCustomer.Tag, CurrencyDetails)).EffectiveDate, "dd/MMM/yyyy") + ")"
            rdoCurrecyBase.Text = "(" + cSession.CurrencySymbol + ") " + cSession.CurrencyName
            rdoCurrecyCustomer.Text = "(" + (CType(rdoCurrecyCustomer.Tag, CurrencyDetails)).Symbol + ") " + (CType(rdoCurrecyCustomer.Tag, CurrencyDetails)).Name

            If isFreeTest = True Then
                btnCurrencyEdit.Enabled = True
            Else
                btnCurrencyEdit.Enabled = False
            End If
        Catch ex As Exception
            ' Any failure is reported in a critical message box, and controls already changed
            ' above keep their new state.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try


    End Sub


End Class
