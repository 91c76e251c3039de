Partial Class frmProductSetup
    Inherits frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProductSetup))
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.tcProduct = New System.Windows.Forms.TabControl()
        Me.tpGeneral = New System.Windows.Forms.TabPage()
        Me.pnlHandsetOption = New System.Windows.Forms.Panel()
        Me.cmbHandsetOption = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.cmbCostAccountCode = New System.Windows.Forms.ComboBox()
        Me.lblCostAccountCode = New System.Windows.Forms.Label()
        Me.txtPeriodValid = New System.Windows.Forms.TextBox()
        Me.lblPeriodValid = New System.Windows.Forms.Label()
        Me.chkSharerTariff = New System.Windows.Forms.CheckBox()
        Me.lblSharerTariff = New System.Windows.Forms.Label()
        Me.lnkProductPrice = New System.Windows.Forms.LinkLabel()
        Me.lblAvarageCost = New System.Windows.Forms.Label()
        Me.lblDealerSpecialPrice = New System.Windows.Forms.Label()
        Me.lblDealerPrice = New System.Windows.Forms.Label()
        Me.lblCunsumerPrice = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkAvarageCost = New System.Windows.Forms.CheckBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.dtpConsumerPriceEffectiveDate = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkProductPrice = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lnkMoreBarCode = New System.Windows.Forms.LinkLabel()
        Me.txtDealerSpecialPrice = New callarel.CurrencyTextBox()
        Me.txtDealerPrice = New callarel.CurrencyTextBox()
        Me.txtAvarageCost = New callarel.CurrencyTextBox()
        Me.txtConsumerPrice = New callarel.CurrencyTextBox()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.cmbProductClass = New System.Windows.Forms.ComboBox()
        Me.cmbProductCategory = New System.Windows.Forms.ComboBox()
        Me.cmbAccountCode = New System.Windows.Forms.ComboBox()
        Me.txtProductBarcode = New System.Windows.Forms.TextBox()
        Me.txtProductCode = New System.Windows.Forms.TextBox()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.txtProductName = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnFileSearch = New System.Windows.Forms.Button()
        Me.imgProductImageBasic = New System.Windows.Forms.PictureBox()
        Me.imgProductImageWeb = New System.Windows.Forms.PictureBox()
        Me.rbtnWebPicture = New System.Windows.Forms.RadioButton()
        Me.rbtnBasicPicture = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tpAdvance = New System.Windows.Forms.TabPage()
        Me.chkOwnProduct = New System.Windows.Forms.CheckBox()
        Me.chkExcludeFromKeyIndicator = New System.Windows.Forms.CheckBox()
        Me.txtAssesmentRating = New System.Windows.Forms.TextBox()
        Me.txtAssesmentCode = New System.Windows.Forms.TextBox()
        Me.cmbBonusBand = New System.Windows.Forms.ComboBox()
        Me.lblBonusBand = New System.Windows.Forms.Label()
        Me.cmbTariffProfitability = New System.Windows.Forms.ComboBox()
        Me.lblTariffProfitability = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.dgvBinBulk = New System.Windows.Forms.DataGridView()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtmonthlyCharge = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lblEffectiveDate = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblCashBack = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.dtpCashBackEffectiveDate = New System.Windows.Forms.DateTimePicker()
        Me.txtCashBack = New callarel.CurrencyTextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.chkCashBack = New System.Windows.Forms.CheckBox()
        Me.txtMake = New System.Windows.Forms.TextBox()
        Me.chkExcludeFromForecastReport = New System.Windows.Forms.CheckBox()
        Me.chkAutoRefreshFinancialDetail = New System.Windows.Forms.CheckBox()
        Me.chkAutoRefreshProductDetail = New System.Windows.Forms.CheckBox()
        Me.txtAssessmentRating = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtAssessmentcode = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cmbBulkLocation = New System.Windows.Forms.ComboBox()
        Me.cmbBinLocation = New System.Windows.Forms.ComboBox()
        Me.rbtnBulk = New System.Windows.Forms.RadioButton()
        Me.rbtnBin = New System.Windows.Forms.RadioButton()
        Me.txtSalestarGlobalID = New callarel.IntegerTextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtMaximumQuantity = New callarel.IntegerTextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtMinimumQuantity = New callarel.IntegerTextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtReorderQuantity = New callarel.IntegerTextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmbReplenshingFormula = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtModel = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbManufacturer = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tpSupplier = New System.Windows.Forms.TabPage()
        Me.chkAddSupplier = New System.Windows.Forms.CheckBox()
        Me.cmbSupplier = New System.Windows.Forms.ComboBox()
        Me.dgvProductSupplier = New System.Windows.Forms.DataGridView()
        Me.chkDisplayOnlyActiveSupplier = New System.Windows.Forms.CheckBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnNewCopy = New System.Windows.Forms.Button()
        Me.btnNewBlank = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lnkDealerSellingPriceBook = New System.Windows.Forms.LinkLabel()
        Me.pnlMain.SuspendLayout()
        Me.tcProduct.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        Me.pnlHandsetOption.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.imgProductImageBasic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProductImageWeb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAdvance.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.dgvBinBulk, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.tpSupplier.SuspendLayout()
        CType(Me.dgvProductSupplier, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.tcProduct)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(10, 10)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlMain.Size = New System.Drawing.Size(883, 606)
        Me.pnlMain.TabIndex = 0
        '
        'tcProduct
        '
        Me.tcProduct.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcProduct.Controls.Add(Me.tpGeneral)
        Me.tcProduct.Controls.Add(Me.tpAdvance)
        Me.tcProduct.Controls.Add(Me.tpSupplier)
        Me.tcProduct.Location = New System.Drawing.Point(5, 4)
        Me.tcProduct.Name = "tcProduct"
        Me.tcProduct.SelectedIndex = 0
        Me.tcProduct.Size = New System.Drawing.Size(874, 538)
        Me.tcProduct.TabIndex = 0
        '
        'tpGeneral
        '
        Me.tpGeneral.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpGeneral.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpGeneral.Controls.Add(Me.lnkDealerSellingPriceBook)
        Me.tpGeneral.Controls.Add(Me.pnlHandsetOption)
        Me.tpGeneral.Controls.Add(Me.cmbCostAccountCode)
        Me.tpGeneral.Controls.Add(Me.lblCostAccountCode)
        Me.tpGeneral.Controls.Add(Me.txtPeriodValid)
        Me.tpGeneral.Controls.Add(Me.lblPeriodValid)
        Me.tpGeneral.Controls.Add(Me.chkSharerTariff)
        Me.tpGeneral.Controls.Add(Me.lblSharerTariff)
        Me.tpGeneral.Controls.Add(Me.lnkProductPrice)
        Me.tpGeneral.Controls.Add(Me.lblAvarageCost)
        Me.tpGeneral.Controls.Add(Me.lblDealerSpecialPrice)
        Me.tpGeneral.Controls.Add(Me.lblDealerPrice)
        Me.tpGeneral.Controls.Add(Me.lblCunsumerPrice)
        Me.tpGeneral.Controls.Add(Me.Label30)
        Me.tpGeneral.Controls.Add(Me.Label29)
        Me.tpGeneral.Controls.Add(Me.GroupBox4)
        Me.tpGeneral.Controls.Add(Me.chkAvarageCost)
        Me.tpGeneral.Controls.Add(Me.Label27)
        Me.tpGeneral.Controls.Add(Me.dtpConsumerPriceEffectiveDate)
        Me.tpGeneral.Controls.Add(Me.GroupBox3)
        Me.tpGeneral.Controls.Add(Me.chkProductPrice)
        Me.tpGeneral.Controls.Add(Me.Label14)
        Me.tpGeneral.Controls.Add(Me.Label13)
        Me.tpGeneral.Controls.Add(Me.lnkMoreBarCode)
        Me.tpGeneral.Controls.Add(Me.txtDealerSpecialPrice)
        Me.tpGeneral.Controls.Add(Me.txtDealerPrice)
        Me.tpGeneral.Controls.Add(Me.txtAvarageCost)
        Me.tpGeneral.Controls.Add(Me.txtConsumerPrice)
        Me.tpGeneral.Controls.Add(Me.chkActive)
        Me.tpGeneral.Controls.Add(Me.cmbProductClass)
        Me.tpGeneral.Controls.Add(Me.cmbProductCategory)
        Me.tpGeneral.Controls.Add(Me.cmbAccountCode)
        Me.tpGeneral.Controls.Add(Me.txtProductBarcode)
        Me.tpGeneral.Controls.Add(Me.txtProductCode)
        Me.tpGeneral.Controls.Add(Me.txtDescription)
        Me.tpGeneral.Controls.Add(Me.txtProductName)
        Me.tpGeneral.Controls.Add(Me.GroupBox2)
        Me.tpGeneral.Controls.Add(Me.Label12)
        Me.tpGeneral.Controls.Add(Me.Label11)
        Me.tpGeneral.Controls.Add(Me.Label10)
        Me.tpGeneral.Controls.Add(Me.Label9)
        Me.tpGeneral.Controls.Add(Me.Label8)
        Me.tpGeneral.Controls.Add(Me.Label7)
        Me.tpGeneral.Controls.Add(Me.Label6)
        Me.tpGeneral.Controls.Add(Me.Label5)
        Me.tpGeneral.Controls.Add(Me.Label4)
        Me.tpGeneral.Controls.Add(Me.Label3)
        Me.tpGeneral.Controls.Add(Me.Label2)
        Me.tpGeneral.Controls.Add(Me.Label1)
        Me.tpGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGeneral.Size = New System.Drawing.Size(866, 512)
        Me.tpGeneral.TabIndex = 0
        Me.tpGeneral.Text = "General"
        Me.tpGeneral.UseVisualStyleBackColor = True
        '
        'pnlHandsetOption
        '
        Me.pnlHandsetOption.Controls.Add(Me.cmbHandsetOption)
        Me.pnlHandsetOption.Controls.Add(Me.Label36)
        Me.pnlHandsetOption.Location = New System.Drawing.Point(11, 331)
        Me.pnlHandsetOption.Name = "pnlHandsetOption"
        Me.pnlHandsetOption.Size = New System.Drawing.Size(283, 22)
        Me.pnlHandsetOption.TabIndex = 57
        '
        'cmbHandsetOption
        '
        Me.cmbHandsetOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHandsetOption.FormattingEnabled = True
        Me.cmbHandsetOption.Items.AddRange(New Object() {"Optional", "Sim Only", "Handset Required"})
        Me.cmbHandsetOption.Location = New System.Drawing.Point(126, 0)
        Me.cmbHandsetOption.Name = "cmbHandsetOption"
        Me.cmbHandsetOption.Size = New System.Drawing.Size(126, 21)
        Me.cmbHandsetOption.TabIndex = 56
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(2, 3)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(82, 13)
        Me.Label36.TabIndex = 55
        Me.Label36.Text = "Handset Option"
        '
        'cmbCostAccountCode
        '
        Me.cmbCostAccountCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCostAccountCode.FormattingEnabled = True
        Me.cmbCostAccountCode.Location = New System.Drawing.Point(137, 253)
        Me.cmbCostAccountCode.Name = "cmbCostAccountCode"
        Me.cmbCostAccountCode.Size = New System.Drawing.Size(185, 21)
        Me.cmbCostAccountCode.TabIndex = 54
        '
        'lblCostAccountCode
        '
        Me.lblCostAccountCode.AutoSize = True
        Me.lblCostAccountCode.Location = New System.Drawing.Point(13, 257)
        Me.lblCostAccountCode.Name = "lblCostAccountCode"
        Me.lblCostAccountCode.Size = New System.Drawing.Size(103, 13)
        Me.lblCostAccountCode.TabIndex = 53
        Me.lblCostAccountCode.Text = "Cost Account Code:"
        '
        'txtPeriodValid
        '
        Me.txtPeriodValid.Location = New System.Drawing.Point(698, 258)
        Me.txtPeriodValid.MaxLength = 4
        Me.txtPeriodValid.Name = "txtPeriodValid"
        Me.txtPeriodValid.Size = New System.Drawing.Size(124, 21)
        Me.txtPeriodValid.TabIndex = 18
        Me.txtPeriodValid.Visible = False
        '
        'lblPeriodValid
        '
        Me.lblPeriodValid.AutoSize = True
        Me.lblPeriodValid.Location = New System.Drawing.Point(561, 261)
        Me.lblPeriodValid.Name = "lblPeriodValid"
        Me.lblPeriodValid.Size = New System.Drawing.Size(112, 13)
        Me.lblPeriodValid.TabIndex = 51
        Me.lblPeriodValid.Text = "Period Valid (Months):"
        Me.lblPeriodValid.Visible = False
        '
        'chkSharerTariff
        '
        Me.chkSharerTariff.AutoSize = True
        Me.chkSharerTariff.Location = New System.Drawing.Point(137, 379)
        Me.chkSharerTariff.Name = "chkSharerTariff"
        Me.chkSharerTariff.Size = New System.Drawing.Size(15, 14)
        Me.chkSharerTariff.TabIndex = 50
        Me.chkSharerTariff.UseVisualStyleBackColor = True
        '
        'lblSharerTariff
        '
        Me.lblSharerTariff.AutoSize = True
        Me.lblSharerTariff.Location = New System.Drawing.Point(13, 380)
        Me.lblSharerTariff.Name = "lblSharerTariff"
        Me.lblSharerTariff.Size = New System.Drawing.Size(72, 13)
        Me.lblSharerTariff.TabIndex = 49
        Me.lblSharerTariff.Text = "Sharer Tariff:"
        '
        'lnkProductPrice
        '
        Me.lnkProductPrice.AutoSize = True
        Me.lnkProductPrice.Location = New System.Drawing.Point(277, 484)
        Me.lnkProductPrice.Name = "lnkProductPrice"
        Me.lnkProductPrice.Size = New System.Drawing.Size(70, 13)
        Me.lnkProductPrice.TabIndex = 48
        Me.lnkProductPrice.TabStop = True
        Me.lnkProductPrice.Text = "Product Price"
        '
        'lblAvarageCost
        '
        Me.lblAvarageCost.AutoSize = True
        Me.lblAvarageCost.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvarageCost.Location = New System.Drawing.Point(364, 434)
        Me.lblAvarageCost.Name = "lblAvarageCost"
        Me.lblAvarageCost.Size = New System.Drawing.Size(73, 13)
        Me.lblAvarageCost.TabIndex = 47
        Me.lblAvarageCost.Text = "Average Cost"
        '
        'lblDealerSpecialPrice
        '
        Me.lblDealerSpecialPrice.AutoSize = True
        Me.lblDealerSpecialPrice.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDealerSpecialPrice.Location = New System.Drawing.Point(137, 482)
        Me.lblDealerSpecialPrice.Name = "lblDealerSpecialPrice"
        Me.lblDealerSpecialPrice.Size = New System.Drawing.Size(104, 13)
        Me.lblDealerSpecialPrice.TabIndex = 46
        Me.lblDealerSpecialPrice.Text = "Dealer Special Price:"
        '
        'lblDealerPrice
        '
        Me.lblDealerPrice.AutoSize = True
        Me.lblDealerPrice.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDealerPrice.Location = New System.Drawing.Point(137, 458)
        Me.lblDealerPrice.Name = "lblDealerPrice"
        Me.lblDealerPrice.Size = New System.Drawing.Size(68, 13)
        Me.lblDealerPrice.TabIndex = 45
        Me.lblDealerPrice.Text = "Dealer Price:"
        '
        'lblCunsumerPrice
        '
        Me.lblCunsumerPrice.AutoSize = True
        Me.lblCunsumerPrice.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCunsumerPrice.Location = New System.Drawing.Point(137, 434)
        Me.lblCunsumerPrice.Name = "lblCunsumerPrice"
        Me.lblCunsumerPrice.Size = New System.Drawing.Size(85, 13)
        Me.lblCunsumerPrice.TabIndex = 44
        Me.lblCunsumerPrice.Text = "Consumer Price:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(275, 407)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(83, 13)
        Me.Label30.TabIndex = 43
        Me.Label30.Text = "Average Cost"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(13, 407)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(82, 13)
        Me.Label29.TabIndex = 42
        Me.Label29.Text = "Product Price"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Location = New System.Drawing.Point(362, 413)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(150, 1)
        Me.GroupBox4.TabIndex = 39
        Me.GroupBox4.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox5.Location = New System.Drawing.Point(249, 0)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(150, 1)
        Me.GroupBox5.TabIndex = 40
        Me.GroupBox5.TabStop = False
        '
        'chkAvarageCost
        '
        Me.chkAvarageCost.AutoSize = True
        Me.chkAvarageCost.Location = New System.Drawing.Point(577, 323)
        Me.chkAvarageCost.Name = "chkAvarageCost"
        Me.chkAvarageCost.Size = New System.Drawing.Size(92, 17)
        Me.chkAvarageCost.TabIndex = 41
        Me.chkAvarageCost.Text = "Avarage Cost"
        Me.chkAvarageCost.UseVisualStyleBackColor = True
        Me.chkAvarageCost.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(576, 340)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(69, 13)
        Me.Label27.TabIndex = 40
        Me.Label27.Text = "Effective By:"
        Me.Label27.Visible = False
        '
        'dtpConsumerPriceEffectiveDate
        '
        Me.dtpConsumerPriceEffectiveDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpConsumerPriceEffectiveDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpConsumerPriceEffectiveDate.Location = New System.Drawing.Point(675, 307)
        Me.dtpConsumerPriceEffectiveDate.Name = "dtpConsumerPriceEffectiveDate"
        Me.dtpConsumerPriceEffectiveDate.Size = New System.Drawing.Size(101, 21)
        Me.dtpConsumerPriceEffectiveDate.TabIndex = 39
        Me.dtpConsumerPriceEffectiveDate.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox3.Location = New System.Drawing.Point(103, 413)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(150, 1)
        Me.GroupBox3.TabIndex = 38
        Me.GroupBox3.TabStop = False
        '
        'chkProductPrice
        '
        Me.chkProductPrice.AutoSize = True
        Me.chkProductPrice.Location = New System.Drawing.Point(577, 308)
        Me.chkProductPrice.Name = "chkProductPrice"
        Me.chkProductPrice.Size = New System.Drawing.Size(89, 17)
        Me.chkProductPrice.TabIndex = 28
        Me.chkProductPrice.Text = "Product Price"
        Me.chkProductPrice.UseVisualStyleBackColor = True
        Me.chkProductPrice.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(324, 173)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(13, 13)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "*"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(467, 13)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(13, 13)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "*"
        '
        'lnkMoreBarCode
        '
        Me.lnkMoreBarCode.AutoSize = True
        Me.lnkMoreBarCode.Location = New System.Drawing.Point(326, 207)
        Me.lnkMoreBarCode.Name = "lnkMoreBarCode"
        Me.lnkMoreBarCode.Size = New System.Drawing.Size(31, 13)
        Me.lnkMoreBarCode.TabIndex = 25
        Me.lnkMoreBarCode.TabStop = True
        Me.lnkMoreBarCode.Text = "More"
        '
        'txtDealerSpecialPrice
        '
        Me.txtDealerSpecialPrice.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtDealerSpecialPrice.Location = New System.Drawing.Point(677, 373)
        Me.txtDealerSpecialPrice.Name = "txtDealerSpecialPrice"
        Me.txtDealerSpecialPrice.Size = New System.Drawing.Size(100, 21)
        Me.txtDealerSpecialPrice.TabIndex = 24
        Me.txtDealerSpecialPrice.Text = "0.0"
        Me.txtDealerSpecialPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDealerSpecialPrice.Visible = False
        '
        'txtDealerPrice
        '
        Me.txtDealerPrice.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtDealerPrice.Location = New System.Drawing.Point(677, 352)
        Me.txtDealerPrice.Name = "txtDealerPrice"
        Me.txtDealerPrice.Size = New System.Drawing.Size(100, 21)
        Me.txtDealerPrice.TabIndex = 23
        Me.txtDealerPrice.Text = "0.0"
        Me.txtDealerPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDealerPrice.Visible = False
        '
        'txtAvarageCost
        '
        Me.txtAvarageCost.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtAvarageCost.Location = New System.Drawing.Point(677, 396)
        Me.txtAvarageCost.Name = "txtAvarageCost"
        Me.txtAvarageCost.Size = New System.Drawing.Size(100, 21)
        Me.txtAvarageCost.TabIndex = 22
        Me.txtAvarageCost.Text = "0.0"
        Me.txtAvarageCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAvarageCost.Visible = False
        '
        'txtConsumerPrice
        '
        Me.txtConsumerPrice.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtConsumerPrice.Location = New System.Drawing.Point(675, 330)
        Me.txtConsumerPrice.Name = "txtConsumerPrice"
        Me.txtConsumerPrice.Size = New System.Drawing.Size(100, 21)
        Me.txtConsumerPrice.TabIndex = 21
        Me.txtConsumerPrice.Text = "0.0"
        Me.txtConsumerPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtConsumerPrice.Visible = False
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(137, 359)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(15, 14)
        Me.chkActive.TabIndex = 20
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'cmbProductClass
        '
        Me.cmbProductClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProductClass.FormattingEnabled = True
        Me.cmbProductClass.Location = New System.Drawing.Point(137, 306)
        Me.cmbProductClass.Name = "cmbProductClass"
        Me.cmbProductClass.Size = New System.Drawing.Size(328, 21)
        Me.cmbProductClass.TabIndex = 19
        '
        'cmbProductCategory
        '
        Me.cmbProductCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProductCategory.FormattingEnabled = True
        Me.cmbProductCategory.Location = New System.Drawing.Point(137, 279)
        Me.cmbProductCategory.Name = "cmbProductCategory"
        Me.cmbProductCategory.Size = New System.Drawing.Size(328, 21)
        Me.cmbProductCategory.TabIndex = 18
        '
        'cmbAccountCode
        '
        Me.cmbAccountCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccountCode.FormattingEnabled = True
        Me.cmbAccountCode.Location = New System.Drawing.Point(137, 227)
        Me.cmbAccountCode.Name = "cmbAccountCode"
        Me.cmbAccountCode.Size = New System.Drawing.Size(185, 21)
        Me.cmbAccountCode.TabIndex = 17
        '
        'txtProductBarcode
        '
        Me.txtProductBarcode.Location = New System.Drawing.Point(137, 201)
        Me.txtProductBarcode.MaxLength = 30
        Me.txtProductBarcode.Name = "txtProductBarcode"
        Me.txtProductBarcode.Size = New System.Drawing.Size(185, 21)
        Me.txtProductBarcode.TabIndex = 16
        '
        'txtProductCode
        '
        Me.txtProductCode.Location = New System.Drawing.Point(137, 175)
        Me.txtProductCode.MaxLength = 50
        Me.txtProductCode.Name = "txtProductCode"
        Me.txtProductCode.Size = New System.Drawing.Size(185, 21)
        Me.txtProductCode.TabIndex = 15
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(137, 44)
        Me.txtDescription.MaxLength = 2000
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(328, 125)
        Me.txtDescription.TabIndex = 14
        '
        'txtProductName
        '
        Me.txtProductName.Location = New System.Drawing.Point(137, 16)
        Me.txtProductName.MaxLength = 100
        Me.txtProductName.Name = "txtProductName"
        Me.txtProductName.Size = New System.Drawing.Size(328, 21)
        Me.txtProductName.TabIndex = 13
        '
        'GroupBox2
        '
        Me.GroupBox2.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.GroupBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.GroupBox2.Controls.Add(Me.btnRemove)
        Me.GroupBox2.Controls.Add(Me.btnFileSearch)
        Me.GroupBox2.Controls.Add(Me.imgProductImageBasic)
        Me.GroupBox2.Controls.Add(Me.imgProductImageWeb)
        Me.GroupBox2.Controls.Add(Me.rbtnWebPicture)
        Me.GroupBox2.Controls.Add(Me.rbtnBasicPicture)
        Me.GroupBox2.Location = New System.Drawing.Point(564, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(259, 246)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        '
        'btnRemove
        '
        Me.btnRemove.BackgroundImage = CType(resources.GetObject("btnRemove.BackgroundImage"), System.Drawing.Image)
        Me.btnRemove.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRemove.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRemove.Image = WinResourceFile.delete2
        Me.btnRemove.Location = New System.Drawing.Point(92, 221)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(25, 21)
        Me.btnRemove.TabIndex = 9
        '
        'btnFileSearch
        '
        Me.btnFileSearch.BackgroundImage = CType(resources.GetObject("btnFileSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnFileSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnFileSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnFileSearch.Image = WinResourceFile.ss_sub_browse_16
        Me.btnFileSearch.Location = New System.Drawing.Point(55, 221)
        Me.btnFileSearch.Name = "btnFileSearch"
        Me.btnFileSearch.Size = New System.Drawing.Size(25, 21)
        Me.btnFileSearch.TabIndex = 8
        '
        'imgProductImageBasic
        '
        Me.imgProductImageBasic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgProductImageBasic.Location = New System.Drawing.Point(55, 43)
        Me.imgProductImageBasic.Name = "imgProductImageBasic"
        Me.imgProductImageBasic.Size = New System.Drawing.Size(156, 173)
        Me.imgProductImageBasic.TabIndex = 3
        Me.imgProductImageBasic.TabStop = False
        '
        'imgProductImageWeb
        '
        Me.imgProductImageWeb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgProductImageWeb.Location = New System.Drawing.Point(55, 43)
        Me.imgProductImageWeb.Name = "imgProductImageWeb"
        Me.imgProductImageWeb.Size = New System.Drawing.Size(156, 173)
        Me.imgProductImageWeb.TabIndex = 2
        Me.imgProductImageWeb.TabStop = False
        '
        'rbtnWebPicture
        '
        Me.rbtnWebPicture.AutoSize = True
        Me.rbtnWebPicture.Location = New System.Drawing.Point(155, 20)
        Me.rbtnWebPicture.Name = "rbtnWebPicture"
        Me.rbtnWebPicture.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.rbtnWebPicture.Size = New System.Drawing.Size(84, 17)
        Me.rbtnWebPicture.TabIndex = 1
        Me.rbtnWebPicture.TabStop = True
        Me.rbtnWebPicture.Text = "Web Picture"
        Me.rbtnWebPicture.UseVisualStyleBackColor = True
        '
        'rbtnBasicPicture
        '
        Me.rbtnBasicPicture.AutoSize = True
        Me.rbtnBasicPicture.Location = New System.Drawing.Point(13, 20)
        Me.rbtnBasicPicture.Name = "rbtnBasicPicture"
        Me.rbtnBasicPicture.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.rbtnBasicPicture.Size = New System.Drawing.Size(87, 17)
        Me.rbtnBasicPicture.TabIndex = 0
        Me.rbtnBasicPicture.TabStop = True
        Me.rbtnBasicPicture.Text = "Basic Picture"
        Me.rbtnBasicPicture.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(13, 482)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(104, 13)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "Dealer Special Price:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(13, 458)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 13)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Dealer Price:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(275, 434)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Average Cost:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(13, 434)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(85, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Consumer Price:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 358)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Active:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 310)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Product Class:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 283)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Product Category:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 231)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(101, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Sale Account Code:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 205)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Product Bar Code:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 179)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Product Code:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Description:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Product Name:"
        '
        'tpAdvance
        '
        Me.tpAdvance.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpAdvance.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpAdvance.Controls.Add(Me.chkOwnProduct)
        Me.tpAdvance.Controls.Add(Me.chkExcludeFromKeyIndicator)
        Me.tpAdvance.Controls.Add(Me.txtAssesmentRating)
        Me.tpAdvance.Controls.Add(Me.txtAssesmentCode)
        Me.tpAdvance.Controls.Add(Me.cmbBonusBand)
        Me.tpAdvance.Controls.Add(Me.lblBonusBand)
        Me.tpAdvance.Controls.Add(Me.cmbTariffProfitability)
        Me.tpAdvance.Controls.Add(Me.lblTariffProfitability)
        Me.tpAdvance.Controls.Add(Me.Label35)
        Me.tpAdvance.Controls.Add(Me.GroupBox8)
        Me.tpAdvance.Controls.Add(Me.dgvBinBulk)
        Me.tpAdvance.Controls.Add(Me.Label33)
        Me.tpAdvance.Controls.Add(Me.Label34)
        Me.tpAdvance.Controls.Add(Me.txtmonthlyCharge)
        Me.tpAdvance.Controls.Add(Me.Label32)
        Me.tpAdvance.Controls.Add(Me.lblEffectiveDate)
        Me.tpAdvance.Controls.Add(Me.Label31)
        Me.tpAdvance.Controls.Add(Me.lblCashBack)
        Me.tpAdvance.Controls.Add(Me.Label28)
        Me.tpAdvance.Controls.Add(Me.dtpCashBackEffectiveDate)
        Me.tpAdvance.Controls.Add(Me.txtCashBack)
        Me.tpAdvance.Controls.Add(Me.Label23)
        Me.tpAdvance.Controls.Add(Me.GroupBox6)
        Me.tpAdvance.Controls.Add(Me.chkCashBack)
        Me.tpAdvance.Controls.Add(Me.txtMake)
        Me.tpAdvance.Controls.Add(Me.chkExcludeFromForecastReport)
        Me.tpAdvance.Controls.Add(Me.chkAutoRefreshFinancialDetail)
        Me.tpAdvance.Controls.Add(Me.chkAutoRefreshProductDetail)
        Me.tpAdvance.Controls.Add(Me.txtAssessmentRating)
        Me.tpAdvance.Controls.Add(Me.Label25)
        Me.tpAdvance.Controls.Add(Me.txtAssessmentcode)
        Me.tpAdvance.Controls.Add(Me.Label24)
        Me.tpAdvance.Controls.Add(Me.cmbBulkLocation)
        Me.tpAdvance.Controls.Add(Me.cmbBinLocation)
        Me.tpAdvance.Controls.Add(Me.rbtnBulk)
        Me.tpAdvance.Controls.Add(Me.rbtnBin)
        Me.tpAdvance.Controls.Add(Me.txtSalestarGlobalID)
        Me.tpAdvance.Controls.Add(Me.Label22)
        Me.tpAdvance.Controls.Add(Me.txtMaximumQuantity)
        Me.tpAdvance.Controls.Add(Me.Label21)
        Me.tpAdvance.Controls.Add(Me.txtMinimumQuantity)
        Me.tpAdvance.Controls.Add(Me.Label20)
        Me.tpAdvance.Controls.Add(Me.txtReorderQuantity)
        Me.tpAdvance.Controls.Add(Me.Label19)
        Me.tpAdvance.Controls.Add(Me.cmbReplenshingFormula)
        Me.tpAdvance.Controls.Add(Me.Label18)
        Me.tpAdvance.Controls.Add(Me.txtModel)
        Me.tpAdvance.Controls.Add(Me.Label17)
        Me.tpAdvance.Controls.Add(Me.Label16)
        Me.tpAdvance.Controls.Add(Me.cmbManufacturer)
        Me.tpAdvance.Controls.Add(Me.Label15)
        Me.tpAdvance.Location = New System.Drawing.Point(4, 22)
        Me.tpAdvance.Name = "tpAdvance"
        Me.tpAdvance.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAdvance.Size = New System.Drawing.Size(866, 512)
        Me.tpAdvance.TabIndex = 1
        Me.tpAdvance.Text = "Advanced"
        Me.tpAdvance.UseVisualStyleBackColor = True
        '
        'chkOwnProduct
        '
        Me.chkOwnProduct.AutoSize = True
        Me.chkOwnProduct.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOwnProduct.Location = New System.Drawing.Point(12, 372)
        Me.chkOwnProduct.Name = "chkOwnProduct"
        Me.chkOwnProduct.Size = New System.Drawing.Size(383, 17)
        Me.chkOwnProduct.TabIndex = 71
        Me.chkOwnProduct.Text = "Own Product (Gets the supplier's purchased price in the fulfillment process) :"
        Me.chkOwnProduct.UseVisualStyleBackColor = True
        '
        'chkExcludeFromKeyIndicator
        '
        Me.chkExcludeFromKeyIndicator.AutoSize = True
        Me.chkExcludeFromKeyIndicator.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkExcludeFromKeyIndicator.Location = New System.Drawing.Point(290, 122)
        Me.chkExcludeFromKeyIndicator.Name = "chkExcludeFromKeyIndicator"
        Me.chkExcludeFromKeyIndicator.Size = New System.Drawing.Size(160, 17)
        Me.chkExcludeFromKeyIndicator.TabIndex = 25
        Me.chkExcludeFromKeyIndicator.Text = "Exclude From Key Indicators"
        Me.chkExcludeFromKeyIndicator.UseVisualStyleBackColor = True
        '
        'txtAssesmentRating
        '
        Me.txtAssesmentRating.Location = New System.Drawing.Point(175, 291)
        Me.txtAssesmentRating.Name = "txtAssesmentRating"
        Me.txtAssesmentRating.Size = New System.Drawing.Size(100, 21)
        Me.txtAssesmentRating.TabIndex = 32
        '
        'txtAssesmentCode
        '
        Me.txtAssesmentCode.Location = New System.Drawing.Point(175, 266)
        Me.txtAssesmentCode.Name = "txtAssesmentCode"
        Me.txtAssesmentCode.Size = New System.Drawing.Size(100, 21)
        Me.txtAssesmentCode.TabIndex = 31
        '
        'cmbBonusBand
        '
        Me.cmbBonusBand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBonusBand.FormattingEnabled = True
        Me.cmbBonusBand.Location = New System.Drawing.Point(175, 343)
        Me.cmbBonusBand.Name = "cmbBonusBand"
        Me.cmbBonusBand.Size = New System.Drawing.Size(197, 21)
        Me.cmbBonusBand.TabIndex = 34
        '
        'lblBonusBand
        '
        Me.lblBonusBand.AutoSize = True
        Me.lblBonusBand.Location = New System.Drawing.Point(12, 347)
        Me.lblBonusBand.Name = "lblBonusBand"
        Me.lblBonusBand.Size = New System.Drawing.Size(67, 13)
        Me.lblBonusBand.TabIndex = 69
        Me.lblBonusBand.Text = "Bonus Band:"
        '
        'cmbTariffProfitability
        '
        Me.cmbTariffProfitability.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTariffProfitability.FormattingEnabled = True
        Me.cmbTariffProfitability.Location = New System.Drawing.Point(175, 317)
        Me.cmbTariffProfitability.Name = "cmbTariffProfitability"
        Me.cmbTariffProfitability.Size = New System.Drawing.Size(197, 21)
        Me.cmbTariffProfitability.TabIndex = 33
        '
        'lblTariffProfitability
        '
        Me.lblTariffProfitability.AutoSize = True
        Me.lblTariffProfitability.Location = New System.Drawing.Point(12, 321)
        Me.lblTariffProfitability.Name = "lblTariffProfitability"
        Me.lblTariffProfitability.Size = New System.Drawing.Size(94, 13)
        Me.lblTariffProfitability.TabIndex = 67
        Me.lblTariffProfitability.Text = "Tariff Profitability:"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(468, 13)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(98, 13)
        Me.Label35.TabIndex = 66
        Me.Label35.Text = "Default Bin/Bulk"
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox8.Controls.Add(Me.GroupBox9)
        Me.GroupBox8.Location = New System.Drawing.Point(542, 19)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(250, 1)
        Me.GroupBox8.TabIndex = 65
        Me.GroupBox8.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox9.Location = New System.Drawing.Point(249, 0)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(150, 1)
        Me.GroupBox9.TabIndex = 40
        Me.GroupBox9.TabStop = False
        '
        'dgvBinBulk
        '
        Me.dgvBinBulk.AllowDrop = True
        Me.dgvBinBulk.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBinBulk.Location = New System.Drawing.Point(471, 30)
        Me.dgvBinBulk.Name = "dgvBinBulk"
        Me.dgvBinBulk.RowHeadersWidth = 22
        Me.dgvBinBulk.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvBinBulk.Size = New System.Drawing.Size(383, 150)
        Me.dgvBinBulk.TabIndex = 64
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(12, 295)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(102, 13)
        Me.Label33.TabIndex = 62
        Me.Label33.Text = "Assessment Rating:"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(12, 270)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(96, 13)
        Me.Label34.TabIndex = 60
        Me.Label34.Text = "Assessment Code:"
        '
        'txtmonthlyCharge
        '
        Me.txtmonthlyCharge.Location = New System.Drawing.Point(175, 241)
        Me.txtmonthlyCharge.MaxLength = 10
        Me.txtmonthlyCharge.Name = "txtmonthlyCharge"
        Me.txtmonthlyCharge.Size = New System.Drawing.Size(100, 21)
        Me.txtmonthlyCharge.TabIndex = 30
        Me.txtmonthlyCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(12, 245)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(87, 13)
        Me.Label32.TabIndex = 58
        Me.Label32.Text = "Monthly Charge:"
        '
        'lblEffectiveDate
        '
        Me.lblEffectiveDate.AutoSize = True
        Me.lblEffectiveDate.Location = New System.Drawing.Point(151, 417)
        Me.lblEffectiveDate.Name = "lblEffectiveDate"
        Me.lblEffectiveDate.Size = New System.Drawing.Size(73, 13)
        Me.lblEffectiveDate.TabIndex = 57
        Me.lblEffectiveDate.Text = "EffectiveDate"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(12, 394)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(64, 13)
        Me.Label31.TabIndex = 56
        Me.Label31.Text = "Cash Back"
        '
        'lblCashBack
        '
        Me.lblCashBack.AutoSize = True
        Me.lblCashBack.Location = New System.Drawing.Point(151, 440)
        Me.lblCashBack.Name = "lblCashBack"
        Me.lblCashBack.Size = New System.Drawing.Size(56, 13)
        Me.lblCashBack.TabIndex = 55
        Me.lblCashBack.Text = "Cash Back"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(12, 416)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(69, 13)
        Me.Label28.TabIndex = 54
        Me.Label28.Text = "Effective By:"
        '
        'dtpCashBackEffectiveDate
        '
        Me.dtpCashBackEffectiveDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpCashBackEffectiveDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCashBackEffectiveDate.Location = New System.Drawing.Point(271, 466)
        Me.dtpCashBackEffectiveDate.Name = "dtpCashBackEffectiveDate"
        Me.dtpCashBackEffectiveDate.Size = New System.Drawing.Size(101, 21)
        Me.dtpCashBackEffectiveDate.TabIndex = 53
        Me.dtpCashBackEffectiveDate.Visible = False
        '
        'txtCashBack
        '
        Me.txtCashBack.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCashBack.Location = New System.Drawing.Point(272, 416)
        Me.txtCashBack.MaxLength = 10
        Me.txtCashBack.Name = "txtCashBack"
        Me.txtCashBack.Size = New System.Drawing.Size(100, 21)
        Me.txtCashBack.TabIndex = 43
        Me.txtCashBack.Text = "0.0"
        Me.txtCashBack.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCashBack.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(12, 439)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(60, 13)
        Me.Label23.TabIndex = 51
        Me.Label23.Text = "Cash Back:"
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox6.Controls.Add(Me.GroupBox7)
        Me.GroupBox6.Location = New System.Drawing.Point(86, 400)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(250, 1)
        Me.GroupBox6.TabIndex = 50
        Me.GroupBox6.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox7.Location = New System.Drawing.Point(249, 0)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(150, 1)
        Me.GroupBox7.TabIndex = 40
        Me.GroupBox7.TabStop = False
        '
        'chkCashBack
        '
        Me.chkCashBack.AutoSize = True
        Me.chkCashBack.Location = New System.Drawing.Point(272, 443)
        Me.chkCashBack.Name = "chkCashBack"
        Me.chkCashBack.Size = New System.Drawing.Size(78, 17)
        Me.chkCashBack.TabIndex = 44
        Me.chkCashBack.Text = "Cash Back"
        Me.chkCashBack.UseVisualStyleBackColor = True
        Me.chkCashBack.Visible = False
        '
        'txtMake
        '
        Me.txtMake.Location = New System.Drawing.Point(175, 39)
        Me.txtMake.MaxLength = 100
        Me.txtMake.Name = "txtMake"
        Me.txtMake.Size = New System.Drawing.Size(276, 21)
        Me.txtMake.TabIndex = 21
        '
        'chkExcludeFromForecastReport
        '
        Me.chkExcludeFromForecastReport.AutoSize = True
        Me.chkExcludeFromForecastReport.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkExcludeFromForecastReport.Location = New System.Drawing.Point(11, 122)
        Me.chkExcludeFromForecastReport.Name = "chkExcludeFromForecastReport"
        Me.chkExcludeFromForecastReport.Size = New System.Drawing.Size(175, 17)
        Me.chkExcludeFromForecastReport.TabIndex = 24
        Me.chkExcludeFromForecastReport.Text = "Exclude From Forecast Report :"
        Me.chkExcludeFromForecastReport.UseVisualStyleBackColor = True
        '
        'chkAutoRefreshFinancialDetail
        '
        Me.chkAutoRefreshFinancialDetail.AutoSize = True
        Me.chkAutoRefreshFinancialDetail.Location = New System.Drawing.Point(451, 382)
        Me.chkAutoRefreshFinancialDetail.Name = "chkAutoRefreshFinancialDetail"
        Me.chkAutoRefreshFinancialDetail.Size = New System.Drawing.Size(163, 17)
        Me.chkAutoRefreshFinancialDetail.TabIndex = 42
        Me.chkAutoRefreshFinancialDetail.Text = "Auto Refresh Financial Detail"
        Me.chkAutoRefreshFinancialDetail.UseVisualStyleBackColor = True
        Me.chkAutoRefreshFinancialDetail.Visible = False
        '
        'chkAutoRefreshProductDetail
        '
        Me.chkAutoRefreshProductDetail.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.chkAutoRefreshProductDetail.AutoSize = True
        Me.chkAutoRefreshProductDetail.Location = New System.Drawing.Point(451, 359)
        Me.chkAutoRefreshProductDetail.Name = "chkAutoRefreshProductDetail"
        Me.chkAutoRefreshProductDetail.Size = New System.Drawing.Size(158, 17)
        Me.chkAutoRefreshProductDetail.TabIndex = 41
        Me.chkAutoRefreshProductDetail.Text = "Auto Refresh Product Detail"
        Me.chkAutoRefreshProductDetail.UseVisualStyleBackColor = True
        Me.chkAutoRefreshProductDetail.Visible = False
        '
        'txtAssessmentRating
        '
        Me.txtAssessmentRating.Location = New System.Drawing.Point(578, 330)
        Me.txtAssessmentRating.MaxLength = 100
        Me.txtAssessmentRating.Name = "txtAssessmentRating"
        Me.txtAssessmentRating.Size = New System.Drawing.Size(276, 21)
        Me.txtAssessmentRating.TabIndex = 40
        Me.txtAssessmentRating.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(451, 332)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(102, 13)
        Me.Label25.TabIndex = 43
        Me.Label25.Text = "Assessment Rating:"
        Me.Label25.Visible = False
        '
        'txtAssessmentcode
        '
        Me.txtAssessmentcode.Location = New System.Drawing.Point(578, 302)
        Me.txtAssessmentcode.MaxLength = 100
        Me.txtAssessmentcode.Name = "txtAssessmentcode"
        Me.txtAssessmentcode.Size = New System.Drawing.Size(276, 21)
        Me.txtAssessmentcode.TabIndex = 39
        Me.txtAssessmentcode.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(451, 304)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(96, 13)
        Me.Label24.TabIndex = 41
        Me.Label24.Text = "Assessment Code:"
        Me.Label24.Visible = False
        '
        'cmbBulkLocation
        '
        Me.cmbBulkLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBulkLocation.FormattingEnabled = True
        Me.cmbBulkLocation.Location = New System.Drawing.Point(578, 274)
        Me.cmbBulkLocation.Name = "cmbBulkLocation"
        Me.cmbBulkLocation.Size = New System.Drawing.Size(276, 21)
        Me.cmbBulkLocation.TabIndex = 38
        Me.cmbBulkLocation.Visible = False
        '
        'cmbBinLocation
        '
        Me.cmbBinLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBinLocation.FormattingEnabled = True
        Me.cmbBinLocation.Location = New System.Drawing.Point(578, 246)
        Me.cmbBinLocation.Name = "cmbBinLocation"
        Me.cmbBinLocation.Size = New System.Drawing.Size(276, 21)
        Me.cmbBinLocation.TabIndex = 36
        Me.cmbBinLocation.Visible = False
        '
        'rbtnBulk
        '
        Me.rbtnBulk.AutoSize = True
        Me.rbtnBulk.Location = New System.Drawing.Point(451, 274)
        Me.rbtnBulk.Name = "rbtnBulk"
        Me.rbtnBulk.Size = New System.Drawing.Size(89, 17)
        Me.rbtnBulk.TabIndex = 37
        Me.rbtnBulk.TabStop = True
        Me.rbtnBulk.Text = "Bulk (Default)"
        Me.rbtnBulk.UseVisualStyleBackColor = True
        Me.rbtnBulk.Visible = False
        '
        'rbtnBin
        '
        Me.rbtnBin.AutoSize = True
        Me.rbtnBin.Location = New System.Drawing.Point(451, 246)
        Me.rbtnBin.Name = "rbtnBin"
        Me.rbtnBin.Size = New System.Drawing.Size(83, 17)
        Me.rbtnBin.TabIndex = 35
        Me.rbtnBin.TabStop = True
        Me.rbtnBin.Text = "Bin (Default)"
        Me.rbtnBin.UseVisualStyleBackColor = True
        Me.rbtnBin.Visible = False
        '
        'txtSalestarGlobalID
        '
        Me.txtSalestarGlobalID.Location = New System.Drawing.Point(175, 216)
        Me.txtSalestarGlobalID.MaxLength = 10
        Me.txtSalestarGlobalID.Name = "txtSalestarGlobalID"
        Me.txtSalestarGlobalID.Size = New System.Drawing.Size(100, 21)
        Me.txtSalestarGlobalID.TabIndex = 29
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(12, 220)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 13)
        Me.Label22.TabIndex = 33
        Me.Label22.Text = "Salestar Global ID:"
        '
        'txtMaximumQuantity
        '
        Me.txtMaximumQuantity.Location = New System.Drawing.Point(175, 191)
        Me.txtMaximumQuantity.MaxLength = 10
        Me.txtMaximumQuantity.Name = "txtMaximumQuantity"
        Me.txtMaximumQuantity.Size = New System.Drawing.Size(100, 21)
        Me.txtMaximumQuantity.TabIndex = 28
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(12, 195)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(100, 13)
        Me.Label21.TabIndex = 31
        Me.Label21.Text = "Maximum Quantity:"
        '
        'txtMinimumQuantity
        '
        Me.txtMinimumQuantity.Location = New System.Drawing.Point(175, 167)
        Me.txtMinimumQuantity.MaxLength = 10
        Me.txtMinimumQuantity.Name = "txtMinimumQuantity"
        Me.txtMinimumQuantity.Size = New System.Drawing.Size(100, 21)
        Me.txtMinimumQuantity.TabIndex = 27
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(12, 171)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(96, 13)
        Me.Label20.TabIndex = 29
        Me.Label20.Text = "Minimum Quantity:"
        '
        'txtReorderQuantity
        '
        Me.txtReorderQuantity.Location = New System.Drawing.Point(175, 143)
        Me.txtReorderQuantity.MaxLength = 10
        Me.txtReorderQuantity.Name = "txtReorderQuantity"
        Me.txtReorderQuantity.Size = New System.Drawing.Size(100, 21)
        Me.txtReorderQuantity.TabIndex = 26
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(12, 148)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(138, 13)
        Me.Label19.TabIndex = 27
        Me.Label19.Text = "Minimum Reorder Quantity:"
        '
        'cmbReplenshingFormula
        '
        Me.cmbReplenshingFormula.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReplenshingFormula.FormattingEnabled = True
        Me.cmbReplenshingFormula.Location = New System.Drawing.Point(175, 95)
        Me.cmbReplenshingFormula.Name = "cmbReplenshingFormula"
        Me.cmbReplenshingFormula.Size = New System.Drawing.Size(276, 21)
        Me.cmbReplenshingFormula.TabIndex = 23
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(12, 99)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(110, 13)
        Me.Label18.TabIndex = 25
        Me.Label18.Text = "Replenshing Formula:"
        '
        'txtModel
        '
        Me.txtModel.Location = New System.Drawing.Point(175, 67)
        Me.txtModel.MaxLength = 100
        Me.txtModel.Name = "txtModel"
        Me.txtModel.Size = New System.Drawing.Size(276, 21)
        Me.txtModel.TabIndex = 22
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 71)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(39, 13)
        Me.Label17.TabIndex = 23
        Me.Label17.Text = "Model:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 43)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(36, 13)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "Make:"
        '
        'cmbManufacturer
        '
        Me.cmbManufacturer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbManufacturer.FormattingEnabled = True
        Me.cmbManufacturer.Location = New System.Drawing.Point(175, 11)
        Me.cmbManufacturer.Name = "cmbManufacturer"
        Me.cmbManufacturer.Size = New System.Drawing.Size(276, 21)
        Me.cmbManufacturer.TabIndex = 20
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 15)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, 13)
        Me.Label15.TabIndex = 19
        Me.Label15.Text = "Manufacturer:"
        '
        'tpSupplier
        '
        Me.tpSupplier.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpSupplier.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpSupplier.Controls.Add(Me.chkAddSupplier)
        Me.tpSupplier.Controls.Add(Me.cmbSupplier)
        Me.tpSupplier.Controls.Add(Me.dgvProductSupplier)
        Me.tpSupplier.Controls.Add(Me.chkDisplayOnlyActiveSupplier)
        Me.tpSupplier.Controls.Add(Me.Label26)
        Me.tpSupplier.Location = New System.Drawing.Point(4, 22)
        Me.tpSupplier.Name = "tpSupplier"
        Me.tpSupplier.Size = New System.Drawing.Size(866, 512)
        Me.tpSupplier.TabIndex = 2
        Me.tpSupplier.Text = "Supplier"
        Me.tpSupplier.UseVisualStyleBackColor = True
        '
        'chkAddSupplier
        '
        Me.chkAddSupplier.AutoSize = True
        Me.chkAddSupplier.Location = New System.Drawing.Point(362, 18)
        Me.chkAddSupplier.Name = "chkAddSupplier"
        Me.chkAddSupplier.Size = New System.Drawing.Size(86, 17)
        Me.chkAddSupplier.TabIndex = 27
        Me.chkAddSupplier.Text = "Add Supplier"
        Me.chkAddSupplier.UseVisualStyleBackColor = True
        '
        'cmbSupplier
        '
        Me.cmbSupplier.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbSupplier.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbSupplier.FormattingEnabled = True
        Me.cmbSupplier.Location = New System.Drawing.Point(59, 16)
        Me.cmbSupplier.Name = "cmbSupplier"
        Me.cmbSupplier.Size = New System.Drawing.Size(295, 21)
        Me.cmbSupplier.TabIndex = 26
        '
        'dgvProductSupplier
        '
        Me.dgvProductSupplier.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvProductSupplier.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProductSupplier.Location = New System.Drawing.Point(28, 58)
        Me.dgvProductSupplier.Name = "dgvProductSupplier"
        Me.dgvProductSupplier.Size = New System.Drawing.Size(809, 382)
        Me.dgvProductSupplier.TabIndex = 25
        '
        'chkDisplayOnlyActiveSupplier
        '
        Me.chkDisplayOnlyActiveSupplier.AutoSize = True
        Me.chkDisplayOnlyActiveSupplier.Location = New System.Drawing.Point(518, 18)
        Me.chkDisplayOnlyActiveSupplier.Name = "chkDisplayOnlyActiveSupplier"
        Me.chkDisplayOnlyActiveSupplier.Size = New System.Drawing.Size(158, 17)
        Me.chkDisplayOnlyActiveSupplier.TabIndex = 24
        Me.chkDisplayOnlyActiveSupplier.Text = "Display only active suppliers"
        Me.chkDisplayOnlyActiveSupplier.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(11, 20)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(49, 13)
        Me.Label26.TabIndex = 1
        Me.Label26.Text = "Supplier:"
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.Controls.Add(Me.btnNewCopy)
        Me.pnlBottom.Controls.Add(Me.btnNewBlank)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.btnSave)
        Me.pnlBottom.Controls.Add(Me.GroupBox1)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(10, 558)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(883, 58)
        Me.pnlBottom.TabIndex = 1
        '
        'btnNewCopy
        '
        Me.btnNewCopy.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnNewCopy.BackgroundImage = CType(resources.GetObject("btnNewCopy.BackgroundImage"), System.Drawing.Image)
        Me.btnNewCopy.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewCopy.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewCopy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewCopy.Image = WinResourceFile.ss_sub_new
        Me.btnNewCopy.Location = New System.Drawing.Point(102, 10)
        Me.btnNewCopy.Name = "btnNewCopy"
        Me.btnNewCopy.Size = New System.Drawing.Size(90, 38)
        Me.btnNewCopy.TabIndex = 49
        Me.btnNewCopy.Text = "New (Copy)"
        Me.btnNewCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnNewBlank
        '
        Me.btnNewBlank.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnNewBlank.BackgroundImage = CType(resources.GetObject("btnNewBlank.BackgroundImage"), System.Drawing.Image)
        Me.btnNewBlank.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewBlank.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewBlank.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewBlank.Image = WinResourceFile.ss_sub_new
        Me.btnNewBlank.Location = New System.Drawing.Point(6, 10)
        Me.btnNewBlank.Name = "btnNewBlank"
        Me.btnNewBlank.Size = New System.Drawing.Size(90, 38)
        Me.btnNewBlank.TabIndex = 47
        Me.btnNewBlank.Text = "New (Blank)"
        Me.btnNewBlank.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(789, 11)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 46
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(694, 11)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 45
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(883, 1)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = False
        '
        'lnkDealerSellingPriceBook
        '
        Me.lnkDealerSellingPriceBook.AutoSize = True
        Me.lnkDealerSellingPriceBook.Location = New System.Drawing.Point(353, 484)
        Me.lnkDealerSellingPriceBook.Name = "lnkDealerSellingPriceBook"
        Me.lnkDealerSellingPriceBook.Size = New System.Drawing.Size(123, 13)
        Me.lnkDealerSellingPriceBook.TabIndex = 58
        Me.lnkDealerSellingPriceBook.TabStop = True
        Me.lnkDealerSellingPriceBook.Text = "Dealer Selling Price Book"
        '
        'frmProductSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(903, 626)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmProductSetup"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "frmProductSetup"
        Me.pnlMain.ResumeLayout(False)
        Me.tcProduct.ResumeLayout(False)
        Me.tpGeneral.ResumeLayout(False)
        Me.tpGeneral.PerformLayout()
        Me.pnlHandsetOption.ResumeLayout(False)
        Me.pnlHandsetOption.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.imgProductImageBasic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProductImageWeb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAdvance.ResumeLayout(False)
        Me.tpAdvance.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        CType(Me.dgvBinBulk, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.tpSupplier.ResumeLayout(False)
        Me.tpSupplier.PerformLayout()
        CType(Me.dgvProductSupplier, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
