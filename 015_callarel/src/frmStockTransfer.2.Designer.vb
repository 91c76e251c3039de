Partial Class frmStockTransfer
    Inherits frmBase

    'NOTE: The following procedure Is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStockTransfer))
        Me.lblSupplierRepondStatus = New System.Windows.Forms.LinkLabel
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnPreview = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblInfo = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.pnlStatusType = New System.Windows.Forms.Panel
        Me.btnOrderClosed = New System.Windows.Forms.Button
        Me.btnOrderCancelled = New System.Windows.Forms.Button
        Me.btnOrderFinalised = New System.Windows.Forms.Button
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tpMaster = New System.Windows.Forms.TabPage
        Me.pnlMasterMain = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlShowCost = New System.Windows.Forms.Panel
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtTotalValue = New callarel.CurrencyTextBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.txtReceivingAddress = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmbReceingAddress = New System.Windows.Forms.ComboBox
        Me.txtSendingAddress = New System.Windows.Forms.TextBox
        Me.cmbSendingAddress = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbDeliveryMethod = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnDespatch = New System.Windows.Forms.Button
        Me.cmbReceivingSite = New System.Windows.Forms.ComboBox
        Me.cmbSendingSite = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.txtReceivingStatus = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.dtpExpiryDate = New System.Windows.Forms.DateTimePicker
        Me.dtpOrderDate = New System.Windows.Forms.DateTimePicker
        Me.btnSelectItems = New System.Windows.Forms.Button
        Me.txtEmployee = New System.Windows.Forms.TextBox
        Me.txtReference = New System.Windows.Forms.TextBox
        Me.txtTransferStatus = New System.Windows.Forms.TextBox
        Me.tpDetails = New System.Windows.Forms.TabPage
        Me.pnlDetail = New System.Windows.Forms.Panel
        Me.dgSTDetail = New System.Windows.Forms.DataGridView
        Me.pnlSupplierProductCode = New System.Windows.Forms.Panel
        Me.lblSupProductCodeEditMsg = New System.Windows.Forms.Label
        Me.tpHistory = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dgHistory = New System.Windows.Forms.DataGrid
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.pnlFooter.SuspendLayout()
        Me.pnlStatusType.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tpMaster.SuspendLayout()
        Me.pnlMasterMain.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlShowCost.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.tpDetails.SuspendLayout()
        Me.pnlDetail.SuspendLayout()
        CType(Me.dgSTDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSupplierProductCode.SuspendLayout()
        Me.tpHistory.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSupplierRepondStatus
        '
        Me.lblSupplierRepondStatus.AutoSize = True
        Me.lblSupplierRepondStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblSupplierRepondStatus.DisabledLinkColor = System.Drawing.Color.Red
        Me.lblSupplierRepondStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupplierRepondStatus.ForeColor = System.Drawing.Color.Red
        Me.lblSupplierRepondStatus.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lblSupplierRepondStatus.LinkColor = System.Drawing.Color.Red
        Me.lblSupplierRepondStatus.Location = New System.Drawing.Point(403, 36)
        Me.lblSupplierRepondStatus.Name = "lblSupplierRepondStatus"
        Me.lblSupplierRepondStatus.Size = New System.Drawing.Size(138, 13)
        Me.lblSupplierRepondStatus.TabIndex = 1007
        Me.lblSupplierRepondStatus.TabStop = True
        Me.lblSupplierRepondStatus.Text = "Supplier not responded"
        Me.lblSupplierRepondStatus.VisitedLinkColor = System.Drawing.Color.Red
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(301, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(102, 14)
        Me.Label10.TabIndex = 1006
        Me.Label10.Text = "Supplier Response :"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(13, 55)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(720, 1)
        Me.GroupBox1.TabIndex = 232
        Me.GroupBox1.TabStop = False
        '
        'btnPreview
        '
        Me.btnPreview.BackColor = System.Drawing.Color.Transparent
        Me.btnPreview.BackgroundImage = CType(resources.GetObject("btnPreview.BackgroundImage"), System.Drawing.Image)
        Me.btnPreview.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPreview.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPreview.Image = CType(WinResourceFile.ss_sub_view_fullsize, System.Drawing.Image)
        Me.btnPreview.Location = New System.Drawing.Point(643, 12)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(90, 38)
        Me.btnPreview.TabIndex = 4
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPreview.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.Color.Transparent
        Me.btnEdit.BackgroundImage = CType(resources.GetObject("btnEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnEdit.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEdit.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEdit.Image = CType(WinResourceFile.note_edit24x24, System.Drawing.Image)
        Me.btnEdit.Location = New System.Drawing.Point(205, 12)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(90, 38)
        Me.btnEdit.TabIndex = 2
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'btnHelp
        '
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.BackgroundImage = CType(resources.GetObject("btnHelp.BackgroundImage"), System.Drawing.Image)
        Me.btnHelp.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnHelp.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnHelp.Image = CType(WinResourceFile.unknown, System.Drawing.Image)
        Me.btnHelp.Location = New System.Drawing.Point(547, 12)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(90, 38)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "Help"
        Me.btnHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnHelp.UseVisualStyleBackColor = False
        Me.btnHelp.Visible = False
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.GroupBox2)
        Me.pnlFooter.Controls.Add(Me.lblInfo)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Controls.Add(Me.btnCancel)
        Me.pnlFooter.Controls.Add(Me.btnSave)
        Me.pnlFooter.Controls.Add(Me.pnlStatusType)
        Me.pnlFooter.Location = New System.Drawing.Point(8, 467)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(736, 59)
        Me.pnlFooter.TabIndex = 6
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(720, 1)
        Me.GroupBox2.TabIndex = 233
        Me.GroupBox2.TabStop = False
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Gainsboro
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.Color.Red
        Me.lblInfo.Location = New System.Drawing.Point(367, 14)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(18, 20)
        Me.lblInfo.TabIndex = 1
        Me.lblInfo.Visible = False
        '
        'btnClose
        '
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Image = CType(WinResourceFile.exit_24x24, System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(635, 9)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Image = CType(WinResourceFile.undo_24x24, System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(539, 9)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Image = CType(WinResourceFile.ss_sub_save, System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(443, 9)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "&Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlStatusType
        '
        Me.pnlStatusType.Controls.Add(Me.btnOrderClosed)
        Me.pnlStatusType.Controls.Add(Me.btnOrderCancelled)
        Me.pnlStatusType.Controls.Add(Me.btnOrderFinalised)
        Me.pnlStatusType.Location = New System.Drawing.Point(3, 6)
        Me.pnlStatusType.Name = "pnlStatusType"
        Me.pnlStatusType.Size = New System.Drawing.Size(294, 45)
        Me.pnlStatusType.TabIndex = 0
        '
        'btnOrderClosed
        '
        Me.btnOrderClosed.BackgroundImage = CType(resources.GetObject("btnOrderClosed.BackgroundImage"), System.Drawing.Image)
        Me.btnOrderClosed.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOrderClosed.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOrderClosed.Image = CType(WinResourceFile.folder_cubes, System.Drawing.Image)
        Me.btnOrderClosed.Location = New System.Drawing.Point(1, 5)
        Me.btnOrderClosed.Name = "btnOrderClosed"
        Me.btnOrderClosed.Size = New System.Drawing.Size(90, 38)
        Me.btnOrderClosed.TabIndex = 0
        Me.btnOrderClosed.Text = "Close Order"
        Me.btnOrderClosed.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOrderClosed.UseVisualStyleBackColor = True
        '
        'btnOrderCancelled
        '
        Me.btnOrderCancelled.BackgroundImage = CType(resources.GetObject("btnOrderCancelled.BackgroundImage"), System.Drawing.Image)
        Me.btnOrderCancelled.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOrderCancelled.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOrderCancelled.Image = CType(WinResourceFile.btn_stock_cancel, System.Drawing.Image)
        Me.btnOrderCancelled.Location = New System.Drawing.Point(98, 5)
        Me.btnOrderCancelled.Name = "btnOrderCancelled"
        Me.btnOrderCancelled.Size = New System.Drawing.Size(90, 38)
        Me.btnOrderCancelled.TabIndex = 1
        Me.btnOrderCancelled.Text = "Cancel Order"
        Me.btnOrderCancelled.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnOrderFinalised
        '
        Me.btnOrderFinalised.BackgroundImage = CType(resources.GetObject("btnOrderFinalised.BackgroundImage"), System.Drawing.Image)
        Me.btnOrderFinalised.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOrderFinalised.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOrderFinalised.Image = CType(WinResourceFile.btn_stock_finalise, System.Drawing.Image)
        Me.btnOrderFinalised.Location = New System.Drawing.Point(195, 5)
        Me.btnOrderFinalised.Name = "btnOrderFinalised"
        Me.btnOrderFinalised.Size = New System.Drawing.Size(90, 38)
        Me.btnOrderFinalised.TabIndex = 2
        Me.btnOrderFinalised.Text = "Finalise Order"
        Me.btnOrderFinalised.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'tabMain
        '
        Me.tabMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMain.Controls.Add(Me.tpMaster)
        Me.tabMain.Controls.Add(Me.tpDetails)
        Me.tabMain.Controls.Add(Me.tpHistory)
        Me.tabMain.Location = New System.Drawing.Point(7, 59)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(737, 398)
        Me.tabMain.TabIndex = 5
        '
        'tpMaster
        '
        Me.tpMaster.BackgroundImage = CType(WinResourceFile.ss_inner_bg, System.Drawing.Image)
        Me.tpMaster.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpMaster.Controls.Add(Me.pnlMasterMain)
        Me.tpMaster.Location = New System.Drawing.Point(4, 22)
        Me.tpMaster.Name = "tpMaster"
        Me.tpMaster.Size = New System.Drawing.Size(729, 372)
        Me.tpMaster.TabIndex = 0
        Me.tpMaster.Text = "General "
        '
        'pnlMasterMain
        '
        Me.pnlMasterMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMasterMain.Controls.Add(Me.Panel2)
        Me.pnlMasterMain.Location = New System.Drawing.Point(8, 8)
        Me.pnlMasterMain.Name = "pnlMasterMain"
        Me.pnlMasterMain.Size = New System.Drawing.Size(714, 351)
        Me.pnlMasterMain.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Panel2.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel2.Controls.Add(Me.txtSendingAddress)
        Me.Panel2.Controls.Add(Me.cmbSendingAddress)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.cmbDeliveryMethod)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.btnDespatch)
        Me.Panel2.Controls.Add(Me.cmbReceivingSite)
        Me.Panel2.Controls.Add(Me.cmbSendingSite)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.txtNote)
        Me.Panel2.Controls.Add(Me.txtReceivingStatus)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.dtpExpiryDate)
        Me.Panel2.Controls.Add(Me.dtpOrderDate)
        Me.Panel2.Controls.Add(Me.btnSelectItems)
        Me.Panel2.Controls.Add(Me.txtEmployee)
        Me.Panel2.Controls.Add(Me.txtReference)
        Me.Panel2.Controls.Add(Me.txtTransferStatus)
        Me.Panel2.Location = New System.Drawing.Point(2, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(709, 344)
        Me.Panel2.TabIndex = 0
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlShowCost)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel4)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(376, 92)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(329, 120)
        Me.FlowLayoutPanel1.TabIndex = 9
        '
        'pnlShowCost
        '
        Me.pnlShowCost.Controls.Add(Me.Label11)
        Me.pnlShowCost.Controls.Add(Me.txtTotalValue)
        Me.pnlShowCost.Location = New System.Drawing.Point(3, 3)
        Me.pnlShowCost.Name = "pnlShowCost"
        Me.pnlShowCost.Size = New System.Drawing.Size(321, 25)
        Me.pnlShowCost.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(3, 4)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 18)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Order Value:"
        '
        'txtTotalValue
        '
        Me.txtTotalValue.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTotalValue.Location = New System.Drawing.Point(106, 3)
        Me.txtTotalValue.Name = "txtTotalValue"
        Me.txtTotalValue.ReadOnly = True
        Me.txtTotalValue.Size = New System.Drawing.Size(214, 21)
        Me.txtTotalValue.TabIndex = 0
        Me.txtTotalValue.Text = "0.0"
        Me.txtTotalValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.txtReceivingAddress)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Controls.Add(Me.cmbReceingAddress)
        Me.Panel4.Location = New System.Drawing.Point(3, 34)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(322, 84)
        Me.Panel4.TabIndex = 1
        '
        'txtReceivingAddress
        '
        Me.txtReceivingAddress.Location = New System.Drawing.Point(106, 28)
        Me.txtReceivingAddress.MaxLength = 250
        Me.txtReceivingAddress.Multiline = True
        Me.txtReceivingAddress.Name = "txtReceivingAddress"
        Me.txtReceivingAddress.ReadOnly = True
        Me.txtReceivingAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReceivingAddress.Size = New System.Drawing.Size(213, 54)
        Me.txtReceivingAddress.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(2, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 18)
        Me.Label12.TabIndex = 68
        Me.Label12.Text = "Receiving Address:"
        '
        'cmbReceingAddress
        '
        Me.cmbReceingAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReceingAddress.Location = New System.Drawing.Point(106, 2)
        Me.cmbReceingAddress.Name = "cmbReceingAddress"
        Me.cmbReceingAddress.Size = New System.Drawing.Size(214, 21)
        Me.cmbReceingAddress.TabIndex = 0
        '
        'txtSendingAddress
        '
        Me.txtSendingAddress.Location = New System.Drawing.Point(119, 151)
        Me.txtSendingAddress.MaxLength = 250
        Me.txtSendingAddress.Multiline = True
        Me.txtSendingAddress.Name = "txtSendingAddress"
        Me.txtSendingAddress.ReadOnly = True
        Me.txtSendingAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSendingAddress.Size = New System.Drawing.Size(217, 54)
        Me.txtSendingAddress.TabIndex = 5
        '
        'cmbSendingAddress
        '
        Me.cmbSendingAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSendingAddress.Location = New System.Drawing.Point(119, 124)
        Me.cmbSendingAddress.Name = "cmbSendingAddress"
        Me.cmbSendingAddress.Size = New System.Drawing.Size(217, 21)
        Me.cmbSendingAddress.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(21, 129)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(92, 16)
        Me.Label13.TabIndex = 66
        Me.Label13.Text = "Sending Address:"
        '
        'cmbDeliveryMethod
        '
        Me.cmbDeliveryMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDeliveryMethod.Location = New System.Drawing.Point(119, 311)
        Me.cmbDeliveryMethod.Name = "cmbDeliveryMethod"
        Me.cmbDeliveryMethod.Size = New System.Drawing.Size(217, 21)
        Me.cmbDeliveryMethod.TabIndex = 12
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Location = New System.Drawing.Point(21, 314)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 13)
        Me.Label9.TabIndex = 60
        Me.Label9.Text = "Delivery Method:"
        '
        'btnDespatch
        '
        Me.btnDespatch.BackgroundImage = CType(resources.GetObject("btnDespatch.BackgroundImage"), System.Drawing.Image)
        Me.btnDespatch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDespatch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDespatch.Image = CType(WinResourceFile.ss_sub_despatch, System.Drawing.Image)
        Me.btnDespatch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDespatch.Location = New System.Drawing.Point(608, 294)
        Me.btnDespatch.Name = "btnDespatch"
        Me.btnDespatch.Size = New System.Drawing.Size(90, 38)
        Me.btnDespatch.TabIndex = 14
        Me.btnDespatch.Text = "Despatch Now"
        Me.btnDespatch.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnDespatch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDespatch.UseVisualStyleBackColor = True
        '
        'cmbReceivingSite
        '
        Me.cmbReceivingSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReceivingSite.Location = New System.Drawing.Point(119, 44)
        Me.cmbReceivingSite.Name = "cmbReceivingSite"
        Me.cmbReceivingSite.Size = New System.Drawing.Size(217, 21)
        Me.cmbReceivingSite.TabIndex = 1
        '
        'cmbSendingSite
        '
        Me.cmbSendingSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSendingSite.Location = New System.Drawing.Point(119, 15)
        Me.cmbSendingSite.Name = "cmbSendingSite"
        Me.cmbSendingSite.Size = New System.Drawing.Size(217, 21)
        Me.cmbSendingSite.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(21, 288)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(62, 18)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Employee:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(382, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 17)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Transfer Status:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(382, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 18)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Order Ref:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(21, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 18)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Receiving Site:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(21, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Sending Site:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(21, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Order Date:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(21, 211)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 17)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Note:"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(119, 211)
        Me.txtNote.MaxLength = 250
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(580, 67)
        Me.txtNote.TabIndex = 10
        '
        'txtReceivingStatus
        '
        Me.txtReceivingStatus.Location = New System.Drawing.Point(485, 40)
        Me.txtReceivingStatus.Name = "txtReceivingStatus"
        Me.txtReceivingStatus.ReadOnly = True
        Me.txtReceivingStatus.Size = New System.Drawing.Size(214, 21)
        Me.txtReceivingStatus.TabIndex = 7
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(382, 44)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(90, 17)
        Me.Label18.TabIndex = 49
        Me.Label18.Text = "Receiving Status:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(21, 97)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 18)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Expiry Date:"
        '
        'dtpExpiryDate
        '
        Me.dtpExpiryDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpExpiryDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpExpiryDate.Location = New System.Drawing.Point(119, 97)
        Me.dtpExpiryDate.Name = "dtpExpiryDate"
        Me.dtpExpiryDate.Size = New System.Drawing.Size(217, 21)
        Me.dtpExpiryDate.TabIndex = 3
        '
        'dtpOrderDate
        '
        Me.dtpOrderDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpOrderDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOrderDate.Location = New System.Drawing.Point(119, 70)
        Me.dtpOrderDate.Name = "dtpOrderDate"
        Me.dtpOrderDate.Size = New System.Drawing.Size(217, 21)
        Me.dtpOrderDate.TabIndex = 2
        '
        'btnSelectItems
        '
        Me.btnSelectItems.BackgroundImage = CType(resources.GetObject("btnSelectItems.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectItems.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSelectItems.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelectItems.Image = CType(WinResourceFile.btn_stock_select, System.Drawing.Image)
        Me.btnSelectItems.Location = New System.Drawing.Point(512, 294)
        Me.btnSelectItems.Name = "btnSelectItems"
        Me.btnSelectItems.Size = New System.Drawing.Size(90, 38)
        Me.btnSelectItems.TabIndex = 13
        Me.btnSelectItems.Text = "Select Items"
        Me.btnSelectItems.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtEmployee
        '
        Me.txtEmployee.Location = New System.Drawing.Point(119, 286)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.ReadOnly = True
        Me.txtEmployee.Size = New System.Drawing.Size(217, 21)
        Me.txtEmployee.TabIndex = 11
        '
        'txtReference
        '
        Me.txtReference.Location = New System.Drawing.Point(485, 69)
        Me.txtReference.Name = "txtReference"
        Me.txtReference.ReadOnly = True
        Me.txtReference.Size = New System.Drawing.Size(214, 21)
        Me.txtReference.TabIndex = 8
        '
        'txtTransferStatus
        '
        Me.txtTransferStatus.Location = New System.Drawing.Point(485, 12)
        Me.txtTransferStatus.Name = "txtTransferStatus"
        Me.txtTransferStatus.ReadOnly = True
        Me.txtTransferStatus.Size = New System.Drawing.Size(214, 21)
        Me.txtTransferStatus.TabIndex = 6
        '
        'tpDetails
        '
        Me.tpDetails.BackColor = System.Drawing.Color.Transparent
        Me.tpDetails.BackgroundImage = CType(WinResourceFile.ss_inner_bg, System.Drawing.Image)
        Me.tpDetails.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpDetails.Controls.Add(Me.pnlDetail)
        Me.tpDetails.Location = New System.Drawing.Point(4, 22)
        Me.tpDetails.Name = "tpDetails"
        Me.tpDetails.Size = New System.Drawing.Size(729, 372)
        Me.tpDetails.TabIndex = 1
        Me.tpDetails.Text = "Ordered Items"
        '
        'pnlDetail
        '
        Me.pnlDetail.BackColor = System.Drawing.Color.Transparent
        Me.pnlDetail.Controls.Add(Me.dgSTDetail)
        Me.pnlDetail.Controls.Add(Me.pnlSupplierProductCode)
        Me.pnlDetail.Location = New System.Drawing.Point(8, 8)
        Me.pnlDetail.Name = "pnlDetail"
        Me.pnlDetail.Size = New System.Drawing.Size(714, 361)
        Me.pnlDetail.TabIndex = 0
        '
        'dgSTDetail
        '
        Me.dgSTDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSTDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgSTDetail.Location = New System.Drawing.Point(0, 0)
        Me.dgSTDetail.Name = "dgSTDetail"
        Me.dgSTDetail.Size = New System.Drawing.Size(714, 348)
        Me.dgSTDetail.TabIndex = 0
        '
        'pnlSupplierProductCode
        '
        Me.pnlSupplierProductCode.Controls.Add(Me.lblSupProductCodeEditMsg)
        Me.pnlSupplierProductCode.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSupplierProductCode.Location = New System.Drawing.Point(0, 348)
        Me.pnlSupplierProductCode.Name = "pnlSupplierProductCode"
        Me.pnlSupplierProductCode.Size = New System.Drawing.Size(714, 13)
        Me.pnlSupplierProductCode.TabIndex = 0
        '
        'lblSupProductCodeEditMsg
        '
        Me.lblSupProductCodeEditMsg.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSupProductCodeEditMsg.AutoSize = True
        Me.lblSupProductCodeEditMsg.Location = New System.Drawing.Point(3, 0)
        Me.lblSupProductCodeEditMsg.Name = "lblSupProductCodeEditMsg"
        Me.lblSupProductCodeEditMsg.Size = New System.Drawing.Size(219, 13)
        Me.lblSupProductCodeEditMsg.TabIndex = 247
        Me.lblSupProductCodeEditMsg.Text = "Double click to change supplier product code"
        '
        'tpHistory
        '
        Me.tpHistory.BackColor = System.Drawing.Color.Transparent
        Me.tpHistory.BackgroundImage = CType(WinResourceFile.ss_inner_bg, System.Drawing.Image)
        Me.tpHistory.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpHistory.Controls.Add(Me.Panel1)
        Me.tpHistory.Location = New System.Drawing.Point(4, 22)
        Me.tpHistory.Name = "tpHistory"
        Me.tpHistory.Size = New System.Drawing.Size(729, 372)
        Me.tpHistory.TabIndex = 2
        Me.tpHistory.Text = "History"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dgHistory)
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(714, 368)
        Me.Panel1.TabIndex = 0
        '
        'dgHistory
        '
        Me.dgHistory.AlternatingBackColor = System.Drawing.Color.OldLace
        Me.dgHistory.BackColor = System.Drawing.Color.OldLace
        Me.dgHistory.BackgroundColor = System.Drawing.Color.Tan
        Me.dgHistory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dgHistory.CaptionBackColor = System.Drawing.Color.SaddleBrown
        Me.dgHistory.CaptionForeColor = System.Drawing.Color.OldLace
        Me.dgHistory.DataMember = ""
        Me.dgHistory.FlatMode = True
        Me.dgHistory.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dgHistory.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgHistory.GridLineColor = System.Drawing.Color.Tan
        Me.dgHistory.HeaderBackColor = System.Drawing.Color.Wheat
        Me.dgHistory.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgHistory.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.dgHistory.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.dgHistory.Location = New System.Drawing.Point(8, 8)
        Me.dgHistory.Name = "dgHistory"
        Me.dgHistory.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgHistory.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgHistory.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgHistory.SelectionForeColor = System.Drawing.Color.White
        Me.dgHistory.Size = New System.Drawing.Size(699, 353)
        Me.dgHistory.TabIndex = 0
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.Transparent
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Image = CType(WinResourceFile.ss_sub_new, System.Drawing.Image)
        Me.btnNew.Location = New System.Drawing.Point(13, 12)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 0
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'btnOpen
        '
        Me.btnOpen.BackColor = System.Drawing.Color.Transparent
        Me.btnOpen.BackgroundImage = CType(resources.GetObject("btnOpen.BackgroundImage"), System.Drawing.Image)
        Me.btnOpen.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOpen.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOpen.Image = CType(WinResourceFile.ss_sub_open, System.Drawing.Image)
        Me.btnOpen.Location = New System.Drawing.Point(109, 12)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(90, 38)
        Me.btnOpen.TabIndex = 1
        Me.btnOpen.Text = "Open"
        Me.btnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOpen.UseVisualStyleBackColor = False
        '
        'frmStockTransfer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackgroundImage = CType(WinResourceFile.ss_inner_bg, System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(750, 529)
        Me.Controls.Add(Me.lblSupplierRepondStatus)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnOpen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "frmStockTransfer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "order stock transfer"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlStatusType.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.tpMaster.ResumeLayout(False)
        Me.pnlMasterMain.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.pnlShowCost.ResumeLayout(False)
        Me.pnlShowCost.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.tpDetails.ResumeLayout(False)
        Me.pnlDetail.ResumeLayout(False)
        CType(Me.dgSTDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSupplierProductCode.ResumeLayout(False)
        Me.pnlSupplierProductCode.PerformLayout()
        Me.tpHistory.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
