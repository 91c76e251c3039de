' Shows a read-only breakdown of a deal's gross profit (GP), taking all its figures through the
' constructor. The constructor writes each amount into its label with the session currency symbol
' and colours GP against the minimum. The Load handler runs later and changes the layout by owner
' form, so it can override that colour.
Imports Calritro.View.Common

Public Class frmGP

    Public Sub New(ByVal MinimumGP As Decimal, ByVal GP As Decimal, ByVal Price As Decimal,
                   ByVal Discount As Decimal, ByVal Commission As Decimal, ByVal Cost As Decimal,
                   ByVal CashBack As Decimal, Optional ByVal KitFundDiscountAmount As Decimal = 0,
                   Optional ByVal CurrentDealKitFundAmount As Decimal = 0)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblMinimumGP.Text = Format(Math.Round(MinimumGP, 0), cSession.CurrencySymbol & "#0")
        lblGP.Text = Format(Math.Round(GP, 0), cSession.CurrencySymbol & "#0")
        lblPrice.Text = Format(Math.Round(Price, 2), cSession.CurrencySymbol & "#0.00")
        ' Non-zero deductions are shown negated so they read as subtractions; a discount of 25
        ' shows as the currency symbol followed by -25.00. Zero is shown unchanged.
        If Discount <> 0 Then
            lblDiscount.Text = Format(Math.Round(-1 * Discount, 2), cSession.CurrencySymbol & "#0.00")
        Else
            lblDiscount.Text = Format(Math.Round(Discount, 2), cSession.CurrencySymbol & "#0.00")
        End If
        lblCommission.Text = Format(Math.Round(Commission, 2), cSession.CurrencySymbol & "#0.00")
        If Cost <> 0 Then
            lblCost.Text = Format(Math.Round(-1 * Cost, 2), cSession.CurrencySymbol & "#0.00")
        Else
            lblCost.Text = Format(Math.Round(Cost, 2), cSession.CurrencySymbol & "#0.00")
        End If
        If CashBack <> 0 Then
            lblCashBack.Text = Format(Math.Round(-1 * CashBack, 2), cSession.CurrencySymbol & "#0.00")
        Else
            lblCashBack.Text = Format(Math.Round(CashBack, 2), cSession.CurrencySymbol & "#0.00")
        End If
        ' Kit Fund
        If CurrentDealKitFundAmount <> 0 Then
            lblTotalKitFundValue.Text = Format(Math.Round(-1 * CurrentDealKitFundAmount, 2), cSession.CurrencySymbol & "#0.00")
        Else
            lblTotalKitFundValue.Text = Format(Math.Round(CurrentDealKitFundAmount, 2), cSession.CurrencySymbol & "#0.00")
        End If
        lblKitFundDiscountValue.Text = Format(Math.Round(KitFundDiscountAmount, 2), cSession.CurrencySymbol & "#0.00")

        ' The comparison uses the same rounded values the labels show: a minimum of 149.6 and a GP
        ' of 150.4 both round to 150, so GP stays green.
        If Math.Round(MinimumGP, 0) > Math.Round(GP, 0) Then
            lblGP.ForeColor = Color.Red
        Else
            lblGP.ForeColor = Color.Green
        End If
    End Sub

    Private Sub frmGP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmGP_Text"), "")
            ' B2B owners hide the minimum GP and reset the GP colour to black, so the
            ' constructor's red or green is replaced.
            If TypeOf (CalritroOwner) Is frmB2BConnectionWizard Or TypeOf (CalritroOwner) Is frmSaleB2B Then
                lblMinimumVeiw.Visible = False
                lblMinimumGP.Visible = False
                lblGPView.Text = "GP :"
                lblGP.ForeColor = Color.Black
                lblTotalKitFund.Visible = True
                lblTotalKitFundValue.Visible = True
                lblKitFundDiscount.Visible = True
                lblKitFundDiscountValue.Visible = True
                pnlKitFund.Visible = True
            Else
                lblTotalKitFund.Visible = False
                lblTotalKitFundValue.Visible = False
                lblKitFundDiscount.Visible = False
                lblKitFundDiscountValue.Visible = False
                pnlKitFund.Visible = False
                ' Shrinking the group box and form closes the space left by the hidden kit fund
                ' rows.
                GroupBox1.Height = 160
                Me.Height = 284
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

End Class
