' Shows a customer's account balances and works out how much the customer has available to spend,
' including the sale in progress. The caller passes the customer ID, the name and the current sale
' total to the constructor. It can then set the exchange rate, currency symbol and
' foreign-currency flag, which must be done before the form loads. The Load handler fetches one
' row of figures for the customer and dealer from oWS and fills the labels. It also stores the
' available amount, which callers read through AvailableToSpend after the form has been shown.
Option Compare Text

Public Class frmCustomerOutstandingAmountDetails
    Inherits callarel.frmBase

    Private miCustomerID As Integer
    Private msCustomername As String
    ''' <summary>
    ''' Added to both the fetched outstanding amount and the outstanding purchases, so the figures
    ''' include the sale in progress.
    ''' </summary>
    Private mdCurrentSaleTotal As Decimal
    ''' <summary>
    ''' Set only in Load and always held in the base currency, even when labels show the converted
    ''' value; stays 0 if no row comes back or the fetch fails.
    ''' </summary>
    Private mdAvailableToSpend As Decimal
    ''' <summary>
    ''' Used only when mbDisplayInFC is True; left unset it stays 0, so every converted label reads
    ''' 0.00.
    ''' </summary>
    Private mdExchangeRate As Decimal
    Private mStrExchangeCurrencySymbol As String
    Private mbDisplayInFC As Boolean = False

    ''' <summary>
    ''' Only stores the arguments; nothing is fetched until the Load event.
    ''' </summary>
    Public Sub New(ByVal CustomerID As Integer, ByVal CustomerName As String, ByVal CurrentSaleTotal As Decimal)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        miCustomerID = CustomerID
        msCustomername = CustomerName
        mdCurrentSaleTotal = CurrentSaleTotal
    End Sub

    Public ReadOnly Property AvailableToSpend() As Decimal
        Get
            Return mdAvailableToSpend
        End Get
    End Property

    ''' <summary>
    ''' Load reads this setter and the next two once, so they must be assigned before the form is
    ''' shown.
    ''' </summary>
    Public WriteOnly Property ExchangeRate() As Decimal
        Set(ByVal value As Decimal)
            mdExchangeRate = value
        End Set
    End Property

    Public WriteOnly Property ExchaneCurrecySymbol() As String
        Set(ByVal value As String)
            mStrExchangeCurrencySymbol = value
        End Set
    End Property

    Public WriteOnly Property DisplayInFC() As Boolean
        Set(ByVal value As Boolean)
            mbDisplayInFC = value
        End Set
    End Property

    Private Sub frmCustomerOutstandingAmountDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Translate Text
            Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmCustomerOutstandingAmountDetails_Text"), "")

            lblCustomer.Text = msCustomername
            'Get Information
            Dim oDst As DataSet = Calritro.View.Common.Common.oWS.CustomerOutstandingAmountDetail(miCustomerID, Calritro.View.Common.cSession.DealerCode)
            ' With no rows, the labels keep their designer text and AvailableToSpend stays 0.
            If Not oDst.Tables(0) Is Nothing AndAlso oDst.Tables(0).Rows.Count > 0 Then
                With oDst.Tables(0).Rows(0)
                    ' Example: OutstandingAmount 500 plus a current sale of 120 gives 620.
                    mdAvailableToSpend = CDec(.Item("OutstandingAmount") + mdCurrentSaleTotal)
                    If mbDisplayInFC Then
                        ' Converts after the sum: 620 at rate 1.5 gives 930. Decimal.Round
                        ' defaults to banker's rounding, so 2.345 becomes 2.34. The format puts a
                        ' space after the foreign symbol.
                        lblAvailableToSpend.Text = Format(Decimal.Round((mdAvailableToSpend * mdExchangeRate), 2), mStrExchangeCurrencySymbol & " #0.00")

                        lblCreditLimit.Text = Format(Decimal.Round(CDec(.Item("CreditLimit") * mdExchangeRate), 2), mStrExchangeCurrencySymbol & " #0.00")
                        lblCurrentCommission.Text = Format(Decimal.Round(CDec(.Item("CurrentCommission") * mdExchangeRate), 2), mStrExchangeCurrencySymbol & " #0.00")
                        lblInvoicedCommission.Text = Format(Decimal.Round(CDec(.Item("InvoicedCommission") * mdExchangeRate), 2), mStrExchangeCurrencySymbol & " #0.00")
                        lblOutstandingCreditNotes.Text = Format(Decimal.Round(CDec(.Item("OutstandingCreditNotes") * mdExchangeRate), 2), mStrExchangeCurrencySymbol & " #0.00")
                        lblOutstandingInvoices.Text = Format(Decimal.Round(CDec(.Item("OutstandingInvoices") * mdExchangeRate), 2), mStrExchangeCurrencySymbol & " #0.00")
                        ' The current sale is added before conversion, so it is converted at the
                        ' same rate as the fetched value.
                        lblOutstandingPurchases.Text = Format(Decimal.Round(CDec((.Item("OutstandingPerchases") + mdCurrentSaleTotal) * mdExchangeRate), 2), mStrExchangeCurrencySymbol & " #0.00")
                        lblUnallocatedPayments.Text = Format(Decimal.Round(CDec(.Item("UnallocatedPayments") * mdExchangeRate), 2), mStrExchangeCurrencySymbol & " #0.00")
                        lblUnallocatedRefunds.Text = Format(Decimal.Round(CDec(.Item("UnallocatedRefunds") * mdExchangeRate), 2), mStrExchangeCurrencySymbol & " #0.00")
                        lblUnallocatedAdjustment.Text = Format(Decimal.Round(CDec(.Item("UnallocatedAdjustment") * mdExchangeRate), 2), mStrExchangeCurrencySymbol & " #0.00")
                    Else
                        ' Base-currency path uses the session symbol with no space before the
                        ' digits, unlike the foreign-currency format.
                        lblAvailableToSpend.Text = Format(Decimal.Round(mdAvailableToSpend, 2), Calritro.View.Common.cSession.CurrencySymbol & "#0.00")

                        lblCreditLimit.Text = Format(Decimal.Round(CDec(.Item("CreditLimit")), 2), Calritro.View.Common.cSession.CurrencySymbol & "#0.00")
                        lblCurrentCommission.Text = Format(Decimal.Round(CDec(.Item("CurrentCommission")), 2), Calritro.View.Common.cSession.CurrencySymbol & "#0.00")
                        lblInvoicedCommission.Text = Format(Decimal.Round(CDec(.Item("InvoicedCommission")), 2), Calritro.View.Common.cSession.CurrencySymbol & "#0.00")
                        lblOutstandingCreditNotes.Text = Format(Decimal.Round(CDec(.Item("OutstandingCreditNotes")), 2), Calritro.View.Common.cSession.CurrencySymbol & "#0.00")
                        lblOutstandingInvoices.Text = Format(Decimal.Round(CDec(.Item("OutstandingInvoices")), 2), Calritro.View.Common.cSession.CurrencySymbol & "#0.00")
                        lblOutstandingPurchases.Text = Format(Decimal.Round(CDec(.Item("OutstandingPerchases") + mdCurrentSaleTotal), 2), Calritro.View.Common.cSession.CurrencySymbol & "#0.00")
                        lblUnallocatedPayments.Text = Format(Decimal.Round(CDec(.Item("UnallocatedPayments")), 2), Calritro.View.Common.cSession.CurrencySymbol & "#0.00")
                        lblUnallocatedRefunds.Text = Format(Decimal.Round(CDec(.Item("UnallocatedRefunds")), 2), Calritro.View.Common.cSession.CurrencySymbol & "#0.00")
                        lblUnallocatedAdjustment.Text = Format(Decimal.Round(CDec(.Item("UnallocatedAdjustment")), 2), Calritro.View.Common.cSession.CurrencySymbol & "#0.00")
                    End If
                End With
            End If
        Catch ex As Exception
            ' Any failure in the fetch, a missing table or column, or a conversion is reported
            ' here. The form stays open with whatever labels were already filled.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Closing returns control to the caller, which can then read AvailableToSpend.
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

End Class
