' Shows one connection of a list and opens the screens that act on it. InitializeComponent lays
' out a header with the status and the arrow buttons, a scrolling details panel and a row of
' buttons along the bottom. LoadDetails fetches the current connection and its components, either
' from the shared service or, for a dealer's own connection, from that dealer's server. It then
' refreshes the display and the arrows. The arrows move miCurrentElement through iConnectionIDs
' and call LoadDetails again. The buttons and links open other screens for miCurrentConnectionID
' with this form as owner, and the payment button reloads the view when the phone number changed.
Option Compare Text

Imports Calritro.View.Common

' The parts of frmConnectionView that the first commit leaves out: the designer's
' InitializeComponent (the layout is plain: heading, the details as caption/value pairs with the
' components grid under them, the buttons along the bottom), LoadDetails, the rights it checks
' and the handlers of its buttons and links.
Partial Public Class frmConnectionView

    ''' <summary>
    ''' Function IDs of the user rights ShowDetails checks. The code gives no number for them;
    ''' they follow the last right the connection screens use (1190).
    ''' </summary>
    Private Enum AppCode
        RecConAfterClwBack = 1191
        ConExtension = 1192
    End Enum

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.lblPhoneNumber = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.llblDealer = New System.Windows.Forms.LinkLabel()
        Me.txtChannel = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnNavigateNext = New System.Windows.Forms.Button()
        Me.btnNavigatePrevious = New System.Windows.Forms.Button()
        Me.lblDealerCommissionPaid = New System.Windows.Forms.Label()
        Me.lblDealerCommission = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.btnEnterPayments = New System.Windows.Forms.Button()
        Me.ttpConnectionView = New Calritro.View.Common.ToolTip(Me.components)
        Me.btnDisconnect = New System.Windows.Forms.Button()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.lblMinimumExpected = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.lblMinimumDealer = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtClawBackReason = New System.Windows.Forms.TextBox()
        Me.txtPACNo = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtAgreementRef = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.llblSimPhoneNumber = New System.Windows.Forms.LinkLabel()
        Me.txtAltAgreementRef = New System.Windows.Forms.TextBox()
        Me.txtRenewalEligibilityDate = New System.Windows.Forms.TextBox()
        Me.lblRenewalEligibilityDate = New System.Windows.Forms.Label()
        Me.llblPIN = New System.Windows.Forms.LinkLabel()
        Me.txtOfferID = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.pnlKitFund = New System.Windows.Forms.Panel()
        Me.flpCashBackKitFund = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlCashBack = New System.Windows.Forms.Panel()
        Me.lblCashbackPaid = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblCashbackTotal = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblKitFundTotal = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.lblTrackableFormatID = New System.Windows.Forms.Label()
        Me.btnReconnect = New System.Windows.Forms.Button()
        Me.pnlAction = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pnlDetails = New System.Windows.Forms.Panel()
        Me.pnlComponentsInGrid = New System.Windows.Forms.Panel()
        Me.pnlComponents = New System.Windows.Forms.Panel()
        Me.pnlCusAndCon = New System.Windows.Forms.Panel()
        Me.pnlCustomer = New System.Windows.Forms.Panel()
        Me.pnlConnection = New System.Windows.Forms.Panel()
        Me.pnlGP = New System.Windows.Forms.Panel()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.lblConnectionStatus = New System.Windows.Forms.Label()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblSalesPerson = New System.Windows.Forms.Label()
        Me.llblInvoice = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.llblSaleOrder = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPhoneNumber = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.llblCustomer = New System.Windows.Forms.LinkLabel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCreditCheckRef = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtDisconnectionDate = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDuration = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtConnectionDate = New System.Windows.Forms.TextBox()
        Me.lblRenewalDate = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSite = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSalesPerson = New System.Windows.Forms.TextBox()
        Me.llblSIMSerial = New System.Windows.Forms.LinkLabel()
        Me.llblIMEI = New System.Windows.Forms.LinkLabel()
        Me.txtHandset = New System.Windows.Forms.TextBox()
        Me.txtSIM = New System.Windows.Forms.TextBox()
        Me.txtTariff = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblEquipmentPrice = New System.Windows.Forms.Label()
        Me.lblEquipmentPriceProtection = New System.Windows.Forms.Label()
        Me.lblEquipmentCost = New System.Windows.Forms.Label()
        Me.lblCommissionPaid = New System.Windows.Forms.Label()
        Me.lblCommissionExpected = New System.Windows.Forms.Label()
        Me.lblDisputeStatus = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblEquipmentTotal = New System.Windows.Forms.Label()
        Me.lblCommissionTotal = New System.Windows.Forms.Label()
        Me.lblGPTotal = New System.Windows.Forms.Label()
        Me.btnProofPreview = New System.Windows.Forms.Button()
        Me.btnChangeTariff = New System.Windows.Forms.Button()
        Me.btnModifyConnection = New System.Windows.Forms.Button()
        Me.txtRenewalDate = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.btnHistory = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Height = 44
        Me.lblConnectionStatus.Location = New System.Drawing.Point(8, 6)
        Me.lblConnectionStatus.AutoSize = True
        Me.lblConnectionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblCustomer.Location = New System.Drawing.Point(8, 24)
        Me.lblCustomer.AutoSize = True
        Me.btnNavigatePrevious.Text = "<"
        Me.btnNavigatePrevious.Size = New System.Drawing.Size(30, 24)
        Me.btnNavigatePrevious.Location = New System.Drawing.Point(700, 8)
        Me.btnNavigateNext.Text = ">"
        Me.btnNavigateNext.Size = New System.Drawing.Size(30, 24)
        Me.btnNavigateNext.Location = New System.Drawing.Point(734, 8)
        Me.pnlHeader.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblConnectionStatus, Me.lblCustomer, Me.btnNavigatePrevious, Me.btnNavigateNext})
        Me.pnlAction.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlAction.Height = 40
        Me.btnClose.Text = "Close"
        Me.btnClose.Size = New System.Drawing.Size(88, 28)
        Me.btnClose.Location = New System.Drawing.Point(678, 6)
        Me.btnHistory.Text = "History"
        Me.btnHistory.Size = New System.Drawing.Size(88, 28)
        Me.btnHistory.Location = New System.Drawing.Point(586, 6)
        Me.btnProofPreview.Text = "Proofs"
        Me.btnProofPreview.Size = New System.Drawing.Size(88, 28)
        Me.btnProofPreview.Location = New System.Drawing.Point(494, 6)
        Me.btnChangeTariff.Text = "Change Tariff"
        Me.btnChangeTariff.Size = New System.Drawing.Size(88, 28)
        Me.btnChangeTariff.Location = New System.Drawing.Point(402, 6)
        Me.btnModifyConnection.Text = "Modify"
        Me.btnModifyConnection.Size = New System.Drawing.Size(88, 28)
        Me.btnModifyConnection.Location = New System.Drawing.Point(310, 6)
        Me.btnEnterPayments.Text = "Payments"
        Me.btnEnterPayments.Size = New System.Drawing.Size(88, 28)
        Me.btnEnterPayments.Location = New System.Drawing.Point(218, 6)
        Me.btnDisconnect.Text = "Disconnect"
        Me.btnDisconnect.Size = New System.Drawing.Size(88, 28)
        Me.btnDisconnect.Location = New System.Drawing.Point(126, 6)
        Me.btnReconnect.Text = "Reconnect"
        Me.btnReconnect.Size = New System.Drawing.Size(88, 28)
        Me.btnReconnect.Location = New System.Drawing.Point(34, 6)
        Me.btnReconnect.Visible = False
        Me.pnlAction.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnClose, Me.btnHistory, Me.btnProofPreview, Me.btnChangeTariff, Me.btnModifyConnection, Me.btnEnterPayments, Me.btnDisconnect, Me.btnReconnect})
        Me.pnlDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetails.AutoScroll = True
        Me.Label22.Text = "Sale order:"
        Me.Label22.Location = New System.Drawing.Point(8, 11)
        Me.Label22.Size = New System.Drawing.Size(150, 18)
        Me.llblSaleOrder.Location = New System.Drawing.Point(163, 8)
        Me.llblSaleOrder.Size = New System.Drawing.Size(220, 22)
        Me.Label23.Text = "Invoice:"
        Me.Label23.Location = New System.Drawing.Point(398, 11)
        Me.Label23.Size = New System.Drawing.Size(150, 18)
        Me.llblInvoice.Location = New System.Drawing.Point(553, 8)
        Me.llblInvoice.Size = New System.Drawing.Size(220, 22)
        Me.Label3.Text = "Customer:"
        Me.Label3.Location = New System.Drawing.Point(8, 37)
        Me.Label3.Size = New System.Drawing.Size(150, 18)
        Me.llblCustomer.Location = New System.Drawing.Point(163, 34)
        Me.llblCustomer.Size = New System.Drawing.Size(220, 22)
        Me.Label37.Text = "Address:"
        Me.Label37.Location = New System.Drawing.Point(398, 37)
        Me.Label37.Size = New System.Drawing.Size(150, 18)
        Me.txtAddress.Location = New System.Drawing.Point(553, 34)
        Me.txtAddress.Size = New System.Drawing.Size(220, 60)
        Me.txtAddress.ReadOnly = True
        Me.txtAddress.Multiline = True
        Me.lblPhoneNumber.Text = "Phone number:"
        Me.lblPhoneNumber.Location = New System.Drawing.Point(8, 63)
        Me.lblPhoneNumber.Size = New System.Drawing.Size(150, 18)
        Me.txtPhoneNumber.Location = New System.Drawing.Point(163, 60)
        Me.txtPhoneNumber.Size = New System.Drawing.Size(220, 22)
        Me.txtPhoneNumber.ReadOnly = True
        Me.Label38.Text = "Dealer:"
        Me.Label38.Location = New System.Drawing.Point(398, 101)
        Me.Label38.Size = New System.Drawing.Size(150, 18)
        Me.llblDealer.Location = New System.Drawing.Point(553, 98)
        Me.llblDealer.Size = New System.Drawing.Size(220, 22)
        Me.Label36.Text = "Channel:"
        Me.Label36.Location = New System.Drawing.Point(8, 89)
        Me.Label36.Size = New System.Drawing.Size(150, 18)
        Me.txtChannel.Location = New System.Drawing.Point(163, 86)
        Me.txtChannel.Size = New System.Drawing.Size(220, 22)
        Me.txtChannel.ReadOnly = True
        Me.Label40.Text = "Site:"
        Me.Label40.Location = New System.Drawing.Point(398, 127)
        Me.Label40.Size = New System.Drawing.Size(150, 18)
        Me.txtSite.Location = New System.Drawing.Point(553, 124)
        Me.txtSite.Size = New System.Drawing.Size(220, 22)
        Me.txtSite.ReadOnly = True
        Me.lblSalesPerson.Text = "Sales person:"
        Me.lblSalesPerson.Location = New System.Drawing.Point(8, 115)
        Me.lblSalesPerson.Size = New System.Drawing.Size(150, 18)
        Me.txtSalesPerson.Location = New System.Drawing.Point(163, 112)
        Me.txtSalesPerson.Size = New System.Drawing.Size(220, 22)
        Me.txtSalesPerson.ReadOnly = True
        Me.lblUserName.Text = "User name:"
        Me.lblUserName.Location = New System.Drawing.Point(398, 153)
        Me.lblUserName.Size = New System.Drawing.Size(150, 18)
        Me.txtUserName.Location = New System.Drawing.Point(553, 150)
        Me.txtUserName.Size = New System.Drawing.Size(220, 22)
        Me.txtUserName.ReadOnly = True
        Me.Label35.Text = "Connection date:"
        Me.Label35.Location = New System.Drawing.Point(8, 141)
        Me.Label35.Size = New System.Drawing.Size(150, 18)
        Me.txtConnectionDate.Location = New System.Drawing.Point(163, 138)
        Me.txtConnectionDate.Size = New System.Drawing.Size(220, 22)
        Me.txtConnectionDate.ReadOnly = True
        Me.Label7.Text = "Duration:"
        Me.Label7.Location = New System.Drawing.Point(398, 179)
        Me.Label7.Size = New System.Drawing.Size(150, 18)
        Me.txtDuration.Location = New System.Drawing.Point(553, 176)
        Me.txtDuration.Size = New System.Drawing.Size(220, 22)
        Me.txtDuration.ReadOnly = True
        Me.lblRenewalDate.Text = "Renewal date:"
        Me.lblRenewalDate.Location = New System.Drawing.Point(8, 167)
        Me.lblRenewalDate.Size = New System.Drawing.Size(150, 18)
        Me.txtRenewalDate.Location = New System.Drawing.Point(163, 164)
        Me.txtRenewalDate.Size = New System.Drawing.Size(220, 22)
        Me.txtRenewalDate.ReadOnly = True
        Me.lblRenewalEligibilityDate.Text = "Renewal eligibility date:"
        Me.lblRenewalEligibilityDate.Location = New System.Drawing.Point(398, 205)
        Me.lblRenewalEligibilityDate.Size = New System.Drawing.Size(150, 18)
        Me.txtRenewalEligibilityDate.Location = New System.Drawing.Point(553, 202)
        Me.txtRenewalEligibilityDate.Size = New System.Drawing.Size(220, 22)
        Me.txtRenewalEligibilityDate.ReadOnly = True
        Me.Label42.Text = "Disconnection date:"
        Me.Label42.Location = New System.Drawing.Point(8, 193)
        Me.Label42.Size = New System.Drawing.Size(150, 18)
        Me.txtDisconnectionDate.Location = New System.Drawing.Point(163, 190)
        Me.txtDisconnectionDate.Size = New System.Drawing.Size(220, 22)
        Me.txtDisconnectionDate.ReadOnly = True
        Me.Label39.Text = "Claw back reason:"
        Me.Label39.Location = New System.Drawing.Point(398, 231)
        Me.Label39.Size = New System.Drawing.Size(150, 18)
        Me.txtClawBackReason.Location = New System.Drawing.Point(553, 228)
        Me.txtClawBackReason.Size = New System.Drawing.Size(220, 22)
        Me.txtClawBackReason.ReadOnly = True
        Me.Label41.Text = "Credit check ref.:"
        Me.Label41.Location = New System.Drawing.Point(8, 219)
        Me.Label41.Size = New System.Drawing.Size(150, 18)
        Me.txtCreditCheckRef.Location = New System.Drawing.Point(163, 216)
        Me.txtCreditCheckRef.Size = New System.Drawing.Size(220, 22)
        Me.txtCreditCheckRef.ReadOnly = True
        Me.Label34.Text = "Agreement ref.:"
        Me.Label34.Location = New System.Drawing.Point(398, 257)
        Me.Label34.Size = New System.Drawing.Size(150, 18)
        Me.txtAgreementRef.Location = New System.Drawing.Point(553, 254)
        Me.txtAgreementRef.Size = New System.Drawing.Size(220, 22)
        Me.txtAgreementRef.ReadOnly = True
        Me.Label27.Text = "Alt. agreement ref.:"
        Me.Label27.Location = New System.Drawing.Point(8, 245)
        Me.Label27.Size = New System.Drawing.Size(150, 18)
        Me.txtAltAgreementRef.Location = New System.Drawing.Point(163, 242)
        Me.txtAltAgreementRef.Size = New System.Drawing.Size(220, 22)
        Me.txtAltAgreementRef.ReadOnly = True
        Me.Label20.Text = "PAC no.:"
        Me.Label20.Location = New System.Drawing.Point(398, 283)
        Me.Label20.Size = New System.Drawing.Size(150, 18)
        Me.txtPACNo.Location = New System.Drawing.Point(553, 280)
        Me.txtPACNo.Size = New System.Drawing.Size(220, 22)
        Me.txtPACNo.ReadOnly = True
        Me.Label44.Text = "Offer ID:"
        Me.Label44.Location = New System.Drawing.Point(8, 271)
        Me.Label44.Size = New System.Drawing.Size(150, 18)
        Me.txtOfferID.Location = New System.Drawing.Point(163, 268)
        Me.txtOfferID.Size = New System.Drawing.Size(220, 22)
        Me.txtOfferID.ReadOnly = True
        Me.Label43.Text = "Tariff:"
        Me.Label43.Location = New System.Drawing.Point(398, 309)
        Me.Label43.Size = New System.Drawing.Size(150, 18)
        Me.txtTariff.Location = New System.Drawing.Point(553, 306)
        Me.txtTariff.Size = New System.Drawing.Size(220, 22)
        Me.txtTariff.ReadOnly = True
        Me.Label16.Text = "Handset:"
        Me.Label16.Location = New System.Drawing.Point(8, 297)
        Me.Label16.Size = New System.Drawing.Size(150, 18)
        Me.txtHandset.Location = New System.Drawing.Point(163, 294)
        Me.txtHandset.Size = New System.Drawing.Size(220, 22)
        Me.txtHandset.ReadOnly = True
        Me.Label2.Text = "IMEI:"
        Me.Label2.Location = New System.Drawing.Point(398, 335)
        Me.Label2.Size = New System.Drawing.Size(150, 18)
        Me.llblIMEI.Location = New System.Drawing.Point(553, 332)
        Me.llblIMEI.Size = New System.Drawing.Size(220, 22)
        Me.Label1.Text = "PIN:"
        Me.Label1.Location = New System.Drawing.Point(8, 323)
        Me.Label1.Size = New System.Drawing.Size(150, 18)
        Me.llblPIN.Location = New System.Drawing.Point(163, 320)
        Me.llblPIN.Size = New System.Drawing.Size(220, 22)
        Me.Label5.Text = "SIM:"
        Me.Label5.Location = New System.Drawing.Point(398, 361)
        Me.Label5.Size = New System.Drawing.Size(150, 18)
        Me.txtSIM.Location = New System.Drawing.Point(553, 358)
        Me.txtSIM.Size = New System.Drawing.Size(220, 22)
        Me.txtSIM.ReadOnly = True
        Me.Label12.Text = "SIM serial:"
        Me.Label12.Location = New System.Drawing.Point(8, 349)
        Me.Label12.Size = New System.Drawing.Size(150, 18)
        Me.llblSIMSerial.Location = New System.Drawing.Point(163, 346)
        Me.llblSIMSerial.Size = New System.Drawing.Size(220, 22)
        Me.Label11.Text = "SIM phone no.:"
        Me.Label11.Location = New System.Drawing.Point(398, 387)
        Me.Label11.Size = New System.Drawing.Size(150, 18)
        Me.llblSimPhoneNumber.Location = New System.Drawing.Point(553, 384)
        Me.llblSimPhoneNumber.Size = New System.Drawing.Size(220, 22)
        Me.Label10.Text = "Equipment price:"
        Me.Label10.Location = New System.Drawing.Point(8, 375)
        Me.Label10.Size = New System.Drawing.Size(150, 18)
        Me.lblEquipmentPrice.Location = New System.Drawing.Point(163, 372)
        Me.lblEquipmentPrice.Size = New System.Drawing.Size(220, 22)
        Me.Label9.Text = "Price protection:"
        Me.Label9.Location = New System.Drawing.Point(398, 413)
        Me.Label9.Size = New System.Drawing.Size(150, 18)
        Me.lblEquipmentPriceProtection.Location = New System.Drawing.Point(553, 410)
        Me.lblEquipmentPriceProtection.Size = New System.Drawing.Size(220, 22)
        Me.Label8.Text = "Equipment cost:"
        Me.Label8.Location = New System.Drawing.Point(8, 401)
        Me.Label8.Size = New System.Drawing.Size(150, 18)
        Me.lblEquipmentCost.Location = New System.Drawing.Point(163, 398)
        Me.lblEquipmentCost.Size = New System.Drawing.Size(220, 22)
        Me.Label6.Text = "Equipment total:"
        Me.Label6.Location = New System.Drawing.Point(398, 439)
        Me.Label6.Size = New System.Drawing.Size(150, 18)
        Me.lblEquipmentTotal.Location = New System.Drawing.Point(553, 436)
        Me.lblEquipmentTotal.Size = New System.Drawing.Size(220, 22)
        Me.Label4.Text = "Commission expected:"
        Me.Label4.Location = New System.Drawing.Point(8, 427)
        Me.Label4.Size = New System.Drawing.Size(150, 18)
        Me.lblCommissionExpected.Location = New System.Drawing.Point(163, 424)
        Me.lblCommissionExpected.Size = New System.Drawing.Size(220, 22)
        Me.Label15.Text = "Commission paid:"
        Me.Label15.Location = New System.Drawing.Point(398, 465)
        Me.Label15.Size = New System.Drawing.Size(150, 18)
        Me.lblCommissionPaid.Location = New System.Drawing.Point(553, 462)
        Me.lblCommissionPaid.Size = New System.Drawing.Size(220, 22)
        Me.Label14.Text = "Minimum expected:"
        Me.Label14.Location = New System.Drawing.Point(8, 453)
        Me.Label14.Size = New System.Drawing.Size(150, 18)
        Me.lblMinimumExpected.Location = New System.Drawing.Point(163, 450)
        Me.lblMinimumExpected.Size = New System.Drawing.Size(220, 22)
        Me.Label13.Text = "Commission total:"
        Me.Label13.Location = New System.Drawing.Point(398, 491)
        Me.Label13.Size = New System.Drawing.Size(150, 18)
        Me.lblCommissionTotal.Location = New System.Drawing.Point(553, 488)
        Me.lblCommissionTotal.Size = New System.Drawing.Size(220, 22)
        Me.Label19.Text = "Dealer commission:"
        Me.Label19.Location = New System.Drawing.Point(8, 479)
        Me.Label19.Size = New System.Drawing.Size(150, 18)
        Me.lblDealerCommission.Location = New System.Drawing.Point(163, 476)
        Me.lblDealerCommission.Size = New System.Drawing.Size(220, 22)
        Me.Label18.Text = "Dealer commission paid:"
        Me.Label18.Location = New System.Drawing.Point(398, 517)
        Me.Label18.Size = New System.Drawing.Size(150, 18)
        Me.lblDealerCommissionPaid.Location = New System.Drawing.Point(553, 514)
        Me.lblDealerCommissionPaid.Size = New System.Drawing.Size(220, 22)
        Me.Label17.Text = "Minimum dealer:"
        Me.Label17.Location = New System.Drawing.Point(8, 505)
        Me.Label17.Size = New System.Drawing.Size(150, 18)
        Me.lblMinimumDealer.Location = New System.Drawing.Point(163, 502)
        Me.lblMinimumDealer.Size = New System.Drawing.Size(220, 22)
        Me.Label31.Text = "Cash back total:"
        Me.Label31.Location = New System.Drawing.Point(398, 543)
        Me.Label31.Size = New System.Drawing.Size(150, 18)
        Me.lblCashbackTotal.Location = New System.Drawing.Point(553, 540)
        Me.lblCashbackTotal.Size = New System.Drawing.Size(220, 22)
        Me.Label32.Text = "Cash back paid:"
        Me.Label32.Location = New System.Drawing.Point(8, 531)
        Me.Label32.Size = New System.Drawing.Size(150, 18)
        Me.lblCashbackPaid.Location = New System.Drawing.Point(163, 528)
        Me.lblCashbackPaid.Size = New System.Drawing.Size(220, 22)
        Me.Label33.Text = "Kit fund total:"
        Me.Label33.Location = New System.Drawing.Point(398, 569)
        Me.Label33.Size = New System.Drawing.Size(150, 18)
        Me.lblKitFundTotal.Location = New System.Drawing.Point(553, 566)
        Me.lblKitFundTotal.Size = New System.Drawing.Size(220, 22)
        Me.Label30.Text = "GP total:"
        Me.Label30.Location = New System.Drawing.Point(8, 557)
        Me.Label30.Size = New System.Drawing.Size(150, 18)
        Me.lblGPTotal.Location = New System.Drawing.Point(163, 554)
        Me.lblGPTotal.Size = New System.Drawing.Size(220, 22)
        Me.Label29.Text = "Dispute status:"
        Me.Label29.Location = New System.Drawing.Point(398, 595)
        Me.Label29.Size = New System.Drawing.Size(150, 18)
        Me.lblDisputeStatus.Location = New System.Drawing.Point(553, 592)
        Me.lblDisputeStatus.Size = New System.Drawing.Size(220, 22)
        Me.lblTrackableFormatID.Visible = False
        Me.dgvDetails.Location = New System.Drawing.Point(8, 626)
        Me.dgvDetails.Size = New System.Drawing.Size(760, 110)
        Me.dgvDetails.ReadOnly = True
        Me.flpCashBackKitFund.Location = New System.Drawing.Point(8, 742)
        Me.flpCashBackKitFund.Size = New System.Drawing.Size(760, 40)
        Me.Label28.Visible = False
        Me.Label26.Visible = False
        Me.Label25.Visible = False
        Me.Label24.Visible = False
        Me.Label21.Visible = False
        Me.pnlDetails.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label22, Me.llblSaleOrder, Me.Label23, Me.llblInvoice, Me.Label3, Me.llblCustomer, Me.Label37, Me.txtAddress, Me.lblPhoneNumber, Me.txtPhoneNumber, Me.Label38, Me.llblDealer, Me.Label36, Me.txtChannel, Me.Label40, Me.txtSite, Me.lblSalesPerson, Me.txtSalesPerson, Me.lblUserName, Me.txtUserName, Me.Label35, Me.txtConnectionDate, Me.Label7, Me.txtDuration, Me.lblRenewalDate, Me.txtRenewalDate, Me.lblRenewalEligibilityDate, Me.txtRenewalEligibilityDate, Me.Label42, Me.txtDisconnectionDate, Me.Label39, Me.txtClawBackReason, Me.Label41, Me.txtCreditCheckRef, Me.Label34, Me.txtAgreementRef, Me.Label27, Me.txtAltAgreementRef, Me.Label20, Me.txtPACNo, Me.Label44, Me.txtOfferID, Me.Label43, Me.txtTariff, Me.Label16, Me.txtHandset, Me.Label2, Me.llblIMEI, Me.Label1, Me.llblPIN, Me.Label5, Me.txtSIM, Me.Label12, Me.llblSIMSerial, Me.Label11, Me.llblSimPhoneNumber, Me.Label10, Me.lblEquipmentPrice, Me.Label9, Me.lblEquipmentPriceProtection, Me.Label8, Me.lblEquipmentCost, Me.Label6, Me.lblEquipmentTotal, Me.Label4, Me.lblCommissionExpected, Me.Label15, Me.lblCommissionPaid, Me.Label14, Me.lblMinimumExpected, Me.Label13, Me.lblCommissionTotal, Me.Label19, Me.lblDealerCommission, Me.Label18, Me.lblDealerCommissionPaid, Me.Label17, Me.lblMinimumDealer, Me.Label31, Me.lblCashbackTotal, Me.Label32, Me.lblCashbackPaid, Me.Label33, Me.lblKitFundTotal, Me.Label30, Me.lblGPTotal, Me.Label29, Me.lblDisputeStatus, Me.lblTrackableFormatID, Me.dgvDetails, Me.flpCashBackKitFund})
        Me.ClientSize = New System.Drawing.Size(790, 640)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.pnlAction)
        Me.Controls.Add(Me.pnlHeader)
        Me.Name = "frmConnectionView"
        Me.Text = "Connection View"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Reads the current connection (ConnectionViewList) and its components
    ''' (ConnectionComponentList), from the dealer's own server when a dealer views its own
    ''' connection, and shows them.
    ''' </summary>
    Public Sub LoadDetails()
        Try
            ' Defaults are the shared service and the signed-in dealer's code.
            Dim oService As ws.wsMain = Common.oWS
            Dim sDealerCode As String = cSession.DealerCode
            If bDealerConnection Then
                ' A separate service object with its own URL and credentials, so Common.oWS keeps
                ' pointing at the usual server; the dealer code sent becomes msDealerCode.
                oService = New ws.wsMain With {.Url = msDealerConnectionURL}
                Dim oAuthentication As New ws.cCalritroAuthentication
                oAuthentication.UserName = msUser
                oAuthentication.Password = msPassword
                oService.cCalritroAuthenticationValue = oAuthentication
                sDealerCode = msDealerCode
            End If
            ' Both tables and the two fields below are replaced before ShowDetails and
            ' SetNavigationButton are called.
            dtConnection = oService.ConnectionViewList(miCurrentConnectionID, bDealerConnection, sDealerCode).Tables("tblConnection")
            dtConnectionComponent = oService.ConnectionComponentList(miCurrentConnectionID, sDealerCode).Tables("tblConnectionComponent")
            ' Only the first row is read. A null status becomes 0, and a null connection date
            ' becomes Date.MinValue.
            iConnectionStatus = IIf(IsDBNull(dtConnection.Rows(0)("ConnectionStatusID")), 0, dtConnection.Rows(0)("ConnectionStatusID"))
            dtActivateddate = IIf(IsDBNull(dtConnection.Rows(0)("ConnectionDate")), Date.MinValue, dtConnection.Rows(0)("ConnectionDate"))
            ShowDetails()
            SetNavigationButton()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnNavigateNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavigateNext.Click
        ' The index moves before the ID is read, so from element 2 the next press loads
        ' iConnectionIDs(3). LoadDetails then calls SetNavigationButton for the new position.
        miCurrentElement += 1
        miCurrentConnectionID = iConnectionIDs(miCurrentElement)
        LoadDetails()
    End Sub

    Private Sub btnNavigatePrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavigatePrevious.Click
        ' Works like the next button, one element back.
        miCurrentElement -= 1
        miCurrentConnectionID = iConnectionIDs(miCurrentElement)
        LoadDetails()
    End Sub

    Private Sub btnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistory.Click
        Try
            ' Only one history window may be open; pressing again while one is open does nothing.
            If FormLoaded("frmConnectionViewHistory") Then Exit Sub
            Dim frm As New frmConnectionViewHistory()
            frm.ConnectionID = miCurrentConnectionID
            ' For a dealer's own connection, the same server, code and credentials are passed, so
            ' the history is read from where the connection was.
            If bDealerConnection Then frm.DealerConnectionHistory(msDealerConnectionURL, msDealerCode, msUser, msPassword) = True
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            ' The window is modal, so it is disposed right after it closes.
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>Components (and the tariff) of a connection are changed on frmAddRemoveConnectionComponent.</summary>
    Private Sub btnModifyConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifyConnection.Click, btnChangeTariff.Click
        Try
            ' Modify and Change Tariff both open this same screen, and only one copy may be open.
            If FormLoaded("frmAddRemoveConnectionComponent") Then Exit Sub
            Dim frm As New frmAddRemoveConnectionComponent()
            frm.CalritroOwner = Me
            frm.CurrentConnectionID = miCurrentConnectionID
            frm.CalledfromConnectionView = True
            frm.StartPosition = FormStartPosition.CenterScreen
            ' The screen is shown without waiting, so this view stays usable while components are
            ' changed.
            frm.Show()
            ' The screen loads CurrentConnectionID itself only under the tabbed main window.
            If cSession.isTabbedMain = 0 Then frm.SetConnection(miCurrentConnectionID, Nothing)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnEnterPayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnterPayments.Click
        Try
            Dim frm As New frmCommissionPayment()
            ' The payment screen takes an array, here holding only the current connection.
            frm.ConnectionIDs = New Integer() {miCurrentConnectionID}
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
            frm.Dispose()
            ' The payment screen sets IsChangedPhoneNo when it changed the connection's number.
            If bChangedPhoneNo Then
                ' The flag is reset before reloading, so the next reload happens only after
                ' another change of number.
                bChangedPhoneNo = False
                LoadDetails()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnProofPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProofPreview.Click
        Try
            ' The tariff and handset go as the text now shown, not read again from the data.
            Dim frm As New frmConnectionDocumentation(miCurrentConnectionID, miCustomerID, txtTariff.Text, txtHandset.Text)
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub llblDealer_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llblDealer.LinkClicked
        Try
            ' Without a dealer ID the link does nothing.
            If miDealerID <= 0 Then Exit Sub
            Dim bPermitted As Boolean = True
            ' The constructor receives bPermitted. The dialog is shown only if it is still True
            ' afterwards, and the form is disposed either way.
            Dim frm As New frmDealer(miDealerID, bPermitted)
            If bPermitted Then
                frm.CalritroOwner = Me
                frm.StartPosition = FormStartPosition.CenterParent
                frm.ShowDialog()
            End If
            frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub llblIMEI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles llblIMEI.Click
        ' The handset's format ID is kept in txtHandset.Tag, and the SIM's in txtSIM.Tag.
        ShowTrackableItem(msActiveIMEI, txtHandset.Tag)
    End Sub

    Private Sub llblSIMSerial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles llblSIMSerial.Click
        ShowTrackableItem(msActiveSIMSerial, txtSIM.Tag)
    End Sub

    ''' <summary>
    ''' Opens the details of a component's trackable item, as llblPIN_Click does for the PIN.
    ''' </summary>
    Private Sub ShowTrackableItem(ByVal sNumber As String, ByVal oTrackableFormatID As Object)
        Try
            ' An empty number, or no match from the lookup, ends quietly with no message.
            If String.IsNullOrEmpty(sNumber) Then Exit Sub
            ' A missing or null format ID is sent as 0.
            Dim dsItem As DataSet = oWS.TrackableNumberListForNo(0, 0, 0, 0, sNumber, IIf(oTrackableFormatID Is Nothing OrElse IsDBNull(oTrackableFormatID), 0, oTrackableFormatID), cSession.DealerCode)
            If dsItem Is Nothing OrElse dsItem.Tables.Count = 0 OrElse dsItem.Tables(0).Rows.Count = 0 Then Exit Sub
            ' The right is checked only after an item was found, so a missing item never brings up
            ' the rights message.
            If frmUserRightsValidate.VerifyUserRight(77, 2, LogedInEmployeeID, False) = False Then
                MessageBox.Show("User doesn’t have rights to access this function.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' Only one details window may be open at a time.
            If FormLoaded("frmTrackableItemDetails") Then Exit Sub
            ' The first match is shown, in a window that is not modal.
            Dim dR As DataRow = dsItem.Tables(0).Rows(0)
            Dim objfrmItem As New frmTrackableItemDetails
            objfrmItem.TrackableNumber = dR.Item("TrackableNo")
            objfrmItem.TrackableNumberID = dR.Item("TrackableNumberID")
            objfrmItem.TrackableItemID = dR.Item("TrackableItemID")
            objfrmItem.TrackableFormat = dR.Item("TrackableFormat")
            objfrmItem.TrackableFormatID = dR.Item("TrackableFormatID")
            objfrmItem.Product = dR.Item("Product")
            objfrmItem.ProductID = dR.Item("ProductID")
            objfrmItem.CurrentStatus = dR.Item("Status")
            objfrmItem.CurrentLocation = dR.Item("Location")
            objfrmItem.LocationID = dR.Item("LocationID")
            objfrmItem.ProductCategory = dR.Item("ProductCategory")
            objfrmItem.OtherTrackingNumbers = dR.Item("OtherTrackableNo")
            objfrmItem.WithDiscrepancy = dR.Item("bWithDiscrepancy")
            objfrmItem.FromDiscrepancy = False
            objfrmItem.SalestarOwner = Me
            objfrmItem.Show()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the connection's sale order on its channel's sale screen, as the customer history
    ''' opens a sale: the user needs the channel's sale screen right.
    ''' </summary>
    Private Sub llblSaleOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles llblSaleOrder.Click
        Try
            If miSaleOrderID <= 0 Then Exit Sub
            ' No sale is opened while the sales data is being refreshed.
            If cSession.bRefreshDataAfterSaleInProgress Then
                mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            Dim eRight As mCommon.SaleScreenRight
            Dim frmSaleScreen As frmSaleBase = Nothing
            ' The channel decides both the right to check and the sale screen. Any other channel
            ' counts as retail and leaves frmSaleScreen as Nothing, which is handled below.
            Select Case miChannelID
                Case mCommon.SalesChannel.ExternalCallCentre
                    eRight = mCommon.SaleScreenRight.ExternalCallCentre
                    frmSaleScreen = New frmSaleExternalCallCentre
                Case mCommon.SalesChannel.CallCentre
                    eRight = mCommon.SaleScreenRight.CallCentre
                    frmSaleScreen = New frmSaleCallCentre
                Case mCommon.SalesChannel.B2B
                    eRight = mCommon.SaleScreenRight.B2B
                    frmSaleScreen = New frmSaleB2B
                Case mCommon.SalesChannel.Distribution
                    eRight = mCommon.SaleScreenRight.Distribution
                    frmSaleScreen = New frmSaleDistribution
                Case mCommon.SalesChannel.Internet
                    eRight = mCommon.SaleScreenRight.Internet
                    frmSaleScreen = New frmSaleInternet
                Case Else
                    eRight = mCommon.SaleScreenRight.Retail
            End Select
            If Not mCommon.EmployeeAccessPermited(eRight, True) Then
                ' A screen already created in the Select is disposed when the right is missing.
                If frmSaleScreen IsNot Nothing Then frmSaleScreen.Dispose()
                Exit Sub
            End If
            If frmSaleScreen Is Nothing Then
                ' Retail opens either the old screen or frmRetailNew, both held as frmRetailNew,
                ' and passes the sale order through the parameterised SaleOrderID.
                Dim frmRetail As frmRetailNew = If(mCommon.UseOldRetailScreen(), New frmSale, New frmRetailNew)
                frmRetail.SaleOrderID(True) = miSaleOrderID
                frmRetail.SalestarOwner = Me
                frmRetail.StartPosition = FormStartPosition.CenterScreen
                frmRetail.Show()
            Else
                frmSaleScreen.SaleOrderID = miSaleOrderID
                frmSaleScreen.SalestarOwner = Me
                frmSaleScreen.StartPosition = FormStartPosition.CenterScreen
                frmSaleScreen.Show()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>The insurance row's button (Col3) shows the connection's insurance application, read only.</summary>
    Private Sub dgvDetails_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDetails.CellMouseClick
        Try
            ' Header cells, row headers and every column except Col3 are ignored. Under Option
            ' Compare Text the name comparison ignores case.
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse dgvDetails.Columns(e.ColumnIndex).Name <> "Col3" Then Exit Sub
            ' Only rows whose Col3 cell is a button (the insurance row) react.
            If Not TypeOf dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex) Is DataGridViewButtonCell Then Exit Sub
            Dim oInsurance As Object = SetInsuranceData()
            ' Without insurance data, no dialog is opened.
            If oInsurance Is Nothing Then Exit Sub
            Dim frm As New frmInsurance(oInsurance)
            frm.ForView = True
            frm.SalestarOwner = Me
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
