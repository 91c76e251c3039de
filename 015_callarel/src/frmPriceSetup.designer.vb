Partial Class frmPriceSetup
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPriceSetup))
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.grpGP = New System.Windows.Forms.GroupBox
        Me.lblGPHeader = New System.Windows.Forms.Label
        Me.lblGP = New System.Windows.Forms.Label
        Me.pnlSupplier = New System.Windows.Forms.Panel
        Me.grpSupplier = New System.Windows.Forms.GroupBox
        Me.txtSupplierProductCode = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtSupplierProductCost = New callarel.CurrencyTextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.lnkSupplier = New System.Windows.Forms.LinkLabel
        Me.Label35 = New System.Windows.Forms.Label
        Me.chkDefault = New System.Windows.Forms.CheckBox
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.chkSupplier = New System.Windows.Forms.CheckBox
        Me.lnkHistorySupplier = New System.Windows.Forms.LinkLabel
        Me.Label24 = New System.Windows.Forms.Label
        Me.dtpPurchasePrice = New System.Windows.Forms.DateTimePicker
        Me.Label25 = New System.Windows.Forms.Label
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.grpCost = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblavgCostHeader = New System.Windows.Forms.Label
        Me.chkCost = New System.Windows.Forms.CheckBox
        Me.txtAvgCost = New callarel.CurrencyTextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.grpCashBack = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblCashBackHeader = New System.Windows.Forms.Label
        Me.txtCashBackHandset = New callarel.CurrencyTextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.chkCashBack = New System.Windows.Forms.CheckBox
        Me.lnkHistoryCashBack = New System.Windows.Forms.LinkLabel
        Me.Label32 = New System.Windows.Forms.Label
        Me.dtpCashBack = New System.Windows.Forms.DateTimePicker
        Me.txtCashBack = New callarel.CurrencyTextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.pnlHandset = New System.Windows.Forms.Panel
        Me.grpHandset = New System.Windows.Forms.GroupBox
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel
        Me.txtHandsetCommissionEle1 = New callarel.CurrencyTextBox
        Me.lblHandsetExTax1 = New System.Windows.Forms.Label
        Me.txtHandsetCommissionEle2 = New callarel.CurrencyTextBox
        Me.lblHandsetExTax2 = New System.Windows.Forms.Label
        Me.txtHandsetCommissionEle3 = New callarel.CurrencyTextBox
        Me.lblHandsetExTax3 = New System.Windows.Forms.Label
        Me.txtHandsetCommissionEle4 = New callarel.CurrencyTextBox
        Me.lblHandsetExTax4 = New System.Windows.Forms.Label
        Me.txtHandsetCommissionEle5 = New callarel.CurrencyTextBox
        Me.lblHandsetExTax5 = New System.Windows.Forms.Label
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblCommissionHeaderSandSet = New System.Windows.Forms.Label
        Me.dtpHandsetDate = New System.Windows.Forms.DateTimePicker
        Me.lnkHistoryHandset = New System.Windows.Forms.LinkLabel
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel
        Me.lblHandsetCommissionEle1 = New System.Windows.Forms.Label
        Me.lblHandsetCommissionEle2 = New System.Windows.Forms.Label
        Me.lblHandsetCommissionEle3 = New System.Windows.Forms.Label
        Me.lblHandsetCommissionEle4 = New System.Windows.Forms.Label
        Me.lblHandsetCommissionEle5 = New System.Windows.Forms.Label
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.chkHandset = New System.Windows.Forms.CheckBox
        Me.pnlTariff = New System.Windows.Forms.Panel
        Me.grpTariff = New System.Windows.Forms.GroupBox
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.lblTariffCommissionEle1 = New System.Windows.Forms.Label
        Me.lblTariffCommissionEle2 = New System.Windows.Forms.Label
        Me.lblTariffCommissionEle3 = New System.Windows.Forms.Label
        Me.lblTariffCommissionEle4 = New System.Windows.Forms.Label
        Me.lblTariffCommissionEle5 = New System.Windows.Forms.Label
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel
        Me.txtTariffCommissionEle1 = New callarel.CurrencyTextBox
        Me.lblTariffExTax1 = New System.Windows.Forms.Label
        Me.txtTariffCommissionEle2 = New callarel.CurrencyTextBox
        Me.lblTariffExTax2 = New System.Windows.Forms.Label
        Me.txtTariffCommissionEle3 = New callarel.CurrencyTextBox
        Me.lblTariffExTax3 = New System.Windows.Forms.Label
        Me.txtTariffCommissionEle4 = New callarel.CurrencyTextBox
        Me.lblTariffExTax4 = New System.Windows.Forms.Label
        Me.txtTariffCommissionEle5 = New callarel.CurrencyTextBox
        Me.lblTariffExTax5 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.lnkHistoryTariff = New System.Windows.Forms.LinkLabel
        Me.lblCommissionHeaderTariff = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpTariffDate = New System.Windows.Forms.DateTimePicker
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.chkTariff = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.grpPrice = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblPriceHeader = New System.Windows.Forms.Label
        Me.chkPrice = New System.Windows.Forms.CheckBox
        Me.lnkHistorySellingPrice = New System.Windows.Forms.LinkLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpPriceDate = New System.Windows.Forms.DateTimePicker
        Me.txtSellingPriceIncVat = New callarel.CurrencyTextBox
        Me.txtSellingPriceExVat = New callarel.CurrencyTextBox
        Me.lblComunicationType1 = New System.Windows.Forms.Label
        Me.lblComunicationType2 = New System.Windows.Forms.Label
        Me.pnlheader = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel9.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.grpGP.SuspendLayout()
        Me.pnlSupplier.SuspendLayout()
        Me.grpSupplier.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.grpCost.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.grpCashBack.SuspendLayout()
        Me.pnlHandset.SuspendLayout()
        Me.grpHandset.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.pnlTariff.SuspendLayout()
        Me.grpTariff.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grpPrice.SuspendLayout()
        Me.pnlheader.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox1)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(746, 10)
        Me.Panel9.TabIndex = 14
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(0, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(746, 1)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.btnSave)
        Me.Panel2.Controls.Add(Me.Panel9)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(10, 684)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(746, 54)
        Me.Panel2.TabIndex = 6
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(656, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 20
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(560, 16)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 19
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.Transparent
        Me.Panel8.Controls.Add(Me.grpGP)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(10, 657)
        Me.Panel8.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Padding = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.Panel8.Size = New System.Drawing.Size(746, 39)
        Me.Panel8.TabIndex = 20
        '
        'grpGP
        '
        Me.grpGP.Controls.Add(Me.lblGPHeader)
        Me.grpGP.Controls.Add(Me.lblGP)
        Me.grpGP.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpGP.Location = New System.Drawing.Point(0, 3)
        Me.grpGP.Name = "grpGP"
        Me.grpGP.Size = New System.Drawing.Size(746, 31)
        Me.grpGP.TabIndex = 37
        Me.grpGP.TabStop = False
        Me.grpGP.Text = "GP"
        '
        'lblGPHeader
        '
        Me.lblGPHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGPHeader.Location = New System.Drawing.Point(89, 12)
        Me.lblGPHeader.Name = "lblGPHeader"
        Me.lblGPHeader.Size = New System.Drawing.Size(80, 19)
        Me.lblGPHeader.TabIndex = 43
        Me.lblGPHeader.Text = "lblGPHeader"
        Me.lblGPHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGP
        '
        Me.lblGP.Location = New System.Drawing.Point(44, 12)
        Me.lblGP.Name = "lblGP"
        Me.lblGP.Size = New System.Drawing.Size(37, 18)
        Me.lblGP.TabIndex = 1
        Me.lblGP.Text = "GP :"
        Me.lblGP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSupplier
        '
        Me.pnlSupplier.BackColor = System.Drawing.Color.Transparent
        Me.pnlSupplier.Controls.Add(Me.grpSupplier)
        Me.pnlSupplier.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSupplier.Location = New System.Drawing.Point(10, 557)
        Me.pnlSupplier.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlSupplier.Name = "pnlSupplier"
        Me.pnlSupplier.Padding = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.pnlSupplier.Size = New System.Drawing.Size(746, 100)
        Me.pnlSupplier.TabIndex = 19
        '
        'grpSupplier
        '
        Me.grpSupplier.Controls.Add(Me.txtSupplierProductCode)
        Me.grpSupplier.Controls.Add(Me.Label39)
        Me.grpSupplier.Controls.Add(Me.txtSupplierProductCost)
        Me.grpSupplier.Controls.Add(Me.Label37)
        Me.grpSupplier.Controls.Add(Me.Label38)
        Me.grpSupplier.Controls.Add(Me.Label36)
        Me.grpSupplier.Controls.Add(Me.lnkSupplier)
        Me.grpSupplier.Controls.Add(Me.Label35)
        Me.grpSupplier.Controls.Add(Me.chkDefault)
        Me.grpSupplier.Controls.Add(Me.chkActive)
        Me.grpSupplier.Controls.Add(Me.chkSupplier)
        Me.grpSupplier.Controls.Add(Me.lnkHistorySupplier)
        Me.grpSupplier.Controls.Add(Me.Label24)
        Me.grpSupplier.Controls.Add(Me.dtpPurchasePrice)
        Me.grpSupplier.Controls.Add(Me.Label25)
        Me.grpSupplier.Dock = System.Windows.Forms.DockStyle.Left
        Me.grpSupplier.Location = New System.Drawing.Point(0, 3)
        Me.grpSupplier.Name = "grpSupplier"
        Me.grpSupplier.Size = New System.Drawing.Size(743, 95)
        Me.grpSupplier.TabIndex = 37
        Me.grpSupplier.TabStop = False
        Me.grpSupplier.Text = "Supplier"
        '
        'txtSupplierProductCode
        '
        Me.txtSupplierProductCode.Location = New System.Drawing.Point(249, 41)
        Me.txtSupplierProductCode.Name = "txtSupplierProductCode"
        Me.txtSupplierProductCode.Size = New System.Drawing.Size(111, 21)
        Me.txtSupplierProductCode.TabIndex = 55
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(44, 44)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(136, 18)
        Me.Label39.TabIndex = 54
        Me.Label39.Text = "Supplier Product Code :"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSupplierProductCost
        '
        Me.txtSupplierProductCost.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtSupplierProductCost.BackColor = System.Drawing.Color.White
        Me.txtSupplierProductCost.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSupplierProductCost.Location = New System.Drawing.Point(249, 67)
        Me.txtSupplierProductCost.Name = "txtSupplierProductCost"
        Me.txtSupplierProductCost.Size = New System.Drawing.Size(110, 21)
        Me.txtSupplierProductCost.TabIndex = 53
        Me.txtSupplierProductCost.Text = "0.0"
        Me.txtSupplierProductCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(44, 66)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(136, 18)
        Me.Label37.TabIndex = 51
        Me.Label37.Text = "Purchase Price :"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(366, 67)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(69, 19)
        Me.Label38.TabIndex = 52
        Me.Label38.Text = "(Ex. Tax)"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(354, 17)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(62, 19)
        Me.Label36.TabIndex = 50
        Me.Label36.Text = "Default :"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkSupplier
        '
        Me.lnkSupplier.AutoSize = True
        Me.lnkSupplier.Location = New System.Drawing.Point(120, 19)
        Me.lnkSupplier.Name = "lnkSupplier"
        Me.lnkSupplier.Size = New System.Drawing.Size(45, 13)
        Me.lnkSupplier.TabIndex = 49
        Me.lnkSupplier.TabStop = True
        Me.lnkSupplier.Text = "Supplier"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(243, 17)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(47, 19)
        Me.Label35.TabIndex = 48
        Me.Label35.Text = "Active :"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDefault
        '
        Me.chkDefault.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkDefault.Location = New System.Drawing.Point(418, 18)
        Me.chkDefault.Name = "chkDefault"
        Me.chkDefault.Size = New System.Drawing.Size(22, 18)
        Me.chkDefault.TabIndex = 47
        '
        'chkActive
        '
        Me.chkActive.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkActive.Location = New System.Drawing.Point(296, 18)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(22, 18)
        Me.chkActive.TabIndex = 46
        '
        'chkSupplier
        '
        Me.chkSupplier.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSupplier.Location = New System.Drawing.Point(6, 16)
        Me.chkSupplier.Name = "chkSupplier"
        Me.chkSupplier.Size = New System.Drawing.Size(22, 18)
        Me.chkSupplier.TabIndex = 45
        '
        'lnkHistorySupplier
        '
        Me.lnkHistorySupplier.AutoSize = True
        Me.lnkHistorySupplier.Location = New System.Drawing.Point(683, 41)
        Me.lnkHistorySupplier.Name = "lnkHistorySupplier"
        Me.lnkHistorySupplier.Size = New System.Drawing.Size(41, 13)
        Me.lnkHistorySupplier.TabIndex = 44
        Me.lnkHistorySupplier.TabStop = True
        Me.lnkHistorySupplier.Text = "History"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(480, 37)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(80, 19)
        Me.Label24.TabIndex = 43
        Me.Label24.Text = "Effective By :"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpPurchasePrice
        '
        Me.dtpPurchasePrice.Checked = False
        Me.dtpPurchasePrice.CustomFormat = "dd-MMM-yyyy"
        Me.dtpPurchasePrice.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPurchasePrice.Location = New System.Drawing.Point(570, 37)
        Me.dtpPurchasePrice.Name = "dtpPurchasePrice"
        Me.dtpPurchasePrice.Size = New System.Drawing.Size(104, 21)
        Me.dtpPurchasePrice.TabIndex = 42
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(44, 16)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(136, 18)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "Supplied By :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.Controls.Add(Me.grpCost)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(10, 507)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Padding = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.Panel6.Size = New System.Drawing.Size(746, 50)
        Me.Panel6.TabIndex = 18
        '
        'grpCost
        '
        Me.grpCost.Controls.Add(Me.Label11)
        Me.grpCost.Controls.Add(Me.lblavgCostHeader)
        Me.grpCost.Controls.Add(Me.chkCost)
        Me.grpCost.Controls.Add(Me.txtAvgCost)
        Me.grpCost.Controls.Add(Me.Label27)
        Me.grpCost.Controls.Add(Me.Label28)
        Me.grpCost.Dock = System.Windows.Forms.DockStyle.Left
        Me.grpCost.Location = New System.Drawing.Point(0, 3)
        Me.grpCost.Name = "grpCost"
        Me.grpCost.Size = New System.Drawing.Size(743, 45)
        Me.grpCost.TabIndex = 37
        Me.grpCost.TabStop = False
        Me.grpCost.Text = "Cost"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(484, 15)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(70, 18)
        Me.Label11.TabIndex = 61
        Me.Label11.Text = "Total :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblavgCostHeader
        '
        Me.lblavgCostHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblavgCostHeader.Location = New System.Drawing.Point(567, 15)
        Me.lblavgCostHeader.Name = "lblavgCostHeader"
        Me.lblavgCostHeader.Size = New System.Drawing.Size(130, 18)
        Me.lblavgCostHeader.TabIndex = 59
        Me.lblavgCostHeader.Text = "lblCommissionHeaderTariff"
        Me.lblavgCostHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkCost
        '
        Me.chkCost.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkCost.Location = New System.Drawing.Point(6, 16)
        Me.chkCost.Name = "chkCost"
        Me.chkCost.Size = New System.Drawing.Size(22, 18)
        Me.chkCost.TabIndex = 45
        '
        'txtAvgCost
        '
        Me.txtAvgCost.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtAvgCost.BackColor = System.Drawing.Color.White
        Me.txtAvgCost.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAvgCost.Location = New System.Drawing.Point(249, 16)
        Me.txtAvgCost.Name = "txtAvgCost"
        Me.txtAvgCost.Size = New System.Drawing.Size(110, 21)
        Me.txtAvgCost.TabIndex = 39
        Me.txtAvgCost.Text = "0.0"
        Me.txtAvgCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(44, 16)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(136, 18)
        Me.Label27.TabIndex = 1
        Me.Label27.Text = "Avg. Cost Price (Handset) :"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(366, 16)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(69, 19)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "(Ex. Tax)"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.grpCashBack)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(10, 430)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.Panel5.Size = New System.Drawing.Size(746, 77)
        Me.Panel5.TabIndex = 17
        '
        'grpCashBack
        '
        Me.grpCashBack.Controls.Add(Me.Label12)
        Me.grpCashBack.Controls.Add(Me.lblCashBackHeader)
        Me.grpCashBack.Controls.Add(Me.txtCashBackHandset)
        Me.grpCashBack.Controls.Add(Me.Label30)
        Me.grpCashBack.Controls.Add(Me.Label31)
        Me.grpCashBack.Controls.Add(Me.chkCashBack)
        Me.grpCashBack.Controls.Add(Me.lnkHistoryCashBack)
        Me.grpCashBack.Controls.Add(Me.Label32)
        Me.grpCashBack.Controls.Add(Me.dtpCashBack)
        Me.grpCashBack.Controls.Add(Me.txtCashBack)
        Me.grpCashBack.Controls.Add(Me.Label33)
        Me.grpCashBack.Controls.Add(Me.Label34)
        Me.grpCashBack.Dock = System.Windows.Forms.DockStyle.Left
        Me.grpCashBack.Location = New System.Drawing.Point(0, 3)
        Me.grpCashBack.Name = "grpCashBack"
        Me.grpCashBack.Size = New System.Drawing.Size(743, 72)
        Me.grpCashBack.TabIndex = 37
        Me.grpCashBack.TabStop = False
        Me.grpCashBack.Text = "Cash Back"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(484, 43)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 18)
        Me.Label12.TabIndex = 61
        Me.Label12.Text = "Total :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCashBackHeader
        '
        Me.lblCashBackHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCashBackHeader.Location = New System.Drawing.Point(567, 45)
        Me.lblCashBackHeader.Name = "lblCashBackHeader"
        Me.lblCashBackHeader.Size = New System.Drawing.Size(130, 18)
        Me.lblCashBackHeader.TabIndex = 59
        Me.lblCashBackHeader.Text = "lblCommissionHeaderTariff"
        Me.lblCashBackHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCashBackHandset
        '
        Me.txtCashBackHandset.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCashBackHandset.BackColor = System.Drawing.Color.White
        Me.txtCashBackHandset.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCashBackHandset.Location = New System.Drawing.Point(249, 42)
        Me.txtCashBackHandset.Name = "txtCashBackHandset"
        Me.txtCashBackHandset.Size = New System.Drawing.Size(110, 21)
        Me.txtCashBackHandset.TabIndex = 48
        Me.txtCashBackHandset.Text = "0.0"
        Me.txtCashBackHandset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(44, 43)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(136, 18)
        Me.Label30.TabIndex = 46
        Me.Label30.Text = "Cash Back (Handset) :"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(366, 43)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(69, 19)
        Me.Label31.TabIndex = 47
        Me.Label31.Text = "(Ex. Tax)"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkCashBack
        '
        Me.chkCashBack.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkCashBack.Location = New System.Drawing.Point(6, 16)
        Me.chkCashBack.Name = "chkCashBack"
        Me.chkCashBack.Size = New System.Drawing.Size(22, 18)
        Me.chkCashBack.TabIndex = 45
        '
        'lnkHistoryCashBack
        '
        Me.lnkHistoryCashBack.AutoSize = True
        Me.lnkHistoryCashBack.Location = New System.Drawing.Point(683, 19)
        Me.lnkHistoryCashBack.Name = "lnkHistoryCashBack"
        Me.lnkHistoryCashBack.Size = New System.Drawing.Size(41, 13)
        Me.lnkHistoryCashBack.TabIndex = 44
        Me.lnkHistoryCashBack.TabStop = True
        Me.lnkHistoryCashBack.Text = "History"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(482, 17)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(80, 19)
        Me.Label32.TabIndex = 43
        Me.Label32.Text = "Effective By :"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpCashBack
        '
        Me.dtpCashBack.Checked = False
        Me.dtpCashBack.CustomFormat = "dd-MMM-yyyy"
        Me.dtpCashBack.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCashBack.Location = New System.Drawing.Point(570, 17)
        Me.dtpCashBack.Name = "dtpCashBack"
        Me.dtpCashBack.Size = New System.Drawing.Size(104, 21)
        Me.dtpCashBack.TabIndex = 42
        '
        'txtCashBack
        '
        Me.txtCashBack.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCashBack.BackColor = System.Drawing.Color.White
        Me.txtCashBack.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCashBack.Location = New System.Drawing.Point(249, 16)
        Me.txtCashBack.Name = "txtCashBack"
        Me.txtCashBack.Size = New System.Drawing.Size(110, 21)
        Me.txtCashBack.TabIndex = 39
        Me.txtCashBack.Text = "0.0"
        Me.txtCashBack.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(44, 16)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(136, 18)
        Me.Label33.TabIndex = 1
        Me.Label33.Text = "Cash Back (Tariff) :"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(366, 16)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(69, 19)
        Me.Label34.TabIndex = 2
        Me.Label34.Text = "(Ex. Tax)"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlHandset
        '
        Me.pnlHandset.BackColor = System.Drawing.Color.Transparent
        Me.pnlHandset.Controls.Add(Me.grpHandset)
        Me.pnlHandset.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHandset.Location = New System.Drawing.Point(10, 270)
        Me.pnlHandset.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlHandset.Name = "pnlHandset"
        Me.pnlHandset.Padding = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.pnlHandset.Size = New System.Drawing.Size(746, 160)
        Me.pnlHandset.TabIndex = 16
        '
        'grpHandset
        '
        Me.grpHandset.Controls.Add(Me.FlowLayoutPanel4)
        Me.grpHandset.Controls.Add(Me.Panel10)
        Me.grpHandset.Controls.Add(Me.FlowLayoutPanel3)
        Me.grpHandset.Controls.Add(Me.Panel7)
        Me.grpHandset.Dock = System.Windows.Forms.DockStyle.Left
        Me.grpHandset.Location = New System.Drawing.Point(0, 3)
        Me.grpHandset.Name = "grpHandset"
        Me.grpHandset.Size = New System.Drawing.Size(743, 155)
        Me.grpHandset.TabIndex = 37
        Me.grpHandset.TabStop = False
        Me.grpHandset.Text = "Commission For Handset"
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.Controls.Add(Me.txtHandsetCommissionEle1)
        Me.FlowLayoutPanel4.Controls.Add(Me.lblHandsetExTax1)
        Me.FlowLayoutPanel4.Controls.Add(Me.txtHandsetCommissionEle2)
        Me.FlowLayoutPanel4.Controls.Add(Me.lblHandsetExTax2)
        Me.FlowLayoutPanel4.Controls.Add(Me.txtHandsetCommissionEle3)
        Me.FlowLayoutPanel4.Controls.Add(Me.lblHandsetExTax3)
        Me.FlowLayoutPanel4.Controls.Add(Me.txtHandsetCommissionEle4)
        Me.FlowLayoutPanel4.Controls.Add(Me.lblHandsetExTax4)
        Me.FlowLayoutPanel4.Controls.Add(Me.txtHandsetCommissionEle5)
        Me.FlowLayoutPanel4.Controls.Add(Me.lblHandsetExTax5)
        Me.FlowLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.FlowLayoutPanel4.Location = New System.Drawing.Point(246, 17)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.FlowLayoutPanel4.Size = New System.Drawing.Size(232, 135)
        Me.FlowLayoutPanel4.TabIndex = 64
        '
        'txtHandsetCommissionEle1
        '
        Me.txtHandsetCommissionEle1.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtHandsetCommissionEle1.BackColor = System.Drawing.Color.White
        Me.txtHandsetCommissionEle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHandsetCommissionEle1.Location = New System.Drawing.Point(3, 3)
        Me.txtHandsetCommissionEle1.Name = "txtHandsetCommissionEle1"
        Me.txtHandsetCommissionEle1.Size = New System.Drawing.Size(110, 21)
        Me.txtHandsetCommissionEle1.TabIndex = 59
        Me.txtHandsetCommissionEle1.Text = "0.0"
        Me.txtHandsetCommissionEle1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHandsetExTax1
        '
        Me.lblHandsetExTax1.Location = New System.Drawing.Point(119, 0)
        Me.lblHandsetExTax1.Name = "lblHandsetExTax1"
        Me.lblHandsetExTax1.Size = New System.Drawing.Size(69, 19)
        Me.lblHandsetExTax1.TabIndex = 58
        Me.lblHandsetExTax1.Text = "(Ex. Tax)"
        Me.lblHandsetExTax1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHandsetCommissionEle2
        '
        Me.txtHandsetCommissionEle2.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtHandsetCommissionEle2.BackColor = System.Drawing.Color.White
        Me.txtHandsetCommissionEle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHandsetCommissionEle2.Location = New System.Drawing.Point(3, 30)
        Me.txtHandsetCommissionEle2.Name = "txtHandsetCommissionEle2"
        Me.txtHandsetCommissionEle2.Size = New System.Drawing.Size(110, 21)
        Me.txtHandsetCommissionEle2.TabIndex = 61
        Me.txtHandsetCommissionEle2.Text = "0.0"
        Me.txtHandsetCommissionEle2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHandsetExTax2
        '
        Me.lblHandsetExTax2.Location = New System.Drawing.Point(119, 27)
        Me.lblHandsetExTax2.Name = "lblHandsetExTax2"
        Me.lblHandsetExTax2.Size = New System.Drawing.Size(69, 19)
        Me.lblHandsetExTax2.TabIndex = 60
        Me.lblHandsetExTax2.Text = "(Ex. Tax)"
        Me.lblHandsetExTax2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHandsetCommissionEle3
        '
        Me.txtHandsetCommissionEle3.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtHandsetCommissionEle3.BackColor = System.Drawing.Color.White
        Me.txtHandsetCommissionEle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHandsetCommissionEle3.Location = New System.Drawing.Point(3, 57)
        Me.txtHandsetCommissionEle3.Name = "txtHandsetCommissionEle3"
        Me.txtHandsetCommissionEle3.Size = New System.Drawing.Size(110, 21)
        Me.txtHandsetCommissionEle3.TabIndex = 63
        Me.txtHandsetCommissionEle3.Text = "0.0"
        Me.txtHandsetCommissionEle3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHandsetExTax3
        '
        Me.lblHandsetExTax3.Location = New System.Drawing.Point(119, 54)
        Me.lblHandsetExTax3.Name = "lblHandsetExTax3"
        Me.lblHandsetExTax3.Size = New System.Drawing.Size(69, 27)
        Me.lblHandsetExTax3.TabIndex = 62
        Me.lblHandsetExTax3.Text = "(Ex. Tax)"
        Me.lblHandsetExTax3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHandsetCommissionEle4
        '
        Me.txtHandsetCommissionEle4.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtHandsetCommissionEle4.BackColor = System.Drawing.Color.White
        Me.txtHandsetCommissionEle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHandsetCommissionEle4.Location = New System.Drawing.Point(3, 84)
        Me.txtHandsetCommissionEle4.Name = "txtHandsetCommissionEle4"
        Me.txtHandsetCommissionEle4.Size = New System.Drawing.Size(110, 21)
        Me.txtHandsetCommissionEle4.TabIndex = 65
        Me.txtHandsetCommissionEle4.Text = "0.0"
        Me.txtHandsetCommissionEle4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHandsetExTax4
        '
        Me.lblHandsetExTax4.Location = New System.Drawing.Point(119, 81)
        Me.lblHandsetExTax4.Name = "lblHandsetExTax4"
        Me.lblHandsetExTax4.Size = New System.Drawing.Size(69, 27)
        Me.lblHandsetExTax4.TabIndex = 64
        Me.lblHandsetExTax4.Text = "(Ex. Tax)"
        Me.lblHandsetExTax4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHandsetCommissionEle5
        '
        Me.txtHandsetCommissionEle5.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtHandsetCommissionEle5.BackColor = System.Drawing.Color.White
        Me.txtHandsetCommissionEle5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHandsetCommissionEle5.Location = New System.Drawing.Point(3, 111)
        Me.txtHandsetCommissionEle5.Name = "txtHandsetCommissionEle5"
        Me.txtHandsetCommissionEle5.Size = New System.Drawing.Size(110, 21)
        Me.txtHandsetCommissionEle5.TabIndex = 67
        Me.txtHandsetCommissionEle5.Text = "0.0"
        Me.txtHandsetCommissionEle5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHandsetExTax5
        '
        Me.lblHandsetExTax5.Location = New System.Drawing.Point(119, 108)
        Me.lblHandsetExTax5.Name = "lblHandsetExTax5"
        Me.lblHandsetExTax5.Size = New System.Drawing.Size(69, 27)
        Me.lblHandsetExTax5.TabIndex = 66
        Me.lblHandsetExTax5.Text = "(Ex. Tax)"
        Me.lblHandsetExTax5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Label21)
        Me.Panel10.Controls.Add(Me.Label10)
        Me.Panel10.Controls.Add(Me.lblCommissionHeaderSandSet)
        Me.Panel10.Controls.Add(Me.dtpHandsetDate)
        Me.Panel10.Controls.Add(Me.lnkHistoryHandset)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel10.Location = New System.Drawing.Point(477, 17)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(263, 135)
        Me.Panel10.TabIndex = 65
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(5, 16)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(80, 19)
        Me.Label21.TabIndex = 43
        Me.Label21.Text = "Effective By :"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(7, 42)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 18)
        Me.Label10.TabIndex = 61
        Me.Label10.Text = "Total :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCommissionHeaderSandSet
        '
        Me.lblCommissionHeaderSandSet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommissionHeaderSandSet.Location = New System.Drawing.Point(90, 45)
        Me.lblCommissionHeaderSandSet.Name = "lblCommissionHeaderSandSet"
        Me.lblCommissionHeaderSandSet.Size = New System.Drawing.Size(130, 18)
        Me.lblCommissionHeaderSandSet.TabIndex = 59
        Me.lblCommissionHeaderSandSet.Text = "lblCommissionHeaderTariff"
        Me.lblCommissionHeaderSandSet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpHandsetDate
        '
        Me.dtpHandsetDate.Checked = False
        Me.dtpHandsetDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpHandsetDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpHandsetDate.Location = New System.Drawing.Point(89, 14)
        Me.dtpHandsetDate.Name = "dtpHandsetDate"
        Me.dtpHandsetDate.Size = New System.Drawing.Size(104, 21)
        Me.dtpHandsetDate.TabIndex = 42
        '
        'lnkHistoryHandset
        '
        Me.lnkHistoryHandset.AutoSize = True
        Me.lnkHistoryHandset.Location = New System.Drawing.Point(206, 18)
        Me.lnkHistoryHandset.Name = "lnkHistoryHandset"
        Me.lnkHistoryHandset.Size = New System.Drawing.Size(41, 13)
        Me.lnkHistoryHandset.TabIndex = 44
        Me.lnkHistoryHandset.TabStop = True
        Me.lnkHistoryHandset.Text = "History"
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Controls.Add(Me.lblHandsetCommissionEle1)
        Me.FlowLayoutPanel3.Controls.Add(Me.lblHandsetCommissionEle2)
        Me.FlowLayoutPanel3.Controls.Add(Me.lblHandsetCommissionEle3)
        Me.FlowLayoutPanel3.Controls.Add(Me.lblHandsetCommissionEle4)
        Me.FlowLayoutPanel3.Controls.Add(Me.lblHandsetCommissionEle5)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.FlowLayoutPanel3.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(41, 17)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(205, 135)
        Me.FlowLayoutPanel3.TabIndex = 63
        '
        'lblHandsetCommissionEle1
        '
        Me.lblHandsetCommissionEle1.Location = New System.Drawing.Point(3, 0)
        Me.lblHandsetCommissionEle1.Name = "lblHandsetCommissionEle1"
        Me.lblHandsetCommissionEle1.Size = New System.Drawing.Size(196, 27)
        Me.lblHandsetCommissionEle1.TabIndex = 56
        Me.lblHandsetCommissionEle1.Text = "Commission1"
        Me.lblHandsetCommissionEle1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHandsetCommissionEle2
        '
        Me.lblHandsetCommissionEle2.Location = New System.Drawing.Point(3, 27)
        Me.lblHandsetCommissionEle2.Name = "lblHandsetCommissionEle2"
        Me.lblHandsetCommissionEle2.Size = New System.Drawing.Size(196, 27)
        Me.lblHandsetCommissionEle2.TabIndex = 57
        Me.lblHandsetCommissionEle2.Text = "Commission2"
        Me.lblHandsetCommissionEle2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHandsetCommissionEle3
        '
        Me.lblHandsetCommissionEle3.Location = New System.Drawing.Point(3, 54)
        Me.lblHandsetCommissionEle3.Name = "lblHandsetCommissionEle3"
        Me.lblHandsetCommissionEle3.Size = New System.Drawing.Size(196, 27)
        Me.lblHandsetCommissionEle3.TabIndex = 58
        Me.lblHandsetCommissionEle3.Text = "Commission3"
        Me.lblHandsetCommissionEle3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHandsetCommissionEle4
        '
        Me.lblHandsetCommissionEle4.Location = New System.Drawing.Point(3, 81)
        Me.lblHandsetCommissionEle4.Name = "lblHandsetCommissionEle4"
        Me.lblHandsetCommissionEle4.Size = New System.Drawing.Size(196, 27)
        Me.lblHandsetCommissionEle4.TabIndex = 59
        Me.lblHandsetCommissionEle4.Text = "Commission4"
        Me.lblHandsetCommissionEle4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHandsetCommissionEle5
        '
        Me.lblHandsetCommissionEle5.Location = New System.Drawing.Point(3, 108)
        Me.lblHandsetCommissionEle5.Name = "lblHandsetCommissionEle5"
        Me.lblHandsetCommissionEle5.Size = New System.Drawing.Size(196, 24)
        Me.lblHandsetCommissionEle5.TabIndex = 60
        Me.lblHandsetCommissionEle5.Text = "Commission5"
        Me.lblHandsetCommissionEle5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.chkHandset)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel7.Location = New System.Drawing.Point(3, 17)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(38, 135)
        Me.Panel7.TabIndex = 62
        '
        'chkHandset
        '
        Me.chkHandset.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkHandset.Location = New System.Drawing.Point(3, 8)
        Me.chkHandset.Name = "chkHandset"
        Me.chkHandset.Size = New System.Drawing.Size(22, 18)
        Me.chkHandset.TabIndex = 46
        '
        'pnlTariff
        '
        Me.pnlTariff.BackColor = System.Drawing.Color.Transparent
        Me.pnlTariff.Controls.Add(Me.grpTariff)
        Me.pnlTariff.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTariff.Location = New System.Drawing.Point(10, 110)
        Me.pnlTariff.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTariff.Name = "pnlTariff"
        Me.pnlTariff.Padding = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.pnlTariff.Size = New System.Drawing.Size(746, 160)
        Me.pnlTariff.TabIndex = 15
        '
        'grpTariff
        '
        Me.grpTariff.Controls.Add(Me.FlowLayoutPanel1)
        Me.grpTariff.Controls.Add(Me.FlowLayoutPanel2)
        Me.grpTariff.Controls.Add(Me.Panel4)
        Me.grpTariff.Controls.Add(Me.Panel3)
        Me.grpTariff.Dock = System.Windows.Forms.DockStyle.Left
        Me.grpTariff.Location = New System.Drawing.Point(0, 3)
        Me.grpTariff.Name = "grpTariff"
        Me.grpTariff.Size = New System.Drawing.Size(743, 155)
        Me.grpTariff.TabIndex = 37
        Me.grpTariff.TabStop = False
        Me.grpTariff.Text = "Commission"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.lblTariffCommissionEle1)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblTariffCommissionEle2)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblTariffCommissionEle3)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblTariffCommissionEle4)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblTariffCommissionEle5)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(41, 17)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(205, 135)
        Me.FlowLayoutPanel1.TabIndex = 4
        '
        'lblTariffCommissionEle1
        '
        Me.lblTariffCommissionEle1.Location = New System.Drawing.Point(3, 0)
        Me.lblTariffCommissionEle1.Name = "lblTariffCommissionEle1"
        Me.lblTariffCommissionEle1.Size = New System.Drawing.Size(196, 27)
        Me.lblTariffCommissionEle1.TabIndex = 62
        Me.lblTariffCommissionEle1.Text = "Standard :"
        Me.lblTariffCommissionEle1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTariffCommissionEle2
        '
        Me.lblTariffCommissionEle2.Location = New System.Drawing.Point(3, 27)
        Me.lblTariffCommissionEle2.Name = "lblTariffCommissionEle2"
        Me.lblTariffCommissionEle2.Size = New System.Drawing.Size(196, 27)
        Me.lblTariffCommissionEle2.TabIndex = 69
        Me.lblTariffCommissionEle2.Text = "Standard :"
        Me.lblTariffCommissionEle2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTariffCommissionEle3
        '
        Me.lblTariffCommissionEle3.Location = New System.Drawing.Point(3, 54)
        Me.lblTariffCommissionEle3.Name = "lblTariffCommissionEle3"
        Me.lblTariffCommissionEle3.Size = New System.Drawing.Size(196, 27)
        Me.lblTariffCommissionEle3.TabIndex = 72
        Me.lblTariffCommissionEle3.Text = "Standard :"
        Me.lblTariffCommissionEle3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTariffCommissionEle4
        '
        Me.lblTariffCommissionEle4.Location = New System.Drawing.Point(3, 81)
        Me.lblTariffCommissionEle4.Name = "lblTariffCommissionEle4"
        Me.lblTariffCommissionEle4.Size = New System.Drawing.Size(196, 27)
        Me.lblTariffCommissionEle4.TabIndex = 75
        Me.lblTariffCommissionEle4.Text = "Standard :"
        Me.lblTariffCommissionEle4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTariffCommissionEle5
        '
        Me.lblTariffCommissionEle5.Location = New System.Drawing.Point(3, 108)
        Me.lblTariffCommissionEle5.Name = "lblTariffCommissionEle5"
        Me.lblTariffCommissionEle5.Size = New System.Drawing.Size(196, 24)
        Me.lblTariffCommissionEle5.TabIndex = 78
        Me.lblTariffCommissionEle5.Text = "Standard :"
        Me.lblTariffCommissionEle5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.txtTariffCommissionEle1)
        Me.FlowLayoutPanel2.Controls.Add(Me.lblTariffExTax1)
        Me.FlowLayoutPanel2.Controls.Add(Me.txtTariffCommissionEle2)
        Me.FlowLayoutPanel2.Controls.Add(Me.lblTariffExTax2)
        Me.FlowLayoutPanel2.Controls.Add(Me.txtTariffCommissionEle3)
        Me.FlowLayoutPanel2.Controls.Add(Me.lblTariffExTax3)
        Me.FlowLayoutPanel2.Controls.Add(Me.txtTariffCommissionEle4)
        Me.FlowLayoutPanel2.Controls.Add(Me.lblTariffExTax4)
        Me.FlowLayoutPanel2.Controls.Add(Me.txtTariffCommissionEle5)
        Me.FlowLayoutPanel2.Controls.Add(Me.lblTariffExTax5)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(246, 17)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(231, 135)
        Me.FlowLayoutPanel2.TabIndex = 3
        '
        'txtTariffCommissionEle1
        '
        Me.txtTariffCommissionEle1.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTariffCommissionEle1.BackColor = System.Drawing.Color.White
        Me.txtTariffCommissionEle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTariffCommissionEle1.Location = New System.Drawing.Point(3, 3)
        Me.txtTariffCommissionEle1.Name = "txtTariffCommissionEle1"
        Me.txtTariffCommissionEle1.Size = New System.Drawing.Size(110, 21)
        Me.txtTariffCommissionEle1.TabIndex = 64
        Me.txtTariffCommissionEle1.Text = "0.0"
        Me.txtTariffCommissionEle1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTariffExTax1
        '
        Me.lblTariffExTax1.Location = New System.Drawing.Point(119, 0)
        Me.lblTariffExTax1.Name = "lblTariffExTax1"
        Me.lblTariffExTax1.Size = New System.Drawing.Size(69, 27)
        Me.lblTariffExTax1.TabIndex = 63
        Me.lblTariffExTax1.Text = "(Ex. Tax)"
        Me.lblTariffExTax1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTariffCommissionEle2
        '
        Me.txtTariffCommissionEle2.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTariffCommissionEle2.BackColor = System.Drawing.Color.White
        Me.txtTariffCommissionEle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTariffCommissionEle2.Location = New System.Drawing.Point(3, 30)
        Me.txtTariffCommissionEle2.Name = "txtTariffCommissionEle2"
        Me.txtTariffCommissionEle2.Size = New System.Drawing.Size(110, 21)
        Me.txtTariffCommissionEle2.TabIndex = 71
        Me.txtTariffCommissionEle2.Text = "0.0"
        Me.txtTariffCommissionEle2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTariffExTax2
        '
        Me.lblTariffExTax2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTariffExTax2.Location = New System.Drawing.Point(119, 31)
        Me.lblTariffExTax2.Name = "lblTariffExTax2"
        Me.lblTariffExTax2.Size = New System.Drawing.Size(69, 19)
        Me.lblTariffExTax2.TabIndex = 70
        Me.lblTariffExTax2.Text = "(Ex. Tax)"
        Me.lblTariffExTax2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTariffCommissionEle3
        '
        Me.txtTariffCommissionEle3.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTariffCommissionEle3.BackColor = System.Drawing.Color.White
        Me.txtTariffCommissionEle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTariffCommissionEle3.Location = New System.Drawing.Point(3, 57)
        Me.txtTariffCommissionEle3.Name = "txtTariffCommissionEle3"
        Me.txtTariffCommissionEle3.Size = New System.Drawing.Size(110, 21)
        Me.txtTariffCommissionEle3.TabIndex = 74
        Me.txtTariffCommissionEle3.Text = "0.0"
        Me.txtTariffCommissionEle3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTariffExTax3
        '
        Me.lblTariffExTax3.Location = New System.Drawing.Point(119, 54)
        Me.lblTariffExTax3.Name = "lblTariffExTax3"
        Me.lblTariffExTax3.Size = New System.Drawing.Size(69, 27)
        Me.lblTariffExTax3.TabIndex = 73
        Me.lblTariffExTax3.Text = "(Ex. Tax)"
        Me.lblTariffExTax3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTariffCommissionEle4
        '
        Me.txtTariffCommissionEle4.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTariffCommissionEle4.BackColor = System.Drawing.Color.White
        Me.txtTariffCommissionEle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTariffCommissionEle4.Location = New System.Drawing.Point(3, 84)
        Me.txtTariffCommissionEle4.Name = "txtTariffCommissionEle4"
        Me.txtTariffCommissionEle4.Size = New System.Drawing.Size(110, 21)
        Me.txtTariffCommissionEle4.TabIndex = 77
        Me.txtTariffCommissionEle4.Text = "0.0"
        Me.txtTariffCommissionEle4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTariffExTax4
        '
        Me.lblTariffExTax4.Location = New System.Drawing.Point(119, 81)
        Me.lblTariffExTax4.Name = "lblTariffExTax4"
        Me.lblTariffExTax4.Size = New System.Drawing.Size(69, 27)
        Me.lblTariffExTax4.TabIndex = 76
        Me.lblTariffExTax4.Text = "(Ex. Tax)"
        Me.lblTariffExTax4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTariffCommissionEle5
        '
        Me.txtTariffCommissionEle5.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTariffCommissionEle5.BackColor = System.Drawing.Color.White
        Me.txtTariffCommissionEle5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTariffCommissionEle5.Location = New System.Drawing.Point(3, 111)
        Me.txtTariffCommissionEle5.Name = "txtTariffCommissionEle5"
        Me.txtTariffCommissionEle5.Size = New System.Drawing.Size(110, 21)
        Me.txtTariffCommissionEle5.TabIndex = 80
        Me.txtTariffCommissionEle5.Text = "0.0"
        Me.txtTariffCommissionEle5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTariffExTax5
        '
        Me.lblTariffExTax5.Location = New System.Drawing.Point(119, 108)
        Me.lblTariffExTax5.Name = "lblTariffExTax5"
        Me.lblTariffExTax5.Size = New System.Drawing.Size(69, 24)
        Me.lblTariffExTax5.TabIndex = 79
        Me.lblTariffExTax5.Text = "(Ex. Tax)"
        Me.lblTariffExTax5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.lnkHistoryTariff)
        Me.Panel4.Controls.Add(Me.lblCommissionHeaderTariff)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.dtpTariffDate)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(477, 17)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(263, 135)
        Me.Panel4.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(4, 33)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 18)
        Me.Label9.TabIndex = 82
        Me.Label9.Text = "Total :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkHistoryTariff
        '
        Me.lnkHistoryTariff.AutoSize = True
        Me.lnkHistoryTariff.Location = New System.Drawing.Point(206, 14)
        Me.lnkHistoryTariff.Name = "lnkHistoryTariff"
        Me.lnkHistoryTariff.Size = New System.Drawing.Size(41, 13)
        Me.lnkHistoryTariff.TabIndex = 67
        Me.lnkHistoryTariff.TabStop = True
        Me.lnkHistoryTariff.Text = "History"
        '
        'lblCommissionHeaderTariff
        '
        Me.lblCommissionHeaderTariff.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommissionHeaderTariff.Location = New System.Drawing.Point(86, 33)
        Me.lblCommissionHeaderTariff.Name = "lblCommissionHeaderTariff"
        Me.lblCommissionHeaderTariff.Size = New System.Drawing.Size(130, 18)
        Me.lblCommissionHeaderTariff.TabIndex = 81
        Me.lblCommissionHeaderTariff.Text = "lblCommissionHeaderTariff"
        Me.lblCommissionHeaderTariff.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 19)
        Me.Label2.TabIndex = 66
        Me.Label2.Text = "Effective By :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpTariffDate
        '
        Me.dtpTariffDate.Checked = False
        Me.dtpTariffDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpTariffDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTariffDate.Location = New System.Drawing.Point(89, 6)
        Me.dtpTariffDate.Name = "dtpTariffDate"
        Me.dtpTariffDate.Size = New System.Drawing.Size(104, 21)
        Me.dtpTariffDate.TabIndex = 65
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.chkTariff)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(3, 17)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(38, 135)
        Me.Panel3.TabIndex = 0
        '
        'chkTariff
        '
        Me.chkTariff.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkTariff.Location = New System.Drawing.Point(3, 6)
        Me.chkTariff.Name = "chkTariff"
        Me.chkTariff.Size = New System.Drawing.Size(22, 18)
        Me.chkTariff.TabIndex = 68
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.grpPrice)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 35)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.Panel1.Size = New System.Drawing.Size(746, 75)
        Me.Panel1.TabIndex = 14
        '
        'grpPrice
        '
        Me.grpPrice.Controls.Add(Me.Label8)
        Me.grpPrice.Controls.Add(Me.lblPriceHeader)
        Me.grpPrice.Controls.Add(Me.chkPrice)
        Me.grpPrice.Controls.Add(Me.lnkHistorySellingPrice)
        Me.grpPrice.Controls.Add(Me.Label1)
        Me.grpPrice.Controls.Add(Me.dtpPriceDate)
        Me.grpPrice.Controls.Add(Me.txtSellingPriceIncVat)
        Me.grpPrice.Controls.Add(Me.txtSellingPriceExVat)
        Me.grpPrice.Controls.Add(Me.lblComunicationType1)
        Me.grpPrice.Controls.Add(Me.lblComunicationType2)
        Me.grpPrice.Dock = System.Windows.Forms.DockStyle.Left
        Me.grpPrice.Location = New System.Drawing.Point(0, 3)
        Me.grpPrice.Name = "grpPrice"
        Me.grpPrice.Size = New System.Drawing.Size(743, 70)
        Me.grpPrice.TabIndex = 37
        Me.grpPrice.TabStop = False
        Me.grpPrice.Text = "Price"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(479, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 18)
        Me.Label8.TabIndex = 60
        Me.Label8.Text = "Total :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPriceHeader
        '
        Me.lblPriceHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceHeader.Location = New System.Drawing.Point(557, 48)
        Me.lblPriceHeader.Name = "lblPriceHeader"
        Me.lblPriceHeader.Size = New System.Drawing.Size(130, 18)
        Me.lblPriceHeader.TabIndex = 59
        Me.lblPriceHeader.Text = "lblCommissionHeaderTariff"
        Me.lblPriceHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPrice
        '
        Me.chkPrice.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkPrice.Location = New System.Drawing.Point(6, 16)
        Me.chkPrice.Name = "chkPrice"
        Me.chkPrice.Size = New System.Drawing.Size(22, 18)
        Me.chkPrice.TabIndex = 45
        '
        'lnkHistorySellingPrice
        '
        Me.lnkHistorySellingPrice.AutoSize = True
        Me.lnkHistorySellingPrice.Location = New System.Drawing.Point(683, 20)
        Me.lnkHistorySellingPrice.Name = "lnkHistorySellingPrice"
        Me.lnkHistorySellingPrice.Size = New System.Drawing.Size(41, 13)
        Me.lnkHistorySellingPrice.TabIndex = 44
        Me.lnkHistorySellingPrice.TabStop = True
        Me.lnkHistorySellingPrice.Text = "History"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(477, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 19)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Effective By :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpPriceDate
        '
        Me.dtpPriceDate.Checked = False
        Me.dtpPriceDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpPriceDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPriceDate.Location = New System.Drawing.Point(564, 16)
        Me.dtpPriceDate.Name = "dtpPriceDate"
        Me.dtpPriceDate.Size = New System.Drawing.Size(104, 21)
        Me.dtpPriceDate.TabIndex = 42
        '
        'txtSellingPriceIncVat
        '
        Me.txtSellingPriceIncVat.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtSellingPriceIncVat.BackColor = System.Drawing.Color.White
        Me.txtSellingPriceIncVat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSellingPriceIncVat.Location = New System.Drawing.Point(324, 16)
        Me.txtSellingPriceIncVat.Name = "txtSellingPriceIncVat"
        Me.txtSellingPriceIncVat.Size = New System.Drawing.Size(110, 21)
        Me.txtSellingPriceIncVat.TabIndex = 40
        Me.txtSellingPriceIncVat.Text = "0.0"
        Me.txtSellingPriceIncVat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSellingPriceExVat
        '
        Me.txtSellingPriceExVat.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtSellingPriceExVat.BackColor = System.Drawing.Color.White
        Me.txtSellingPriceExVat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSellingPriceExVat.Location = New System.Drawing.Point(147, 16)
        Me.txtSellingPriceExVat.Name = "txtSellingPriceExVat"
        Me.txtSellingPriceExVat.Size = New System.Drawing.Size(110, 21)
        Me.txtSellingPriceExVat.TabIndex = 39
        Me.txtSellingPriceExVat.Text = "0.0"
        Me.txtSellingPriceExVat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblComunicationType1
        '
        Me.lblComunicationType1.Location = New System.Drawing.Point(44, 15)
        Me.lblComunicationType1.Name = "lblComunicationType1"
        Me.lblComunicationType1.Size = New System.Drawing.Size(80, 18)
        Me.lblComunicationType1.TabIndex = 1
        Me.lblComunicationType1.Text = "Selling Price :"
        Me.lblComunicationType1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblComunicationType2
        '
        Me.lblComunicationType2.Location = New System.Drawing.Point(263, 16)
        Me.lblComunicationType2.Name = "lblComunicationType2"
        Me.lblComunicationType2.Size = New System.Drawing.Size(69, 19)
        Me.lblComunicationType2.TabIndex = 2
        Me.lblComunicationType2.Text = "(Ex. Tax)"
        Me.lblComunicationType2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlheader
        '
        Me.pnlheader.BackColor = System.Drawing.Color.Transparent
        Me.pnlheader.Controls.Add(Me.Label3)
        Me.pnlheader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlheader.Location = New System.Drawing.Point(10, 10)
        Me.pnlheader.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlheader.Name = "pnlheader"
        Me.pnlheader.Padding = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.pnlheader.Size = New System.Drawing.Size(746, 25)
        Me.pnlheader.TabIndex = 21
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(737, 19)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "Label3"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmPriceSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(766, 748)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.pnlSupplier)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.pnlHandset)
        Me.Controls.Add(Me.pnlTariff)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnlheader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPriceSetup"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "price setup"
        Me.Panel9.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.grpGP.ResumeLayout(False)
        Me.pnlSupplier.ResumeLayout(False)
        Me.grpSupplier.ResumeLayout(False)
        Me.grpSupplier.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.grpCost.ResumeLayout(False)
        Me.grpCost.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.grpCashBack.ResumeLayout(False)
        Me.grpCashBack.PerformLayout()
        Me.pnlHandset.ResumeLayout(False)
        Me.grpHandset.ResumeLayout(False)
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel4.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.pnlTariff.ResumeLayout(False)
        Me.grpTariff.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.grpPrice.ResumeLayout(False)
        Me.grpPrice.PerformLayout()
        Me.pnlheader.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
