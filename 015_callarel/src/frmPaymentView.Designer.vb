Partial Class frmPaymentView
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPaymentView))
        Me.lblTotalAmount = New System.Windows.Forms.Label()
        Me.gbInvoice = New System.Windows.Forms.GroupBox()
        Me.txtAmountPending = New callarel.CurrencyTextBox()
        Me.txtTotalAmount = New callarel.CurrencyTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlPayment = New System.Windows.Forms.Panel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.txtLedger = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPaymentMethod = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtAmountPaid = New callarel.CurrencyTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grCurrency = New System.Windows.Forms.GroupBox()
        Me.rdoCurrecyCustomer = New System.Windows.Forms.RadioButton()
        Me.rdoCurrecyBase = New System.Windows.Forms.RadioButton()
        Me.btnCurrencyEdit = New System.Windows.Forms.Button()
        Me.lblCurrencyMsg = New System.Windows.Forms.Label()
        Me.dtpPaymentDate = New System.Windows.Forms.DateTimePicker()
        Me.txtReference = New System.Windows.Forms.TextBox()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.btnViewFullRef = New System.Windows.Forms.Button()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpExpiryDate = New System.Windows.Forms.DateTimePicker()
        Me.txtSecurityCode = New System.Windows.Forms.TextBox()
        Me.lblSecurityCode = New System.Windows.Forms.Label()
        Me.chkUseManualAuthentication = New System.Windows.Forms.CheckBox()
        Me.txtSagePayKey = New System.Windows.Forms.TextBox()
        Me.lblSagePayKey = New System.Windows.Forms.Label()
        Me.txtSalestarUniqueKey = New System.Windows.Forms.TextBox()
        Me.lblSalestarKey = New System.Windows.Forms.Label()
        Me.txtSecurityKey = New System.Windows.Forms.TextBox()
        Me.lblSecurityKey = New System.Windows.Forms.Label()
        Me.lblBBMCode = New System.Windows.Forms.Label()
        Me.lblAccountCode = New System.Windows.Forms.Label()
        Me.txtAccCode = New System.Windows.Forms.TextBox()
        Me.txtCashAmount = New callarel.CurrencyTextBox()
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
        Me.txtBBMCode = New System.Windows.Forms.TextBox()
        Me.txtCardType = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New Calritro.View.Common.ToolTip()
        Me.txtBatchRef = New System.Windows.Forms.TextBox()
        Me.lblBatchRef = New System.Windows.Forms.Label()
        Me.gbInvoice.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlPayment.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grCurrency.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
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
        Me.gbInvoice.Size = New System.Drawing.Size(654, 46)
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
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(10, 473)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(654, 53)
        Me.Panel1.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(1, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(652, 1)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_cancel
        Me.btnClose.Location = New System.Drawing.Point(559, 12)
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
        Me.pnlPayment.Size = New System.Drawing.Size(654, 417)
        Me.pnlPayment.TabIndex = 2
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.txtLedger)
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.txtPaymentMethod)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Controls.Add(Me.txtAmountPaid)
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.GroupBox2)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox6.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(648, 411)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        '
        'txtLedger
        '
        Me.txtLedger.Location = New System.Drawing.Point(425, 29)
        Me.txtLedger.Name = "txtLedger"
        Me.txtLedger.ReadOnly = True
        Me.txtLedger.Size = New System.Drawing.Size(186, 21)
        Me.txtLedger.TabIndex = 30
        Me.txtLedger.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(317, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 13)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "Ledger:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPaymentMethod
        '
        Me.txtPaymentMethod.Location = New System.Drawing.Point(100, 30)
        Me.txtPaymentMethod.Name = "txtPaymentMethod"
        Me.txtPaymentMethod.ReadOnly = True
        Me.txtPaymentMethod.Size = New System.Drawing.Size(186, 21)
        Me.txtPaymentMethod.TabIndex = 28
        Me.txtPaymentMethod.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 33)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 13)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Payment Method:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.txtAmountPaid.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Total Amount Paid:"
        Me.Label1.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtBatchRef)
        Me.GroupBox2.Controls.Add(Me.lblBatchRef)
        Me.GroupBox2.Controls.Add(Me.grCurrency)
        Me.GroupBox2.Controls.Add(Me.dtpPaymentDate)
        Me.GroupBox2.Controls.Add(Me.txtReference)
        Me.GroupBox2.Controls.Add(Me.btnNew)
        Me.GroupBox2.Controls.Add(Me.lblComment)
        Me.GroupBox2.Controls.Add(Me.txtComment)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.GroupBox7)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 57)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(643, 354)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Payment Details"
        '
        'grCurrency
        '
        Me.grCurrency.Controls.Add(Me.rdoCurrecyCustomer)
        Me.grCurrency.Controls.Add(Me.rdoCurrecyBase)
        Me.grCurrency.Controls.Add(Me.btnCurrencyEdit)
        Me.grCurrency.Controls.Add(Me.lblCurrencyMsg)
        Me.grCurrency.Location = New System.Drawing.Point(7, 281)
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
        Me.lblCurrencyMsg.Text = "Excange rate: 1 EUR = 0.7537 GBP" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Effective Date: 22/jul/2009)"
        Me.lblCurrencyMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtpPaymentDate
        '
        Me.dtpPaymentDate.CustomFormat = "dd-MMM-yyyy hh:mm tt"
        Me.dtpPaymentDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPaymentDate.Location = New System.Drawing.Point(423, 18)
        Me.dtpPaymentDate.Name = "dtpPaymentDate"
        Me.dtpPaymentDate.Size = New System.Drawing.Size(186, 21)
        Me.dtpPaymentDate.TabIndex = 0
        '
        'txtReference
        '
        Me.txtReference.Location = New System.Drawing.Point(111, 19)
        Me.txtReference.Name = "txtReference"
        Me.txtReference.ReadOnly = True
        Me.txtReference.Size = New System.Drawing.Size(172, 21)
        Me.txtReference.TabIndex = 26
        Me.txtReference.TabStop = False
        '
        'btnNew
        '
        Me.btnNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNew.Location = New System.Drawing.Point(252, 521)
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
        Me.lblComment.Location = New System.Drawing.Point(19, 253)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(56, 13)
        Me.lblComment.TabIndex = 20
        Me.lblComment.Text = "Comment:"
        Me.lblComment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(96, 246)
        Me.txtComment.MaxLength = 250
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(513, 32)
        Me.txtComment.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Reference:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(312, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Payment Date:"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.btnViewFullRef)
        Me.GroupBox7.Controls.Add(Me.dtpStartDate)
        Me.GroupBox7.Controls.Add(Me.dtpExpiryDate)
        Me.GroupBox7.Controls.Add(Me.txtSecurityCode)
        Me.GroupBox7.Controls.Add(Me.lblSecurityCode)
        Me.GroupBox7.Controls.Add(Me.chkUseManualAuthentication)
        Me.GroupBox7.Controls.Add(Me.txtSagePayKey)
        Me.GroupBox7.Controls.Add(Me.lblSagePayKey)
        Me.GroupBox7.Controls.Add(Me.txtSalestarUniqueKey)
        Me.GroupBox7.Controls.Add(Me.lblSalestarKey)
        Me.GroupBox7.Controls.Add(Me.txtSecurityKey)
        Me.GroupBox7.Controls.Add(Me.lblSecurityKey)
        Me.GroupBox7.Controls.Add(Me.lblBBMCode)
        Me.GroupBox7.Controls.Add(Me.lblAccountCode)
        Me.GroupBox7.Controls.Add(Me.txtAccCode)
        Me.GroupBox7.Controls.Add(Me.txtCashAmount)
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
        Me.GroupBox7.Controls.Add(Me.txtBBMCode)
        Me.GroupBox7.Controls.Add(Me.txtCardType)
        Me.GroupBox7.Location = New System.Drawing.Point(4, 69)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(635, 169)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        '
        'btnViewFullRef
        '
        Me.btnViewFullRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewFullRef.BackColor = System.Drawing.Color.Transparent
        Me.btnViewFullRef.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnViewFullRef.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnViewFullRef.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnViewFullRef.Image = CType(resources.GetObject("btnViewFullRef.Image"), System.Drawing.Image)
        Me.btnViewFullRef.Location = New System.Drawing.Point(279, 36)
        Me.btnViewFullRef.Name = "btnViewFullRef"
        Me.btnViewFullRef.Size = New System.Drawing.Size(26, 25)
        Me.btnViewFullRef.TabIndex = 197
        Me.btnViewFullRef.Tag = ""
        Me.btnViewFullRef.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnViewFullRef, "Display Whole Card Number")
        Me.btnViewFullRef.UseVisualStyleBackColor = False
        '
        'dtpStartDate
        '
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartDate.Location = New System.Drawing.Point(92, 65)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(186, 21)
        Me.dtpStartDate.TabIndex = 43
        '
        'dtpExpiryDate
        '
        Me.dtpExpiryDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpExpiryDate.Location = New System.Drawing.Point(418, 65)
        Me.dtpExpiryDate.Name = "dtpExpiryDate"
        Me.dtpExpiryDate.Size = New System.Drawing.Size(186, 21)
        Me.dtpExpiryDate.TabIndex = 42
        '
        'txtSecurityCode
        '
        Me.txtSecurityCode.Location = New System.Drawing.Point(418, 91)
        Me.txtSecurityCode.MaxLength = 4
        Me.txtSecurityCode.Name = "txtSecurityCode"
        Me.txtSecurityCode.Size = New System.Drawing.Size(186, 21)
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
        Me.txtSagePayKey.Size = New System.Drawing.Size(186, 21)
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
        'txtSalestarUniqueKey
        '
        Me.txtSalestarUniqueKey.Location = New System.Drawing.Point(419, 165)
        Me.txtSalestarUniqueKey.MaxLength = 50
        Me.txtSalestarUniqueKey.Name = "txtSalestarUniqueKey"
        Me.txtSalestarUniqueKey.Size = New System.Drawing.Size(200, 21)
        Me.txtSalestarUniqueKey.TabIndex = 34
        '
        'lblSalestarKey
        '
        Me.lblSalestarKey.AutoSize = True
        Me.lblSalestarKey.Location = New System.Drawing.Point(307, 168)
        Me.lblSalestarKey.Name = "lblSalestarKey"
        Me.lblSalestarKey.Size = New System.Drawing.Size(107, 13)
        Me.lblSalestarKey.TabIndex = 36
        Me.lblSalestarKey.Text = "Salestar Unique Key:"
        '
        'txtSecurityKey
        '
        Me.txtSecurityKey.Location = New System.Drawing.Point(92, 138)
        Me.txtSecurityKey.MaxLength = 50
        Me.txtSecurityKey.Name = "txtSecurityKey"
        Me.txtSecurityKey.Size = New System.Drawing.Size(186, 21)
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
        Me.txtAccCode.Location = New System.Drawing.Point(418, 13)
        Me.txtAccCode.MaxLength = 100
        Me.txtAccCode.Name = "txtAccCode"
        Me.txtAccCode.Size = New System.Drawing.Size(186, 21)
        Me.txtAccCode.TabIndex = 27
        Me.txtAccCode.Visible = False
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
        Me.txtAuthCode.Size = New System.Drawing.Size(186, 21)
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
        Me.txtHoldersName.Size = New System.Drawing.Size(186, 21)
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
        Me.txtIssueNumber.Size = New System.Drawing.Size(186, 21)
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
        'txtBBMCode
        '
        Me.txtBBMCode.Location = New System.Drawing.Point(418, 39)
        Me.txtBBMCode.MaxLength = 100
        Me.txtBBMCode.Name = "txtBBMCode"
        Me.txtBBMCode.Size = New System.Drawing.Size(186, 21)
        Me.txtBBMCode.TabIndex = 29
        Me.txtBBMCode.Visible = False
        '
        'txtCardType
        '
        Me.txtCardType.Location = New System.Drawing.Point(418, 39)
        Me.txtCardType.MaxLength = 100
        Me.txtCardType.Name = "txtCardType"
        Me.txtCardType.Size = New System.Drawing.Size(186, 21)
        Me.txtCardType.TabIndex = 44
        Me.txtCardType.Visible = False
        '
        'txtBatchRef
        '
        Me.txtBatchRef.Location = New System.Drawing.Point(111, 48)
        Me.txtBatchRef.Name = "txtBatchRef"
        Me.txtBatchRef.ReadOnly = True
        Me.txtBatchRef.Size = New System.Drawing.Size(174, 21)
        Me.txtBatchRef.TabIndex = 296
        Me.txtBatchRef.TabStop = False
        '
        'lblBatchRef
        '
        Me.lblBatchRef.AutoSize = True
        Me.lblBatchRef.Location = New System.Drawing.Point(20, 52)
        Me.lblBatchRef.Name = "lblBatchRef"
        Me.lblBatchRef.Size = New System.Drawing.Size(91, 13)
        Me.lblBatchRef.TabIndex = 295
        Me.lblBatchRef.Text = "Batch Reference:"
        Me.lblBatchRef.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmPaymentView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(674, 536)
        Me.Controls.Add(Me.pnlPayment)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.gbInvoice)
        Me.MaximizeBox = False
        Me.Name = "frmPaymentView"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "payment"
        Me.gbInvoice.ResumeLayout(False)
        Me.gbInvoice.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.pnlPayment.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grCurrency.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
