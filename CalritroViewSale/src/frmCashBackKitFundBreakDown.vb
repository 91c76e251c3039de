' Shows a breakdown of a sale's cash back and kit fund figures in a form that implements
' ICashBackKitFundBreakDownView, with a presenter created on first use. Each decimal property
' keeps its value only in a label's text, formatted with the session currency symbol, and its
' getter parses that text back. A caller sets KitFundProductwithVat and then calls LoadForm. When
' the form loads, the presenter runs OnFormLoad, and the captions for the kit fund group are then
' chosen from that flag.
Imports Calritro.View.SaleView
Imports Calritro.View.Common
Public Class frmCashBackKitFundBreakDown
    Implements ICashBackKitFundBreakDownView
    ''' <summary>
    ''' Backing field for Presenter; it stays Nothing until the property is first read, unless a
    ''' presenter is assigned through the setter.
    ''' </summary>
    Private lpresenter As Calritro.View.Presenter.Sale.CashBackKitFundBreakDownPresenter = Nothing

    ''' <summary>
    ''' Reading this creates the presenter on first access and passes this form as its view, so
    ''' later reads reuse the same instance.
    ''' </summary>
    Private Property Presenter As Calritro.View.Presenter.Sale.CashBackKitFundBreakDownPresenter
        Get
            If lpresenter Is Nothing Then
                lpresenter = New Calritro.View.Presenter.Sale.CashBackKitFundBreakDownPresenter(Me)
            End If
            Return lpresenter
        End Get
        Set(ByVal value As Calritro.View.Presenter.Sale.CashBackKitFundBreakDownPresenter)
            lpresenter = value
        End Set
    End Property
    Public Property CustomerName As String Implements SaleView.ICashBackKitFundBreakDownView.CustomerName
        Get
            Return Me.lblCustomerName.Text
        End Get
        Set(ByVal value As String)
            Me.lblCustomerName.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The decimal properties below all store their value in a label. The setter rounds to two
    ''' places and prefixes the currency symbol, and the getter undoes that. A value therefore reads
    ''' back rounded, not exactly as it was set.
    ''' </summary>
    Public Property SaleCashBack As Decimal Implements SaleView.ICashBackKitFundBreakDownView.SaleCashBack
        Get
            ' Splitting at the currency symbol gives the text before and after it. For 12.5 the
            ' label reads symbol then 12.50, so the parts are an empty string and 12.50. A
            ' negative value such as -5 is formatted as a minus sign, the symbol and 5.00, so the
            ' parts are the minus sign and 5.00.
            Dim lszSplitArray() As String = Me.lblSaleCashBackValue.Text.Split(cSession.CurrencySymbol)
            ' Joining both parts keeps a leading minus sign: for -5 this gives -5.00 and parses to
            ' -5. If the label text has no currency symbol, the array has one element and indexing
            ' element 1 throws.
            Return Decimal.Parse(lszSplitArray(0) & lszSplitArray(1))
        End Get
        Set(ByVal value As Decimal)
            ' Decimal.Round uses banker's rounding, so 12.345 becomes 12.34 and 12.355 becomes
            ' 12.36. The symbol in the pattern is copied literally before the digits.
            Me.lblSaleCashBackValue.Text = Format(Decimal.Round(value, 2), cSession.CurrencySymbol & "#0.00")
        End Set
    End Property

    Public Property SaleKitFundBalance As Decimal Implements SaleView.ICashBackKitFundBreakDownView.SaleKitFundBalance
        Get
            Dim lszSplitArray() As String = Me.lblSaleKitFundBalanceValue.Text.Split(cSession.CurrencySymbol)
            Return Decimal.Parse(lszSplitArray(0) & lszSplitArray(1))
        End Get
        Set(ByVal value As Decimal)
            Me.lblSaleKitFundBalanceValue.Text = Format(Decimal.Round(value, 2), cSession.CurrencySymbol & "#0.00")
        End Set
    End Property

    Public Property CustomerPreviousAccountBalance As Decimal Implements SaleView.ICashBackKitFundBreakDownView.CustomerPreviousAccountBalance
        Get
            Dim lszSplitArray() As String = Me.lblPreviousAccountBalanceValue.Text.Split(cSession.CurrencySymbol)
            Return Decimal.Parse(lszSplitArray(0) & lszSplitArray(1))
        End Get
        Set(ByVal value As Decimal)
            Me.lblPreviousAccountBalanceValue.Text = Format(Decimal.Round(value, 2), cSession.CurrencySymbol & "#0.00")
        End Set
    End Property

    Public Property UtilizedAmountFromPreviousAccountBalance As Decimal Implements SaleView.ICashBackKitFundBreakDownView.UtilizedAmountFromPreviousAccountBalance
        Get
            Dim lszSplitArray() As String = Me.lblUtilizedFromPreviousAccountBalanceValue.Text.Split(cSession.CurrencySymbol)
            Return Decimal.Parse(lszSplitArray(0) & lszSplitArray(1))
        End Get
        Set(ByVal value As Decimal)
            Me.lblUtilizedFromPreviousAccountBalanceValue.Text = Format(Decimal.Round(value, 2), cSession.CurrencySymbol & "#0.00")
        End Set
    End Property

    Public Property BalanceAfterUtilizedFromPreviousAccountBalance As Decimal Implements SaleView.ICashBackKitFundBreakDownView.BalanceAfterUtilizedFromPreviousAccountBalance
        Get
            Dim lszSplitArray() As String = Me.lblBalanceAfterUtilizedFromPreviousAccountBalance.Text.Split(cSession.CurrencySymbol)
            Return Decimal.Parse(lszSplitArray(0) & lszSplitArray(1))
        End Get
        Set(ByVal value As Decimal)
            Me.lblBalanceAfterUtilizedFromPreviousAccountBalance.Text = Format(Decimal.Round(value, 2), cSession.CurrencySymbol & "#0.00")
        End Set
    End Property


    Public Property CurrentSaleKitFund As Decimal Implements SaleView.ICashBackKitFundBreakDownView.CurrentSaleKitFund
        Get
            Dim lszSplitArray() As String = Me.lblSalekitFundValue.Text.Split(cSession.CurrencySymbol)
            Return Decimal.Parse(lszSplitArray(0) & lszSplitArray(1))
        End Get
        Set(ByVal value As Decimal)
            Me.lblSalekitFundValue.Text = Format(Decimal.Round(value, 2), cSession.CurrencySymbol & "#0.00")
        End Set
    End Property

    Public Property UtilizedAmountFromCurrentSaleKitFund As Decimal Implements SaleView.ICashBackKitFundBreakDownView.UtilizedAmountFromCurrentSaleKitFund
        Get
            Dim lszSplitArray() As String = Me.lblUtilizedFromCurrentSaleKitFundValue.Text.Split(cSession.CurrencySymbol)
            Return Decimal.Parse(lszSplitArray(0) & lszSplitArray(1))
        End Get
        Set(ByVal value As Decimal)
            Me.lblUtilizedFromCurrentSaleKitFundValue.Text = Format(Decimal.Round(value, 2), cSession.CurrencySymbol & "#0.00")
        End Set
    End Property

    Public Property BalanceAfterUtilizedAmountFromCurrentSaleKitFund As Decimal Implements SaleView.ICashBackKitFundBreakDownView.BalanceAfterUtilizedAmountFromCurrentSaleKitFund
        Get
            Dim lszSplitArray() As String = Me.lblBalanceAfterUtilizedFromCurrentSaleKitFund.Text.Split(cSession.CurrencySymbol)
            Return Decimal.Parse(lszSplitArray(0) & lszSplitArray(1))
        End Get
        Set(ByVal value As Decimal)
            Me.lblBalanceAfterUtilizedFromCurrentSaleKitFund.Text = Format(Decimal.Round(value, 2), cSession.CurrencySymbol & "#0.00")
        End Set
    End Property

    Public Property TotalCashBackKitFundBalance As Decimal Implements SaleView.ICashBackKitFundBreakDownView.TotalCashBackKitFundBalance
        Get
            Dim lszSplitArray() As String = Me.lblTotalCashBackKitFundBalanceValue.Text.Split(cSession.CurrencySymbol)
            Return Decimal.Parse(lszSplitArray(0) & lszSplitArray(1))
        End Get
        Set(ByVal value As Decimal)
            Me.lblTotalCashBackKitFundBalanceValue.Text = Format(Decimal.Round(value, 2), cSession.CurrencySymbol & "#0.00")
        End Set
    End Property
    ''' <summary>
    ''' Not part of the view interface. It must be set before the form loads, because the Load
    ''' handler reads it only once.
    ''' </summary>
    Private bKitFundProductwithVat As Boolean = False
    Public Property KitFundProductwithVat As Boolean
        Get
            Return bKitFundProductwithVat
        End Get
        Set(ByVal value As Boolean)
            bKitFundProductwithVat = value
        End Set
    End Property
    ''' <summary>
    ''' The integer start position is cast to the FormStartPosition enum and must be applied before
    ''' the form is shown to take effect.
    ''' </summary>
    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = FormStartPosition.CenterScreen) Implements SaleView.ICashBackKitFundBreakDownView.LoadForm
        Me.StartPosition = CType(iFormStartPosition, System.Windows.Forms.FormStartPosition)
        ' ShowDialog blocks the caller until the form closes; Show returns at once and leaves the
        ' form modeless.
        If showDialog Then
            Me.ShowDialog()
        Else
            Me.Show()
        End If
    End Sub
    Private Sub frmCashBackKitFundBreakDown_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The presenter is created here on first access, and OnFormLoad runs before the
            ' captions below are set.
            Me.Presenter.OnFormLoad()
            ' With the flag set, the group and balance captions get an Ex.VAT suffix; otherwise
            ' the plain text is used. Both go through TranslateText.
            If bKitFundProductwithVat Then
                grbKitFundDetails.Text = mCommon.TranslateText("Kit Fund Details<Ex.VAT>", "")
                lblSaleKitFundBalance.Text = mCommon.TranslateText("Sale Kit Fund Balance:<Ex.VAT>", "")
            Else
                grbKitFundDetails.Text = mCommon.TranslateText("Kit Fund Details", "")
                lblSaleKitFundBalance.Text = mCommon.TranslateText("Sale Kit Fund Balance:", "")
            End If
        Catch ex As Exception
            ' Any error from the presenter or from translation is shown to the user and not
            ' rethrown, so the form still opens.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Try
            ' Closing a form opened with ShowDialog returns control to the caller of LoadForm.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub lblTotalCashBackKitFundBalanceValue_Click(sender As Object, e As EventArgs) Handles lblTotalCashBackKitFundBalanceValue.Click

    End Sub
End Class
