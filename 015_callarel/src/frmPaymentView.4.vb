' Shows, hides and relabels the payment form's input controls to match a chosen payment method,
' and resets the form when the method is Load. The method first either clears the entered values
' (for Load) or enables the comment box. It then records the method in miPaymentMethodID and sets
' each method's visible fields, captions and read-only flags. For Card it also reads the company's
' payment-integration flag and fills a unique key from the sale order ID or a new GUID. Errors are
' shown in a message box, not passed to the caller.
Option Compare Text
Option Explicit On
Imports Calritro.View.Common

Partial Public Class frmPaymentView
    Inherits callarel.frmBase

#Region "Declarations"


#End Region

#Region "Sub"


    ''' <summary>
    ''' Each branch sets the same long list of controls explicitly, so the screen does not depend on
    ''' which method was shown before. Any control that a branch leaves out keeps its previous
    ''' state.
    ''' </summary>
    Private Sub DisplayControlsForPaymentMethod(ByVal PaymentMethod As PaymentMethods)

        Try
            ' Load has no Case of its own in the Select below, so this block is the whole of its
            ' work. It wipes the current entry and locks the comment box and the New button.
            If PaymentMethod = PaymentMethods.Load Then

                Me.txtComment.Enabled = False
                Me.btnNew.Enabled = False
                ' All three pickers are moved to the current time, so dates from the previous
                ' payment do not carry into the next one.
                Me.dtpPaymentDate.Value = DateTime.Now
                Me.dtpExpiryDate.Value = DateTime.Now
                Me.dtpStartDate.Value = DateTime.Now
                ' Dropping mdrPayment detaches the form from whatever payment row it was showing
                ' before the reset.
                Me.mdrPayment = Nothing
                Me.txtReference.Text = ""
                Me.txtBatchRef.Text = ""
                Me.txtComment.Text = ""
                Me.txtAccCode.Visible = False
                Me.txtBBMCode.Visible = False
                Me.lblBBMCode.Visible = False
                Me.lblAccountCode.Visible = False
                ' Load makes the security key and auth code read-only; only the Card branch below
                ' can make them editable again.
                Me.txtSecurityKey.ReadOnly = True
                Me.txtAuthCode.ReadOnly = True
                ' After Load these two key boxes stay disabled until the Card branch enables them.
                Me.txtSagePayKey.Enabled = False
                Me.txtCalritroUniqueKey.Enabled = False
            Else
                ' A non-Load method enables the comment box but does not re-enable btnNew; that
                ' button keeps whatever state Load or other code gave it.
                Me.txtComment.Enabled = True
            End If

            ' The method is stored before any control is touched, so miPaymentMethodID already
            ' holds the new value even if a later step throws and the catch handler runs.
            miPaymentMethodID = PaymentMethod

            Select Case PaymentMethod

                Case PaymentMethods.Cash
                    ' Cash shows the amount alone, as every other listed method shows
                    ' txtCashAmount.
                    Me.txtCashAmount.Visible = True
                    ' Cash hides every cheque and card field along with their captions.
                    Me.txtChequeNumber.Visible = False
                    Me.dtpStartDate.Visible = False
                    Me.txtIssueNumber.Visible = False
                    Me.txtHoldersName.Visible = False
                    Me.txtCardType.Visible = False
                    Me.txtAuthCode.Visible = False
                    Me.dtpExpiryDate.Visible = False

                    Me.lblAmount.Visible = True
                    Me.lblChequeNo.Visible = False
                    Me.lblIssuedDate.Visible = False
                    Me.lblIssueNo.Visible = False
                    Me.lblName.Visible = False
                    Me.lblCardType.Visible = False
                    Me.lblAuthCode.Visible = False
                    Me.lblExpiry.Visible = False

                    ' The account, BBM and security-key fields are also hidden, so nothing is left
                    ' over from a BBM or Card display.
                    Me.txtAccCode.Visible = False
                    Me.txtBBMCode.Visible = False
                    Me.lblBBMCode.Visible = False
                    Me.lblAccountCode.Visible = False
                    Me.lblSecurityKey.Visible = False
                    Me.lblCalritroKey.Visible = False
                    Me.lblSagePayKey.Visible = False
                    Me.lblSecurityCode.Visible = False
                    Me.txtSecurityCode.Visible = False
                    Me.txtSecurityKey.Visible = False
                    Me.txtCalritroUniqueKey.Visible = False
                    Me.txtSagePayKey.Visible = False
                    ' Manual authentication is both disabled and hidden, because it only applies
                    ' to Card.
                    Me.chkUseManualAuthentication.Enabled = False
                    Me.chkUseManualAuthentication.Visible = False

                Case PaymentMethods.ChequePayment

                    Me.txtCashAmount.Visible = True
                    Me.txtChequeNumber.Visible = True
                    ' The caption is reset to "Cheque No:" here because Card and ChequeCardPayment
                    ' write "Card No:" into the same label.
                    Me.lblChequeNo.Text = "Cheque No:"
                    Me.dtpStartDate.Visible = False
                    Me.txtIssueNumber.Visible = False
                    Me.txtHoldersName.Visible = False
                    Me.txtCardType.Visible = False
                    Me.txtAuthCode.Visible = False
                    Me.dtpExpiryDate.Visible = False

                    Me.lblAmount.Visible = True
                    Me.lblChequeNo.Visible = True
                    Me.lblIssuedDate.Visible = False
                    Me.lblIssueNo.Visible = False
                    Me.lblName.Visible = False
                    Me.lblCardType.Visible = False
                    Me.lblAuthCode.Visible = False
                    Me.lblExpiry.Visible = False

                    Me.txtAccCode.Visible = False
                    Me.txtBBMCode.Visible = False
                    Me.lblBBMCode.Visible = False
                    Me.lblAccountCode.Visible = False
                    Me.lblSecurityKey.Visible = False
                    Me.lblCalritroKey.Visible = False
                    Me.lblSagePayKey.Visible = False
                    Me.lblSecurityCode.Visible = False
                    Me.txtSecurityCode.Visible = False
                    Me.txtSecurityKey.Visible = False
                    Me.txtCalritroUniqueKey.Visible = False
                    Me.txtSagePayKey.Visible = False
                    Me.chkUseManualAuthentication.Enabled = False
                    Me.chkUseManualAuthentication.Visible = False

                ' GiftToken produces exactly the same screen as ChequePayment, including the
                ' "Cheque No:" caption over the number box.
                Case PaymentMethods.GiftToken

                    Me.txtCashAmount.Visible = True
                    Me.txtChequeNumber.Visible = True
                    Me.lblChequeNo.Text = "Cheque No:"
                    Me.dtpStartDate.Visible = False
                    Me.txtIssueNumber.Visible = False
                    Me.txtHoldersName.Visible = False
                    Me.txtCardType.Visible = False
                    Me.txtAuthCode.Visible = False
                    Me.dtpExpiryDate.Visible = False

                    Me.lblAmount.Visible = True
                    Me.lblChequeNo.Visible = True
                    Me.lblIssuedDate.Visible = False
                    Me.lblIssueNo.Visible = False
                    Me.lblName.Visible = False
                    Me.lblCardType.Visible = False
                    Me.lblAuthCode.Visible = False
                    Me.lblExpiry.Visible = False

                    Me.txtAccCode.Visible = False
                    Me.txtBBMCode.Visible = False
                    Me.lblBBMCode.Visible = False
                    Me.lblAccountCode.Visible = False
                    Me.lblSecurityKey.Visible = False
                    Me.lblCalritroKey.Visible = False
                    Me.lblSagePayKey.Visible = False
                    Me.lblSecurityCode.Visible = False
                    Me.txtSecurityCode.Visible = False
                    Me.txtSecurityKey.Visible = False
                    Me.txtCalritroUniqueKey.Visible = False
                    Me.txtSagePayKey.Visible = False
                    Me.chkUseManualAuthentication.Enabled = False
                    Me.chkUseManualAuthentication.Visible = False

                Case PaymentMethods.Card

                    ' Card calls LoadCardType with False, while ChequeCardPayment calls it with
                    ' True.
                    LoadCardType(False)

                    Me.txtCashAmount.Visible = True
                    Me.txtChequeNumber.Visible = True
                    ' Card reuses the cheque number box for the card number, so only the caption
                    ' changes.
                    Me.lblChequeNo.Text = "Card No:"
                    Me.dtpStartDate.Visible = True
                    Me.txtIssueNumber.Visible = True
                    Me.txtHoldersName.Visible = True
                    Me.txtCardType.Visible = True
                    Me.txtAuthCode.Visible = True
                    Me.dtpExpiryDate.Visible = True
                    ' Only the Card branch sets these month/year formats, and no other branch
                    ' resets them. For example, after Card then ChequeCardPayment, the visible
                    ' start date still uses MM/yy.
                    Me.dtpStartDate.CustomFormat = "MM/yy"
                    Me.dtpExpiryDate.CustomFormat = "MM/yy"

                    Me.lblAmount.Visible = True
                    Me.lblChequeNo.Visible = True
                    Me.lblIssuedDate.Visible = True
                    Me.lblIssueNo.Visible = True
                    Me.lblName.Visible = True
                    Me.lblCardType.Visible = True
                    Me.lblAuthCode.Visible = True
                    Me.lblExpiry.Visible = True

                    Me.txtAccCode.Visible = False
                    Me.txtBBMCode.Visible = False
                    Me.lblBBMCode.Visible = False
                    Me.lblAccountCode.Visible = False
                    ' Card shows the security key and security code but keeps the SagePay and
                    ' unique-key boxes hidden.
                    Me.lblSecurityKey.Visible = True
                    Me.lblCalritroKey.Visible = False
                    Me.lblSagePayKey.Visible = False
                    Me.lblSecurityCode.Visible = True
                    Me.txtSecurityKey.Visible = True
                    Me.txtCalritroUniqueKey.Visible = False
                    Me.txtSagePayKey.Visible = False
                    Me.txtSecurityCode.Visible = True
                    Me.chkUseManualAuthentication.Visible = True
                    ' The manual authentication box is always cleared when Card is chosen.
                    Me.chkUseManualAuthentication.Checked = False

                    ' Reads UsePaymentIntegration from the first row of tblCompany, so at least
                    ' one row must exist or the Catch handler runs. IIf evaluates both arguments,
                    ' and a DBNull value counts as False.
                    If CBool(IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0).Item("UsePaymentIntegration")), False, cSession.CompanyData.Tables("tblCompany").Rows(0).Item("UsePaymentIntegration"))) Then
                        ' With integration on, the user can switch to manual authentication, while
                        ' the key and auth code stay read-only.
                        Me.chkUseManualAuthentication.Enabled = True
                        Me.txtSecurityKey.ReadOnly = True
                        Me.txtAuthCode.ReadOnly = True
                    Else
                        ' With integration off, manual authentication cannot be chosen and the key
                        ' and auth code are typed by hand.
                        Me.chkUseManualAuthentication.Enabled = False
                        Me.txtSecurityKey.ReadOnly = False
                        Me.txtAuthCode.ReadOnly = False

                    End If
                    If Me.chkUseManualAuthentication.Checked Then
                        Me.txtSecurityKey.ReadOnly = False
                        Me.txtSagePayKey.Enabled = True
                        Me.txtCalritroUniqueKey.Enabled = True
                    End If
                    ' An empty sale order ID gets a fresh GUID string on every call. A non-empty
                    ' ID is reused, so choosing Card twice for the same order yields the same key
                    ' both times.
                    If mSaleOrderIDForUniqueKey = "" Then
                        vendorCode = System.Guid.NewGuid.ToString()
                    Else
                        vendorCode = mSaleOrderIDForUniqueKey

                    End If
                    ' The key is written to txtCalritroUniqueKey even though that box stays hidden
                    ' for Card. Load leaves the box disabled.
                    Me.txtCalritroUniqueKey.Text = vendorCode

                ' A cheque-guarantee card shows the card number, start date, holder name and card
                ' type. It shows no issue number, auth code, expiry or security fields.
                Case PaymentMethods.ChequeCardPayment
                    LoadCardType(True)

                    Me.txtCashAmount.Visible = True
                    Me.txtChequeNumber.Visible = True
                    Me.lblChequeNo.Text = "Card No:"
                    Me.dtpStartDate.Visible = True
                    ' The issue number, auth code and expiry are hidden here, unlike in the Card
                    ' branch.
                    Me.txtIssueNumber.Visible = False
                    Me.txtHoldersName.Visible = True
                    Me.txtCardType.Visible = True
                    Me.txtAuthCode.Visible = False
                    Me.dtpExpiryDate.Visible = False

                    Me.lblAmount.Visible = True
                    Me.lblChequeNo.Visible = True
                    Me.lblIssuedDate.Visible = True
                    Me.lblIssueNo.Visible = False
                    Me.lblName.Visible = True
                    Me.lblCardType.Visible = True
                    Me.lblAuthCode.Visible = False
                    Me.lblExpiry.Visible = False

                    Me.txtAccCode.Visible = False
                    Me.txtBBMCode.Visible = False
                    Me.lblBBMCode.Visible = False
                    Me.lblAccountCode.Visible = False
                    Me.lblSecurityKey.Visible = False
                    Me.lblCalritroKey.Visible = False
                    Me.lblSagePayKey.Visible = False
                    Me.lblSecurityCode.Visible = False
                    Me.txtSecurityCode.Visible = False
                    Me.txtSecurityKey.Visible = False
                    Me.txtCalritroUniqueKey.Visible = False
                    Me.txtSagePayKey.Visible = False
                    ' As with Cash and cheques, manual authentication is disabled and hidden.
                    Me.chkUseManualAuthentication.Enabled = False
                    Me.chkUseManualAuthentication.Visible = False

                ' BBM is the only method that shows the account and BBM code fields, and it shows
                ' them before the common amount field.
                Case PaymentMethods.BBM

                    Me.txtAccCode.Visible = True
                    Me.txtBBMCode.Visible = True
                    Me.lblBBMCode.Visible = True
                    Me.lblAccountCode.Visible = True

                    Me.txtCashAmount.Visible = True
                    ' BBM otherwise matches Cash: only the amount is shown among the payment
                    ' fields.
                    Me.txtChequeNumber.Visible = False
                    Me.dtpStartDate.Visible = False
                    Me.txtIssueNumber.Visible = False
                    Me.txtHoldersName.Visible = False
                    Me.txtCardType.Visible = False
                    Me.txtAuthCode.Visible = False
                    Me.dtpExpiryDate.Visible = False

                    Me.lblAmount.Visible = True
                    Me.lblChequeNo.Visible = False
                    Me.lblIssuedDate.Visible = False
                    Me.lblIssueNo.Visible = False
                    Me.lblName.Visible = False
                    Me.lblCardType.Visible = False
                    Me.lblAuthCode.Visible = False
                    Me.lblExpiry.Visible = False
                    ' The security and key fields are hidden so nothing is left on screen from a
                    ' Card display.
                    Me.lblSecurityKey.Visible = False
                    Me.lblCalritroKey.Visible = False
                    Me.lblSagePayKey.Visible = False
                    Me.lblSecurityCode.Visible = False
                    Me.txtSecurityKey.Visible = False
                    Me.txtCalritroUniqueKey.Visible = False
                    Me.txtSagePayKey.Visible = False
                    Me.txtSecurityCode.Visible = False
                    Me.chkUseManualAuthentication.Enabled = False
                    Me.chkUseManualAuthentication.Visible = False

                Case PaymentMethods.DiscountVoucher

            End Select

        Catch ex As Exception

            ' The error is only reported, so the controls set before the failure keep their new
            ' state and those after it keep their old state.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try

    End Sub

#End Region

End Class
