Partial Class frmCommissionPayment
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCommissionPayment))
        Me.ttCommissionPayment = New Calritro.View.Common.ToolTip()
        Me.btnConnectionHistory = New System.Windows.Forms.Button()
        Me.btnPhoneNo = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblElementPaymentExpectedDate = New System.Windows.Forms.Label()
        Me.txtTotDealerCommission = New callarel.CurrencyTextBox()
        Me.txtTotDealerOutstanding = New callarel.CurrencyTextBox()
        Me.txtTotPayment = New callarel.CurrencyTextBox()
        Me.txtTotDue = New callarel.CurrencyTextBox()
        Me.pnlPaymentMain = New System.Windows.Forms.Panel()
        Me.flpnlComponentData = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlComponentHeader = New System.Windows.Forms.Panel()
        Me.lblComponentHeaderName = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblPayregardlessofcomm = New System.Windows.Forms.Label()
        Me.lblDCDueDate = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.pnlDesputes = New System.Windows.Forms.Panel()
        Me.dtpDisconnect = New System.Windows.Forms.DateTimePicker()
        Me.chkDisconnect = New System.Windows.Forms.CheckBox()
        Me.chkResolved = New System.Windows.Forms.CheckBox()
        Me.cmbResolveReason = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.pnlNote = New System.Windows.Forms.Panel()
        Me.txtPaymentRef = New System.Windows.Forms.ComboBox()
        Me.btnAddTimeStamp = New System.Windows.Forms.Button()
        Me.btnSearchStatement = New System.Windows.Forms.Button()
        Me.btnNewStatement = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.btnUndo = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtStatementNote = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnEnquireWithNetwok = New System.Windows.Forms.Button()
        Me.btnAwaitingPayment = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlConnectionData = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtLastReconciled = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.txtReconciliationStatus = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.pnlDealerDetails = New System.Windows.Forms.Panel()
        Me.lblPayDealer = New System.Windows.Forms.Label()
        Me.chkbPayDealer = New System.Windows.Forms.CheckBox()
        Me.txtSIMDespatched = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtHandsetDespatched = New System.Windows.Forms.TextBox()
        Me.txtDealerName = New System.Windows.Forms.TextBox()
        Me.txtDealerCode = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtChannel = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtSite = New System.Windows.Forms.TextBox()
        Me.txtSalesPerson = New System.Windows.Forms.TextBox()
        Me.txtDisconnectedDate = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.txtConnectionRef = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.txtConnectedDate = New System.Windows.Forms.TextBox()
        Me.txtSim = New System.Windows.Forms.TextBox()
        Me.txtHandSet = New System.Windows.Forms.TextBox()
        Me.lblSimSerial = New System.Windows.Forms.TextBox()
        Me.txtType = New System.Windows.Forms.TextBox()
        Me.txtIMEI = New System.Windows.Forms.TextBox()
        Me.txtTariff = New System.Windows.Forms.TextBox()
        Me.txtPhoneNo = New System.Windows.Forms.TextBox()
        Me.txtNetwork = New System.Windows.Forms.TextBox()
        Me.txtServiceProvider = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlPageHeader = New System.Windows.Forms.Panel()
        Me.lblUnrecPhoneNo = New System.Windows.Forms.Label()
        Me.btnNavigatePrevious = New System.Windows.Forms.Button()
        Me.btnNavigateNext = New System.Windows.Forms.Button()
        Me.gbUnrecPayments = New System.Windows.Forms.GroupBox()
        Me.lblUnrecDetails = New System.Windows.Forms.Label()
        Me.lblUnrecDate = New System.Windows.Forms.Label()
        Me.lblUnrecAmount = New System.Windows.Forms.Label()
        Me.lblTotalUnrecAmount = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.pnlPaymentMain.SuspendLayout()
        Me.flpnlComponentData.SuspendLayout()
        Me.pnlComponentHeader.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlDesputes.SuspendLayout()
        Me.pnlNote.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlConnectionData.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlDealerDetails.SuspendLayout()
        Me.pnlPageHeader.SuspendLayout()
        Me.gbUnrecPayments.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnConnectionHistory
        '
        Me.btnConnectionHistory.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnConnectionHistory.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnConnectionHistory.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnConnectionHistory.Image = WinResourceFile.history
        Me.btnConnectionHistory.Location = New System.Drawing.Point(429, 8)
        Me.btnConnectionHistory.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.btnConnectionHistory.Name = "btnConnectionHistory"
        Me.btnConnectionHistory.Size = New System.Drawing.Size(25, 22)
        Me.btnConnectionHistory.TabIndex = 34
        Me.ttCommissionPayment.SetToolTip(Me.btnConnectionHistory, "Commission Payment History")
        Me.btnConnectionHistory.UseVisualStyleBackColor = True
        '
        'btnPhoneNo
        '
        Me.btnPhoneNo.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnPhoneNo.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPhoneNo.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPhoneNo.Image = WinResourceFile.history
        Me.btnPhoneNo.Location = New System.Drawing.Point(649, 9)
        Me.btnPhoneNo.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.btnPhoneNo.Name = "btnPhoneNo"
        Me.btnPhoneNo.Size = New System.Drawing.Size(25, 21)
        Me.btnPhoneNo.TabIndex = 41
        Me.ttCommissionPayment.SetToolTip(Me.btnPhoneNo, "Change phone number")
        Me.btnPhoneNo.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.lblElementPaymentExpectedDate)
        Me.Panel1.Controls.Add(Me.txtTotDealerCommission)
        Me.Panel1.Controls.Add(Me.txtTotDealerOutstanding)
        Me.Panel1.Controls.Add(Me.txtTotPayment)
        Me.Panel1.Controls.Add(Me.txtTotDue)
        Me.Panel1.Location = New System.Drawing.Point(10, 463)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel1.Size = New System.Drawing.Size(1025, 32)
        Me.Panel1.TabIndex = 8
        '
        'lblElementPaymentExpectedDate
        '
        Me.lblElementPaymentExpectedDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblElementPaymentExpectedDate.Location = New System.Drawing.Point(148, 7)
        Me.lblElementPaymentExpectedDate.Name = "lblElementPaymentExpectedDate"
        Me.lblElementPaymentExpectedDate.Size = New System.Drawing.Size(67, 15)
        Me.lblElementPaymentExpectedDate.TabIndex = 8
        Me.lblElementPaymentExpectedDate.Text = "Total:"
        '
        'txtTotDealerCommission
        '
        Me.txtTotDealerCommission.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTotDealerCommission.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotDealerCommission.Location = New System.Drawing.Point(726, 4)
        Me.txtTotDealerCommission.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.txtTotDealerCommission.Name = "txtTotDealerCommission"
        Me.txtTotDealerCommission.ReadOnly = True
        Me.txtTotDealerCommission.Size = New System.Drawing.Size(67, 21)
        Me.txtTotDealerCommission.TabIndex = 7
        Me.txtTotDealerCommission.Text = "0.0"
        Me.txtTotDealerCommission.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotDealerOutstanding
        '
        Me.txtTotDealerOutstanding.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTotDealerOutstanding.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotDealerOutstanding.Location = New System.Drawing.Point(800, 4)
        Me.txtTotDealerOutstanding.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.txtTotDealerOutstanding.Name = "txtTotDealerOutstanding"
        Me.txtTotDealerOutstanding.ReadOnly = True
        Me.txtTotDealerOutstanding.Size = New System.Drawing.Size(67, 21)
        Me.txtTotDealerOutstanding.TabIndex = 6
        Me.txtTotDealerOutstanding.Text = "0.0"
        Me.txtTotDealerOutstanding.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotPayment
        '
        Me.txtTotPayment.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTotPayment.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotPayment.Location = New System.Drawing.Point(366, 4)
        Me.txtTotPayment.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.txtTotPayment.Name = "txtTotPayment"
        Me.txtTotPayment.ReadOnly = True
        Me.txtTotPayment.Size = New System.Drawing.Size(67, 21)
        Me.txtTotPayment.TabIndex = 5
        Me.txtTotPayment.Text = "0.0"
        Me.txtTotPayment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotDue
        '
        Me.txtTotDue.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTotDue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotDue.Location = New System.Drawing.Point(216, 4)
        Me.txtTotDue.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.txtTotDue.Name = "txtTotDue"
        Me.txtTotDue.ReadOnly = True
        Me.txtTotDue.Size = New System.Drawing.Size(67, 21)
        Me.txtTotDue.TabIndex = 4
        Me.txtTotDue.Text = "0.0"
        Me.txtTotDue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlPaymentMain
        '
        Me.pnlPaymentMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPaymentMain.AutoScroll = True
        Me.pnlPaymentMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlPaymentMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlPaymentMain.Controls.Add(Me.flpnlComponentData)
        Me.pnlPaymentMain.Location = New System.Drawing.Point(10, 270)
        Me.pnlPaymentMain.Name = "pnlPaymentMain"
        Me.pnlPaymentMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlPaymentMain.Size = New System.Drawing.Size(1025, 194)
        Me.pnlPaymentMain.TabIndex = 7
        '
        'flpnlComponentData
        '
        Me.flpnlComponentData.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpnlComponentData.Controls.Add(Me.pnlComponentHeader)
        Me.flpnlComponentData.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpnlComponentData.Location = New System.Drawing.Point(3, 3)
        Me.flpnlComponentData.Name = "flpnlComponentData"
        Me.flpnlComponentData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.flpnlComponentData.Size = New System.Drawing.Size(1016, 187)
        Me.flpnlComponentData.TabIndex = 0
        '
        'pnlComponentHeader
        '
        Me.pnlComponentHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlComponentHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlComponentHeader.Controls.Add(Me.lblComponentHeaderName)
        Me.pnlComponentHeader.Location = New System.Drawing.Point(3, 1)
        Me.pnlComponentHeader.Margin = New System.Windows.Forms.Padding(3, 1, 3, 2)
        Me.pnlComponentHeader.Name = "pnlComponentHeader"
        Me.pnlComponentHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlComponentHeader.Size = New System.Drawing.Size(0, 15)
        Me.pnlComponentHeader.TabIndex = 0
        Me.pnlComponentHeader.Visible = False
        '
        'lblComponentHeaderName
        '
        Me.lblComponentHeaderName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblComponentHeaderName.Font = New System.Drawing.Font("Tahoma", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComponentHeaderName.Location = New System.Drawing.Point(7, 0)
        Me.lblComponentHeaderName.Name = "lblComponentHeaderName"
        Me.lblComponentHeaderName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComponentHeaderName.Size = New System.Drawing.Size(499, 13)
        Me.lblComponentHeaderName.TabIndex = 0
        Me.lblComponentHeaderName.Text = "Tariff Commission"
        Me.lblComponentHeaderName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.lblPayregardlessofcomm)
        Me.Panel3.Controls.Add(Me.lblDCDueDate)
        Me.Panel3.Controls.Add(Me.Label27)
        Me.Panel3.Controls.Add(Me.Label26)
        Me.Panel3.Controls.Add(Me.Label18)
        Me.Panel3.Controls.Add(Me.btnConnectionHistory)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Location = New System.Drawing.Point(10, 230)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel3.Size = New System.Drawing.Size(1025, 40)
        Me.Panel3.TabIndex = 6
        '
        'lblPayregardlessofcomm
        '
        Me.lblPayregardlessofcomm.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayregardlessofcomm.Location = New System.Drawing.Point(897, 0)
        Me.lblPayregardlessofcomm.Name = "lblPayregardlessofcomm"
        Me.lblPayregardlessofcomm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPayregardlessofcomm.Size = New System.Drawing.Size(121, 31)
        Me.lblPayregardlessofcomm.TabIndex = 35
        Me.lblPayregardlessofcomm.Text = "Pay Regardless of Comm. Received"
        Me.lblPayregardlessofcomm.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblDCDueDate
        '
        Me.lblDCDueDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDCDueDate.Location = New System.Drawing.Point(645, 1)
        Me.lblDCDueDate.Name = "lblDCDueDate"
        Me.lblDCDueDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDCDueDate.Size = New System.Drawing.Size(75, 30)
        Me.lblDCDueDate.TabIndex = 9
        Me.lblDCDueDate.Text = "Dealer Due Date"
        Me.lblDCDueDate.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(715, -2)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(83, 33)
        Me.Label27.TabIndex = 8
        Me.Label27.Text = "Self Billed Commission "
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(794, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(97, 31)
        Me.Label26.TabIndex = 7
        Me.Label26.Text = "Pending Self Bill Outstanding"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Location = New System.Drawing.Point(346, 6)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(4, 25)
        Me.Label18.TabIndex = 6
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(464, 10)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(119, 21)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Enter Payment"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(358, 1)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(73, 30)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Payments Received"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(62, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(191, 21)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Expected Commission"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'pnlDesputes
        '
        Me.pnlDesputes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDesputes.BackColor = System.Drawing.Color.Transparent
        Me.pnlDesputes.Controls.Add(Me.dtpDisconnect)
        Me.pnlDesputes.Controls.Add(Me.chkDisconnect)
        Me.pnlDesputes.Controls.Add(Me.chkResolved)
        Me.pnlDesputes.Controls.Add(Me.cmbResolveReason)
        Me.pnlDesputes.Controls.Add(Me.Label20)
        Me.pnlDesputes.Controls.Add(Me.Label19)
        Me.pnlDesputes.Location = New System.Drawing.Point(10, 493)
        Me.pnlDesputes.Name = "pnlDesputes"
        Me.pnlDesputes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlDesputes.Size = New System.Drawing.Size(1025, 32)
        Me.pnlDesputes.TabIndex = 5
        '
        'dtpDisconnect
        '
        Me.dtpDisconnect.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDisconnect.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDisconnect.Location = New System.Drawing.Point(349, 5)
        Me.dtpDisconnect.Name = "dtpDisconnect"
        Me.dtpDisconnect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dtpDisconnect.Size = New System.Drawing.Size(143, 21)
        Me.dtpDisconnect.TabIndex = 6
        '
        'chkDisconnect
        '
        Me.chkDisconnect.AutoSize = True
        Me.chkDisconnect.Location = New System.Drawing.Point(119, 12)
        Me.chkDisconnect.Name = "chkDisconnect"
        Me.chkDisconnect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDisconnect.Size = New System.Drawing.Size(15, 14)
        Me.chkDisconnect.TabIndex = 5
        Me.chkDisconnect.UseVisualStyleBackColor = True
        '
        'chkResolved
        '
        Me.chkResolved.AutoSize = True
        Me.chkResolved.Location = New System.Drawing.Point(120, 12)
        Me.chkResolved.Name = "chkResolved"
        Me.chkResolved.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkResolved.Size = New System.Drawing.Size(15, 14)
        Me.chkResolved.TabIndex = 4
        Me.chkResolved.UseVisualStyleBackColor = True
        '
        'cmbResolveReason
        '
        Me.cmbResolveReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResolveReason.FormattingEnabled = True
        Me.cmbResolveReason.Location = New System.Drawing.Point(349, 6)
        Me.cmbResolveReason.Name = "cmbResolveReason"
        Me.cmbResolveReason.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbResolveReason.Size = New System.Drawing.Size(143, 21)
        Me.cmbResolveReason.TabIndex = 3
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(8, 10)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(58, 13)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Resolved :"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(243, 9)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(105, 13)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "Resolve Reason :"
        '
        'pnlNote
        '
        Me.pnlNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlNote.BackColor = System.Drawing.Color.Transparent
        Me.pnlNote.Controls.Add(Me.txtPaymentRef)
        Me.pnlNote.Controls.Add(Me.btnAddTimeStamp)
        Me.pnlNote.Controls.Add(Me.btnSearchStatement)
        Me.pnlNote.Controls.Add(Me.btnNewStatement)
        Me.pnlNote.Controls.Add(Me.Label21)
        Me.pnlNote.Controls.Add(Me.btnUndo)
        Me.pnlNote.Controls.Add(Me.btnOK)
        Me.pnlNote.Controls.Add(Me.txtStatementNote)
        Me.pnlNote.Controls.Add(Me.Label17)
        Me.pnlNote.Controls.Add(Me.Label16)
        Me.pnlNote.Location = New System.Drawing.Point(10, 525)
        Me.pnlNote.Name = "pnlNote"
        Me.pnlNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlNote.Size = New System.Drawing.Size(1025, 98)
        Me.pnlNote.TabIndex = 4
        '
        'txtPaymentRef
        '
        Me.txtPaymentRef.FormattingEnabled = True
        Me.txtPaymentRef.Location = New System.Drawing.Point(119, 71)
        Me.txtPaymentRef.Name = "txtPaymentRef"
        Me.txtPaymentRef.Size = New System.Drawing.Size(228, 21)
        Me.txtPaymentRef.TabIndex = 17
        '
        'btnAddTimeStamp
        '
        Me.btnAddTimeStamp.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnAddTimeStamp.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAddTimeStamp.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAddTimeStamp.Image = WinResourceFile.ss_sub_add_user_time
        Me.btnAddTimeStamp.Location = New System.Drawing.Point(499, 6)
        Me.btnAddTimeStamp.Name = "btnAddTimeStamp"
        Me.btnAddTimeStamp.Size = New System.Drawing.Size(90, 38)
        Me.btnAddTimeStamp.TabIndex = 16
        Me.btnAddTimeStamp.Text = "Add Time Stamp"
        Me.btnAddTimeStamp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSearchStatement
        '
        Me.btnSearchStatement.BackColor = System.Drawing.Color.Transparent
        Me.btnSearchStatement.BackgroundImage = CType(resources.GetObject("btnSearchStatement.BackgroundImage"), System.Drawing.Image)
        Me.btnSearchStatement.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearchStatement.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearchStatement.Image = CType(resources.GetObject("btnSearchStatement.Image"), System.Drawing.Image)
        Me.btnSearchStatement.Location = New System.Drawing.Point(353, 69)
        Me.btnSearchStatement.Name = "btnSearchStatement"
        Me.btnSearchStatement.Size = New System.Drawing.Size(25, 22)
        Me.btnSearchStatement.TabIndex = 14
        Me.btnSearchStatement.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearchStatement.UseVisualStyleBackColor = False
        '
        'btnNewStatement
        '
        Me.btnNewStatement.BackColor = System.Drawing.Color.Transparent
        Me.btnNewStatement.BackgroundImage = CType(resources.GetObject("btnNewStatement.BackgroundImage"), System.Drawing.Image)
        Me.btnNewStatement.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewStatement.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewStatement.Image = CType(resources.GetObject("btnNewStatement.Image"), System.Drawing.Image)
        Me.btnNewStatement.Location = New System.Drawing.Point(380, 69)
        Me.btnNewStatement.Name = "btnNewStatement"
        Me.btnNewStatement.Size = New System.Drawing.Size(25, 22)
        Me.btnNewStatement.TabIndex = 15
        Me.btnNewStatement.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNewStatement.UseVisualStyleBackColor = False
        '
        'Label21
        '
        Me.Label21.ForeColor = System.Drawing.Color.Red
        Me.Label21.Location = New System.Drawing.Point(39, 6)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(13, 13)
        Me.Label21.TabIndex = 9
        Me.Label21.Text = "*"
        '
        'btnUndo
        '
        Me.btnUndo.BackgroundImage = CType(resources.GetObject("btnUndo.BackgroundImage"), System.Drawing.Image)
        Me.btnUndo.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUndo.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUndo.Image = WinResourceFile.ss_sub_cancel_main
        Me.btnUndo.Location = New System.Drawing.Point(591, 53)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnUndo.Size = New System.Drawing.Size(90, 38)
        Me.btnUndo.TabIndex = 0
        Me.btnUndo.Text = "Cancel"
        Me.btnUndo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUndo.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Image = WinResourceFile.ss_sub_ok
        Me.btnOK.Location = New System.Drawing.Point(499, 53)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "Ok"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'txtStatementNote
        '
        Me.txtStatementNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtStatementNote.Location = New System.Drawing.Point(119, 6)
        Me.txtStatementNote.Multiline = True
        Me.txtStatementNote.Name = "txtStatementNote"
        Me.txtStatementNote.ReadOnly = True
        Me.txtStatementNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStatementNote.Size = New System.Drawing.Size(374, 57)
        Me.txtStatementNote.TabIndex = 1
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 6)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(81, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Note :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 73)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(114, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Payment Reference:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlFooter
        '
        Me.pnlFooter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.btnSave)
        Me.pnlFooter.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnlFooter.Controls.Add(Me.GroupBox2)
        Me.pnlFooter.Controls.Add(Me.btnCancel)
        Me.pnlFooter.Location = New System.Drawing.Point(10, 618)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlFooter.Size = New System.Drawing.Size(1025, 50)
        Me.pnlFooter.TabIndex = 3
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel1.Controls.Add(Me.btnEnquireWithNetwok)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnAwaitingPayment)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(2, 9)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(267, 41)
        Me.FlowLayoutPanel1.TabIndex = 4
        '
        'btnEnquireWithNetwok
        '
        Me.btnEnquireWithNetwok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEnquireWithNetwok.BackgroundImage = CType(resources.GetObject("btnEnquireWithNetwok.BackgroundImage"), System.Drawing.Image)
        Me.btnEnquireWithNetwok.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEnquireWithNetwok.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEnquireWithNetwok.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnquireWithNetwok.Image = CType(resources.GetObject("btnEnquireWithNetwok.Image"), System.Drawing.Image)
        Me.btnEnquireWithNetwok.Location = New System.Drawing.Point(3, 3)
        Me.btnEnquireWithNetwok.Name = "btnEnquireWithNetwok"
        Me.btnEnquireWithNetwok.Size = New System.Drawing.Size(127, 37)
        Me.btnEnquireWithNetwok.TabIndex = 3
        Me.btnEnquireWithNetwok.Text = "Enquire with Network"
        Me.btnEnquireWithNetwok.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEnquireWithNetwok.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnAwaitingPayment
        '
        Me.btnAwaitingPayment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAwaitingPayment.BackgroundImage = CType(resources.GetObject("btnAwaitingPayment.BackgroundImage"), System.Drawing.Image)
        Me.btnAwaitingPayment.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAwaitingPayment.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAwaitingPayment.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAwaitingPayment.Image = CType(resources.GetObject("btnAwaitingPayment.Image"), System.Drawing.Image)
        Me.btnAwaitingPayment.Location = New System.Drawing.Point(136, 3)
        Me.btnAwaitingPayment.Name = "btnAwaitingPayment"
        Me.btnAwaitingPayment.Size = New System.Drawing.Size(127, 37)
        Me.btnAwaitingPayment.TabIndex = 2
        Me.btnAwaitingPayment.Text = "Awaiting Payment"
        Me.btnAwaitingPayment.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(-6, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(1051, 1)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(932, 12)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'pnlConnectionData
        '
        Me.pnlConnectionData.BackColor = System.Drawing.Color.Transparent
        Me.pnlConnectionData.Controls.Add(Me.GroupBox1)
        Me.pnlConnectionData.Controls.Add(Me.Label7)
        Me.pnlConnectionData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlConnectionData.Location = New System.Drawing.Point(10, 65)
        Me.pnlConnectionData.Name = "pnlConnectionData"
        Me.pnlConnectionData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlConnectionData.Size = New System.Drawing.Size(1025, 170)
        Me.pnlConnectionData.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnPhoneNo)
        Me.GroupBox1.Controls.Add(Me.txtLastReconciled)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.txtTotal)
        Me.GroupBox1.Controls.Add(Me.lblTotal)
        Me.GroupBox1.Controls.Add(Me.txtReconciliationStatus)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.pnlDealerDetails)
        Me.GroupBox1.Controls.Add(Me.txtChannel)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.txtSite)
        Me.GroupBox1.Controls.Add(Me.txtSalesPerson)
        Me.GroupBox1.Controls.Add(Me.txtDisconnectedDate)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.TextBox5)
        Me.GroupBox1.Controls.Add(Me.txtConnectionRef)
        Me.GroupBox1.Controls.Add(Me.TextBox4)
        Me.GroupBox1.Controls.Add(Me.txtConnectedDate)
        Me.GroupBox1.Controls.Add(Me.txtSim)
        Me.GroupBox1.Controls.Add(Me.txtHandSet)
        Me.GroupBox1.Controls.Add(Me.lblSimSerial)
        Me.GroupBox1.Controls.Add(Me.txtType)
        Me.GroupBox1.Controls.Add(Me.txtIMEI)
        Me.GroupBox1.Controls.Add(Me.txtTariff)
        Me.GroupBox1.Controls.Add(Me.txtPhoneNo)
        Me.GroupBox1.Controls.Add(Me.txtNetwork)
        Me.GroupBox1.Controls.Add(Me.txtServiceProvider)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(2, -2)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(1020, 228)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'txtLastReconciled
        '
        Me.txtLastReconciled.Location = New System.Drawing.Point(567, 113)
        Me.txtLastReconciled.Name = "txtLastReconciled"
        Me.txtLastReconciled.ReadOnly = True
        Me.txtLastReconciled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLastReconciled.Size = New System.Drawing.Size(78, 21)
        Me.txtLastReconciled.TabIndex = 40
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(480, 116)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(94, 21)
        Me.Label34.TabIndex = 39
        Me.Label34.Text = "Last Reconciled:"
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(567, 138)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotal.Size = New System.Drawing.Size(78, 21)
        Me.txtTotal.TabIndex = 38
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal.Visible = False
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(480, 142)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotal.Size = New System.Drawing.Size(83, 21)
        Me.lblTotal.TabIndex = 37
        Me.lblTotal.Text = "Dispute Total:"
        Me.lblTotal.Visible = False
        '
        'txtReconciliationStatus
        '
        Me.txtReconciliationStatus.Location = New System.Drawing.Point(521, 87)
        Me.txtReconciliationStatus.Name = "txtReconciliationStatus"
        Me.txtReconciliationStatus.ReadOnly = True
        Me.txtReconciliationStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReconciliationStatus.Size = New System.Drawing.Size(124, 21)
        Me.txtReconciliationStatus.TabIndex = 36
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(480, 90)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(45, 21)
        Me.Label32.TabIndex = 35
        Me.Label32.Text = "Status:"
        '
        'pnlDealerDetails
        '
        Me.pnlDealerDetails.Controls.Add(Me.lblPayDealer)
        Me.pnlDealerDetails.Controls.Add(Me.chkbPayDealer)
        Me.pnlDealerDetails.Controls.Add(Me.txtSIMDespatched)
        Me.pnlDealerDetails.Controls.Add(Me.Label28)
        Me.pnlDealerDetails.Controls.Add(Me.txtHandsetDespatched)
        Me.pnlDealerDetails.Controls.Add(Me.txtDealerName)
        Me.pnlDealerDetails.Controls.Add(Me.txtDealerCode)
        Me.pnlDealerDetails.Controls.Add(Me.Label29)
        Me.pnlDealerDetails.Controls.Add(Me.Label30)
        Me.pnlDealerDetails.Controls.Add(Me.Label31)
        Me.pnlDealerDetails.Location = New System.Drawing.Point(677, 8)
        Me.pnlDealerDetails.Name = "pnlDealerDetails"
        Me.pnlDealerDetails.Size = New System.Drawing.Size(233, 151)
        Me.pnlDealerDetails.TabIndex = 33
        '
        'lblPayDealer
        '
        Me.lblPayDealer.AutoSize = True
        Me.lblPayDealer.Location = New System.Drawing.Point(5, 112)
        Me.lblPayDealer.Name = "lblPayDealer"
        Me.lblPayDealer.Size = New System.Drawing.Size(59, 13)
        Me.lblPayDealer.TabIndex = 58
        Me.lblPayDealer.Text = "Pay Dealer"
        '
        'chkbPayDealer
        '
        Me.chkbPayDealer.AutoSize = True
        Me.chkbPayDealer.Location = New System.Drawing.Point(117, 112)
        Me.chkbPayDealer.Name = "chkbPayDealer"
        Me.chkbPayDealer.Size = New System.Drawing.Size(15, 14)
        Me.chkbPayDealer.TabIndex = 57
        Me.chkbPayDealer.UseVisualStyleBackColor = True
        '
        'txtSIMDespatched
        '
        Me.txtSIMDespatched.Location = New System.Drawing.Point(117, 84)
        Me.txtSIMDespatched.Name = "txtSIMDespatched"
        Me.txtSIMDespatched.ReadOnly = True
        Me.txtSIMDespatched.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSIMDespatched.Size = New System.Drawing.Size(110, 21)
        Me.txtSIMDespatched.TabIndex = 56
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(5, 87)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(112, 21)
        Me.Label28.TabIndex = 55
        Me.Label28.Text = "SIM Despatched:"
        '
        'txtHandsetDespatched
        '
        Me.txtHandsetDespatched.Location = New System.Drawing.Point(117, 58)
        Me.txtHandsetDespatched.Name = "txtHandsetDespatched"
        Me.txtHandsetDespatched.ReadOnly = True
        Me.txtHandsetDespatched.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHandsetDespatched.Size = New System.Drawing.Size(110, 21)
        Me.txtHandsetDespatched.TabIndex = 52
        '
        'txtDealerName
        '
        Me.txtDealerName.Location = New System.Drawing.Point(117, 32)
        Me.txtDealerName.Name = "txtDealerName"
        Me.txtDealerName.ReadOnly = True
        Me.txtDealerName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDealerName.Size = New System.Drawing.Size(110, 21)
        Me.txtDealerName.TabIndex = 53
        '
        'txtDealerCode
        '
        Me.txtDealerCode.Location = New System.Drawing.Point(117, 6)
        Me.txtDealerCode.Name = "txtDealerCode"
        Me.txtDealerCode.ReadOnly = True
        Me.txtDealerCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDealerCode.Size = New System.Drawing.Size(110, 21)
        Me.txtDealerCode.TabIndex = 54
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(5, 60)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(112, 21)
        Me.Label29.TabIndex = 49
        Me.Label29.Text = "Handset Despatched:"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(5, 33)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(56, 21)
        Me.Label30.TabIndex = 51
        Me.Label30.Text = "Dealer:"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(5, 6)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(79, 21)
        Me.Label31.TabIndex = 50
        Me.Label31.Text = "Dealer Code:"
        '
        'txtChannel
        '
        Me.txtChannel.Location = New System.Drawing.Point(337, 113)
        Me.txtChannel.Name = "txtChannel"
        Me.txtChannel.ReadOnly = True
        Me.txtChannel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtChannel.Size = New System.Drawing.Size(129, 21)
        Me.txtChannel.TabIndex = 32
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(264, 116)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(62, 21)
        Me.Label25.TabIndex = 31
        Me.Label25.Text = "Channel :"
        '
        'txtSite
        '
        Me.txtSite.Location = New System.Drawing.Point(337, 87)
        Me.txtSite.Name = "txtSite"
        Me.txtSite.ReadOnly = True
        Me.txtSite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSite.Size = New System.Drawing.Size(129, 21)
        Me.txtSite.TabIndex = 29
        '
        'txtSalesPerson
        '
        Me.txtSalesPerson.Location = New System.Drawing.Point(337, 138)
        Me.txtSalesPerson.Name = "txtSalesPerson"
        Me.txtSalesPerson.ReadOnly = True
        Me.txtSalesPerson.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSalesPerson.Size = New System.Drawing.Size(129, 21)
        Me.txtSalesPerson.TabIndex = 28
        '
        'txtDisconnectedDate
        '
        Me.txtDisconnectedDate.Location = New System.Drawing.Point(122, 138)
        Me.txtDisconnectedDate.Name = "txtDisconnectedDate"
        Me.txtDisconnectedDate.ReadOnly = True
        Me.txtDisconnectedDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDisconnectedDate.Size = New System.Drawing.Size(129, 21)
        Me.txtDisconnectedDate.TabIndex = 30
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(264, 90)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(56, 21)
        Me.Label22.TabIndex = 26
        Me.Label22.Text = "Site :"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(264, 142)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(77, 21)
        Me.Label23.TabIndex = 25
        Me.Label23.Text = "Sales Person :"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(1, 141)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(126, 21)
        Me.Label24.TabIndex = 27
        Me.Label24.Text = "Disconnected Date :"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(337, 113)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox5.Size = New System.Drawing.Size(137, 21)
        Me.TextBox5.TabIndex = 15
        Me.TextBox5.Visible = False
        '
        'txtConnectionRef
        '
        Me.txtConnectionRef.Location = New System.Drawing.Point(122, 113)
        Me.txtConnectionRef.Name = "txtConnectionRef"
        Me.txtConnectionRef.ReadOnly = True
        Me.txtConnectionRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConnectionRef.Size = New System.Drawing.Size(129, 21)
        Me.txtConnectionRef.TabIndex = 16
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(337, 87)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox4.Size = New System.Drawing.Size(137, 21)
        Me.TextBox4.TabIndex = 17
        Me.TextBox4.Visible = False
        '
        'txtConnectedDate
        '
        Me.txtConnectedDate.Location = New System.Drawing.Point(122, 87)
        Me.txtConnectedDate.Name = "txtConnectedDate"
        Me.txtConnectedDate.ReadOnly = True
        Me.txtConnectedDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConnectedDate.Size = New System.Drawing.Size(129, 21)
        Me.txtConnectedDate.TabIndex = 12
        '
        'txtSim
        '
        Me.txtSim.Location = New System.Drawing.Point(337, 61)
        Me.txtSim.Name = "txtSim"
        Me.txtSim.ReadOnly = True
        Me.txtSim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSim.Size = New System.Drawing.Size(183, 21)
        Me.txtSim.TabIndex = 13
        '
        'txtHandSet
        '
        Me.txtHandSet.Location = New System.Drawing.Point(337, 35)
        Me.txtHandSet.Name = "txtHandSet"
        Me.txtHandSet.ReadOnly = True
        Me.txtHandSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHandSet.Size = New System.Drawing.Size(183, 21)
        Me.txtHandSet.TabIndex = 14
        '
        'lblSimSerial
        '
        Me.lblSimSerial.Location = New System.Drawing.Point(521, 61)
        Me.lblSimSerial.Name = "lblSimSerial"
        Me.lblSimSerial.ReadOnly = True
        Me.lblSimSerial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSimSerial.Size = New System.Drawing.Size(124, 21)
        Me.lblSimSerial.TabIndex = 18
        '
        'txtType
        '
        Me.txtType.Location = New System.Drawing.Point(122, 61)
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        Me.txtType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtType.Size = New System.Drawing.Size(129, 21)
        Me.txtType.TabIndex = 22
        '
        'txtIMEI
        '
        Me.txtIMEI.Location = New System.Drawing.Point(521, 35)
        Me.txtIMEI.Name = "txtIMEI"
        Me.txtIMEI.ReadOnly = True
        Me.txtIMEI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIMEI.Size = New System.Drawing.Size(124, 21)
        Me.txtIMEI.TabIndex = 23
        '
        'txtTariff
        '
        Me.txtTariff.Location = New System.Drawing.Point(337, 9)
        Me.txtTariff.Name = "txtTariff"
        Me.txtTariff.ReadOnly = True
        Me.txtTariff.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTariff.Size = New System.Drawing.Size(183, 21)
        Me.txtTariff.TabIndex = 24
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.Location = New System.Drawing.Point(521, 9)
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.ReadOnly = True
        Me.txtPhoneNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPhoneNo.Size = New System.Drawing.Size(124, 21)
        Me.txtPhoneNo.TabIndex = 21
        '
        'txtNetwork
        '
        Me.txtNetwork.Location = New System.Drawing.Point(122, 35)
        Me.txtNetwork.Name = "txtNetwork"
        Me.txtNetwork.ReadOnly = True
        Me.txtNetwork.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNetwork.Size = New System.Drawing.Size(129, 21)
        Me.txtNetwork.TabIndex = 20
        '
        'txtServiceProvider
        '
        Me.txtServiceProvider.Location = New System.Drawing.Point(122, 9)
        Me.txtServiceProvider.Name = "txtServiceProvider"
        Me.txtServiceProvider.ReadOnly = True
        Me.txtServiceProvider.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtServiceProvider.Size = New System.Drawing.Size(129, 21)
        Me.txtServiceProvider.TabIndex = 19
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(275, 116)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(56, 21)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "Service2"
        Me.Label12.Visible = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(1, 116)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(126, 21)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Connection Reference :"
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(275, 90)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(56, 21)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Sercive1"
        Me.Label11.Visible = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(1, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(126, 21)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Connected Date :"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(264, 63)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(56, 21)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "SIM :"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(1, 63)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(126, 21)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Type :"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(264, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(56, 21)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Handset :"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(1, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(126, 21)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Network :"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(264, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(56, 21)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Tariff :"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(1, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(126, 21)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Service provider :"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, -18)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(126, 21)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Service provider :"
        '
        'pnlPageHeader
        '
        Me.pnlPageHeader.BackColor = System.Drawing.Color.Transparent
        Me.pnlPageHeader.Controls.Add(Me.lblUnrecPhoneNo)
        Me.pnlPageHeader.Controls.Add(Me.btnNavigatePrevious)
        Me.pnlPageHeader.Controls.Add(Me.btnNavigateNext)
        Me.pnlPageHeader.Controls.Add(Me.gbUnrecPayments)
        Me.pnlPageHeader.Controls.Add(Me.Label1)
        Me.pnlPageHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPageHeader.Location = New System.Drawing.Point(10, 10)
        Me.pnlPageHeader.Name = "pnlPageHeader"
        Me.pnlPageHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlPageHeader.Size = New System.Drawing.Size(1025, 55)
        Me.pnlPageHeader.TabIndex = 0
        '
        'lblUnrecPhoneNo
        '
        Me.lblUnrecPhoneNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnrecPhoneNo.Location = New System.Drawing.Point(949, 37)
        Me.lblUnrecPhoneNo.Name = "lblUnrecPhoneNo"
        Me.lblUnrecPhoneNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnrecPhoneNo.Size = New System.Drawing.Size(20, 11)
        Me.lblUnrecPhoneNo.TabIndex = 327
        Me.lblUnrecPhoneNo.Visible = False
        '
        'btnNavigatePrevious
        '
        Me.btnNavigatePrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNavigatePrevious.BackgroundImage = CType(resources.GetObject("btnNavigatePrevious.BackgroundImage"), System.Drawing.Image)
        Me.btnNavigatePrevious.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavigatePrevious.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavigatePrevious.Image = WinResourceFile.ss_sub_previous
        Me.btnNavigatePrevious.Location = New System.Drawing.Point(941, 4)
        Me.btnNavigatePrevious.Name = "btnNavigatePrevious"
        Me.btnNavigatePrevious.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNavigatePrevious.Size = New System.Drawing.Size(38, 28)
        Me.btnNavigatePrevious.TabIndex = 1
        Me.btnNavigatePrevious.UseVisualStyleBackColor = True
        '
        'btnNavigateNext
        '
        Me.btnNavigateNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNavigateNext.BackgroundImage = CType(resources.GetObject("btnNavigateNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNavigateNext.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavigateNext.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavigateNext.Image = WinResourceFile.ss_sub_next
        Me.btnNavigateNext.Location = New System.Drawing.Point(984, 4)
        Me.btnNavigateNext.Name = "btnNavigateNext"
        Me.btnNavigateNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNavigateNext.Size = New System.Drawing.Size(38, 28)
        Me.btnNavigateNext.TabIndex = 1
        Me.btnNavigateNext.UseVisualStyleBackColor = True
        '
        'gbUnrecPayments
        '
        Me.gbUnrecPayments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbUnrecPayments.Controls.Add(Me.lblUnrecDetails)
        Me.gbUnrecPayments.Controls.Add(Me.lblUnrecDate)
        Me.gbUnrecPayments.Controls.Add(Me.lblUnrecAmount)
        Me.gbUnrecPayments.Controls.Add(Me.lblTotalUnrecAmount)
        Me.gbUnrecPayments.Controls.Add(Me.Label33)
        Me.gbUnrecPayments.Controls.Add(Me.Label35)
        Me.gbUnrecPayments.Controls.Add(Me.Label36)
        Me.gbUnrecPayments.Controls.Add(Me.Label37)
        Me.gbUnrecPayments.Controls.Add(Me.FlowLayoutPanel2)
        Me.gbUnrecPayments.Location = New System.Drawing.Point(2, 0)
        Me.gbUnrecPayments.Name = "gbUnrecPayments"
        Me.gbUnrecPayments.Size = New System.Drawing.Size(936, 55)
        Me.gbUnrecPayments.TabIndex = 326
        Me.gbUnrecPayments.TabStop = False
        Me.gbUnrecPayments.Text = "Unrecognized Payments"
        Me.gbUnrecPayments.Visible = False
        '
        'lblUnrecDetails
        '
        Me.lblUnrecDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUnrecDetails.AutoEllipsis = True
        Me.lblUnrecDetails.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnrecDetails.Location = New System.Drawing.Point(455, 13)
        Me.lblUnrecDetails.Name = "lblUnrecDetails"
        Me.lblUnrecDetails.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnrecDetails.Size = New System.Drawing.Size(478, 41)
        Me.lblUnrecDetails.TabIndex = 13
        '
        'lblUnrecDate
        '
        Me.lblUnrecDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnrecDate.Location = New System.Drawing.Point(198, 13)
        Me.lblUnrecDate.Name = "lblUnrecDate"
        Me.lblUnrecDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnrecDate.Size = New System.Drawing.Size(78, 21)
        Me.lblUnrecDate.TabIndex = 9
        '
        'lblUnrecAmount
        '
        Me.lblUnrecAmount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnrecAmount.Location = New System.Drawing.Point(329, 13)
        Me.lblUnrecAmount.Name = "lblUnrecAmount"
        Me.lblUnrecAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnrecAmount.Size = New System.Drawing.Size(70, 21)
        Me.lblUnrecAmount.TabIndex = 11
        '
        'lblTotalUnrecAmount
        '
        Me.lblTotalUnrecAmount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalUnrecAmount.Location = New System.Drawing.Point(65, 13)
        Me.lblTotalUnrecAmount.Name = "lblTotalUnrecAmount"
        Me.lblTotalUnrecAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalUnrecAmount.Size = New System.Drawing.Size(70, 21)
        Me.lblTotalUnrecAmount.TabIndex = 15
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(136, 13)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(67, 21)
        Me.Label33.TabIndex = 8
        Me.Label33.Text = "Event Date:"
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(277, 13)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(49, 31)
        Me.Label35.TabIndex = 10
        Me.Label35.Text = "Current Payment:"
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(402, 13)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(46, 21)
        Me.Label36.TabIndex = 12
        Me.Label36.Text = "Details:"
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(3, 13)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(61, 27)
        Me.Label37.TabIndex = 14
        Me.Label37.Text = "Total Payment:"
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(-8, 0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(1038, 658)
        Me.FlowLayoutPanel2.TabIndex = 16
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(829, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(105, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Navigate selected :"
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Image = WinResourceFile.ss_sub_ok
        Me.btnSave.Location = New System.Drawing.Point(832, 12)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'frmCommissionPayment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1045, 678)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlPaymentMain)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.pnlDesputes)
        Me.Controls.Add(Me.pnlNote)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlConnectionData)
        Me.Controls.Add(Me.pnlPageHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmCommissionPayment"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "frmCommissionPayment"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlPaymentMain.ResumeLayout(False)
        Me.flpnlComponentData.ResumeLayout(False)
        Me.pnlComponentHeader.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.pnlDesputes.ResumeLayout(False)
        Me.pnlDesputes.PerformLayout()
        Me.pnlNote.ResumeLayout(False)
        Me.pnlNote.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.pnlConnectionData.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlDealerDetails.ResumeLayout(False)
        Me.pnlDealerDetails.PerformLayout()
        Me.pnlPageHeader.ResumeLayout(False)
        Me.gbUnrecPayments.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
