' Sets a manual exchange rate for the customer currency on the invoice form. The write-only
' property builds a new CurrencyDetails carrying the given rate and stores it in
' rdoCurrecyCustomer.Tag. It then rewrites the rate label, both currency radio captions and the
' converted columns of every detail grid row, and calls ConvertTOForienCurrency last. Option
' Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports BarTender
Imports Salestar.Reports
Imports Calritro.View.Common
Imports Calritro.View.Utility
Imports Calritro.View.Sale
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmInvoice
    Inherits callarel.frmBase

    Protected Friend WithEvents btnCurrencyEdit As System.Windows.Forms.Button
    ''' <summary>
    ''' Each row must have Price, discount, Vat, Total and RestockingFee cells holding text in the
    ''' base currency, plus the matching Exchange* cells that the setter fills.
    ''' </summary>
    Protected Friend WithEvents dgvDetail As System.Windows.Forms.DataGridView

#If False Then ' repeat of a member built from its fuller copy in another piece
    Private Property Value() As String
#End If

    ''' <summary>
    ''' Exchange Rates should be set Manually for given Effective date
    ''' </summary>
    ''' <value>Exchange Rate</value>
    WriteOnly Property SetExchangeRate(Optional ByVal EffectiveDate As Date = #1/1/1800#) As Decimal
        Set(ByVal rate As Decimal)
            ' A fresh object is built and swapped into the Tag, so the previous CurrencyDetails
            ' instance is left unchanged.
            Dim curDet As New CurrencyDetails
            Dim currentCurrencyDet As CurrencyDetails
            ' The 1/1/1800 default means no date was passed, so the current details keep their
            ' effective date; otherwise the caller's date replaces it.
            If EffectiveDate = #1/1/1800# Then
                ' The Tag must already hold a CurrencyDetails, otherwise reading ID fails with a
                ' null reference.
                currentCurrencyDet = CType(rdoCurrecyCustomer.Tag, CurrencyDetails)
                curDet.ID = currentCurrencyDet.ID
                curDet.ExchangeRate = rate
                curDet.EffectiveDate = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).EffectiveDate
                curDet.Symbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol
                curDet.Name = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Name
            Else
                currentCurrencyDet = CType(rdoCurrecyCustomer.Tag, CurrencyDetails)
                curDet.ID = currentCurrencyDet.ID
                curDet.ExchangeRate = rate
                curDet.EffectiveDate = EffectiveDate
                curDet.Symbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol
                curDet.Name = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Name
            End If

            rdoCurrecyCustomer.Tag = Nothing
            rdoCurrecyCustomer.Tag = curDet
            ' The rate format "#.###0" always shows four decimals and drops a zero integer part:
            ' 1.25 gives "1.2500" and 0.5 gives ".5000".
            lblCurrencyMsg.Text = mCommon.TranslateText("Exchange rate: 1", "") & " " & cSession.CurrencySymbol & " = " & Format(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate, "#.###0") & " " & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " (" & mCommon.TranslateText("Effective Date:", "") & " " & Format(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).EffectiveDate, "dd/MMM/yyyy") & ")"
            rdoCurrecyBase.Text = "(" & cSession.CurrencySymbol & ") " & cSession.CurrencyName
            rdoCurrecyCustomer.Text = "(" & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & ") " & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Name

            Dim CustExchangeRate As Decimal = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
            Dim CustSymbol As String = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol
            Dim iExchRow As Int16
            For iExchRow = 0 To dgvDetail.Rows.Count - 1
                ' The base symbol is stripped before CDbl parses the text. For example, "$10" at
                ' rate 1.25 with customer symbol "€" becomes " €12.50", because "#0" forces two
                ' decimals.
                dgvDetail.Rows(iExchRow).Cells("ExchangePrice").Value = Format((CDbl(dgvDetail.Rows(iExchRow).Cells("Price").Value.ToString.Replace(cSession.CurrencySymbol, ""))) * Convert.ToDouble(CustExchangeRate), " " & CustSymbol & "###0.#0")
                dgvDetail.Rows(iExchRow).Cells("ExchangeDiscount").Value = Format((CDbl(dgvDetail.Rows(iExchRow).Cells("discount").Value.ToString.Replace(cSession.CurrencySymbol, ""))) * Convert.ToDouble(CustExchangeRate), " " & CustSymbol & "###0.#0")
                dgvDetail.Rows(iExchRow).Cells("ExchangeTax").Value = Format((CDbl(dgvDetail.Rows(iExchRow).Cells("Vat").Value.ToString.Replace(cSession.CurrencySymbol, ""))) * Convert.ToDouble(CustExchangeRate), " " & CustSymbol & "###0.#0")
                dgvDetail.Rows(iExchRow).Cells("ExchangeTotal").Value = Format((CDbl(dgvDetail.Rows(iExchRow).Cells("Total").Value.ToString.Replace(cSession.CurrencySymbol, ""))) * Convert.ToDouble(CustExchangeRate), " " & CustSymbol & "###0.#0")
                ' The restocking fee is converted the same way, with Val wrapped around the parsed
                ' number.
                dgvDetail.Rows(iExchRow).Cells("ExchangeRestockingFee").Value = Format((Val(CDbl(dgvDetail.Rows(iExchRow).Cells("RestockingFee").Value.ToString.Replace(cSession.CurrencySymbol, ""))) * Convert.ToDouble(CustExchangeRate)), " " & CustSymbol & "###0.#0")
            Next
            ' This runs only after the Tag and grid cells hold the new rate.
            ConvertTOForienCurrency()
        End Set
    End Property

End Class
