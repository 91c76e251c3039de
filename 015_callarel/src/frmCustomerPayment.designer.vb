Partial Class frmCustomerPayment
    Inherits frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomerPayment))
        Me.lblTotalAmount = New System.Windows.Forms.Label()
        Me.gbInvoice = New System.Windows.Forms.GroupBox()
        Me.txtAmountPending = New CurrencyTextBox()
        Me.txtTotalAmount = New CurrencyTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlPayment = New System.Windows.Forms.Panel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GrBoxLedger = New System.Windows.Forms.GroupBox()
        Me.optPLedger = New System.Windows.Forms.RadioButton()
        Me.optSLedger = New System.Windows.Forms.RadioButton()
        Me.txtAmountPaid = New CurrencyTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.pnlMethods = New System.Windows.Forms.Panel()
        Me.btnVoucher = New System.Windows.Forms.RadioButton()
        Me.btnBACS = New System.Windows.Forms.RadioButton()
        Me.btnCreditCard = New System.Windows.Forms.RadioButton()
        Me.btnDebitCard = New System.Windows.Forms.RadioButton()
        Me.btnCheque = New System.Windows.Forms.RadioButton()
        Me.btnCash = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PaymentCardWebBrowser = New System.Windows.Forms.WebBrowser()
        Me.grCurrency = New System.Windows.Forms.GroupBox()
        Me.rdoCurrecyCustomer = New System.Windows.Forms.RadioButton()
        Me.rdoCurrecyBase = New System.Windows.Forms.RadioButton()
        Me.btnCurrencyEdit = New System.Windows.Forms.Button()
        Me.lblCurrencyMsg = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.dgvPayment = New System.Windows.Forms.DataGridView()
        Me.dtpPaymentDate = New System.Windows.Forms.DateTimePicker()
        Me.txtReference = New System.Windows.Forms.TextBox()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.pnlVoucher = New System.Windows.Forms.Panel()
        Me.txtVoucherExpiryDate = New System.Windows.Forms.TextBox()
        Me.txtVoucherCustomer = New System.Windows.Forms.TextBox()
        Me.lblVoucherCustomer = New System.Windows.Forms.Label()
        Me.chkAutoRefund = New System.Windows.Forms.CheckBox()
        Me.lblVoucherExpiryDate = New System.Windows.Forms.Label()
        Me.dtpVoucherExpiryDate = New System.Windows.Forms.DateTimePicker()
        Me.lblVoucherRefMand = New System.Windows.Forms.Label()
        Me.lblAmountMand = New System.Windows.Forms.Label()
        Me.txtVoucherReference = New System.Windows.Forms.TextBox()
        Me.lblVoucherReference = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtVoucherAmount = New CurrencyTextBox()
        Me.lblVoucherAmount = New System.Windows.Forms.Label()
        Me.lblSecurityCodeStar = New System.Windows.Forms.Label()
        Me.lblExpiryDateStar = New System.Windows.Forms.Label()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpExpiryDate = New System.Windows.Forms.DateTimePicker()
        Me.txtSecurityCode = New System.Windows.Forms.TextBox()
        Me.lblSecurityCode = New System.Windows.Forms.Label()
        Me.chkUseManualAuthentication = New System.Windows.Forms.CheckBox()
        Me.txtSagePayKey = New System.Windows.Forms.TextBox()
        Me.lblSagePayKey = New System.Windows.Forms.Label()
        Me.txtCalritroUniqueKey = New System.Windows.Forms.TextBox()
        Me.lblCalritroKey = New System.Windows.Forms.Label()
        Me.txtSecurityKey = New System.Windows.Forms.TextBox()
        Me.lblSecurityKey = New System.Windows.Forms.Label()
        Me.lblBBMStar = New System.Windows.Forms.Label()
        Me.lblAccountStar = New System.Windows.Forms.Label()
        Me.lblBBMCode = New System.Windows.Forms.Label()
        Me.txtBBMCode = New System.Windows.Forms.TextBox()
        Me.lblAccountCode = New System.Windows.Forms.Label()
        Me.txtAccCode = New System.Windows.Forms.TextBox()
        Me.lblCheque = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCashAmount = New CurrencyTextBox()
        Me.cmbCardType = New System.Windows.Forms.ComboBox()
        Me.lblExpiry = New System.Windows.Forms.Label()
        Me.txtAuthCode = New System.Windows.Forms.TextBox()
        Me.lblAuthCode = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtHoldersName = New System.Windows.Forms.TextBox()
        Me.lblCardType = New System.Windows.Forms.Label()
        Me.lblIssuedDate = New System.Windows.Forms.Label()
        Me.txtIssueNumber = New System.Windows.Forms.TextBox()
        Me.lblIssueNo = New System.Windows.Forms.Label()
        Me.lblChequeNo = New System.Windows.Forms.Label()
        Me.txtChequeNumber = New System.Windows.Forms.TextBox()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.onlinePaymentTimer = New System.Windows.Forms.Timer(Me.components)
        Me.gbInvoice.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlPayment.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GrBoxLedger.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.pnlMethods.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grCurrency.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.dgvPayment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.pnlVoucher.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTotalAmount
        '
        Me.lblTotalAmount.AutoSize = True
        Me.lblTotalAmount.Location = New System.Drawing.Point(10, 19)
        Me.lblTotalAmount.Name = "lblTotalAmount"
        Me.lblTotalAmount.Size = New System.Drawing.Size(75, 13)
        Me.lblTotalAmount.TabIndex = 10
        Me.lblTotalAmount.Text = "Total Amount:"
        '
        'gbInvoice
        '
        Me.gbInvoice.BackColor = System.Drawing.Color.Transparent
        Me.gbInvoice.Controls.Add(Me.txtAmountPending)
        Me.gbInvoice.Controls.Add(Me.txtTotalAmount)
        Me.gbInvoice.Controls.Add(Me.Label2)
        Me.gbInvoice.Controls.Add(Me.lblTotalAmount)
        Me.gbInvoice.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbInvoice.Location = New System.Drawing.Point(10, 10)
        Me.gbInvoice.Name = "gbInvoice"
        Me.gbInvoice.Size = New System.Drawing.Size(653, 46)
        Me.gbInvoice.TabIndex = 0
        Me.gbInvoice.TabStop = False
        Me.gbInvoice.Text = "Invoice Details"
        Me.gbInvoice.Visible = False
        '
        'txtAmountPending
        '
        Me.txtAmountPending.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtAmountPending.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtAmountPending.Location = New System.Drawing.Point(487, 16)
        Me.txtAmountPending.Name = "txtAmountPending"
        Me.txtAmountPending.ReadOnly = True
        Me.txtAmountPending.Size = New System.Drawing.Size(158, 21)
        Me.txtAmountPending.TabIndex = 15
        Me.txtAmountPending.TabStop = False
        Me.txtAmountPending.Text = "0.0"
        Me.txtAmountPending.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalAmount
        '
        Me.txtTotalAmount.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTotalAmount.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtTotalAmount.Location = New System.Drawing.Point(102, 16)
        Me.txtTotalAmount.Name = "txtTotalAmount"
        Me.txtTotalAmount.ReadOnly = True
        Me.txtTotalAmount.Size = New System.Drawing.Size(162, 21)
        Me.txtTotalAmount.TabIndex = 14
        Me.txtTotalAmount.TabStop = False
        Me.txtTotalAmount.Text = "0.0"
        Me.txtTotalAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(394, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Amount Due:"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.btnEdit)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(10, 636)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(653, 53)
        Me.Panel1.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(1, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(651, 1)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.Image = WinResourceFile.note_edit
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit.Location = New System.Drawing.Point(297, 18)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(77, 38)
        Me.btnEdit.TabIndex = 28
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEdit.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(462, 12)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_cancel
        Me.btnClose.Location = New System.Drawing.Point(558, 12)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Cancel"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlPayment
        '
        Me.pnlPayment.BackColor = System.Drawing.Color.Transparent
        Me.pnlPayment.Controls.Add(Me.GroupBox6)
        Me.pnlPayment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPayment.Location = New System.Drawing.Point(10, 56)
        Me.pnlPayment.Name = "pnlPayment"
        Me.pnlPayment.Padding = New System.Windows.Forms.Padding(3)
        Me.pnlPayment.Size = New System.Drawing.Size(653, 580)
        Me.pnlPayment.TabIndex = 2
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.GrBoxLedger)
        Me.GroupBox6.Controls.Add(Me.txtAmountPaid)
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.GroupBox5)
        Me.GroupBox6.Controls.Add(Me.GroupBox2)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox6.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(647, 574)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        '
        'GrBoxLedger
        '
        Me.GrBoxLedger.Controls.Add(Me.optPLedger)
        Me.GrBoxLedger.Controls.Add(Me.optSLedger)
        Me.GrBoxLedger.Enabled = False
        Me.GrBoxLedger.Location = New System.Drawing.Point(274, 6)
        Me.GrBoxLedger.Name = "GrBoxLedger"
        Me.GrBoxLedger.Size = New System.Drawing.Size(318, 39)
        Me.GrBoxLedger.TabIndex = 25
        Me.GrBoxLedger.TabStop = False
        Me.GrBoxLedger.Text = "Ledger "
        '
        'optPLedger
        '
        Me.optPLedger.AutoSize = True
        Me.optPLedger.Location = New System.Drawing.Point(168, 16)
        Me.optPLedger.Name = "optPLedger"
        Me.optPLedger.Size = New System.Drawing.Size(150, 17)
        Me.optPLedger.TabIndex = 53
        Me.optPLedger.Text = "Purchase Ledger Payment"
        Me.optPLedger.UseVisualStyleBackColor = True
        '
        'optSLedger
        '
        Me.optSLedger.AutoSize = True
        Me.optSLedger.Checked = True
        Me.optSLedger.Location = New System.Drawing.Point(24, 16)
        Me.optSLedger.Name = "optSLedger"
        Me.optSLedger.Size = New System.Drawing.Size(134, 17)
        Me.optSLedger.TabIndex = 54
        Me.optSLedger.TabStop = True
        Me.optSLedger.Text = "Sales  Ledger Payment"
        Me.optSLedger.UseVisualStyleBackColor = True
        '
        'txtAmountPaid
        '
        Me.txtAmountPaid.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtAmountPaid.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtAmountPaid.Location = New System.Drawing.Point(114, 13)
        Me.txtAmountPaid.Name = "txtAmountPaid"
        Me.txtAmountPaid.ReadOnly = True
        Me.txtAmountPaid.Size = New System.Drawing.Size(147, 21)
        Me.txtAmountPaid.TabIndex = 22
        Me.txtAmountPaid.TabStop = False
        Me.txtAmountPaid.Text = "0.0"
        Me.txtAmountPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Total Amount Paid:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.pnlMethods)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 42)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(30, 5, 5, 5)
        Me.GroupBox5.Size = New System.Drawing.Size(581, 62)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Payment Method"
        '
        'pnlMethods
        '
        Me.pnlMethods.Controls.Add(Me.btnVoucher)
        Me.pnlMethods.Controls.Add(Me.btnBACS)
        Me.pnlMethods.Controls.Add(Me.btnCreditCard)
        Me.pnlMethods.Controls.Add(Me.btnDebitCard)
        Me.pnlMethods.Controls.Add(Me.btnCheque)
        Me.pnlMethods.Controls.Add(Me.btnCash)
        Me.pnlMethods.Location = New System.Drawing.Point(0, 19)
        Me.pnlMethods.Name = "pnlMethods"
        Me.pnlMethods.Size = New System.Drawing.Size(580, 38)
        Me.pnlMethods.TabIndex = 23
        '
        'btnVoucher
        '
        Me.btnVoucher.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnVoucher.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnVoucher.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnVoucher.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnVoucher.Image = WinResourceFile.ss_sub_new_row_add
        Me.btnVoucher.Location = New System.Drawing.Point(389, 0)
        Me.btnVoucher.Name = "btnVoucher"
        Me.btnVoucher.Size = New System.Drawing.Size(90, 38)
        Me.btnVoucher.TabIndex = 34
        Me.btnVoucher.Text = "Voucher"
        Me.btnVoucher.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnVoucher.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnBACS
        '
        Me.btnBACS.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnBACS.BackgroundImage = CType(resources.GetObject("btnBACS.BackgroundImage"), System.Drawing.Image)
        Me.btnBACS.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnBACS.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnBACS.Image = WinResourceFile.btn_quote
        Me.btnBACS.Location = New System.Drawing.Point(292, 0)
        Me.btnBACS.Name = "btnBACS"
        Me.btnBACS.Size = New System.Drawing.Size(90, 38)
        Me.btnBACS.TabIndex = 4
        Me.btnBACS.Text = "BACS"
        Me.btnBACS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnBACS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCreditCard
        '
        Me.btnCreditCard.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnCreditCard.BackColor = System.Drawing.Color.Transparent
        Me.btnCreditCard.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnCreditCard.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCreditCard.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCreditCard.Image = CType(resources.GetObject("btnCreditCard.Image"), System.Drawing.Image)
        Me.btnCreditCard.Location = New System.Drawing.Point(195, 0)
        Me.btnCreditCard.Name = "btnCreditCard"
        Me.btnCreditCard.Size = New System.Drawing.Size(90, 38)
        Me.btnCreditCard.TabIndex = 33
        Me.btnCreditCard.Text = "Card"
        Me.btnCreditCard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCreditCard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCreditCard.UseVisualStyleBackColor = False
        '
        'btnDebitCard
        '
        Me.btnDebitCard.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnDebitCard.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnDebitCard.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDebitCard.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDebitCard.Image = CType(resources.GetObject("btnDebitCard.Image"), System.Drawing.Image)
        Me.btnDebitCard.Location = New System.Drawing.Point(485, 0)
        Me.btnDebitCard.Name = "btnDebitCard"
        Me.btnDebitCard.Size = New System.Drawing.Size(90, 38)
        Me.btnDebitCard.TabIndex = 31
        Me.btnDebitCard.Text = "Debit card"
        Me.btnDebitCard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDebitCard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDebitCard.Visible = False
        '
        'btnCheque
        '
        Me.btnCheque.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnCheque.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnCheque.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCheque.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCheque.Image = WinResourceFile.btn_shift_cheque
        Me.btnCheque.Location = New System.Drawing.Point(97, 0)
        Me.btnCheque.Name = "btnCheque"
        Me.btnCheque.Size = New System.Drawing.Size(90, 38)
        Me.btnCheque.TabIndex = 29
        Me.btnCheque.Text = "Cheque"
        Me.btnCheque.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCheque.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCash
        '
        Me.btnCash.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnCash.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnCash.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCash.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCash.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCash.Image = WinResourceFile.btn_shift_petty
        Me.btnCash.Location = New System.Drawing.Point(0, 0)
        Me.btnCash.Name = "btnCash"
        Me.btnCash.Size = New System.Drawing.Size(90, 38)
        Me.btnCash.TabIndex = 1
        Me.btnCash.Text = "Cash"
        Me.btnCash.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCash.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.PaymentCardWebBrowser)
        Me.GroupBox2.Controls.Add(Me.grCurrency)
        Me.GroupBox2.Controls.Add(Me.Panel5)
        Me.GroupBox2.Controls.Add(Me.dtpPaymentDate)
        Me.GroupBox2.Controls.Add(Me.txtReference)
        Me.GroupBox2.Controls.Add(Me.btnNew)
        Me.GroupBox2.Controls.Add(Me.lblComment)
        Me.GroupBox2.Controls.Add(Me.txtComment)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.GroupBox7)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 111)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(642, 457)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Payment Details"
        '
        'PaymentCardWebBrowser
        '
        Me.PaymentCardWebBrowser.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PaymentCardWebBrowser.Location = New System.Drawing.Point(0, 0)
        Me.PaymentCardWebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.PaymentCardWebBrowser.Name = "PaymentCardWebBrowser"
        Me.PaymentCardWebBrowser.Size = New System.Drawing.Size(641, 457)
        Me.PaymentCardWebBrowser.TabIndex = 295
        Me.PaymentCardWebBrowser.Visible = False
        '
        'grCurrency
        '
        Me.grCurrency.Controls.Add(Me.rdoCurrecyCustomer)
        Me.grCurrency.Controls.Add(Me.rdoCurrecyBase)
        Me.grCurrency.Controls.Add(Me.btnCurrencyEdit)
        Me.grCurrency.Controls.Add(Me.lblCurrencyMsg)
        Me.grCurrency.Location = New System.Drawing.Point(7, 257)
        Me.grCurrency.Name = "grCurrency"
        Me.grCurrency.Size = New System.Drawing.Size(370, 57)
        Me.grCurrency.TabIndex = 294
        Me.grCurrency.TabStop = False
        Me.grCurrency.Text = "Currency"
        Me.grCurrency.Visible = False
        '
        'rdoCurrecyCustomer
        '
        Me.rdoCurrecyCustomer.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_click
        Me.rdoCurrecyCustomer.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.rdoCurrecyCustomer.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.rdoCurrecyCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rdoCurrecyCustomer.Location = New System.Drawing.Point(69, 16)
        Me.rdoCurrecyCustomer.Name = "rdoCurrecyCustomer"
        Me.rdoCurrecyCustomer.Size = New System.Drawing.Size(56, 37)
        Me.rdoCurrecyCustomer.TabIndex = 9
        Me.rdoCurrecyCustomer.Text = "(£) GBP"
        Me.rdoCurrecyCustomer.UseVisualStyleBackColor = True
        '
        'rdoCurrecyBase
        '
        Me.rdoCurrecyBase.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_click
        Me.rdoCurrecyBase.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.rdoCurrecyBase.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.rdoCurrecyBase.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rdoCurrecyBase.Location = New System.Drawing.Point(8, 16)
        Me.rdoCurrecyBase.Name = "rdoCurrecyBase"
        Me.rdoCurrecyBase.Size = New System.Drawing.Size(56, 37)
        Me.rdoCurrecyBase.TabIndex = 8
        Me.rdoCurrecyBase.Text = "(£) GBP"
        Me.rdoCurrecyBase.UseVisualStyleBackColor = True
        '
        'btnCurrencyEdit
        '
        Me.btnCurrencyEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCurrencyEdit.BackgroundImage = CType(resources.GetObject("btnCurrencyEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnCurrencyEdit.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCurrencyEdit.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCurrencyEdit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCurrencyEdit.Image = WinResourceFile.ss_sub_edit
        Me.btnCurrencyEdit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCurrencyEdit.Location = New System.Drawing.Point(322, 14)
        Me.btnCurrencyEdit.Name = "btnCurrencyEdit"
        Me.btnCurrencyEdit.Size = New System.Drawing.Size(42, 37)
        Me.btnCurrencyEdit.TabIndex = 7
        Me.btnCurrencyEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'lblCurrencyMsg
        '
        Me.lblCurrencyMsg.Location = New System.Drawing.Point(142, 18)
        Me.lblCurrencyMsg.Name = "lblCurrencyMsg"
        Me.lblCurrencyMsg.Size = New System.Drawing.Size(183, 29)
        Me.lblCurrencyMsg.TabIndex = 6
        Me.lblCurrencyMsg.Text = "Excange rate: 1 EUR = 0.7537 GBP" & ChrW(13) & ChrW(10) & "(Effective Date: 22/jul/2009)"
        Me.lblCurrencyMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.btnDelete)
        Me.Panel5.Controls.Add(Me.btnOK)
        Me.Panel5.Controls.Add(Me.dgvPayment)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(3, 320)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(636, 134)
        Me.Panel5.TabIndex = 27
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.BackgroundImage = CType(resources.GetObject("btnDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnDelete.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDelete.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDelete.Image = WinResourceFile.delete_Rounrd_24x24
        Me.btnDelete.Location = New System.Drawing.Point(543, 49)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(90, 38)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "Remove Payment"
        Me.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Image = WinResourceFile.add_24x24_
        Me.btnOK.Location = New System.Drawing.Point(543, 5)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "Add Payment"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'dgvPayment
        '
        Me.dgvPayment.AllowUserToResizeRows = False
        Me.dgvPayment.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPayment.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPayment.Location = New System.Drawing.Point(1, 5)
        Me.dgvPayment.Name = "dgvPayment"
        Me.dgvPayment.Size = New System.Drawing.Size(536, 126)
        Me.dgvPayment.TabIndex = 3
        '
        'dtpPaymentDate
        '
        Me.dtpPaymentDate.CustomFormat = "dd-MMM-yyyy hh:mm tt"
        Me.dtpPaymentDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPaymentDate.Location = New System.Drawing.Point(428, 18)
        Me.dtpPaymentDate.Name = "dtpPaymentDate"
        Me.dtpPaymentDate.Size = New System.Drawing.Size(162, 21)
        Me.dtpPaymentDate.TabIndex = 0
        '
        'txtReference
        '
        Me.txtReference.Location = New System.Drawing.Point(101, 19)
        Me.txtReference.Name = "txtReference"
        Me.txtReference.ReadOnly = True
        Me.txtReference.Size = New System.Drawing.Size(159, 21)
        Me.txtReference.TabIndex = 26
        Me.txtReference.TabStop = False
        '
        'btnNew
        '
        Me.btnNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNew.Location = New System.Drawing.Point(251, 521)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(77, 38)
        Me.btnNew.TabIndex = 24
        Me.btnNew.Text = "New"
        Me.btnNew.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNew.Visible = False
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Location = New System.Drawing.Point(19, 224)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(56, 13)
        Me.lblComment.TabIndex = 20
        Me.lblComment.Text = "Comment:"
        Me.lblComment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(96, 217)
        Me.txtComment.MaxLength = 250
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(527, 32)
        Me.txtComment.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Reference:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(316, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Payment Date:"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.pnlVoucher)
        Me.GroupBox7.Controls.Add(Me.lblSecurityCodeStar)
        Me.GroupBox7.Controls.Add(Me.lblExpiryDateStar)
        Me.GroupBox7.Controls.Add(Me.dtpStartDate)
        Me.GroupBox7.Controls.Add(Me.dtpExpiryDate)
        Me.GroupBox7.Controls.Add(Me.txtSecurityCode)
        Me.GroupBox7.Controls.Add(Me.lblSecurityCode)
        Me.GroupBox7.Controls.Add(Me.chkUseManualAuthentication)
        Me.GroupBox7.Controls.Add(Me.txtSagePayKey)
        Me.GroupBox7.Controls.Add(Me.lblSagePayKey)
        Me.GroupBox7.Controls.Add(Me.txtCalritroUniqueKey)
        Me.GroupBox7.Controls.Add(Me.lblCalritroKey)
        Me.GroupBox7.Controls.Add(Me.txtSecurityKey)
        Me.GroupBox7.Controls.Add(Me.lblSecurityKey)
        Me.GroupBox7.Controls.Add(Me.lblBBMStar)
        Me.GroupBox7.Controls.Add(Me.lblAccountStar)
        Me.GroupBox7.Controls.Add(Me.lblBBMCode)
        Me.GroupBox7.Controls.Add(Me.txtBBMCode)
        Me.GroupBox7.Controls.Add(Me.lblAccountCode)
        Me.GroupBox7.Controls.Add(Me.txtAccCode)
        Me.GroupBox7.Controls.Add(Me.lblCheque)
        Me.GroupBox7.Controls.Add(Me.Label3)
        Me.GroupBox7.Controls.Add(Me.txtCashAmount)
        Me.GroupBox7.Controls.Add(Me.cmbCardType)
        Me.GroupBox7.Controls.Add(Me.lblExpiry)
        Me.GroupBox7.Controls.Add(Me.txtAuthCode)
        Me.GroupBox7.Controls.Add(Me.lblAuthCode)
        Me.GroupBox7.Controls.Add(Me.lblName)
        Me.GroupBox7.Controls.Add(Me.txtHoldersName)
        Me.GroupBox7.Controls.Add(Me.lblCardType)
        Me.GroupBox7.Controls.Add(Me.lblIssuedDate)
        Me.GroupBox7.Controls.Add(Me.txtIssueNumber)
        Me.GroupBox7.Controls.Add(Me.lblIssueNo)
        Me.GroupBox7.Controls.Add(Me.lblChequeNo)
        Me.GroupBox7.Controls.Add(Me.txtChequeNumber)
        Me.GroupBox7.Controls.Add(Me.lblAmount)
        Me.GroupBox7.Location = New System.Drawing.Point(4, 42)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(635, 169)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        '
        'pnlVoucher
        '
        Me.pnlVoucher.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlVoucher.Controls.Add(Me.txtVoucherExpiryDate)
        Me.pnlVoucher.Controls.Add(Me.txtVoucherCustomer)
        Me.pnlVoucher.Controls.Add(Me.lblVoucherCustomer)
        Me.pnlVoucher.Controls.Add(Me.chkAutoRefund)
        Me.pnlVoucher.Controls.Add(Me.lblVoucherExpiryDate)
        Me.pnlVoucher.Controls.Add(Me.dtpVoucherExpiryDate)
        Me.pnlVoucher.Controls.Add(Me.lblVoucherRefMand)
        Me.pnlVoucher.Controls.Add(Me.lblAmountMand)
        Me.pnlVoucher.Controls.Add(Me.txtVoucherReference)
        Me.pnlVoucher.Controls.Add(Me.lblVoucherReference)
        Me.pnlVoucher.Controls.Add(Me.TextBox2)
        Me.pnlVoucher.Controls.Add(Me.Label10)
        Me.pnlVoucher.Controls.Add(Me.txtVoucherAmount)
        Me.pnlVoucher.Controls.Add(Me.lblVoucherAmount)
        Me.pnlVoucher.Enabled = False
        Me.pnlVoucher.Location = New System.Drawing.Point(-1, 10)
        Me.pnlVoucher.Name = "pnlVoucher"
        Me.pnlVoucher.Size = New System.Drawing.Size(636, 159)
        Me.pnlVoucher.TabIndex = 46
        Me.pnlVoucher.Visible = False
        '
        'txtVoucherExpiryDate
        '
        Me.txtVoucherExpiryDate.Enabled = False
        Me.txtVoucherExpiryDate.Location = New System.Drawing.Point(381, 15)
        Me.txtVoucherExpiryDate.Name = "txtVoucherExpiryDate"
        Me.txtVoucherExpiryDate.Size = New System.Drawing.Size(162, 21)
        Me.txtVoucherExpiryDate.TabIndex = 346
        '
        'txtVoucherCustomer
        '
        Me.txtVoucherCustomer.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtVoucherCustomer.Location = New System.Drawing.Point(106, 75)
        Me.txtVoucherCustomer.Name = "txtVoucherCustomer"
        Me.txtVoucherCustomer.ReadOnly = True
        Me.txtVoucherCustomer.Size = New System.Drawing.Size(437, 21)
        Me.txtVoucherCustomer.TabIndex = 17
        '
        'lblVoucherCustomer
        '
        Me.lblVoucherCustomer.AutoSize = True
        Me.lblVoucherCustomer.BackColor = My.MySettings.Default.PanelBackColor
        Me.lblVoucherCustomer.Location = New System.Drawing.Point(7, 78)
        Me.lblVoucherCustomer.Name = "lblVoucherCustomer"
        Me.lblVoucherCustomer.Size = New System.Drawing.Size(53, 13)
        Me.lblVoucherCustomer.TabIndex = 16
        Me.lblVoucherCustomer.Text = "Customer"
        '
        'chkAutoRefund
        '
        Me.chkAutoRefund.AutoSize = True
        Me.chkAutoRefund.Enabled = False
        Me.chkAutoRefund.Location = New System.Drawing.Point(300, 48)
        Me.chkAutoRefund.Name = "chkAutoRefund"
        Me.chkAutoRefund.Size = New System.Drawing.Size(143, 17)
        Me.chkAutoRefund.TabIndex = 23
        Me.chkAutoRefund.Text = "Auto refund the balance"
        Me.chkAutoRefund.UseVisualStyleBackColor = True
        '
        'lblVoucherExpiryDate
        '
        Me.lblVoucherExpiryDate.AutoSize = True
        Me.lblVoucherExpiryDate.BackColor = My.MySettings.Default.PanelBackColor
        Me.lblVoucherExpiryDate.Location = New System.Drawing.Point(297, 19)
        Me.lblVoucherExpiryDate.Name = "lblVoucherExpiryDate"
        Me.lblVoucherExpiryDate.Size = New System.Drawing.Size(63, 13)
        Me.lblVoucherExpiryDate.TabIndex = 13
        Me.lblVoucherExpiryDate.Text = "Expiry Date"
        '
        'dtpVoucherExpiryDate
        '
        Me.dtpVoucherExpiryDate.CustomFormat = "dd-MMM-yyyy hh:mm tt"
        Me.dtpVoucherExpiryDate.Enabled = False
        Me.dtpVoucherExpiryDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpVoucherExpiryDate.Location = New System.Drawing.Point(381, 15)
        Me.dtpVoucherExpiryDate.Name = "dtpVoucherExpiryDate"
        Me.dtpVoucherExpiryDate.Size = New System.Drawing.Size(162, 21)
        Me.dtpVoucherExpiryDate.TabIndex = 14
        '
        'lblVoucherRefMand
        '
        Me.lblVoucherRefMand.AutoSize = True
        Me.lblVoucherRefMand.ForeColor = System.Drawing.Color.Red
        Me.lblVoucherRefMand.Location = New System.Drawing.Point(260, 49)
        Me.lblVoucherRefMand.Name = "lblVoucherRefMand"
        Me.lblVoucherRefMand.Size = New System.Drawing.Size(13, 13)
        Me.lblVoucherRefMand.TabIndex = 12
        Me.lblVoucherRefMand.Text = "*"
        '
        'lblAmountMand
        '
        Me.lblAmountMand.AutoSize = True
        Me.lblAmountMand.ForeColor = System.Drawing.Color.Red
        Me.lblAmountMand.Location = New System.Drawing.Point(260, 18)
        Me.lblAmountMand.Name = "lblAmountMand"
        Me.lblAmountMand.Size = New System.Drawing.Size(13, 13)
        Me.lblAmountMand.TabIndex = 11
        Me.lblAmountMand.Text = "*"
        '
        'txtVoucherReference
        '
        Me.txtVoucherReference.Location = New System.Drawing.Point(107, 45)
        Me.txtVoucherReference.Name = "txtVoucherReference"
        Me.txtVoucherReference.Size = New System.Drawing.Size(147, 21)
        Me.txtVoucherReference.TabIndex = 22
        '
        'lblVoucherReference
        '
        Me.lblVoucherReference.AutoSize = True
        Me.lblVoucherReference.Location = New System.Drawing.Point(8, 48)
        Me.lblVoucherReference.Name = "lblVoucherReference"
        Me.lblVoucherReference.Size = New System.Drawing.Size(99, 13)
        Me.lblVoucherReference.TabIndex = 7
        Me.lblVoucherReference.Text = "Voucher Reference"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(106, 45)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(147, 21)
        Me.TextBox2.TabIndex = 10
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 48)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(83, 13)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Cheque number"
        '
        'txtVoucherAmount
        '
        Me.txtVoucherAmount.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtVoucherAmount.Enabled = False
        Me.txtVoucherAmount.Location = New System.Drawing.Point(106, 15)
        Me.txtVoucherAmount.Name = "txtVoucherAmount"
        Me.txtVoucherAmount.Size = New System.Drawing.Size(147, 21)
        Me.txtVoucherAmount.TabIndex = 345
        Me.txtVoucherAmount.Text = "0.0"
        Me.txtVoucherAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVoucherAmount
        '
        Me.lblVoucherAmount.AutoSize = True
        Me.lblVoucherAmount.Location = New System.Drawing.Point(8, 16)
        Me.lblVoucherAmount.Name = "lblVoucherAmount"
        Me.lblVoucherAmount.Size = New System.Drawing.Size(44, 13)
        Me.lblVoucherAmount.TabIndex = 3
        Me.lblVoucherAmount.Text = "Amount"
        '
        'lblSecurityCodeStar
        '
        Me.lblSecurityCodeStar.AutoSize = True
        Me.lblSecurityCodeStar.ForeColor = System.Drawing.Color.Red
        Me.lblSecurityCodeStar.Location = New System.Drawing.Point(491, 96)
        Me.lblSecurityCodeStar.Name = "lblSecurityCodeStar"
        Me.lblSecurityCodeStar.Size = New System.Drawing.Size(13, 13)
        Me.lblSecurityCodeStar.TabIndex = 45
        Me.lblSecurityCodeStar.Text = "*"
        Me.lblSecurityCodeStar.Visible = False
        '
        'lblExpiryDateStar
        '
        Me.lblExpiryDateStar.AutoSize = True
        Me.lblExpiryDateStar.ForeColor = System.Drawing.Color.Red
        Me.lblExpiryDateStar.Location = New System.Drawing.Point(544, 69)
        Me.lblExpiryDateStar.Name = "lblExpiryDateStar"
        Me.lblExpiryDateStar.Size = New System.Drawing.Size(13, 13)
        Me.lblExpiryDateStar.TabIndex = 44
        Me.lblExpiryDateStar.Text = "*"
        Me.lblExpiryDateStar.Visible = False
        '
        'dtpStartDate
        '
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartDate.Location = New System.Drawing.Point(92, 65)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(126, 21)
        Me.dtpStartDate.TabIndex = 43
        '
        'dtpExpiryDate
        '
        Me.dtpExpiryDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpExpiryDate.Location = New System.Drawing.Point(418, 65)
        Me.dtpExpiryDate.Name = "dtpExpiryDate"
        Me.dtpExpiryDate.Size = New System.Drawing.Size(124, 21)
        Me.dtpExpiryDate.TabIndex = 42
        '
        'txtSecurityCode
        '
        Me.txtSecurityCode.Location = New System.Drawing.Point(418, 91)
        Me.txtSecurityCode.MaxLength = 4
        Me.txtSecurityCode.Name = "txtSecurityCode"
        Me.txtSecurityCode.Size = New System.Drawing.Size(71, 21)
        Me.txtSecurityCode.TabIndex = 41
        '
        'lblSecurityCode
        '
        Me.lblSecurityCode.AutoSize = True
        Me.lblSecurityCode.Location = New System.Drawing.Point(307, 96)
        Me.lblSecurityCode.Name = "lblSecurityCode"
        Me.lblSecurityCode.Size = New System.Drawing.Size(78, 13)
        Me.lblSecurityCode.TabIndex = 40
        Me.lblSecurityCode.Text = "Security Code:"
        '
        'chkUseManualAuthentication
        '
        Me.chkUseManualAuthentication.AutoSize = True
        Me.chkUseManualAuthentication.Location = New System.Drawing.Point(11, 118)
        Me.chkUseManualAuthentication.Name = "chkUseManualAuthentication"
        Me.chkUseManualAuthentication.Size = New System.Drawing.Size(154, 17)
        Me.chkUseManualAuthentication.TabIndex = 39
        Me.chkUseManualAuthentication.Text = "Use Manual Authentication"
        Me.chkUseManualAuthentication.UseVisualStyleBackColor = True
        '
        'txtSagePayKey
        '
        Me.txtSagePayKey.Location = New System.Drawing.Point(92, 162)
        Me.txtSagePayKey.MaxLength = 50
        Me.txtSagePayKey.Name = "txtSagePayKey"
        Me.txtSagePayKey.Size = New System.Drawing.Size(200, 21)
        Me.txtSagePayKey.TabIndex = 37
        '
        'lblSagePayKey
        '
        Me.lblSagePayKey.AutoSize = True
        Me.lblSagePayKey.Location = New System.Drawing.Point(15, 168)
        Me.lblSagePayKey.Name = "lblSagePayKey"
        Me.lblSagePayKey.Size = New System.Drawing.Size(74, 13)
        Me.lblSagePayKey.TabIndex = 38
        Me.lblSagePayKey.Text = "SagePay Key:"
        Me.lblSagePayKey.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCalritroUniqueKey
        '
        Me.txtCalritroUniqueKey.Location = New System.Drawing.Point(419, 165)
        Me.txtCalritroUniqueKey.MaxLength = 50
        Me.txtCalritroUniqueKey.Name = "txtCalritroUniqueKey"
        Me.txtCalritroUniqueKey.Size = New System.Drawing.Size(200, 21)
        Me.txtCalritroUniqueKey.TabIndex = 34
        '
        'lblCalritroKey
        '
        Me.lblCalritroKey.AutoSize = True
        Me.lblCalritroKey.Location = New System.Drawing.Point(307, 168)
        Me.lblCalritroKey.Name = "lblCalritroKey"
        Me.lblCalritroKey.Size = New System.Drawing.Size(107, 13)
        Me.lblCalritroKey.TabIndex = 36
        Me.lblCalritroKey.Text = "Calritro Unique Key:"
        '
        'txtSecurityKey
        '
        Me.txtSecurityKey.Location = New System.Drawing.Point(92, 138)
        Me.txtSecurityKey.MaxLength = 50
        Me.txtSecurityKey.Name = "txtSecurityKey"
        Me.txtSecurityKey.Size = New System.Drawing.Size(200, 21)
        Me.txtSecurityKey.TabIndex = 33
        '
        'lblSecurityKey
        '
        Me.lblSecurityKey.AutoSize = True
        Me.lblSecurityKey.Location = New System.Drawing.Point(15, 144)
        Me.lblSecurityKey.Name = "lblSecurityKey"
        Me.lblSecurityKey.Size = New System.Drawing.Size(71, 13)
        Me.lblSecurityKey.TabIndex = 35
        Me.lblSecurityKey.Text = "Security Key:"
        Me.lblSecurityKey.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBBMStar
        '
        Me.lblBBMStar.AutoSize = True
        Me.lblBBMStar.ForeColor = System.Drawing.Color.Red
        Me.lblBBMStar.Location = New System.Drawing.Point(619, 41)
        Me.lblBBMStar.Name = "lblBBMStar"
        Me.lblBBMStar.Size = New System.Drawing.Size(13, 13)
        Me.lblBBMStar.TabIndex = 32
        Me.lblBBMStar.Text = "*"
        Me.lblBBMStar.Visible = False
        '
        'lblAccountStar
        '
        Me.lblAccountStar.AutoSize = True
        Me.lblAccountStar.ForeColor = System.Drawing.Color.Red
        Me.lblAccountStar.Location = New System.Drawing.Point(619, 17)
        Me.lblAccountStar.Name = "lblAccountStar"
        Me.lblAccountStar.Size = New System.Drawing.Size(13, 13)
        Me.lblAccountStar.TabIndex = 31
        Me.lblAccountStar.Text = "*"
        Me.lblAccountStar.Visible = False
        '
        'lblBBMCode
        '
        Me.lblBBMCode.AutoSize = True
        Me.lblBBMCode.Location = New System.Drawing.Point(307, 42)
        Me.lblBBMCode.Name = "lblBBMCode"
        Me.lblBBMCode.Size = New System.Drawing.Size(59, 13)
        Me.lblBBMCode.TabIndex = 30
        Me.lblBBMCode.Text = "BBM Code:"
        Me.lblBBMCode.Visible = False
        '
        'txtBBMCode
        '
        Me.txtBBMCode.Location = New System.Drawing.Point(418, 39)
        Me.txtBBMCode.MaxLength = 100
        Me.txtBBMCode.Name = "txtBBMCode"
        Me.txtBBMCode.Size = New System.Drawing.Size(200, 21)
        Me.txtBBMCode.TabIndex = 29
        Me.txtBBMCode.Visible = False
        '
        'lblAccountCode
        '
        Me.lblAccountCode.AutoSize = True
        Me.lblAccountCode.Location = New System.Drawing.Point(307, 17)
        Me.lblAccountCode.Name = "lblAccountCode"
        Me.lblAccountCode.Size = New System.Drawing.Size(78, 13)
        Me.lblAccountCode.TabIndex = 28
        Me.lblAccountCode.Text = "Account Code:"
        Me.lblAccountCode.Visible = False
        '
        'txtAccCode
        '
        Me.txtAccCode.Location = New System.Drawing.Point(419, 13)
        Me.txtAccCode.MaxLength = 100
        Me.txtAccCode.Name = "txtAccCode"
        Me.txtAccCode.Size = New System.Drawing.Size(200, 21)
        Me.txtAccCode.TabIndex = 27
        Me.txtAccCode.Visible = False
        '
        'lblCheque
        '
        Me.lblCheque.AutoSize = True
        Me.lblCheque.ForeColor = System.Drawing.Color.Red
        Me.lblCheque.Location = New System.Drawing.Point(279, 39)
        Me.lblCheque.Name = "lblCheque"
        Me.lblCheque.Size = New System.Drawing.Size(13, 13)
        Me.lblCheque.TabIndex = 26
        Me.lblCheque.Text = "*"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(279, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(13, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "*"
        '
        'txtCashAmount
        '
        Me.txtCashAmount.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCashAmount.Location = New System.Drawing.Point(92, 13)
        Me.txtCashAmount.MaxLength = 10
        Me.txtCashAmount.Name = "txtCashAmount"
        Me.txtCashAmount.Size = New System.Drawing.Size(186, 21)
        Me.txtCashAmount.TabIndex = 0
        Me.txtCashAmount.Text = "0.0"
        Me.txtCashAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbCardType
        '
        Me.cmbCardType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCardType.FormattingEnabled = True
        Me.cmbCardType.Location = New System.Drawing.Point(419, 39)
        Me.cmbCardType.Name = "cmbCardType"
        Me.cmbCardType.Size = New System.Drawing.Size(200, 21)
        Me.cmbCardType.TabIndex = 3
        '
        'lblExpiry
        '
        Me.lblExpiry.AutoSize = True
        Me.lblExpiry.Location = New System.Drawing.Point(307, 69)
        Me.lblExpiry.Name = "lblExpiry"
        Me.lblExpiry.Size = New System.Drawing.Size(67, 13)
        Me.lblExpiry.TabIndex = 20
        Me.lblExpiry.Text = "Expiry Date:"
        '
        'txtAuthCode
        '
        Me.txtAuthCode.Location = New System.Drawing.Point(418, 138)
        Me.txtAuthCode.MaxLength = 50
        Me.txtAuthCode.Name = "txtAuthCode"
        Me.txtAuthCode.Size = New System.Drawing.Size(200, 21)
        Me.txtAuthCode.TabIndex = 7
        '
        'lblAuthCode
        '
        Me.lblAuthCode.AutoSize = True
        Me.lblAuthCode.Location = New System.Drawing.Point(307, 141)
        Me.lblAuthCode.Name = "lblAuthCode"
        Me.lblAuthCode.Size = New System.Drawing.Size(109, 13)
        Me.lblAuthCode.TabIndex = 18
        Me.lblAuthCode.Text = "Authentication Code:"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(307, 16)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(38, 13)
        Me.lblName.TabIndex = 16
        Me.lblName.Text = "Name:"
        '
        'txtHoldersName
        '
        Me.txtHoldersName.Location = New System.Drawing.Point(419, 13)
        Me.txtHoldersName.MaxLength = 100
        Me.txtHoldersName.Name = "txtHoldersName"
        Me.txtHoldersName.Size = New System.Drawing.Size(200, 21)
        Me.txtHoldersName.TabIndex = 1
        '
        'lblCardType
        '
        Me.lblCardType.AutoSize = True
        Me.lblCardType.Location = New System.Drawing.Point(307, 42)
        Me.lblCardType.Name = "lblCardType"
        Me.lblCardType.Size = New System.Drawing.Size(61, 13)
        Me.lblCardType.TabIndex = 14
        Me.lblCardType.Text = "Card Type:"
        '
        'lblIssuedDate
        '
        Me.lblIssuedDate.AutoSize = True
        Me.lblIssuedDate.Location = New System.Drawing.Point(15, 68)
        Me.lblIssuedDate.Name = "lblIssuedDate"
        Me.lblIssuedDate.Size = New System.Drawing.Size(69, 13)
        Me.lblIssuedDate.TabIndex = 12
        Me.lblIssuedDate.Text = "Issued Date:"
        Me.lblIssuedDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIssueNumber
        '
        Me.txtIssueNumber.Location = New System.Drawing.Point(92, 91)
        Me.txtIssueNumber.MaxLength = 50
        Me.txtIssueNumber.Name = "txtIssueNumber"
        Me.txtIssueNumber.Size = New System.Drawing.Size(200, 21)
        Me.txtIssueNumber.TabIndex = 6
        '
        'lblIssueNo
        '
        Me.lblIssueNo.AutoSize = True
        Me.lblIssueNo.Location = New System.Drawing.Point(15, 96)
        Me.lblIssueNo.Name = "lblIssueNo"
        Me.lblIssueNo.Size = New System.Drawing.Size(53, 13)
        Me.lblIssueNo.TabIndex = 10
        Me.lblIssueNo.Text = "Issue No:"
        Me.lblIssueNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblChequeNo
        '
        Me.lblChequeNo.AutoSize = True
        Me.lblChequeNo.Location = New System.Drawing.Point(15, 42)
        Me.lblChequeNo.Name = "lblChequeNo"
        Me.lblChequeNo.Size = New System.Drawing.Size(64, 13)
        Me.lblChequeNo.TabIndex = 8
        Me.lblChequeNo.Text = "Cheque No:"
        Me.lblChequeNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtChequeNumber
        '
        Me.txtChequeNumber.Location = New System.Drawing.Point(92, 39)
        Me.txtChequeNumber.MaxLength = 25
        Me.txtChequeNumber.Name = "txtChequeNumber"
        Me.txtChequeNumber.Size = New System.Drawing.Size(186, 21)
        Me.txtChequeNumber.TabIndex = 2
        '
        'lblAmount
        '
        Me.lblAmount.AutoSize = True
        Me.lblAmount.Location = New System.Drawing.Point(15, 15)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(48, 13)
        Me.lblAmount.TabIndex = 5
        Me.lblAmount.Text = "Amount:"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'onlinePaymentTimer
        '
        Me.onlinePaymentTimer.Interval = 1000
        '
        'frmCustomerPayment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(673, 699)
        Me.Controls.Add(Me.pnlPayment)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.gbInvoice)
        Me.MinimumSize = New System.Drawing.Size(681, 694)
        Me.Name = "frmCustomerPayment"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.gbInvoice.ResumeLayout(False)
        Me.gbInvoice.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.pnlPayment.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GrBoxLedger.ResumeLayout(False)
        Me.GrBoxLedger.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.pnlMethods.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grCurrency.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.dgvPayment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.pnlVoucher.ResumeLayout(False)
        Me.pnlVoucher.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
