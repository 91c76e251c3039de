Partial Class frmDealerReturn
    Inherits frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDealerReturn))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtScanItem = New System.Windows.Forms.TextBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.tsActions = New System.Windows.Forms.ToolStrip()
        Me.tssbAction = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsmiAuthorized = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiReject = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnNote = New System.Windows.Forms.Button()
        Me.btnCancelGRA = New System.Windows.Forms.Button()
        Me.btnComplete = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnDecreaseQty = New System.Windows.Forms.Button()
        Me.btnIncreaseQty = New System.Windows.Forms.Button()
        Me.dgvAuthorize = New System.Windows.Forms.DataGridView()
        Me.ddlAuthorise = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SoldDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DisconnectedDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DealerReturnOption = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SupplierReturnOption = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AuthoSupplierProductCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AuthoDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AuthoReturnType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AuthoPhoneNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AuthoConnectionReference = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AuthoInvoiceReference = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AuthoSaleReference = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AuthoQuantity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnRemoveItem = New System.Windows.Forms.Button()
        Me.pnlActions = New System.Windows.Forms.Panel()
        Me.btnTrackableRange = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.pnlFooterMain = New System.Windows.Forms.Panel()
        Me.btnSaveNew = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pnlHeaderMain = New System.Windows.Forms.Panel()
        Me.lblGRAnumber = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkRejected = New System.Windows.Forms.CheckBox()
        Me.chkApproved = New System.Windows.Forms.CheckBox()
        Me.chkGRAIssued = New System.Windows.Forms.CheckBox()
        Me.chkReceived = New System.Windows.Forms.CheckBox()
        Me.chkCreditNoteRaised = New System.Windows.Forms.CheckBox()
        Me.dtpAuthorizationIssued = New System.Windows.Forms.DateTimePicker()
        Me.dtpRequestSubmitted = New System.Windows.Forms.DateTimePicker()
        Me.lblDealerReturnStatus = New System.Windows.Forms.Label()
        Me.lnklblDealer = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRequestSubmittedBy = New System.Windows.Forms.TextBox()
        Me.txtCourier = New System.Windows.Forms.TextBox()
        Me.btnDealersearch = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbCourier = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cmbDespatchMethod = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnldetails = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnReturnDetail = New System.Windows.Forms.Button()
        Me.ToolTip1 = New Calritro.View.Common.ToolTip()
        Me.lblSelectedQty = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.tsActions.SuspendLayout()
        CType(Me.dgvAuthorize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlActions.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlFooterMain.SuspendLayout()
        Me.pnlHeaderMain.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnldetails.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtScanItem
        '
        Me.txtScanItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScanItem.Location = New System.Drawing.Point(2, 35)
        Me.txtScanItem.Name = "txtScanItem"
        Me.txtScanItem.Size = New System.Drawing.Size(154, 21)
        Me.txtScanItem.TabIndex = 0
        '
        'btnSearch
        '
        Me.btnSearch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.Enabled = False
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Image = WinResourceFile.ss_sub_select_product
        Me.btnSearch.Location = New System.Drawing.Point(167, 19)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 1
        Me.btnSearch.Text = "Search Item"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_cancel_main
        Me.btnCancel.Location = New System.Drawing.Point(675, 13)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(770, 13)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Location = New System.Drawing.Point(459, 117)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(247, 7)
        Me.GroupBox4.TabIndex = 231
        Me.GroupBox4.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ToolStripContainer1)
        Me.Panel2.Controls.Add(Me.btnNote)
        Me.Panel2.Controls.Add(Me.btnCancelGRA)
        Me.Panel2.Location = New System.Drawing.Point(0, 6)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(372, 45)
        Me.Panel2.TabIndex = 0
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.tsActions)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(115, 38)
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(199, 7)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(115, 38)
        Me.ToolStripContainer1.TabIndex = 88
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        Me.ToolStripContainer1.TopToolStripPanelVisible = False
        '
        'tsActions
        '
        Me.tsActions.AutoSize = False
        Me.tsActions.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.tsActions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tsActions.GripMargin = New System.Windows.Forms.Padding(0)
        Me.tsActions.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssbAction})
        Me.tsActions.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsActions.Location = New System.Drawing.Point(0, 0)
        Me.tsActions.Name = "tsActions"
        Me.tsActions.Padding = New System.Windows.Forms.Padding(0)
        Me.tsActions.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.tsActions.Size = New System.Drawing.Size(113, 36)
        Me.tsActions.Stretch = True
        Me.tsActions.TabIndex = 0
        '
        'tssbAction
        '
        Me.tssbAction.AutoSize = False
        Me.tssbAction.BackgroundImage = CType(resources.GetObject("tssbAction.BackgroundImage"), System.Drawing.Image)
        Me.tssbAction.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.tssbAction.DropDownButtonWidth = 10
        Me.tssbAction.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAuthorized, Me.tsmiReject})
        Me.tssbAction.Image = WinResourceFile.arrow_right_blue
        Me.tssbAction.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tssbAction.Name = "tssbAction"
        Me.tssbAction.Size = New System.Drawing.Size(110, 38)
        Me.tssbAction.Text = "Actions"
        '
        'tsmiAuthorized
        '
        Me.tsmiAuthorized.BackColor = System.Drawing.Color.Transparent
        Me.tsmiAuthorized.Image = WinResourceFile.document_check
        Me.tsmiAuthorized.Name = "tsmiAuthorized"
        Me.tsmiAuthorized.Size = New System.Drawing.Size(125, 22)
        Me.tsmiAuthorized.Text = "Authorise"
        '
        'tsmiReject
        '
        Me.tsmiReject.Image = WinResourceFile.ss_m_icon_Return_Stock
        Me.tsmiReject.Name = "tsmiReject"
        Me.tsmiReject.Size = New System.Drawing.Size(125, 22)
        Me.tsmiReject.Text = "Reject"
        '
        'btnNote
        '
        Me.btnNote.BackgroundImage = CType(resources.GetObject("btnNote.BackgroundImage"), System.Drawing.Image)
        Me.btnNote.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNote.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNote.Image = WinResourceFile.note24x24
        Me.btnNote.Location = New System.Drawing.Point(101, 7)
        Me.btnNote.Name = "btnNote"
        Me.btnNote.Size = New System.Drawing.Size(90, 38)
        Me.btnNote.TabIndex = 1
        Me.btnNote.Text = "Note"
        Me.btnNote.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNote.UseVisualStyleBackColor = True
        '
        'btnCancelGRA
        '
        Me.btnCancelGRA.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancelGRA.BackgroundImage = CType(resources.GetObject("btnCancelGRA.BackgroundImage"), System.Drawing.Image)
        Me.btnCancelGRA.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancelGRA.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancelGRA.Image = WinResourceFile.document_stop1
        Me.btnCancelGRA.Location = New System.Drawing.Point(3, 7)
        Me.btnCancelGRA.Name = "btnCancelGRA"
        Me.btnCancelGRA.Size = New System.Drawing.Size(90, 38)
        Me.btnCancelGRA.TabIndex = 0
        Me.btnCancelGRA.Text = "Cancel GRA"
        Me.btnCancelGRA.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancelGRA.UseVisualStyleBackColor = True
        '
        'btnComplete
        '
        Me.btnComplete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComplete.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnComplete.BackgroundImage = CType(resources.GetObject("btnComplete.BackgroundImage"), System.Drawing.Image)
        Me.btnComplete.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnComplete.Enabled = False
        Me.btnComplete.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnComplete.Image = WinResourceFile.ss_sub_complete
        Me.btnComplete.Location = New System.Drawing.Point(483, 13)
        Me.btnComplete.Name = "btnComplete"
        Me.btnComplete.Size = New System.Drawing.Size(90, 38)
        Me.btnComplete.TabIndex = 0
        Me.btnComplete.Text = "Complete && Save"
        Me.btnComplete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnComplete.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(769, 18)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 191
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.UseWaitCursor = True
        Me.btnSave.Visible = False
        '
        'btnDecreaseQty
        '
        Me.btnDecreaseQty.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDecreaseQty.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDecreaseQty.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDecreaseQty.Image = WinResourceFile.ss_sub_minus
        Me.btnDecreaseQty.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnDecreaseQty.Location = New System.Drawing.Point(8, 40)
        Me.btnDecreaseQty.Name = "btnDecreaseQty"
        Me.btnDecreaseQty.Size = New System.Drawing.Size(42, 34)
        Me.btnDecreaseQty.TabIndex = 1
        Me.btnDecreaseQty.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnDecreaseQty, "Decrease quantity")
        '
        'btnIncreaseQty
        '
        Me.btnIncreaseQty.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnIncreaseQty.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnIncreaseQty.Image = WinResourceFile.ss_sub_add
        Me.btnIncreaseQty.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnIncreaseQty.Location = New System.Drawing.Point(8, 0)
        Me.btnIncreaseQty.Name = "btnIncreaseQty"
        Me.btnIncreaseQty.Size = New System.Drawing.Size(42, 34)
        Me.btnIncreaseQty.TabIndex = 0
        Me.btnIncreaseQty.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnIncreaseQty, "Increase quantity")
        '
        'dgvAuthorize
        '
        Me.dgvAuthorize.AllowUserToAddRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAuthorize.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvAuthorize.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAuthorize.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ddlAuthorise, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.SoldDate, Me.DisconnectedDate, Me.DealerReturnOption, Me.SupplierReturnOption, Me.AuthoSupplierProductCode, Me.AuthoDescription, Me.AuthoReturnType, Me.AuthoPhoneNo, Me.AuthoConnectionReference, Me.AuthoInvoiceReference, Me.AuthoSaleReference, Me.AuthoQuantity})
        Me.dgvAuthorize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvAuthorize.Location = New System.Drawing.Point(0, 0)
        Me.dgvAuthorize.Name = "dgvAuthorize"
        Me.dgvAuthorize.RowHeadersWidth = 22
        Me.dgvAuthorize.Size = New System.Drawing.Size(810, 301)
        Me.dgvAuthorize.TabIndex = 244
        '
        'ddlAuthorise
        '
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ddlAuthorise.DefaultCellStyle = DataGridViewCellStyle2
        Me.ddlAuthorise.HeaderText = "Authorise"
        Me.ddlAuthorise.Items.AddRange(New Object() {"- Not Set -", "Authorise", "Discard (Dealer needs to resend)", "GRA Issued Manually"})
        Me.ddlAuthorise.Name = "ddlAuthorise"
        Me.ddlAuthorise.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ddlAuthorise.Width = 175
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn1.HeaderText = "Dealer Product Code"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 50
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "IMEI"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 50
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn6.HeaderText = "SIM Serial Number"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 50
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "Return Comment"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Width = 50
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn10.HeaderText = "Network Disconn Code"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.Width = 50
        '
        'DataGridViewTextBoxColumn11
        '
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn11.HeaderText = "RA Number"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.Width = 50
        '
        'SoldDate
        '
        Me.SoldDate.HeaderText = "Sold Date"
        Me.SoldDate.Name = "SoldDate"
        Me.SoldDate.ReadOnly = True
        Me.SoldDate.Width = 80
        '
        'DisconnectedDate
        '
        Me.DisconnectedDate.HeaderText = "Disconn Date"
        Me.DisconnectedDate.Name = "DisconnectedDate"
        Me.DisconnectedDate.ReadOnly = True
        Me.DisconnectedDate.Width = 50
        '
        'DealerReturnOption
        '
        Me.DealerReturnOption.HeaderText = "Dealer Return Type"
        Me.DealerReturnOption.Name = "DealerReturnOption"
        Me.DealerReturnOption.ReadOnly = True
        Me.DealerReturnOption.Width = 125
        '
        'SupplierReturnOption
        '
        Me.SupplierReturnOption.HeaderText = "Supplier Return Type"
        Me.SupplierReturnOption.Name = "SupplierReturnOption"
        Me.SupplierReturnOption.ReadOnly = True
        Me.SupplierReturnOption.Width = 125
        '
        'AuthoSupplierProductCode
        '
        Me.AuthoSupplierProductCode.HeaderText = "Our Product Code"
        Me.AuthoSupplierProductCode.Name = "AuthoSupplierProductCode"
        Me.AuthoSupplierProductCode.ReadOnly = True
        Me.AuthoSupplierProductCode.Width = 50
        '
        'AuthoDescription
        '
        Me.AuthoDescription.HeaderText = "Description"
        Me.AuthoDescription.Name = "AuthoDescription"
        Me.AuthoDescription.ReadOnly = True
        Me.AuthoDescription.Width = 75
        '
        'AuthoReturnType
        '
        Me.AuthoReturnType.HeaderText = "Return Reason"
        Me.AuthoReturnType.Name = "AuthoReturnType"
        Me.AuthoReturnType.ReadOnly = True
        Me.AuthoReturnType.Width = 50
        '
        'AuthoPhoneNo
        '
        Me.AuthoPhoneNo.HeaderText = "Phone Number"
        Me.AuthoPhoneNo.Name = "AuthoPhoneNo"
        Me.AuthoPhoneNo.ReadOnly = True
        Me.AuthoPhoneNo.Width = 50
        '
        'AuthoConnectionReference
        '
        Me.AuthoConnectionReference.HeaderText = "Connection Ref."
        Me.AuthoConnectionReference.Name = "AuthoConnectionReference"
        Me.AuthoConnectionReference.ReadOnly = True
        Me.AuthoConnectionReference.Width = 75
        '
        'AuthoInvoiceReference
        '
        Me.AuthoInvoiceReference.HeaderText = "Invoice Ref."
        Me.AuthoInvoiceReference.Name = "AuthoInvoiceReference"
        Me.AuthoInvoiceReference.ReadOnly = True
        Me.AuthoInvoiceReference.Width = 50
        '
        'AuthoSaleReference
        '
        Me.AuthoSaleReference.HeaderText = "Sale Ref."
        Me.AuthoSaleReference.Name = "AuthoSaleReference"
        Me.AuthoSaleReference.ReadOnly = True
        Me.AuthoSaleReference.Width = 50
        '
        'AuthoQuantity
        '
        Me.AuthoQuantity.HeaderText = "Quantity"
        Me.AuthoQuantity.Name = "AuthoQuantity"
        Me.AuthoQuantity.ReadOnly = True
        Me.AuthoQuantity.Width = 50
        '
        'btnRemoveItem
        '
        Me.btnRemoveItem.BackgroundImage = CType(resources.GetObject("btnRemoveItem.BackgroundImage"), System.Drawing.Image)
        Me.btnRemoveItem.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRemoveItem.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRemoveItem.Image = WinResourceFile.delete2
        Me.btnRemoveItem.Location = New System.Drawing.Point(675, 18)
        Me.btnRemoveItem.Name = "btnRemoveItem"
        Me.btnRemoveItem.Size = New System.Drawing.Size(90, 38)
        Me.btnRemoveItem.TabIndex = 250
        Me.btnRemoveItem.Text = "Remove Item"
        Me.btnRemoveItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnRemoveItem.UseVisualStyleBackColor = True
        Me.btnRemoveItem.Visible = False
        '
        'pnlActions
        '
        Me.pnlActions.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlActions.Controls.Add(Me.lblSelectedQty)
        Me.pnlActions.Controls.Add(Me.Label11)
        Me.pnlActions.Controls.Add(Me.btnTrackableRange)
        Me.pnlActions.Controls.Add(Me.btnSave)
        Me.pnlActions.Controls.Add(Me.btnRemoveItem)
        Me.pnlActions.Controls.Add(Me.Label26)
        Me.pnlActions.Controls.Add(Me.btnSearch)
        Me.pnlActions.Controls.Add(Me.txtScanItem)
        Me.pnlActions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlActions.Location = New System.Drawing.Point(0, 301)
        Me.pnlActions.Name = "pnlActions"
        Me.pnlActions.Size = New System.Drawing.Size(860, 110)
        Me.pnlActions.TabIndex = 0
        '
        'btnTrackableRange
        '
        Me.btnTrackableRange.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnTrackableRange.BackgroundImage = CType(resources.GetObject("btnTrackableRange.BackgroundImage"), System.Drawing.Image)
        Me.btnTrackableRange.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnTrackableRange.Enabled = False
        Me.btnTrackableRange.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnTrackableRange.Image = WinResourceFile.ss_sub_select_product
        Me.btnTrackableRange.Location = New System.Drawing.Point(263, 19)
        Me.btnTrackableRange.Name = "btnTrackableRange"
        Me.btnTrackableRange.Size = New System.Drawing.Size(90, 38)
        Me.btnTrackableRange.TabIndex = 2
        Me.btnTrackableRange.Text = "Trackable Range"
        Me.btnTrackableRange.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTrackableRange.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(3, 18)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(101, 13)
        Me.Label26.TabIndex = 2
        Me.Label26.Text = "Scan/Enter Item"
        '
        'Panel1
        '
        Me.Panel1.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.btnNew)
        Me.Panel1.Controls.Add(Me.btnPrint)
        Me.Panel1.Controls.Add(Me.btnOpen)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(860, 54)
        Me.Panel1.TabIndex = 1
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.Image = WinResourceFile.disk_blue1
        Me.Button2.Location = New System.Drawing.Point(783, 536)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(90, 38)
        Me.Button2.TabIndex = 191
        Me.Button2.Text = "Save"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.UseWaitCursor = True
        Me.Button2.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox3.Location = New System.Drawing.Point(-33, 47)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(927, 1)
        Me.GroupBox3.TabIndex = 291
        Me.GroupBox3.TabStop = False
        '
        'Button1
        '
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.Image = WinResourceFile.delete2
        Me.Button1.Location = New System.Drawing.Point(875, 532)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 38)
        Me.Button1.TabIndex = 250
        Me.Button1.Text = "Remove Item"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'btnNew
        '
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Image = WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(0, 1)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 0
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.BackgroundImage = CType(resources.GetObject("btnPrint.BackgroundImage"), System.Drawing.Image)
        Me.btnPrint.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrint.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPrint.Image = WinResourceFile.ss_sub_preview
        Me.btnPrint.Location = New System.Drawing.Point(770, 1)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(90, 38)
        Me.btnPrint.TabIndex = 3
        Me.btnPrint.Text = "Preview"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnOpen
        '
        Me.btnOpen.BackgroundImage = CType(resources.GetObject("btnOpen.BackgroundImage"), System.Drawing.Image)
        Me.btnOpen.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOpen.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOpen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpen.Image = WinResourceFile.folder_out_24x24
        Me.btnOpen.Location = New System.Drawing.Point(95, 1)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(90, 38)
        Me.btnOpen.TabIndex = 1
        Me.btnOpen.Text = "Open"
        Me.btnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlFooterMain
        '
        Me.pnlFooterMain.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlFooterMain.Controls.Add(Me.btnSaveNew)
        Me.pnlFooterMain.Controls.Add(Me.Panel2)
        Me.pnlFooterMain.Controls.Add(Me.GroupBox1)
        Me.pnlFooterMain.Controls.Add(Me.GroupBox4)
        Me.pnlFooterMain.Controls.Add(Me.btnCancel)
        Me.pnlFooterMain.Controls.Add(Me.btnClose)
        Me.pnlFooterMain.Controls.Add(Me.btnComplete)
        Me.pnlFooterMain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooterMain.Location = New System.Drawing.Point(10, 580)
        Me.pnlFooterMain.Name = "pnlFooterMain"
        Me.pnlFooterMain.Size = New System.Drawing.Size(860, 51)
        Me.pnlFooterMain.TabIndex = 4
        '
        'btnSaveNew
        '
        Me.btnSaveNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveNew.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSaveNew.BackgroundImage = CType(resources.GetObject("btnSaveNew.BackgroundImage"), System.Drawing.Image)
        Me.btnSaveNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSaveNew.Enabled = False
        Me.btnSaveNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSaveNew.Image = WinResourceFile.ss_sub_save
        Me.btnSaveNew.Location = New System.Drawing.Point(579, 13)
        Me.btnSaveNew.Name = "btnSaveNew"
        Me.btnSaveNew.Size = New System.Drawing.Size(90, 38)
        Me.btnSaveNew.TabIndex = 292
        Me.btnSaveNew.Text = "Save"
        Me.btnSaveNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSaveNew.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(-33, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(927, 1)
        Me.GroupBox1.TabIndex = 291
        Me.GroupBox1.TabStop = False
        '
        'pnlHeaderMain
        '
        Me.pnlHeaderMain.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlHeaderMain.Controls.Add(Me.lblGRAnumber)
        Me.pnlHeaderMain.Controls.Add(Me.Panel3)
        Me.pnlHeaderMain.Controls.Add(Me.dtpAuthorizationIssued)
        Me.pnlHeaderMain.Controls.Add(Me.dtpRequestSubmitted)
        Me.pnlHeaderMain.Controls.Add(Me.lblDealerReturnStatus)
        Me.pnlHeaderMain.Controls.Add(Me.lnklblDealer)
        Me.pnlHeaderMain.Controls.Add(Me.Label2)
        Me.pnlHeaderMain.Controls.Add(Me.txtRequestSubmittedBy)
        Me.pnlHeaderMain.Controls.Add(Me.txtCourier)
        Me.pnlHeaderMain.Controls.Add(Me.btnDealersearch)
        Me.pnlHeaderMain.Controls.Add(Me.Label1)
        Me.pnlHeaderMain.Controls.Add(Me.Label4)
        Me.pnlHeaderMain.Controls.Add(Me.cmbCourier)
        Me.pnlHeaderMain.Controls.Add(Me.Label19)
        Me.pnlHeaderMain.Controls.Add(Me.Label20)
        Me.pnlHeaderMain.Controls.Add(Me.Label21)
        Me.pnlHeaderMain.Controls.Add(Me.cmbDespatchMethod)
        Me.pnlHeaderMain.Controls.Add(Me.Label22)
        Me.pnlHeaderMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderMain.Location = New System.Drawing.Point(10, 64)
        Me.pnlHeaderMain.Name = "pnlHeaderMain"
        Me.pnlHeaderMain.Size = New System.Drawing.Size(860, 156)
        Me.pnlHeaderMain.TabIndex = 1
        '
        'lblGRAnumber
        '
        Me.lblGRAnumber.AutoSize = True
        Me.lblGRAnumber.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGRAnumber.Location = New System.Drawing.Point(166, 40)
        Me.lblGRAnumber.Name = "lblGRAnumber"
        Me.lblGRAnumber.Size = New System.Drawing.Size(0, 13)
        Me.lblGRAnumber.TabIndex = 297
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.chkRejected)
        Me.Panel3.Controls.Add(Me.chkApproved)
        Me.Panel3.Controls.Add(Me.chkGRAIssued)
        Me.Panel3.Controls.Add(Me.chkReceived)
        Me.Panel3.Controls.Add(Me.chkCreditNoteRaised)
        Me.Panel3.Location = New System.Drawing.Point(3, 128)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(856, 19)
        Me.Panel3.TabIndex = 290
        '
        'chkRejected
        '
        Me.chkRejected.AutoSize = True
        Me.chkRejected.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkRejected.Location = New System.Drawing.Point(444, 0)
        Me.chkRejected.Name = "chkRejected"
        Me.chkRejected.Size = New System.Drawing.Size(69, 17)
        Me.chkRejected.TabIndex = 306
        Me.chkRejected.TabStop = False
        Me.chkRejected.Text = "Rejected"
        Me.chkRejected.UseVisualStyleBackColor = True
        '
        'chkApproved
        '
        Me.chkApproved.AutoSize = True
        Me.chkApproved.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkApproved.Location = New System.Drawing.Point(513, 0)
        Me.chkApproved.Name = "chkApproved"
        Me.chkApproved.Size = New System.Drawing.Size(73, 17)
        Me.chkApproved.TabIndex = 305
        Me.chkApproved.TabStop = False
        Me.chkApproved.Text = "Approved"
        Me.chkApproved.UseVisualStyleBackColor = True
        '
        'chkGRAIssued
        '
        Me.chkGRAIssued.AutoSize = True
        Me.chkGRAIssued.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkGRAIssued.Location = New System.Drawing.Point(586, 0)
        Me.chkGRAIssued.Name = "chkGRAIssued"
        Me.chkGRAIssued.Size = New System.Drawing.Size(82, 17)
        Me.chkGRAIssued.TabIndex = 304
        Me.chkGRAIssued.TabStop = False
        Me.chkGRAIssued.Text = "GRA Issued"
        Me.chkGRAIssued.UseVisualStyleBackColor = True
        '
        'chkReceived
        '
        Me.chkReceived.AutoSize = True
        Me.chkReceived.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkReceived.Location = New System.Drawing.Point(668, 0)
        Me.chkReceived.Name = "chkReceived"
        Me.chkReceived.Size = New System.Drawing.Size(70, 17)
        Me.chkReceived.TabIndex = 303
        Me.chkReceived.TabStop = False
        Me.chkReceived.Text = "Received"
        Me.chkReceived.ThreeState = True
        Me.chkReceived.UseVisualStyleBackColor = True
        '
        'chkCreditNoteRaised
        '
        Me.chkCreditNoteRaised.AutoSize = True
        Me.chkCreditNoteRaised.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkCreditNoteRaised.Location = New System.Drawing.Point(738, 0)
        Me.chkCreditNoteRaised.Name = "chkCreditNoteRaised"
        Me.chkCreditNoteRaised.Size = New System.Drawing.Size(116, 17)
        Me.chkCreditNoteRaised.TabIndex = 302
        Me.chkCreditNoteRaised.TabStop = False
        Me.chkCreditNoteRaised.Text = "Credit Note Raised"
        Me.chkCreditNoteRaised.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCreditNoteRaised.UseVisualStyleBackColor = True
        '
        'dtpAuthorizationIssued
        '
        Me.dtpAuthorizationIssued.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpAuthorizationIssued.CustomFormat = "dd/MMM/yyyy"
        Me.dtpAuthorizationIssued.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAuthorizationIssued.Location = New System.Drawing.Point(628, 8)
        Me.dtpAuthorizationIssued.Name = "dtpAuthorizationIssued"
        Me.dtpAuthorizationIssued.Size = New System.Drawing.Size(119, 21)
        Me.dtpAuthorizationIssued.TabIndex = 0
        '
        'dtpRequestSubmitted
        '
        Me.dtpRequestSubmitted.CustomFormat = "dd/MMM/yyyy"
        Me.dtpRequestSubmitted.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpRequestSubmitted.Location = New System.Drawing.Point(166, 59)
        Me.dtpRequestSubmitted.Name = "dtpRequestSubmitted"
        Me.dtpRequestSubmitted.Size = New System.Drawing.Size(105, 21)
        Me.dtpRequestSubmitted.TabIndex = 1
        '
        'lblDealerReturnStatus
        '
        Me.lblDealerReturnStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDealerReturnStatus.Font = My.MySettings.Default.LabelCompleteFont
        Me.lblDealerReturnStatus.ForeColor = My.MySettings.Default.LabelCompleteForeColor
        Me.lblDealerReturnStatus.Location = New System.Drawing.Point(594, 86)
        Me.lblDealerReturnStatus.Name = "lblDealerReturnStatus"
        Me.lblDealerReturnStatus.Size = New System.Drawing.Size(261, 25)
        Me.lblDealerReturnStatus.TabIndex = 294
        Me.lblDealerReturnStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnklblDealer
        '
        Me.lnklblDealer.Location = New System.Drawing.Point(166, 18)
        Me.lnklblDealer.Name = "lnklblDealer"
        Me.lnklblDealer.Size = New System.Drawing.Size(163, 13)
        Me.lnklblDealer.TabIndex = 293
        Me.lnklblDealer.TabStop = True
        Me.lnklblDealer.Text = "<Not Selected>"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(-3, 89)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(115, 13)
        Me.Label2.TabIndex = 285
        Me.Label2.Text = "Request Submitted By:"
        '
        'txtRequestSubmittedBy
        '
        Me.txtRequestSubmittedBy.BackColor = System.Drawing.SystemColors.Window
        Me.txtRequestSubmittedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRequestSubmittedBy.Location = New System.Drawing.Point(166, 86)
        Me.txtRequestSubmittedBy.Name = "txtRequestSubmittedBy"
        Me.txtRequestSubmittedBy.Size = New System.Drawing.Size(259, 20)
        Me.txtRequestSubmittedBy.TabIndex = 3
        '
        'txtCourier
        '
        Me.txtCourier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCourier.Location = New System.Drawing.Point(628, 60)
        Me.txtCourier.Name = "txtCourier"
        Me.txtCourier.Size = New System.Drawing.Size(230, 21)
        Me.txtCourier.TabIndex = 4
        '
        'btnDealersearch
        '
        Me.btnDealersearch.BackgroundImage = CType(resources.GetObject("btnDealersearch.BackgroundImage"), System.Drawing.Image)
        Me.btnDealersearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDealersearch.Enabled = False
        Me.btnDealersearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDealersearch.Image = WinResourceFile.businessman_find24x24
        Me.btnDealersearch.Location = New System.Drawing.Point(335, 5)
        Me.btnDealersearch.Name = "btnDealersearch"
        Me.btnDealersearch.Size = New System.Drawing.Size(90, 38)
        Me.btnDealersearch.TabIndex = 5
        Me.btnDealersearch.Text = "Select Dealer"
        Me.btnDealersearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDealersearch.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(-3, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 203
        Me.Label1.Text = "GRA No.:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(-3, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(117, 13)
        Me.Label4.TabIndex = 201
        Me.Label4.Text = "Request Submitted On:"
        '
        'cmbCourier
        '
        Me.cmbCourier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCourier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCourier.FormattingEnabled = True
        Me.cmbCourier.Location = New System.Drawing.Point(628, 61)
        Me.cmbCourier.Name = "cmbCourier"
        Me.cmbCourier.Size = New System.Drawing.Size(230, 21)
        Me.cmbCourier.TabIndex = 4
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(435, 64)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(43, 13)
        Me.Label19.TabIndex = 234
        Me.Label19.Text = "Courier:"
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(435, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(122, 13)
        Me.Label20.TabIndex = 205
        Me.Label20.Text = "Authorisation Issued On:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(-3, 18)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(41, 13)
        Me.Label21.TabIndex = 235
        Me.Label21.Text = "Dealer:"
        '
        'cmbDespatchMethod
        '
        Me.cmbDespatchMethod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDespatchMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDespatchMethod.FormattingEnabled = True
        Me.cmbDespatchMethod.Location = New System.Drawing.Point(628, 34)
        Me.cmbDespatchMethod.Name = "cmbDespatchMethod"
        Me.cmbDespatchMethod.Size = New System.Drawing.Size(230, 21)
        Me.cmbDespatchMethod.TabIndex = 2
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(435, 42)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(95, 13)
        Me.Label22.TabIndex = 233
        Me.Label22.Text = "Despatch Method:"
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn2.HeaderText = "RA Number"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 50
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn3.HeaderText = "Sold Date"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 80
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn5.HeaderText = "Dealer Return Type"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 125
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Dealer Product Code"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 50
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Our Product Code"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Width = 50
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "IMEI"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.Width = 50
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "Phone Number"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.Width = 50
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.HeaderText = "SIM Serial Number"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.Width = 50
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.HeaderText = "Connection Ref."
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.Width = 75
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.HeaderText = "Invoice Ref."
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        Me.DataGridViewTextBoxColumn16.Width = 50
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.HeaderText = "Sale Ref."
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        Me.DataGridViewTextBoxColumn17.Width = 50
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.HeaderText = "Quantity"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        Me.DataGridViewTextBoxColumn18.Width = 50
        '
        'pnldetails
        '
        Me.pnldetails.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnldetails.Controls.Add(Me.Panel4)
        Me.pnldetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnldetails.Location = New System.Drawing.Point(10, 220)
        Me.pnldetails.Name = "pnldetails"
        Me.pnldetails.Size = New System.Drawing.Size(860, 411)
        Me.pnldetails.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Panel6)
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Controls.Add(Me.pnlActions)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(860, 411)
        Me.Panel4.TabIndex = 245
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.dgvAuthorize)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(810, 301)
        Me.Panel6.TabIndex = 246
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.btnReturnDetail)
        Me.Panel5.Controls.Add(Me.btnIncreaseQty)
        Me.Panel5.Controls.Add(Me.btnDecreaseQty)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(810, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(50, 301)
        Me.Panel5.TabIndex = 245
        '
        'btnReturnDetail
        '
        Me.btnReturnDetail.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnReturnDetail.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnReturnDetail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReturnDetail.Image = WinResourceFile.btn_authorize
        Me.btnReturnDetail.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnReturnDetail.Location = New System.Drawing.Point(8, 80)
        Me.btnReturnDetail.Name = "btnReturnDetail"
        Me.btnReturnDetail.Size = New System.Drawing.Size(42, 34)
        Me.btnReturnDetail.TabIndex = 2
        Me.btnReturnDetail.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnReturnDetail, "Add return details")
        '
        'lblSelectedQty
        '
        Me.lblSelectedQty.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedQty.Location = New System.Drawing.Point(538, 17)
        Me.lblSelectedQty.Name = "lblSelectedQty"
        Me.lblSelectedQty.Size = New System.Drawing.Size(63, 21)
        Me.lblSelectedQty.TabIndex = 252
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(435, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(97, 13)
        Me.Label11.TabIndex = 251
        Me.Label11.Text = "Selected Quantity:"
        '
        'frmDealerReturn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(880, 641)
        Me.Controls.Add(Me.pnlFooterMain)
        Me.Controls.Add(Me.pnldetails)
        Me.Controls.Add(Me.pnlHeaderMain)
        Me.Controls.Add(Me.Panel1)
        Me.MinimumSize = New System.Drawing.Size(888, 675)
        Me.Name = "frmDealerReturn"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel2.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.tsActions.ResumeLayout(False)
        Me.tsActions.PerformLayout()
        CType(Me.dgvAuthorize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlActions.ResumeLayout(False)
        Me.pnlActions.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.pnlFooterMain.ResumeLayout(False)
        Me.pnlHeaderMain.ResumeLayout(False)
        Me.pnlHeaderMain.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.pnldetails.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
