Imports Calritro.View.Common
Partial Class frmAddRemoveConnectionComponent
    Inherits frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddRemoveConnectionComponent))
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.btnOpen = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnChangeConnectionDate = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlDetail = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkRemainExistingCashback = New System.Windows.Forms.CheckBox
        Me.btnChangeTarrif = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtServiceProvider = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtNetwork = New System.Windows.Forms.TextBox
        Me.lnkDealer = New System.Windows.Forms.LinkLabel
        Me.lblDealer = New System.Windows.Forms.Label
        Me.lnkCustomer = New System.Windows.Forms.LinkLabel
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtConnectionDate = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtPhoneNumber = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSimCard = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTariff = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtHandsetName = New System.Windows.Forms.TextBox
        Me.pnlComponents = New System.Windows.Forms.Panel
        Me.tcComponents = New System.Windows.Forms.TabControl
        Me.tpAddons = New System.Windows.Forms.TabPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.dtpEffectiveDate = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.chkTariffOptions = New System.Windows.Forms.CheckedListBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkServices = New System.Windows.Forms.CheckedListBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.tpInsuarance = New System.Windows.Forms.TabPage
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnEdit = New System.Windows.Forms.Button
        Me.chkInsurance = New System.Windows.Forms.CheckedListBox
        Me.tpAdvance = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblMandatoryStar = New System.Windows.Forms.Label
        Me.txtCommissionreference = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.dgvAddtionalcommission = New System.Windows.Forms.DataGridView
        Me.cmdAddtionalCommission = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.ToolTip1 = New Calritro.View.Common.ToolTip
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlDetail.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlComponents.SuspendLayout()
        Me.tcComponents.SuspendLayout()
        Me.tpAddons.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tpInsuarance.SuspendLayout()
        Me.tpAdvance.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgvAddtionalcommission, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'Panel2
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.GroupBox8)
        Me.Panel2.Controls.Add(Me.btnOpen)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(10, 10)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(856, 44)
        Me.Panel2.TabIndex = 0
        'GroupBox8
        Me.GroupBox8.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox8.Location = New System.Drawing.Point(0, 41)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(855, 1)
        Me.GroupBox8.TabIndex = 34
        Me.GroupBox8.TabStop = False
        'btnOpen
        Me.btnOpen.BackgroundImage = CType(resources.GetObject("btnOpen.BackgroundImage"), System.Drawing.Image)
        Me.btnOpen.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOpen.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOpen.Image = Global.callarel.WinResourceFile.ss_sub_open
        Me.btnOpen.Location = New System.Drawing.Point(0, 0)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(90, 38)
        Me.btnOpen.TabIndex = 0
        Me.btnOpen.Text = "Open"
        Me.btnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOpen.UseVisualStyleBackColor = True
        'Panel1
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.btnChangeConnectionDate)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(10, 570)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(856, 44)
        Me.Panel1.TabIndex = 3
        'btnChangeConnectionDate
        Me.btnChangeConnectionDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChangeConnectionDate.BackColor = System.Drawing.Color.Transparent
        Me.btnChangeConnectionDate.BackgroundImage = CType(resources.GetObject("btnChangeConnectionDate.BackgroundImage"), System.Drawing.Image)
        Me.btnChangeConnectionDate.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnChangeConnectionDate.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnChangeConnectionDate.Image = Global.callarel.WinResourceFile.ss_sub_date_16
        Me.btnChangeConnectionDate.Location = New System.Drawing.Point(5, 3)
        Me.btnChangeConnectionDate.Name = "btnChangeConnectionDate"
        Me.btnChangeConnectionDate.Size = New System.Drawing.Size(121, 38)
        Me.btnChangeConnectionDate.TabIndex = 0
        Me.btnChangeConnectionDate.Text = "Change Connection Date"
        Me.btnChangeConnectionDate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnChangeConnectionDate.UseVisualStyleBackColor = False
        'GroupBox2
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Location = New System.Drawing.Point(1, 2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(855, 1)
        Me.GroupBox2.TabIndex = 35
        Me.GroupBox2.TabStop = False
        'btnSave
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Image = Global.callarel.WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(575, 6)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = False
        'btnCancel
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = Global.callarel.WinResourceFile.undo_24x24
        Me.btnCancel.Location = New System.Drawing.Point(670, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        'btnClose
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = Global.callarel.WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(765, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        'pnlDetail
        Me.pnlDetail.BackColor = System.Drawing.Color.Transparent
        Me.pnlDetail.Controls.Add(Me.GroupBox1)
        Me.pnlDetail.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDetail.Location = New System.Drawing.Point(10, 54)
        Me.pnlDetail.Name = "pnlDetail"
        Me.pnlDetail.Size = New System.Drawing.Size(856, 156)
        Me.pnlDetail.TabIndex = 1
        'GroupBox1
        Me.GroupBox1.Controls.Add(Me.chkRemainExistingCashback)
        Me.GroupBox1.Controls.Add(Me.btnChangeTarrif)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtServiceProvider)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtNetwork)
        Me.GroupBox1.Controls.Add(Me.lnkDealer)
        Me.GroupBox1.Controls.Add(Me.lblDealer)
        Me.GroupBox1.Controls.Add(Me.lnkCustomer)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtConnectionDate)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtPhoneNumber)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtSimCard)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtTariff)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtHandsetName)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(856, 156)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "General"
        'chkRemainExistingCashback
        Me.chkRemainExistingCashback.AutoSize = True
        Me.chkRemainExistingCashback.Location = New System.Drawing.Point(447, 128)
        Me.chkRemainExistingCashback.Name = "chkRemainExistingCashback"
        Me.chkRemainExistingCashback.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkRemainExistingCashback.Size = New System.Drawing.Size(153, 17)
        Me.chkRemainExistingCashback.TabIndex = 9
        Me.chkRemainExistingCashback.Text = "Remain existing cash back"
        Me.chkRemainExistingCashback.UseVisualStyleBackColor = True
        'btnChangeTarrif
        Me.btnChangeTarrif.BackgroundImage = Global.callarel.WinResourceFile.ss_inner_button_active
        Me.btnChangeTarrif.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnChangeTarrif.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnChangeTarrif.Image = Global.callarel.WinResourceFile.layaway
        Me.btnChangeTarrif.Location = New System.Drawing.Point(357, 58)
        Me.btnChangeTarrif.Name = "btnChangeTarrif"
        Me.btnChangeTarrif.Size = New System.Drawing.Size(90, 38)
        Me.btnChangeTarrif.TabIndex = 10
        Me.btnChangeTarrif.Text = "Change"
        Me.btnChangeTarrif.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnChangeTarrif.UseVisualStyleBackColor = True
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(448, 33)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 13)
        Me.Label9.TabIndex = 101
        Me.Label9.Text = "Service Provider:"
        'txtServiceProvider
        Me.txtServiceProvider.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtServiceProvider.Location = New System.Drawing.Point(538, 33)
        Me.txtServiceProvider.Multiline = True
        Me.txtServiceProvider.Name = "txtServiceProvider"
        Me.txtServiceProvider.ReadOnly = True
        Me.txtServiceProvider.Size = New System.Drawing.Size(316, 20)
        Me.txtServiceProvider.TabIndex = 5
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(2, 33)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 13)
        Me.Label8.TabIndex = 99
        Me.Label8.Text = "Network:"
        'txtNetwork
        Me.txtNetwork.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtNetwork.Location = New System.Drawing.Point(59, 33)
        Me.txtNetwork.Multiline = True
        Me.txtNetwork.Name = "txtNetwork"
        Me.txtNetwork.ReadOnly = True
        Me.txtNetwork.Size = New System.Drawing.Size(295, 20)
        Me.txtNetwork.TabIndex = 1
        'lnkDealer
        Me.lnkDealer.AutoSize = True
        Me.lnkDealer.Location = New System.Drawing.Point(538, 15)
        Me.lnkDealer.Name = "lnkDealer"
        Me.lnkDealer.Size = New System.Drawing.Size(38, 13)
        Me.lnkDealer.TabIndex = 4
        Me.lnkDealer.TabStop = True
        Me.lnkDealer.Text = "Dealer"
        'lblDealer
        Me.lblDealer.AutoSize = True
        Me.lblDealer.Location = New System.Drawing.Point(448, 15)
        Me.lblDealer.Name = "lblDealer"
        Me.lblDealer.Size = New System.Drawing.Size(42, 13)
        Me.lblDealer.TabIndex = 97
        Me.lblDealer.Text = "Dealer:"
        'lnkCustomer
        Me.lnkCustomer.AutoSize = True
        Me.lnkCustomer.Location = New System.Drawing.Point(56, 15)
        Me.lnkCustomer.Name = "lnkCustomer"
        Me.lnkCustomer.Size = New System.Drawing.Size(53, 13)
        Me.lnkCustomer.TabIndex = 0
        Me.lnkCustomer.TabStop = True
        Me.lnkCustomer.Text = "Customer"
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(2, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(57, 13)
        Me.Label7.TabIndex = 95
        Me.Label7.Text = "Customer:"
        'txtConnectionDate
        Me.txtConnectionDate.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtConnectionDate.Location = New System.Drawing.Point(746, 102)
        Me.txtConnectionDate.Multiline = True
        Me.txtConnectionDate.Name = "txtConnectionDate"
        Me.txtConnectionDate.ReadOnly = True
        Me.txtConnectionDate.Size = New System.Drawing.Size(108, 20)
        Me.txtConnectionDate.TabIndex = 8
        'Label15
        Me.Label15.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label15.Location = New System.Drawing.Point(655, 102)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(91, 14)
        Me.Label15.TabIndex = 93
        Me.Label15.Text = "Connection Date:"
        'txtPhoneNumber
        Me.txtPhoneNumber.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtPhoneNumber.Location = New System.Drawing.Point(538, 102)
        Me.txtPhoneNumber.Multiline = True
        Me.txtPhoneNumber.Name = "txtPhoneNumber"
        Me.txtPhoneNumber.Size = New System.Drawing.Size(117, 20)
        Me.txtPhoneNumber.TabIndex = 7
        'Label3
        Me.Label3.Location = New System.Drawing.Point(448, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 13)
        Me.Label3.TabIndex = 91
        Me.Label3.Text = "Phone Number:"
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "Sim Card:"
        'txtSimCard
        Me.txtSimCard.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtSimCard.Location = New System.Drawing.Point(59, 102)
        Me.txtSimCard.Multiline = True
        Me.txtSimCard.Name = "txtSimCard"
        Me.txtSimCard.ReadOnly = True
        Me.txtSimCard.Size = New System.Drawing.Size(295, 48)
        Me.txtSimCard.TabIndex = 3
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 88
        Me.Label1.Text = "Tariff:"
        'txtTariff
        Me.txtTariff.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtTariff.Location = New System.Drawing.Point(59, 58)
        Me.txtTariff.Multiline = True
        Me.txtTariff.Name = "txtTariff"
        Me.txtTariff.ReadOnly = True
        Me.txtTariff.Size = New System.Drawing.Size(295, 40)
        Me.txtTariff.TabIndex = 2
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(448, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 86
        Me.Label4.Text = "Handset:"
        'txtHandsetName
        Me.txtHandsetName.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtHandsetName.Location = New System.Drawing.Point(538, 58)
        Me.txtHandsetName.Multiline = True
        Me.txtHandsetName.Name = "txtHandsetName"
        Me.txtHandsetName.ReadOnly = True
        Me.txtHandsetName.Size = New System.Drawing.Size(316, 40)
        Me.txtHandsetName.TabIndex = 6
        'pnlComponents
        Me.pnlComponents.BackColor = System.Drawing.Color.Transparent
        Me.pnlComponents.Controls.Add(Me.tcComponents)
        Me.pnlComponents.Location = New System.Drawing.Point(10, 208)
        Me.pnlComponents.Name = "pnlComponents"
        Me.pnlComponents.Size = New System.Drawing.Size(856, 363)
        Me.pnlComponents.TabIndex = 2
        'tcComponents
        Me.tcComponents.Controls.Add(Me.tpAddons)
        Me.tcComponents.Controls.Add(Me.tpInsuarance)
        Me.tcComponents.Controls.Add(Me.tpAdvance)
        Me.tcComponents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcComponents.Location = New System.Drawing.Point(0, 0)
        Me.tcComponents.Name = "tcComponents"
        Me.tcComponents.SelectedIndex = 0
        Me.tcComponents.Size = New System.Drawing.Size(856, 363)
        Me.tcComponents.TabIndex = 0
        'tpAddons
        Me.tpAddons.BackgroundImage = CType(resources.GetObject("tpAddons.BackgroundImage"), System.Drawing.Image)
        Me.tpAddons.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpAddons.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpAddons.Controls.Add(Me.Panel3)
        Me.tpAddons.Controls.Add(Me.GroupBox5)
        Me.tpAddons.Controls.Add(Me.GroupBox4)
        Me.tpAddons.Location = New System.Drawing.Point(4, 22)
        Me.tpAddons.Name = "tpAddons"
        Me.tpAddons.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAddons.Size = New System.Drawing.Size(848, 337)
        Me.tpAddons.TabIndex = 0
        Me.tpAddons.Text = "Add-ons"
        Me.tpAddons.UseVisualStyleBackColor = True
        'Panel3
        Me.Panel3.Controls.Add(Me.dtpEffectiveDate)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(3, 298)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(840, 34)
        Me.Panel3.TabIndex = 2
        'dtpEffectiveDate
        Me.dtpEffectiveDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpEffectiveDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEffectiveDate.Location = New System.Drawing.Point(94, 8)
        Me.dtpEffectiveDate.Name = "dtpEffectiveDate"
        Me.dtpEffectiveDate.Size = New System.Drawing.Size(108, 21)
        Me.dtpEffectiveDate.TabIndex = 0
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 13)
        Me.Label5.TabIndex = 92
        Me.Label5.Text = "Effective Date:"
        'GroupBox5
        Me.GroupBox5.Controls.Add(Me.chkTariffOptions)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(418, 309)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Tariff Option"
        'chkTariffOptions
        Me.chkTariffOptions.CheckOnClick = True
        Me.chkTariffOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkTariffOptions.Location = New System.Drawing.Point(3, 36)
        Me.chkTariffOptions.Name = "chkTariffOptions"
        Me.chkTariffOptions.Size = New System.Drawing.Size(412, 270)
        Me.chkTariffOptions.TabIndex = 0
        'Label10
        Me.Label10.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label10.Location = New System.Drawing.Point(3, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(412, 20)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Tariff options available for selected connection:"
        'GroupBox4
        Me.GroupBox4.Controls.Add(Me.chkServices)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Location = New System.Drawing.Point(425, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(418, 309)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Services"
        'chkServices
        Me.chkServices.CheckOnClick = True
        Me.chkServices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkServices.Location = New System.Drawing.Point(3, 36)
        Me.chkServices.Name = "chkServices"
        Me.chkServices.Size = New System.Drawing.Size(412, 270)
        Me.chkServices.TabIndex = 0
        'Label11
        Me.Label11.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label11.Location = New System.Drawing.Point(3, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(412, 20)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Services available for selected connection:"
        'tpInsuarance
        Me.tpInsuarance.BackgroundImage = CType(resources.GetObject("tpInsuarance.BackgroundImage"), System.Drawing.Image)
        Me.tpInsuarance.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpInsuarance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpInsuarance.Controls.Add(Me.Label6)
        Me.tpInsuarance.Controls.Add(Me.btnEdit)
        Me.tpInsuarance.Controls.Add(Me.chkInsurance)
        Me.tpInsuarance.Location = New System.Drawing.Point(4, 22)
        Me.tpInsuarance.Name = "tpInsuarance"
        Me.tpInsuarance.Padding = New System.Windows.Forms.Padding(3)
        Me.tpInsuarance.Size = New System.Drawing.Size(848, 337)
        Me.tpInsuarance.TabIndex = 1
        Me.tpInsuarance.Text = "Insuarance"
        Me.tpInsuarance.UseVisualStyleBackColor = True
        'Label6
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label6.Location = New System.Drawing.Point(3, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(840, 16)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Insurances available for selected connection:"
        'btnEdit
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.BackgroundImage = Global.callarel.WinResourceFile.ss_inner_button_active
        Me.btnEdit.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEdit.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEdit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdit.Image = Global.callarel.WinResourceFile.view
        Me.btnEdit.Location = New System.Drawing.Point(753, 22)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(90, 38)
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.Text = "View/ Edit"
        Me.btnEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        'chkInsurance
        Me.chkInsurance.CheckOnClick = True
        Me.chkInsurance.Location = New System.Drawing.Point(2, 22)
        Me.chkInsurance.Name = "chkInsurance"
        Me.chkInsurance.Size = New System.Drawing.Size(747, 324)
        Me.chkInsurance.TabIndex = 0
        'tpAdvance
        Me.tpAdvance.BackgroundImage = Global.callarel.WinResourceFile.ss_inner_bg
        Me.tpAdvance.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpAdvance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpAdvance.Controls.Add(Me.GroupBox3)
        Me.tpAdvance.Location = New System.Drawing.Point(4, 22)
        Me.tpAdvance.Name = "tpAdvance"
        Me.tpAdvance.Size = New System.Drawing.Size(848, 337)
        Me.tpAdvance.TabIndex = 2
        Me.tpAdvance.Text = "Advanced"
        Me.tpAdvance.UseVisualStyleBackColor = True
        'GroupBox3
        Me.GroupBox3.Controls.Add(Me.lblMandatoryStar)
        Me.GroupBox3.Controls.Add(Me.txtCommissionreference)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.dgvAddtionalcommission)
        Me.GroupBox3.Controls.Add(Me.cmdAddtionalCommission)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(838, 345)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Additional Commission"
        'lblMandatoryStar
        Me.lblMandatoryStar.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMandatoryStar.ForeColor = System.Drawing.Color.Red
        Me.lblMandatoryStar.Location = New System.Drawing.Point(319, 58)
        Me.lblMandatoryStar.Name = "lblMandatoryStar"
        Me.lblMandatoryStar.Size = New System.Drawing.Size(16, 17)
        Me.lblMandatoryStar.TabIndex = 113
        Me.lblMandatoryStar.Text = "*"
        'txtCommissionreference
        Me.txtCommissionreference.Location = New System.Drawing.Point(127, 55)
        Me.txtCommissionreference.Name = "txtCommissionreference"
        Me.txtCommissionreference.Size = New System.Drawing.Size(191, 21)
        Me.txtCommissionreference.TabIndex = 2
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 57)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(119, 13)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Commission Reference:"
        'dgvAddtionalcommission
        Me.dgvAddtionalcommission.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAddtionalcommission.Location = New System.Drawing.Point(124, 87)
        Me.dgvAddtionalcommission.Name = "dgvAddtionalcommission"
        Me.dgvAddtionalcommission.Size = New System.Drawing.Size(578, 213)
        Me.dgvAddtionalcommission.TabIndex = 3
        'cmdAddtionalCommission
        Me.cmdAddtionalCommission.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmdAddtionalCommission.FormattingEnabled = True
        Me.cmdAddtionalCommission.Location = New System.Drawing.Point(127, 25)
        Me.cmdAddtionalCommission.Name = "cmdAddtionalCommission"
        Me.cmdAddtionalCommission.Size = New System.Drawing.Size(191, 21)
        Me.cmdAddtionalCommission.TabIndex = 1
        'Label12
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 29)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(116, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Additional Commission:"
        'ToolTip1
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 1000
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        'frmAddRemoveConnectionComponent
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(876, 624)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlComponents)
        Me.Controls.Add(Me.pnlDetail)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmAddRemoveConnectionComponent"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnlDetail.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlComponents.ResumeLayout(False)
        Me.tcComponents.ResumeLayout(False)
        Me.tpAddons.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.tpInsuarance.ResumeLayout(False)
        Me.tpAdvance.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.dgvAddtionalcommission, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
