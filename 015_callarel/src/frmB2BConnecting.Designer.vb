Partial Public Class frmB2BConnecting
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmB2BConnecting))
        Me.tsExport = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsExportSelection = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsExportAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.tvMap = New System.Windows.Forms.TreeView()
        Me.cmsNodeActions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiTobeConnected = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNotToBeConnected = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiEditUser = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiEditPacNo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiEditPhoneNo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAgreementReference = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUpgradeReference = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiChangeHandset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiChangeSimCard = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeaderToConnect = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeaderDonotConnect = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeaderUser = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeaderPac = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeaderPhoneNO = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeaderAgreementReference = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeaderUpgradeReference = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeaderHandset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeaderSim = New System.Windows.Forms.ToolStripMenuItem()
        Me.imlActionImages = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.dtpRenewalDate = New System.Windows.Forms.DateTimePicker()
        Me.label = New System.Windows.Forms.Label()
        Me.dtpConnectionDate = New System.Windows.Forms.DateTimePicker()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cboNetworks = New System.Windows.Forms.ComboBox()
        Me.chkPendingConnection = New System.Windows.Forms.CheckBox()
        Me.btnCustomer = New System.Windows.Forms.Button()
        Me.txtCustomer = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.btnNote = New System.Windows.Forms.Button()
        Me.txtSaleOrderRef = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New Calritro.View.Common.ToolTip()
        Me.pnlSelectOptions = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lnkSelectNone = New System.Windows.Forms.LinkLabel()
        Me.lnkSelectAll = New System.Windows.Forms.LinkLabel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.tsConnectSelection = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsConnectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsConnect = New System.Windows.Forms.ToolStripSplitButton()
        Dim ToolStrip4 As System.Windows.Forms.ToolStrip
        Dim ToolStrip2 As System.Windows.Forms.ToolStrip = New System.Windows.Forms.ToolStrip()
        ToolStrip4 = New System.Windows.Forms.ToolStrip()
        ToolStrip2.SuspendLayout()
        ToolStrip4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.cmsNodeActions.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.pnlSelectOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip2
        '
        ToolStrip2.AutoSize = False
        ToolStrip2.BackColor = System.Drawing.Color.Transparent
        ToolStrip2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ToolStrip2.CanOverflow = False
        ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        ToolStrip2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExport})
        ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        ToolStrip2.Location = New System.Drawing.Point(7, 12)
        ToolStrip2.Name = "tsExportMain"
        ToolStrip2.Padding = New System.Windows.Forms.Padding(0)
        ToolStrip2.Size = New System.Drawing.Size(90, 38)
        ToolStrip2.TabIndex = 0
        '
        'tsExport
        '
        Me.tsExport.AutoSize = False
        Me.tsExport.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.tsExport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tsExport.DropDownButtonWidth = 10
        Me.tsExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExportSelection, Me.tsExportAll})
        Me.tsExport.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsExport.Image = WinResourceFile.export_data
        Me.tsExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsExport.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tsExport.Name = "tsExport"
        Me.tsExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tsExport.Size = New System.Drawing.Size(89, 37)
        Me.tsExport.Text = "Export"
        '
        'tsExportSelection
        '
        Me.tsExportSelection.BackColor = System.Drawing.Color.Transparent
        Me.tsExportSelection.Image = WinResourceFile.export_data
        Me.tsExportSelection.Name = "tsExportSelection"
        Me.tsExportSelection.Size = New System.Drawing.Size(152, 22)
        Me.tsExportSelection.Text = "Export Selection"
        Me.tsExportSelection.ToolTipText = "New (Blank)"
        '
        'tsExportAll
        '
        Me.tsExportAll.Image = WinResourceFile.export_data
        Me.tsExportAll.Name = "tsExportAll"
        Me.tsExportAll.Size = New System.Drawing.Size(152, 22)
        Me.tsExportAll.Text = "Export All"
        Me.tsExportAll.ToolTipText = "New (Copy)"
        '
        'ToolStrip4
        '
        ToolStrip4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ToolStrip4.AutoSize = False
        ToolStrip4.BackColor = System.Drawing.Color.Transparent
        ToolStrip4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ToolStrip4.CanOverflow = False
        ToolStrip4.Dock = System.Windows.Forms.DockStyle.None
        ToolStrip4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ToolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsConnect})
        ToolStrip4.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        ToolStrip4.Location = New System.Drawing.Point(621, 11)
        ToolStrip4.Name = "ToolStrip1"
        ToolStrip4.Padding = New System.Windows.Forms.Padding(0)
        ToolStrip4.Size = New System.Drawing.Size(90, 38)
        ToolStrip4.TabIndex = 237
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(ToolStrip4)
        Me.Panel1.Controls.Add(ToolStrip2)
        Me.Panel1.Controls.Add(Me.btnImport)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.btnConnect)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(10, 506)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(808, 51)
        Me.Panel1.TabIndex = 3
        '
        'btnImport
        '
        Me.btnImport.BackColor = System.Drawing.Color.Transparent
        Me.btnImport.BackgroundImage = CType(resources.GetObject("btnImport.BackgroundImage"), System.Drawing.Image)
        Me.btnImport.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnImport.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnImport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImport.Image = WinResourceFile.import_product
        Me.btnImport.Location = New System.Drawing.Point(106, 12)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(90, 38)
        Me.btnImport.TabIndex = 1
        Me.btnImport.Text = "Import"
        Me.btnImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnImport.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(1, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(806, 1)
        Me.GroupBox1.TabIndex = 236
        Me.GroupBox1.TabStop = False
        '
        'btnConnect
        '
        Me.btnConnect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConnect.BackColor = System.Drawing.Color.Transparent
        Me.btnConnect.BackgroundImage = CType(resources.GetObject("btnConnect.BackgroundImage"), System.Drawing.Image)
        Me.btnConnect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnConnect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnConnect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConnect.Image = WinResourceFile.ss_sub_ok
        Me.btnConnect.Location = New System.Drawing.Point(525, 12)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(90, 38)
        Me.btnConnect.TabIndex = 2
        Me.btnConnect.Text = "Connect"
        Me.btnConnect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnConnect.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(718, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 40)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.GroupBox13)
        Me.Panel2.Controls.Add(Me.GroupBox12)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(10, 10)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(808, 470)
        Me.Panel2.TabIndex = 0
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.tvMap)
        Me.GroupBox13.Controls.Add(Me.Panel3)
        Me.GroupBox13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox13.Location = New System.Drawing.Point(0, 116)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(808, 354)
        Me.GroupBox13.TabIndex = 1
        Me.GroupBox13.TabStop = False
        '
        'tvMap
        '
        Me.tvMap.ContextMenuStrip = Me.cmsNodeActions
        Me.tvMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvMap.HideSelection = False
        Me.tvMap.ImageIndex = 0
        Me.tvMap.ImageList = Me.imlActionImages
        Me.tvMap.Location = New System.Drawing.Point(3, 49)
        Me.tvMap.Name = "tvMap"
        Me.tvMap.SelectedImageIndex = 0
        Me.tvMap.Size = New System.Drawing.Size(802, 302)
        Me.tvMap.TabIndex = 1
        '
        'cmsNodeActions
        '
        Me.cmsNodeActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiTobeConnected, Me.tsmiNotToBeConnected, Me.tsmiEditUser, Me.tsmiEditPacNo, Me.tsmiEditPhoneNo, Me.tsmiAgreementReference, Me.tsmiUpgradeReference, Me.tsmiChangeHandset, Me.tsmiChangeSimCard, Me.tsmiHeaderToConnect, Me.tsmiHeaderDonotConnect, Me.tsmiHeaderUser, Me.tsmiHeaderPac, Me.tsmiHeaderPhoneNO, Me.tsmiHeaderAgreementReference, Me.tsmiHeaderUpgradeReference, Me.tsmiHeaderHandset, Me.tsmiHeaderSim})
        Me.cmsNodeActions.Name = "ContextMenuStrip1"
        Me.cmsNodeActions.Size = New System.Drawing.Size(207, 400)
        '
        'tsmiTobeConnected
        '
        Me.tsmiTobeConnected.Name = "tsmiTobeConnected"
        Me.tsmiTobeConnected.Size = New System.Drawing.Size(206, 22)
        Me.tsmiTobeConnected.Tag = ""
        Me.tsmiTobeConnected.Text = "Select to connect"
        '
        'tsmiNotToBeConnected
        '
        Me.tsmiNotToBeConnected.Name = "tsmiNotToBeConnected"
        Me.tsmiNotToBeConnected.Size = New System.Drawing.Size(206, 22)
        Me.tsmiNotToBeConnected.Tag = ""
        Me.tsmiNotToBeConnected.Text = "Do not connect"
        '
        'tsmiEditUser
        '
        Me.tsmiEditUser.Name = "tsmiEditUser"
        Me.tsmiEditUser.Size = New System.Drawing.Size(206, 22)
        Me.tsmiEditUser.Tag = ""
        Me.tsmiEditUser.Text = "Edit user name"
        '
        'tsmiEditPacNo
        '
        Me.tsmiEditPacNo.Name = "tsmiEditPacNo"
        Me.tsmiEditPacNo.Size = New System.Drawing.Size(206, 22)
        Me.tsmiEditPacNo.Tag = ""
        Me.tsmiEditPacNo.Text = "Edit PAC number"
        '
        'tsmiEditPhoneNo
        '
        Me.tsmiEditPhoneNo.Name = "tsmiEditPhoneNo"
        Me.tsmiEditPhoneNo.Size = New System.Drawing.Size(206, 22)
        Me.tsmiEditPhoneNo.Text = "Edit phone number"
        '
        'tsmiAgreementReference
        '
        Me.tsmiAgreementReference.Name = "tsmiAgreementReference"
        Me.tsmiAgreementReference.Size = New System.Drawing.Size(206, 22)
        Me.tsmiAgreementReference.Text = "Edit agreement reference"
        '
        'tsmiUpgradeReference
        '
        Me.tsmiUpgradeReference.Name = "tsmiUpgradeReference"
        Me.tsmiUpgradeReference.Size = New System.Drawing.Size(206, 22)
        Me.tsmiUpgradeReference.Text = "Edit upgrade reference"
        '
        'tsmiChangeHandset
        '
        Me.tsmiChangeHandset.Name = "tsmiChangeHandset"
        Me.tsmiChangeHandset.Size = New System.Drawing.Size(206, 22)
        Me.tsmiChangeHandset.Text = "Change handset"
        '
        'tsmiChangeSimCard
        '
        Me.tsmiChangeSimCard.Name = "tsmiChangeSimCard"
        Me.tsmiChangeSimCard.Size = New System.Drawing.Size(206, 22)
        Me.tsmiChangeSimCard.Text = "Change sim card"
        '
        'tsmiHeaderToConnect
        '
        Me.tsmiHeaderToConnect.Name = "tsmiHeaderToConnect"
        Me.tsmiHeaderToConnect.Size = New System.Drawing.Size(206, 22)
        Me.tsmiHeaderToConnect.Text = "Select to connect"
        '
        'tsmiHeaderDonotConnect
        '
        Me.tsmiHeaderDonotConnect.Name = "tsmiHeaderDonotConnect"
        Me.tsmiHeaderDonotConnect.Size = New System.Drawing.Size(206, 22)
        Me.tsmiHeaderDonotConnect.Text = "Do not connect"
        '
        'tsmiHeaderUser
        '
        Me.tsmiHeaderUser.Name = "tsmiHeaderUser"
        Me.tsmiHeaderUser.Size = New System.Drawing.Size(206, 22)
        Me.tsmiHeaderUser.Text = "Edit user name"
        '
        'tsmiHeaderPac
        '
        Me.tsmiHeaderPac.Name = "tsmiHeaderPac"
        Me.tsmiHeaderPac.Size = New System.Drawing.Size(206, 22)
        Me.tsmiHeaderPac.Text = "Edit PAC number"
        '
        'tsmiHeaderPhoneNO
        '
        Me.tsmiHeaderPhoneNO.Name = "tsmiHeaderPhoneNO"
        Me.tsmiHeaderPhoneNO.Size = New System.Drawing.Size(206, 22)
        Me.tsmiHeaderPhoneNO.Text = "Edit phone number"
        '
        'tsmiHeaderAgreementReference
        '
        Me.tsmiHeaderAgreementReference.Name = "tsmiHeaderAgreementReference"
        Me.tsmiHeaderAgreementReference.Size = New System.Drawing.Size(206, 22)
        Me.tsmiHeaderAgreementReference.Text = "Edit agreement reference"
        '
        'tsmiHeaderUpgradeReference
        '
        Me.tsmiHeaderUpgradeReference.Name = "tsmiHeaderUpgradeReference"
        Me.tsmiHeaderUpgradeReference.Size = New System.Drawing.Size(206, 22)
        Me.tsmiHeaderUpgradeReference.Text = "Edit upgrade reference"
        '
        'tsmiHeaderHandset
        '
        Me.tsmiHeaderHandset.Name = "tsmiHeaderHandset"
        Me.tsmiHeaderHandset.Size = New System.Drawing.Size(206, 22)
        Me.tsmiHeaderHandset.Text = "Change handset"
        '
        'tsmiHeaderSim
        '
        Me.tsmiHeaderSim.Name = "tsmiHeaderSim"
        Me.tsmiHeaderSim.Size = New System.Drawing.Size(206, 22)
        Me.tsmiHeaderSim.Text = "Change sim card"
        '
        'imlActionImages
        '
        Me.imlActionImages.ImageStream = CType(resources.GetObject("imlActionImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlActionImages.TransparentColor = System.Drawing.Color.Transparent
        Me.imlActionImages.Images.SetKeyName(0, "")
        Me.imlActionImages.Images.SetKeyName(1, "")
        Me.imlActionImages.Images.SetKeyName(2, "")
        Me.imlActionImages.Images.SetKeyName(3, "")
        Me.imlActionImages.Images.SetKeyName(4, "")
        Me.imlActionImages.Images.SetKeyName(5, "")
        Me.imlActionImages.Images.SetKeyName(6, "")
        Me.imlActionImages.Images.SetKeyName(7, "")
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.dtpRenewalDate)
        Me.Panel3.Controls.Add(Me.label)
        Me.Panel3.Controls.Add(Me.dtpConnectionDate)
        Me.Panel3.Controls.Add(Me.Label55)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(3, 17)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(802, 32)
        Me.Panel3.TabIndex = 0
        '
        'dtpRenewalDate
        '
        Me.dtpRenewalDate.Checked = False
        Me.dtpRenewalDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpRenewalDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpRenewalDate.Location = New System.Drawing.Point(349, 4)
        Me.dtpRenewalDate.Name = "dtpRenewalDate"
        Me.dtpRenewalDate.ShowCheckBox = True
        Me.dtpRenewalDate.Size = New System.Drawing.Size(121, 21)
        Me.dtpRenewalDate.TabIndex = 1
        '
        'label
        '
        Me.label.AutoSize = True
        Me.label.Location = New System.Drawing.Point(248, 8)
        Me.label.Name = "label"
        Me.label.Size = New System.Drawing.Size(78, 13)
        Me.label.TabIndex = 276
        Me.label.Text = "Renewal Date:"
        '
        'dtpConnectionDate
        '
        Me.dtpConnectionDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpConnectionDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpConnectionDate.Location = New System.Drawing.Point(110, 4)
        Me.dtpConnectionDate.Name = "dtpConnectionDate"
        Me.dtpConnectionDate.Size = New System.Drawing.Size(117, 21)
        Me.dtpConnectionDate.TabIndex = 0
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(0, 8)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(91, 13)
        Me.Label55.TabIndex = 274
        Me.Label55.Text = "Connection Date:"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label13)
        Me.GroupBox12.Controls.Add(Me.cboNetworks)
        Me.GroupBox12.Controls.Add(Me.chkPendingConnection)
        Me.GroupBox12.Controls.Add(Me.btnCustomer)
        Me.GroupBox12.Controls.Add(Me.txtCustomer)
        Me.GroupBox12.Controls.Add(Me.Label54)
        Me.GroupBox12.Controls.Add(Me.btnNote)
        Me.GroupBox12.Controls.Add(Me.txtSaleOrderRef)
        Me.GroupBox12.Controls.Add(Me.Label14)
        Me.GroupBox12.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox12.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(808, 116)
        Me.GroupBox12.TabIndex = 0
        Me.GroupBox12.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 65)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 13)
        Me.Label13.TabIndex = 277
        Me.Label13.Text = "Network:"
        '
        'cboNetworks
        '
        Me.cboNetworks.FormattingEnabled = True
        Me.cboNetworks.Items.AddRange(New Object() {"Three (New)", "Orange (Upgrade)", "T-mobile (Upgrade)"})
        Me.cboNetworks.Location = New System.Drawing.Point(113, 60)
        Me.cboNetworks.Name = "cboNetworks"
        Me.cboNetworks.Size = New System.Drawing.Size(308, 21)
        Me.cboNetworks.TabIndex = 2
        '
        'chkPendingConnection
        '
        Me.chkPendingConnection.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPendingConnection.Checked = True
        Me.chkPendingConnection.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPendingConnection.Location = New System.Drawing.Point(3, 82)
        Me.chkPendingConnection.Name = "chkPendingConnection"
        Me.chkPendingConnection.Size = New System.Drawing.Size(126, 31)
        Me.chkPendingConnection.TabIndex = 3
        Me.chkPendingConnection.Text = "Outstanding Connections Only"
        Me.chkPendingConnection.UseVisualStyleBackColor = True
        '
        'btnCustomer
        '
        Me.btnCustomer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCustomer.BackgroundImage = CType(resources.GetObject("btnCustomer.BackgroundImage"), System.Drawing.Image)
        Me.btnCustomer.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCustomer.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCustomer.Image = WinResourceFile.ss_sub_view_customer
        Me.btnCustomer.Location = New System.Drawing.Point(707, 52)
        Me.btnCustomer.Name = "btnCustomer"
        Me.btnCustomer.Size = New System.Drawing.Size(95, 38)
        Me.btnCustomer.TabIndex = 5
        Me.btnCustomer.Text = "View Customer"
        Me.btnCustomer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtCustomer
        '
        Me.txtCustomer.Location = New System.Drawing.Point(113, 34)
        Me.txtCustomer.Name = "txtCustomer"
        Me.txtCustomer.ReadOnly = True
        Me.txtCustomer.Size = New System.Drawing.Size(308, 21)
        Me.txtCustomer.TabIndex = 1
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(3, 37)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(57, 13)
        Me.Label54.TabIndex = 270
        Me.Label54.Text = "Customer:"
        '
        'btnNote
        '
        Me.btnNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNote.BackColor = System.Drawing.Color.Transparent
        Me.btnNote.BackgroundImage = CType(resources.GetObject("btnNote.BackgroundImage"), System.Drawing.Image)
        Me.btnNote.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNote.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNote.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNote.Image = WinResourceFile.ss_sub_view_note
        Me.btnNote.Location = New System.Drawing.Point(707, 9)
        Me.btnNote.Name = "btnNote"
        Me.btnNote.Size = New System.Drawing.Size(95, 38)
        Me.btnNote.TabIndex = 4
        Me.btnNote.Text = "View Note"
        Me.btnNote.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNote.UseVisualStyleBackColor = False
        '
        'txtSaleOrderRef
        '
        Me.txtSaleOrderRef.Location = New System.Drawing.Point(113, 9)
        Me.txtSaleOrderRef.Multiline = True
        Me.txtSaleOrderRef.Name = "txtSaleOrderRef"
        Me.txtSaleOrderRef.ReadOnly = True
        Me.txtSaleOrderRef.Size = New System.Drawing.Size(308, 20)
        Me.txtSaleOrderRef.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 13)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(62, 13)
        Me.Label14.TabIndex = 267
        Me.Label14.Text = "Sale Order:"
        '
        'pnlSelectOptions
        '
        Me.pnlSelectOptions.BackColor = System.Drawing.Color.Transparent
        Me.pnlSelectOptions.Controls.Add(Me.Label1)
        Me.pnlSelectOptions.Controls.Add(Me.lnkSelectNone)
        Me.pnlSelectOptions.Controls.Add(Me.lnkSelectAll)
        Me.pnlSelectOptions.Controls.Add(Me.GroupBox2)
        Me.pnlSelectOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSelectOptions.Location = New System.Drawing.Point(10, 480)
        Me.pnlSelectOptions.Name = "pnlSelectOptions"
        Me.pnlSelectOptions.Size = New System.Drawing.Size(808, 26)
        Me.pnlSelectOptions.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(118, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 277
        Me.Label1.Text = "(for export only)"
        '
        'lnkSelectNone
        '
        Me.lnkSelectNone.AutoSize = True
        Me.lnkSelectNone.Location = New System.Drawing.Point(54, 7)
        Me.lnkSelectNone.Name = "lnkSelectNone"
        Me.lnkSelectNone.Size = New System.Drawing.Size(64, 13)
        Me.lnkSelectNone.TabIndex = 1
        Me.lnkSelectNone.TabStop = True
        Me.lnkSelectNone.Text = "Select None"
        '
        'lnkSelectAll
        '
        Me.lnkSelectAll.AutoSize = True
        Me.lnkSelectAll.Location = New System.Drawing.Point(4, 7)
        Me.lnkSelectAll.Name = "lnkSelectAll"
        Me.lnkSelectAll.Size = New System.Drawing.Size(50, 13)
        Me.lnkSelectAll.TabIndex = 0
        Me.lnkSelectAll.TabStop = True
        Me.lnkSelectAll.Text = "Select All"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Location = New System.Drawing.Point(1, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(806, 1)
        Me.GroupBox2.TabIndex = 236
        Me.GroupBox2.TabStop = False
        '
        'tsConnectSelection
        '
        Me.tsConnectSelection.BackColor = System.Drawing.Color.Transparent
        Me.tsConnectSelection.Image = WinResourceFile.ss_sub_ok
        Me.tsConnectSelection.Name = "tsConnectSelection"
        Me.tsConnectSelection.Size = New System.Drawing.Size(160, 22)
        Me.tsConnectSelection.Text = "Connect Selection"
        Me.tsConnectSelection.ToolTipText = "New (Blank)"
        '
        'tsConnectAll
        '
        Me.tsConnectAll.Image = WinResourceFile.ss_sub_ok
        Me.tsConnectAll.Name = "tsConnectAll"
        Me.tsConnectAll.Size = New System.Drawing.Size(160, 22)
        Me.tsConnectAll.Text = "Connect All"
        Me.tsConnectAll.ToolTipText = "New (Copy)"
        '
        'tsConnect
        '
        Me.tsConnect.AutoSize = False
        Me.tsConnect.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.tsConnect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tsConnect.DropDownButtonWidth = 10
        Me.tsConnect.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsConnectSelection, Me.tsConnectAll})
        Me.tsConnect.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsConnect.Image = WinResourceFile.ss_sub_ok
        Me.tsConnect.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsConnect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsConnect.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tsConnect.Name = "tsConnect"
        Me.tsConnect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tsConnect.Size = New System.Drawing.Size(89, 37)
        Me.tsConnect.Text = "Connect"
        '
        'frmB2BConnecting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(828, 567)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnlSelectOptions)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmB2BConnecting"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "frmB2BConnecting"
        ToolStrip2.ResumeLayout(False)
        ToolStrip2.PerformLayout()
        ToolStrip4.ResumeLayout(False)
        ToolStrip4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.cmsNodeActions.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.pnlSelectOptions.ResumeLayout(False)
        Me.pnlSelectOptions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
