Partial Class frmDealsandMatrix
    Inherits frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDealsandMatrix))
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlActions = New System.Windows.Forms.Panel()
        Me.btnRegeneratecombinations = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlSelection = New System.Windows.Forms.Panel()
        Me.pnlTypes = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkHideUnavailableHandset = New System.Windows.Forms.CheckBox()
        Me.cboManufacture = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboBusinessType = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboConnectionType = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlChannel = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.clbChannels = New System.Windows.Forms.CheckedListBox()
        Me.pnlNetwork = New System.Windows.Forms.Panel()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.lstNetwork = New System.Windows.Forms.ListBox()
        Me.pnlDetail = New System.Windows.Forms.Panel()
        Me.tcDealsandMatrix = New System.Windows.Forms.TabControl()
        Me.tpDeals = New System.Windows.Forms.TabPage()
        Me.chkIncludingVATDeals = New System.Windows.Forms.CheckBox()
        Me.btnSearchDeals = New System.Windows.Forms.Button()
        Me.lblSearchDeals = New System.Windows.Forms.Label()
        Me.txtSearchDeals = New System.Windows.Forms.TextBox()
        Me.fcpDeal = New System.Windows.Forms.FlowLayoutPanel()
        Me.tpMatrix = New System.Windows.Forms.TabPage()
        Me.chkIncludingVAT = New System.Windows.Forms.CheckBox()
        Me.btnSearchHandsetTariff = New System.Windows.Forms.Button()
        Me.lblSearchForProduct = New System.Windows.Forms.Label()
        Me.lblSearchForHandset = New System.Windows.Forms.Label()
        Me.txtSearchProduct = New System.Windows.Forms.TextBox()
        Me.txtSearchHandset = New System.Windows.Forms.TextBox()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolTip1 = New Calritro.View.Common.ToolTip()
        Me.pnlActions.SuspendLayout()
        Me.pnlSelection.SuspendLayout()
        Me.pnlTypes.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlChannel.SuspendLayout()
        Me.pnlNetwork.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDetail.SuspendLayout()
        Me.tcDealsandMatrix.SuspendLayout()
        Me.tpDeals.SuspendLayout()
        Me.tpMatrix.SuspendLayout()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlActions
        '
        Me.pnlActions.BackColor = System.Drawing.Color.Transparent
        Me.pnlActions.Controls.Add(Me.btnRegeneratecombinations)
        Me.pnlActions.Controls.Add(Me.GroupBox1)
        Me.pnlActions.Controls.Add(Me.btnOK)
        Me.pnlActions.Controls.Add(Me.btnClose)
        Me.pnlActions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlActions.Location = New System.Drawing.Point(10, 607)
        Me.pnlActions.Name = "pnlActions"
        Me.pnlActions.Size = New System.Drawing.Size(882, 50)
        Me.pnlActions.TabIndex = 6
        '
        'btnRegeneratecombinations
        '
        Me.btnRegeneratecombinations.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRegeneratecombinations.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnRegeneratecombinations.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRegeneratecombinations.Enabled = False
        Me.btnRegeneratecombinations.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRegeneratecombinations.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRegeneratecombinations.Image = WinResourceFile.ss_sub_ok
        Me.btnRegeneratecombinations.Location = New System.Drawing.Point(6, 9)
        Me.btnRegeneratecombinations.Name = "btnRegeneratecombinations"
        Me.btnRegeneratecombinations.Size = New System.Drawing.Size(115, 38)
        Me.btnRegeneratecombinations.TabIndex = 35
        Me.btnRegeneratecombinations.Text = "Regenerate combinations"
        Me.btnRegeneratecombinations.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(1, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(880, 1)
        Me.GroupBox1.TabIndex = 34
        Me.GroupBox1.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = WinResourceFile.ss_sub_ok
        Me.btnOK.Location = New System.Drawing.Point(697, 11)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "Select"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(792, 11)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Cancel"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlSelection
        '
        Me.pnlSelection.BackColor = System.Drawing.Color.Transparent
        Me.pnlSelection.Controls.Add(Me.pnlTypes)
        Me.pnlSelection.Controls.Add(Me.pnlChannel)
        Me.pnlSelection.Controls.Add(Me.pnlNetwork)
        Me.pnlSelection.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSelection.Location = New System.Drawing.Point(10, 10)
        Me.pnlSelection.Name = "pnlSelection"
        Me.pnlSelection.Padding = New System.Windows.Forms.Padding(3)
        Me.pnlSelection.Size = New System.Drawing.Size(146, 597)
        Me.pnlSelection.TabIndex = 0
        '
        'pnlTypes
        '
        Me.pnlTypes.Controls.Add(Me.Panel2)
        Me.pnlTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTypes.Location = New System.Drawing.Point(3, 377)
        Me.pnlTypes.Name = "pnlTypes"
        Me.pnlTypes.Size = New System.Drawing.Size(140, 217)
        Me.pnlTypes.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkHideUnavailableHandset)
        Me.Panel2.Controls.Add(Me.cboManufacture)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.cboBusinessType)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.cboConnectionType)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(140, 210)
        Me.Panel2.TabIndex = 4
        '
        'chkHideUnavailableHandset
        '
        Me.chkHideUnavailableHandset.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkHideUnavailableHandset.Checked = True
        Me.chkHideUnavailableHandset.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHideUnavailableHandset.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkHideUnavailableHandset.Image = CType(resources.GetObject("chkHideUnavailableHandset.Image"), System.Drawing.Image)
        Me.chkHideUnavailableHandset.Location = New System.Drawing.Point(4, 164)
        Me.chkHideUnavailableHandset.Name = "chkHideUnavailableHandset"
        Me.chkHideUnavailableHandset.Size = New System.Drawing.Size(132, 39)
        Me.chkHideUnavailableHandset.TabIndex = 4
        Me.chkHideUnavailableHandset.Text = "Hide Unavailable Handset(s)"
        Me.chkHideUnavailableHandset.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkHideUnavailableHandset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'cboManufacture
        '
        Me.cboManufacture.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboManufacture.FormattingEnabled = True
        Me.cboManufacture.Items.AddRange(New Object() {"<< All >>", "Standard", "Prepay", "Upgrade", "Migration"})
        Me.cboManufacture.Location = New System.Drawing.Point(5, 108)
        Me.cboManufacture.Name = "cboManufacture"
        Me.cboManufacture.Size = New System.Drawing.Size(132, 21)
        Me.cboManufacture.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 13)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "Manufacturer:"
        '
        'cboBusinessType
        '
        Me.cboBusinessType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBusinessType.FormattingEnabled = True
        Me.cboBusinessType.Items.AddRange(New Object() {"<< All >>", "Standard", "Prepay", "Upgrade", "Migration"})
        Me.cboBusinessType.Location = New System.Drawing.Point(5, 64)
        Me.cboBusinessType.Name = "cboBusinessType"
        Me.cboBusinessType.Size = New System.Drawing.Size(132, 21)
        Me.cboBusinessType.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "Business Type:"
        '
        'cboConnectionType
        '
        Me.cboConnectionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConnectionType.FormattingEnabled = True
        Me.cboConnectionType.Items.AddRange(New Object() {"<< All >>", "Standard", "Prepay", "Upgrade", "Migration"})
        Me.cboConnectionType.Location = New System.Drawing.Point(5, 19)
        Me.cboConnectionType.Name = "cboConnectionType"
        Me.cboConnectionType.Size = New System.Drawing.Size(132, 21)
        Me.cboConnectionType.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 13)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Connection Type:"
        '
        'pnlChannel
        '
        Me.pnlChannel.Controls.Add(Me.Label4)
        Me.pnlChannel.Controls.Add(Me.clbChannels)
        Me.pnlChannel.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlChannel.Location = New System.Drawing.Point(3, 231)
        Me.pnlChannel.Name = "pnlChannel"
        Me.pnlChannel.Padding = New System.Windows.Forms.Padding(3)
        Me.pnlChannel.Size = New System.Drawing.Size(140, 146)
        Me.pnlChannel.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Channel :"
        '
        'clbChannels
        '
        Me.clbChannels.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.clbChannels.CheckOnClick = True
        Me.clbChannels.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.clbChannels.FormattingEnabled = True
        Me.clbChannels.Location = New System.Drawing.Point(3, 29)
        Me.clbChannels.Name = "clbChannels"
        Me.clbChannels.Size = New System.Drawing.Size(134, 114)
        Me.clbChannels.TabIndex = 0
        '
        'pnlNetwork
        '
        Me.pnlNetwork.BackColor = System.Drawing.SystemColors.Window
        Me.pnlNetwork.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlNetwork.Controls.Add(Me.picLogo)
        Me.pnlNetwork.Controls.Add(Me.lstNetwork)
        Me.pnlNetwork.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNetwork.Location = New System.Drawing.Point(3, 3)
        Me.pnlNetwork.Name = "pnlNetwork"
        Me.pnlNetwork.Size = New System.Drawing.Size(140, 228)
        Me.pnlNetwork.TabIndex = 1
        '
        'picLogo
        '
        Me.picLogo.Location = New System.Drawing.Point(24, 156)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(84, 64)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLogo.TabIndex = 32
        Me.picLogo.TabStop = False
        '
        'lstNetwork
        '
        Me.lstNetwork.Location = New System.Drawing.Point(4, 3)
        Me.lstNetwork.Name = "lstNetwork"
        Me.lstNetwork.Size = New System.Drawing.Size(123, 147)
        Me.lstNetwork.TabIndex = 0
        '
        'pnlDetail
        '
        Me.pnlDetail.BackColor = System.Drawing.Color.Transparent
        Me.pnlDetail.Controls.Add(Me.tcDealsandMatrix)
        Me.pnlDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetail.Location = New System.Drawing.Point(156, 10)
        Me.pnlDetail.Name = "pnlDetail"
        Me.pnlDetail.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlDetail.Size = New System.Drawing.Size(736, 597)
        Me.pnlDetail.TabIndex = 5
        '
        'tcDealsandMatrix
        '
        Me.tcDealsandMatrix.Controls.Add(Me.tpDeals)
        Me.tcDealsandMatrix.Controls.Add(Me.tpMatrix)
        Me.tcDealsandMatrix.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcDealsandMatrix.Location = New System.Drawing.Point(5, 5)
        Me.tcDealsandMatrix.Name = "tcDealsandMatrix"
        Me.tcDealsandMatrix.SelectedIndex = 0
        Me.tcDealsandMatrix.Size = New System.Drawing.Size(726, 587)
        Me.tcDealsandMatrix.TabIndex = 0
        '
        'tpDeals
        '
        Me.tpDeals.Controls.Add(Me.chkIncludingVATDeals)
        Me.tpDeals.Controls.Add(Me.btnSearchDeals)
        Me.tpDeals.Controls.Add(Me.lblSearchDeals)
        Me.tpDeals.Controls.Add(Me.txtSearchDeals)
        Me.tpDeals.Controls.Add(Me.fcpDeal)
        Me.tpDeals.Location = New System.Drawing.Point(4, 22)
        Me.tpDeals.Name = "tpDeals"
        Me.tpDeals.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDeals.Size = New System.Drawing.Size(718, 561)
        Me.tpDeals.TabIndex = 0
        Me.tpDeals.Text = "Deals"
        Me.tpDeals.UseVisualStyleBackColor = True
        '
        'chkIncludingVATDeals
        '
        Me.chkIncludingVATDeals.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkIncludingVATDeals.Location = New System.Drawing.Point(554, 6)
        Me.chkIncludingVATDeals.Name = "chkIncludingVATDeals"
        Me.chkIncludingVATDeals.Size = New System.Drawing.Size(158, 21)
        Me.chkIncludingVATDeals.TabIndex = 30
        Me.chkIncludingVATDeals.Text = "Display price including VAT"
        Me.chkIncludingVATDeals.UseVisualStyleBackColor = True
        '
        'btnSearchDeals
        '
        Me.btnSearchDeals.BackgroundImage = CType(resources.GetObject("btnSearchDeals.BackgroundImage"), System.Drawing.Image)
        Me.btnSearchDeals.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearchDeals.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearchDeals.Image = WinResourceFile.ss_sub_find_16
        Me.btnSearchDeals.Location = New System.Drawing.Point(206, 5)
        Me.btnSearchDeals.Name = "btnSearchDeals"
        Me.btnSearchDeals.Size = New System.Drawing.Size(25, 22)
        Me.btnSearchDeals.TabIndex = 29
        Me.btnSearchDeals.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnSearchDeals, "Search Text in Deal Description")
        Me.btnSearchDeals.UseVisualStyleBackColor = True
        '
        'lblSearchDeals
        '
        Me.lblSearchDeals.AutoSize = True
        Me.lblSearchDeals.Location = New System.Drawing.Point(6, 10)
        Me.lblSearchDeals.Name = "lblSearchDeals"
        Me.lblSearchDeals.Size = New System.Drawing.Size(44, 13)
        Me.lblSearchDeals.TabIndex = 28
        Me.lblSearchDeals.Text = "Search:"
        '
        'txtSearchDeals
        '
        Me.txtSearchDeals.Location = New System.Drawing.Point(56, 6)
        Me.txtSearchDeals.Name = "txtSearchDeals"
        Me.txtSearchDeals.Size = New System.Drawing.Size(144, 21)
        Me.txtSearchDeals.TabIndex = 27
        '
        'fcpDeal
        '
        Me.fcpDeal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fcpDeal.AutoScroll = True
        Me.fcpDeal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fcpDeal.Location = New System.Drawing.Point(3, 33)
        Me.fcpDeal.Name = "fcpDeal"
        Me.fcpDeal.Size = New System.Drawing.Size(712, 525)
        Me.fcpDeal.TabIndex = 0
        '
        'tpMatrix
        '
        Me.tpMatrix.Controls.Add(Me.chkIncludingVAT)
        Me.tpMatrix.Controls.Add(Me.btnSearchHandsetTariff)
        Me.tpMatrix.Controls.Add(Me.lblSearchForProduct)
        Me.tpMatrix.Controls.Add(Me.lblSearchForHandset)
        Me.tpMatrix.Controls.Add(Me.txtSearchProduct)
        Me.tpMatrix.Controls.Add(Me.txtSearchHandset)
        Me.tpMatrix.Controls.Add(Me.dgv)
        Me.tpMatrix.Location = New System.Drawing.Point(4, 22)
        Me.tpMatrix.Name = "tpMatrix"
        Me.tpMatrix.Padding = New System.Windows.Forms.Padding(3)
        Me.tpMatrix.Size = New System.Drawing.Size(718, 561)
        Me.tpMatrix.TabIndex = 1
        Me.tpMatrix.Text = "Handset & Tariff Matrix"
        Me.tpMatrix.UseVisualStyleBackColor = True
        '
        'chkIncludingVAT
        '
        Me.chkIncludingVAT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkIncludingVAT.Location = New System.Drawing.Point(554, 5)
        Me.chkIncludingVAT.Name = "chkIncludingVAT"
        Me.chkIncludingVAT.Size = New System.Drawing.Size(158, 21)
        Me.chkIncludingVAT.TabIndex = 27
        Me.chkIncludingVAT.Text = "Display price including VAT"
        Me.chkIncludingVAT.UseVisualStyleBackColor = True
        '
        'btnSearchHandsetTariff
        '
        Me.btnSearchHandsetTariff.BackgroundImage = CType(resources.GetObject("btnSearchHandsetTariff.BackgroundImage"), System.Drawing.Image)
        Me.btnSearchHandsetTariff.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearchHandsetTariff.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearchHandsetTariff.Image = WinResourceFile.ss_sub_find_16
        Me.btnSearchHandsetTariff.Location = New System.Drawing.Point(459, 5)
        Me.btnSearchHandsetTariff.Name = "btnSearchHandsetTariff"
        Me.btnSearchHandsetTariff.Size = New System.Drawing.Size(25, 22)
        Me.btnSearchHandsetTariff.TabIndex = 26
        Me.btnSearchHandsetTariff.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnSearchHandsetTariff, "Search Handset and Tariff")
        Me.btnSearchHandsetTariff.UseVisualStyleBackColor = True
        '
        'lblSearchForProduct
        '
        Me.lblSearchForProduct.AutoSize = True
        Me.lblSearchForProduct.Location = New System.Drawing.Point(266, 9)
        Me.lblSearchForProduct.Name = "lblSearchForProduct"
        Me.lblSearchForProduct.Size = New System.Drawing.Size(37, 13)
        Me.lblSearchForProduct.TabIndex = 25
        Me.lblSearchForProduct.Text = "Tariff:"
        '
        'lblSearchForHandset
        '
        Me.lblSearchForHandset.AutoSize = True
        Me.lblSearchForHandset.Location = New System.Drawing.Point(6, 9)
        Me.lblSearchForHandset.Name = "lblSearchForHandset"
        Me.lblSearchForHandset.Size = New System.Drawing.Size(104, 13)
        Me.lblSearchForHandset.TabIndex = 24
        Me.lblSearchForHandset.Text = "Search for Handset:"
        '
        'txtSearchProduct
        '
        Me.txtSearchProduct.Location = New System.Drawing.Point(309, 5)
        Me.txtSearchProduct.Name = "txtSearchProduct"
        Me.txtSearchProduct.Size = New System.Drawing.Size(144, 21)
        Me.txtSearchProduct.TabIndex = 23
        '
        'txtSearchHandset
        '
        Me.txtSearchHandset.Location = New System.Drawing.Point(116, 6)
        Me.txtSearchHandset.Name = "txtSearchHandset"
        Me.txtSearchHandset.Size = New System.Drawing.Size(144, 21)
        Me.txtSearchHandset.TabIndex = 22
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.AllowUserToResizeColumns = False
        Me.dgv.AllowUserToResizeRows = False
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.Gainsboro
        Me.dgv.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.dgv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column6, Me.Column2, Me.Column3, Me.Column4, Me.Column7, Me.Column5})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgv.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgv.Location = New System.Drawing.Point(3, 33)
        Me.dgv.MultiSelect = False
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.RowHeadersVisible = False
        Me.dgv.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToFirstHeader
        Me.dgv.RowTemplate.Height = 40
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgv.ShowCellToolTips = False
        Me.dgv.Size = New System.Drawing.Size(712, 525)
        Me.dgv.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.DataPropertyName = "ProductID"
        Me.Column1.Frozen = True
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Visible = False
        Me.Column1.Width = 73
        '
        'Column6
        '
        Me.Column6.DataPropertyName = "ProductClassID"
        Me.Column6.Frozen = True
        Me.Column6.HeaderText = "Column5"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Visible = False
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "QtyInStock"
        Me.Column2.Frozen = True
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Visible = False
        Me.Column2.Width = 73
        '
        'Column3
        '
        Me.Column3.DataPropertyName = "CategoryCommission"
        Me.Column3.Frozen = True
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Visible = False
        Me.Column3.Width = 73
        '
        'Column4
        '
        Me.Column4.DataPropertyName = "CountryCommission"
        Me.Column4.Frozen = True
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Visible = False
        Me.Column4.Width = 73
        '
        'Column7
        '
        Me.Column7.DataPropertyName = "HandsetVAT"
        Me.Column7.Frozen = True
        Me.Column7.HeaderText = "Column7"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Visible = False
        Me.Column7.Width = 73
        '
        'Column5
        '
        Me.Column5.DataPropertyName = "Handset/Tariff"
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle9
        Me.Column5.Frozen = True
        Me.Column5.HeaderText = "Handset/Tariff"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Visible = False
        Me.Column5.Width = 102
        '
        'frmDealsandMatrix
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(902, 667)
        Me.Controls.Add(Me.pnlDetail)
        Me.Controls.Add(Me.pnlSelection)
        Me.Controls.Add(Me.pnlActions)
        Me.MinimumSize = New System.Drawing.Size(910, 694)
        Me.Name = "frmDealsandMatrix"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "frmDealsandMatrix"
        Me.pnlActions.ResumeLayout(False)
        Me.pnlSelection.ResumeLayout(False)
        Me.pnlTypes.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlChannel.ResumeLayout(False)
        Me.pnlChannel.PerformLayout()
        Me.pnlNetwork.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDetail.ResumeLayout(False)
        Me.tcDealsandMatrix.ResumeLayout(False)
        Me.tpDeals.ResumeLayout(False)
        Me.tpDeals.PerformLayout()
        Me.tpMatrix.ResumeLayout(False)
        Me.tpMatrix.PerformLayout()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
