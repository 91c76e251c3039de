Partial Class frmLeads
    Inherits frmBase

    'NOTE: The following procedure Is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLeads))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        '
        'Label10
        '
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 13)
        Me.Label10.TabIndex = 151
        Me.Label10.Text = "Description:"
        '
        'txtComDesc
        '
        Me.txtComDesc.AcceptsTab = True
        Me.txtComDesc.Location = New System.Drawing.Point(464, 50)
        Me.txtComDesc.Multiline = True
        Me.txtComDesc.Name = "txtComDesc"
        Me.txtComDesc.Size = New System.Drawing.Size(176, 66)
        Me.txtComDesc.TabIndex = 152
        '
        'btnComSave
        '
        Me.btnComSave.BackgroundImage = CType(WinResourceFile.ss_inner_button_active, System.Drawing.Image)
        Me.btnComSave.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnComSave.Enabled = False
        Me.btnComSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnComSave.Image = CType(WinResourceFile.ss_sub_save_add, System.Drawing.Image)
        Me.btnComSave.Location = New System.Drawing.Point(649, 65)
        Me.btnComSave.Name = "btnComSave"
        Me.btnComSave.Size = New System.Drawing.Size(90, 38)
        Me.btnComSave.TabIndex = 150
        Me.btnComSave.Text = "Save / Add"
        Me.btnComSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnComSave.UseVisualStyleBackColor = True
        '
        'btnComBrowse
        '
        Me.btnComBrowse.BackgroundImage = CType(resources.GetObject("btnComBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnComBrowse.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnComBrowse.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnComBrowse.Image = CType(WinResourceFile.ss_sub_browse, System.Drawing.Image)
        Me.btnComBrowse.Location = New System.Drawing.Point(649, 21)
        Me.btnComBrowse.Name = "btnComBrowse"
        Me.btnComBrowse.Size = New System.Drawing.Size(90, 38)
        Me.btnComBrowse.TabIndex = 149
        Me.btnComBrowse.Text = "Browse"
        Me.btnComBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(394, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(38, 13)
        Me.Label9.TabIndex = 147
        Me.Label9.Text = "Name:"
        '
        'txtComName
        '
        Me.txtComName.AcceptsTab = True
        Me.txtComName.Location = New System.Drawing.Point(466, 21)
        Me.txtComName.Name = "txtComName"
        Me.txtComName.Size = New System.Drawing.Size(172, 21)
        Me.txtComName.TabIndex = 148
        '
        'GroupBox15
        '
        Me.GroupBox15.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox15.Controls.Add(Me.btnCommAttSale)
        Me.GroupBox15.Controls.Add(Me.btnCommDelete)
        Me.GroupBox15.Controls.Add(Me.btnCommSelect)
        Me.GroupBox15.Controls.Add(Me.dgvCommHis)
        Me.GroupBox15.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(382, 457)
        Me.GroupBox15.TabIndex = 139
        Me.GroupBox15.TabStop = False
        '
        'btnCommAttSale
        '
        Me.btnCommAttSale.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCommAttSale.BackgroundImage = CType(resources.GetObject("btnCommAttSale.BackgroundImage"), System.Drawing.Image)
        Me.btnCommAttSale.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnCommAttSale.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCommAttSale.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCommAttSale.Image = CType(WinResourceFile.ss_sub_save_folder, System.Drawing.Image)
        Me.btnCommAttSale.Location = New System.Drawing.Point(287, 98)
        Me.btnCommAttSale.Name = "btnCommAttSale"
        Me.btnCommAttSale.Size = New System.Drawing.Size(90, 38)
        Me.btnCommAttSale.TabIndex = 150
        Me.btnCommAttSale.Text = "Attached to Sale Order"
        Me.btnCommAttSale.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCommAttSale.Visible = False
        '
        'btnCommDelete
        '
        Me.btnCommDelete.BackgroundImage = CType(resources.GetObject("btnCommDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnCommDelete.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnCommDelete.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCommDelete.Image = CType(WinResourceFile.ss_sub_delete, System.Drawing.Image)
        Me.btnCommDelete.Location = New System.Drawing.Point(286, 55)
        Me.btnCommDelete.Name = "btnCommDelete"
        Me.btnCommDelete.Size = New System.Drawing.Size(90, 38)
        Me.btnCommDelete.TabIndex = 117
        Me.btnCommDelete.Text = "Delete"
        Me.btnCommDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCommDelete.UseVisualStyleBackColor = True
        '
        'btnCommSelect
        '
        Me.btnCommSelect.BackgroundImage = CType(resources.GetObject("btnCommSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnCommSelect.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnCommSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCommSelect.Image = CType(WinResourceFile.ss_sub_ok, System.Drawing.Image)
        Me.btnCommSelect.Location = New System.Drawing.Point(286, 13)
        Me.btnCommSelect.Name = "btnCommSelect"
        Me.btnCommSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnCommSelect.TabIndex = 69
        Me.btnCommSelect.Text = "Select"
        Me.btnCommSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCommSelect.UseVisualStyleBackColor = True
        '
        'dgvCommHis
        '
        Me.dgvCommHis.Location = New System.Drawing.Point(6, 14)
        Me.dgvCommHis.Name = "dgvCommHis"
        Me.dgvCommHis.Size = New System.Drawing.Size(275, 440)
        Me.dgvCommHis.TabIndex = 68
        '
        'tpCommuniHistory
        '
        Me.tpCommuniHistory.BackgroundImage = CType(resources.GetObject("tpCommuniHistory.BackgroundImage"), System.Drawing.Image)
        Me.tpCommuniHistory.Controls.Add(Me.Panel10)
        Me.tpCommuniHistory.Location = New System.Drawing.Point(4, 22)
        Me.tpCommuniHistory.Name = "tpCommuniHistory"
        Me.tpCommuniHistory.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCommuniHistory.Size = New System.Drawing.Size(746, 594)
        Me.tpCommuniHistory.TabIndex = 6
        Me.tpCommuniHistory.Text = "Activity"
        Me.tpCommuniHistory.UseVisualStyleBackColor = True
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.btnViewNote)
        Me.Panel10.Controls.Add(Me.btnActivityDelete)
        Me.Panel10.Controls.Add(Me.btnNewActivity)
        Me.Panel10.Controls.Add(Me.ToolStrip2)
        Me.Panel10.Controls.Add(Me.btnViewListen)
        Me.Panel10.Controls.Add(Me.dgvComHistory)
        Me.Panel10.Controls.Add(Me.Panel18)
        Me.Panel10.Location = New System.Drawing.Point(3, 3)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(759, 590)
        Me.Panel10.TabIndex = 152
        '
        'btnViewNote
        '
        Me.btnViewNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewNote.BackgroundImage = CType(resources.GetObject("btnViewNote.BackgroundImage"), System.Drawing.Image)
        Me.btnViewNote.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnViewNote.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnViewNote.Image = CType(WinResourceFile.note, System.Drawing.Image)
        Me.btnViewNote.Location = New System.Drawing.Point(625, 326)
        Me.btnViewNote.Name = "btnViewNote"
        Me.btnViewNote.Size = New System.Drawing.Size(107, 38)
        Me.btnViewNote.TabIndex = 247
        Me.btnViewNote.Text = "View Notes"
        Me.btnViewNote.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnViewNote.UseVisualStyleBackColor = True
        '
        'btnActivityDelete
        '
        Me.btnActivityDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnActivityDelete.BackgroundImage = CType(resources.GetObject("btnActivityDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnActivityDelete.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnActivityDelete.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnActivityDelete.Image = CType(resources.GetObject("btnActivityDelete.Image"), System.Drawing.Image)
        Me.btnActivityDelete.Location = New System.Drawing.Point(625, 238)
        Me.btnActivityDelete.Name = "btnActivityDelete"
        Me.btnActivityDelete.Size = New System.Drawing.Size(107, 38)
        Me.btnActivityDelete.TabIndex = 244
        Me.btnActivityDelete.Text = "Delete"
        Me.btnActivityDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnActivityDelete.UseVisualStyleBackColor = True
        '
        'btnNewActivity
        '
        Me.btnNewActivity.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewActivity.BackgroundImage = CType(resources.GetObject("btnNewActivity.BackgroundImage"), System.Drawing.Image)
        Me.btnNewActivity.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewActivity.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewActivity.Image = CType(resources.GetObject("btnNewActivity.Image"), System.Drawing.Image)
        Me.btnNewActivity.Location = New System.Drawing.Point(625, 282)
        Me.btnNewActivity.Name = "btnNewActivity"
        Me.btnNewActivity.Size = New System.Drawing.Size(107, 38)
        Me.btnNewActivity.TabIndex = 243
        Me.btnNewActivity.Text = "New Activity"
        Me.btnNewActivity.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNewActivity.UseVisualStyleBackColor = True
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsBrowse})
        Me.ToolStrip2.Location = New System.Drawing.Point(625, 150)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(108, 41)
        Me.ToolStrip2.TabIndex = 238
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'tsBrowse
        '
        Me.tsBrowse.AutoSize = False
        Me.tsBrowse.AutoToolTip = False
        Me.tsBrowse.BackgroundImage = CType(resources.GetObject("tsBrowse.BackgroundImage"), System.Drawing.Image)
        Me.tsBrowse.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAudio, Me.tsmiDocument})
        Me.tsBrowse.Image = CType(resources.GetObject("tsBrowse.Image"), System.Drawing.Image)
        Me.tsBrowse.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsBrowse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBrowse.Name = "tsBrowse"
        Me.tsBrowse.Size = New System.Drawing.Size(105, 38)
        Me.tsBrowse.Text = "Attach"
        '
        'tsmiAudio
        '
        Me.tsmiAudio.Image = CType(WinResourceFile.audio32x32, System.Drawing.Image)
        Me.tsmiAudio.Name = "tsmiAudio"
        Me.tsmiAudio.Size = New System.Drawing.Size(130, 22)
        Me.tsmiAudio.Text = "Audio"
        '
        'tsmiDocument
        '
        Me.tsmiDocument.Image = CType(WinResourceFile.document_out_24x24, System.Drawing.Image)
        Me.tsmiDocument.Name = "tsmiDocument"
        Me.tsmiDocument.Size = New System.Drawing.Size(130, 22)
        Me.tsmiDocument.Text = "Document"
        '
        'btnViewListen
        '
        Me.btnViewListen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewListen.BackgroundImage = CType(resources.GetObject("btnViewListen.BackgroundImage"), System.Drawing.Image)
        Me.btnViewListen.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnViewListen.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnViewListen.Image = CType(WinResourceFile.element_view, System.Drawing.Image)
        Me.btnViewListen.Location = New System.Drawing.Point(625, 194)
        Me.btnViewListen.Name = "btnViewListen"
        Me.btnViewListen.Size = New System.Drawing.Size(107, 38)
        Me.btnViewListen.TabIndex = 214
        Me.btnViewListen.Text = "View/ Listen"
        Me.btnViewListen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnViewListen.UseVisualStyleBackColor = True
        '
        'dgvComHistory
        '
        Me.dgvComHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvComHistory.Location = New System.Drawing.Point(8, 149)
        Me.dgvComHistory.Name = "dgvComHistory"
        Me.dgvComHistory.Size = New System.Drawing.Size(608, 438)
        Me.dgvComHistory.TabIndex = 3
        '
        'Panel18
        '
        Me.Panel18.Controls.Add(Me.GroupBox16)
        Me.Panel18.Location = New System.Drawing.Point(5, 7)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(735, 136)
        Me.Panel18.TabIndex = 1
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.cbMediaType)
        Me.GroupBox16.Controls.Add(Me.Label176)
        Me.GroupBox16.Controls.Add(Me.Label175)
        Me.GroupBox16.Controls.Add(Me.txtFreeText)
        Me.GroupBox16.Controls.Add(Me.btnComSearch)
        Me.GroupBox16.Controls.Add(Me.dtpEndDate)
        Me.GroupBox16.Controls.Add(Me.dtpFromDate)
        Me.GroupBox16.Controls.Add(Me.Label173)
        Me.GroupBox16.Controls.Add(Me.Label174)
        Me.GroupBox16.Location = New System.Drawing.Point(3, 11)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(728, 116)
        Me.GroupBox16.TabIndex = 13
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Search Criteria"
        '
        'cbMediaType
        '
        Me.cbMediaType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMediaType.FormattingEnabled = True
        Me.cbMediaType.Items.AddRange(New Object() {"All", "Document", "Email", "Audio", "Call"})
        Me.cbMediaType.Location = New System.Drawing.Point(141, 50)
        Me.cbMediaType.Name = "cbMediaType"
        Me.cbMediaType.Size = New System.Drawing.Size(133, 21)
        Me.cbMediaType.TabIndex = 13
        '
        'Label176
        '
        Me.Label176.AutoSize = True
        Me.Label176.Location = New System.Drawing.Point(23, 57)
        Me.Label176.Name = "Label176"
        Me.Label176.Size = New System.Drawing.Size(66, 13)
        Me.Label176.TabIndex = 12
        Me.Label176.Text = "Media Type:"
        '
        'Label175
        '
        Me.Label175.AutoSize = True
        Me.Label175.Location = New System.Drawing.Point(23, 26)
        Me.Label175.Name = "Label175"
        Me.Label175.Size = New System.Drawing.Size(58, 13)
        Me.Label175.TabIndex = 11
        Me.Label175.Text = "Free Text:"
        '
        'txtFreeText
        '
        Me.txtFreeText.Location = New System.Drawing.Point(141, 23)
        Me.txtFreeText.Multiline = True
        Me.txtFreeText.Name = "txtFreeText"
        Me.txtFreeText.Size = New System.Drawing.Size(266, 18)
        Me.txtFreeText.TabIndex = 10
        '
        'btnComSearch
        '
        Me.btnComSearch.BackgroundImage = CType(resources.GetObject("btnComSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnComSearch.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnComSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnComSearch.Image = CType(WinResourceFile.ss_sub_find, System.Drawing.Image)
        Me.btnComSearch.Location = New System.Drawing.Point(590, 67)
        Me.btnComSearch.Name = "btnComSearch"
        Me.btnComSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnComSearch.TabIndex = 9
        Me.btnComSearch.Text = "Search"
        Me.btnComSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnComSearch.UseVisualStyleBackColor = True
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Checked = False
        Me.dtpEndDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEndDate.Location = New System.Drawing.Point(419, 82)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.ShowCheckBox = True
        Me.dtpEndDate.Size = New System.Drawing.Size(110, 21)
        Me.dtpEndDate.TabIndex = 7
        '
        'dtpFromDate
        '
        Me.dtpFromDate.Checked = False
        Me.dtpFromDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFromDate.Location = New System.Drawing.Point(141, 82)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.ShowCheckBox = True
        Me.dtpFromDate.Size = New System.Drawing.Size(110, 21)
        Me.dtpFromDate.TabIndex = 6
        '
        'Label173
        '
        Me.Label173.AutoSize = True
        Me.Label173.Location = New System.Drawing.Point(25, 86)
        Me.Label173.Name = "Label173"
        Me.Label173.Size = New System.Drawing.Size(61, 13)
        Me.Label173.TabIndex = 7
        Me.Label173.Text = "From Date:"
        '
        'Label174
        '
        Me.Label174.AutoSize = True
        Me.Label174.Location = New System.Drawing.Point(323, 86)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(49, 13)
        Me.Label174.TabIndex = 8
        Me.Label174.Text = "To Date:"
        '
        'tpCommunicationList
        '
        Me.tpCommunicationList.BackgroundImage = CType(WinResourceFile.ss_inner_bg, System.Drawing.Image)
        Me.tpCommunicationList.Controls.Add(Me.dgvCommunicationList)
        Me.tpCommunicationList.Location = New System.Drawing.Point(4, 22)
        Me.tpCommunicationList.Name = "tpCommunicationList"
        Me.tpCommunicationList.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCommunicationList.Size = New System.Drawing.Size(746, 594)
        Me.tpCommunicationList.TabIndex = 7
        Me.tpCommunicationList.Text = "Communication List"
        Me.tpCommunicationList.UseVisualStyleBackColor = True
        '
        'dgvCommunicationList
        '
        Me.dgvCommunicationList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvCommunicationList.ColumnHeadersHeight = 35
        Me.dgvCommunicationList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CommunicationTypeID})
        Me.dgvCommunicationList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCommunicationList.Location = New System.Drawing.Point(3, 3)
        Me.dgvCommunicationList.Name = "dgvCommunicationList"
        Me.dgvCommunicationList.RowHeadersWidth = 22
        Me.dgvCommunicationList.Size = New System.Drawing.Size(740, 588)
        Me.dgvCommunicationList.TabIndex = 179
        '
        'CommunicationTypeID
        '
        Me.CommunicationTypeID.HeaderText = "Communication Type"
        Me.CommunicationTypeID.Name = "CommunicationTypeID"
        '
        'lblDeleted
        '
        Me.lblDeleted.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeleted.ForeColor = System.Drawing.Color.Red
        Me.lblDeleted.Location = New System.Drawing.Point(689, 22)
        Me.lblDeleted.Name = "lblDeleted"
        Me.lblDeleted.Size = New System.Drawing.Size(73, 21)
        Me.lblDeleted.TabIndex = 242
        Me.lblDeleted.Text = "Deleted !"
        Me.lblDeleted.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.tsSales)
        Me.Panel3.Controls.Add(Me.tsCall)
        Me.Panel3.Controls.Add(Me.GroupBox2)
        Me.Panel3.Controls.Add(Me.btnNew)
        Me.Panel3.Controls.Add(Me.btnSave)
        Me.Panel3.Controls.Add(Me.btnClose)
        Me.Panel3.Controls.Add(Me.btnDelete)
        Me.Panel3.Location = New System.Drawing.Point(10, 664)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(754, 53)
        Me.Panel3.TabIndex = 24
        '
        'tsSales
        '
        Me.tsSales.Dock = System.Windows.Forms.DockStyle.None
        Me.tsSales.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSales.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssbNewSale})
        Me.tsSales.Location = New System.Drawing.Point(312, 8)
        Me.tsSales.Name = "tsSales"
        Me.tsSales.Size = New System.Drawing.Size(93, 38)
        Me.tsSales.TabIndex = 252
        Me.tsSales.Text = "ToolStrip2"
        '
        'tssbNewSale
        '
        Me.tssbNewSale.AutoSize = False
        Me.tssbNewSale.AutoToolTip = False
        Me.tssbNewSale.BackgroundImage = CType(resources.GetObject("tssbNewSale.BackgroundImage"), System.Drawing.Image)
        Me.tssbNewSale.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tssbNewSale.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiRetail, Me.tsmiCallCentre, Me.tsmiB2B})
        Me.tssbNewSale.Image = CType(WinResourceFile.ss_sub_sale_order, System.Drawing.Image)
        Me.tssbNewSale.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tssbNewSale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tssbNewSale.Name = "tssbNewSale"
        Me.tssbNewSale.Size = New System.Drawing.Size(90, 35)
        Me.tssbNewSale.Text = "New Sale"
        '
        'tsmiRetail
        '
        Me.tsmiRetail.Image = CType(WinResourceFile.ss_sub_retail_16, System.Drawing.Image)
        Me.tsmiRetail.Name = "tsmiRetail"
        Me.tsmiRetail.Size = New System.Drawing.Size(132, 22)
        Me.tsmiRetail.Text = "Retail"
        '
        'tsmiCallCentre
        '
        Me.tsmiCallCentre.Image = CType(WinResourceFile.ss_sub_call_centre_16, System.Drawing.Image)
        Me.tsmiCallCentre.Name = "tsmiCallCentre"
        Me.tsmiCallCentre.Size = New System.Drawing.Size(132, 22)
        Me.tsmiCallCentre.Text = "Call Centre"
        '
        'tsmiB2B
        '
        Me.tsmiB2B.Image = CType(WinResourceFile.ss_sub_b2b_16, System.Drawing.Image)
        Me.tsmiB2B.Name = "tsmiB2B"
        Me.tsmiB2B.Size = New System.Drawing.Size(132, 22)
        Me.tsmiB2B.Text = "B2B"
        '
        'tsCall
        '
        Me.tsCall.Dock = System.Windows.Forms.DockStyle.None
        Me.tsCall.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsCall.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsCustomerCall})
        Me.tsCall.Location = New System.Drawing.Point(197, 7)
        Me.tsCall.Name = "tsCall"
        Me.tsCall.Size = New System.Drawing.Size(108, 41)
        Me.tsCall.TabIndex = 243
        Me.tsCall.Text = "ToolStrip2"
        '
        'tsCustomerCall
        '
        Me.tsCustomerCall.AutoSize = False
        Me.tsCustomerCall.AutoToolTip = False
        Me.tsCustomerCall.BackgroundImage = CType(resources.GetObject("tsCustomerCall.BackgroundImage"), System.Drawing.Image)
        Me.tsCustomerCall.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiMakeCall, Me.tsmiReceiveCall})
        Me.tsCustomerCall.Image = CType(WinResourceFile.make_call__24x24, System.Drawing.Image)
        Me.tsCustomerCall.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsCustomerCall.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsCustomerCall.Name = "tsCustomerCall"
        Me.tsCustomerCall.Size = New System.Drawing.Size(105, 38)
        Me.tsCustomerCall.Text = " Call"
        '
        'tsmiMakeCall
        '
        Me.tsmiMakeCall.Image = CType(WinResourceFile.make_call_32x32, System.Drawing.Image)
        Me.tsmiMakeCall.Name = "tsmiMakeCall"
        Me.tsmiMakeCall.Size = New System.Drawing.Size(137, 22)
        Me.tsmiMakeCall.Text = "Make Call"
        '
        'tsmiReceiveCall
        '
        Me.tsmiReceiveCall.Image = CType(WinResourceFile.receive_call_32x32, System.Drawing.Image)
        Me.tsmiReceiveCall.Name = "tsmiReceiveCall"
        Me.tsmiReceiveCall.Size = New System.Drawing.Size(137, 22)
        Me.tsmiReceiveCall.Text = "Receive Call"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(2, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(752, 1)
        Me.GroupBox2.TabIndex = 156
        Me.GroupBox2.TabStop = False
        '
        'btnNew
        '
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Image = CType(WinResourceFile.ss_sub_new, System.Drawing.Image)
        Me.btnNew.Location = New System.Drawing.Point(3, 6)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 250
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = CType(WinResourceFile.ss_sub_save, System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(565, 6)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 247
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnClose
        '
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = CType(WinResourceFile.ss_sub_close, System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(660, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 249
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnDelete
        '
        Me.btnDelete.BackgroundImage = CType(resources.GetObject("btnDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnDelete.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDelete.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDelete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Image = CType(WinResourceFile.ss_sub_cancel, System.Drawing.Image)
        Me.btnDelete.Location = New System.Drawing.Point(99, 6)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(90, 38)
        Me.btnDelete.TabIndex = 251
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnNavigateNext
        '
        Me.btnNavigateNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNavigateNext.BackgroundImage = CType(resources.GetObject("btnNavigateNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNavigateNext.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavigateNext.Enabled = False
        Me.btnNavigateNext.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavigateNext.Image = CType(WinResourceFile.ss_sub_next, System.Drawing.Image)
        Me.btnNavigateNext.Location = New System.Drawing.Point(58, 5)
        Me.btnNavigateNext.Name = "btnNavigateNext"
        Me.btnNavigateNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNavigateNext.Size = New System.Drawing.Size(41, 28)
        Me.btnNavigateNext.TabIndex = 1
        Me.btnNavigateNext.UseVisualStyleBackColor = True
        '
        'btnNavigatePrevious
        '
        Me.btnNavigatePrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNavigatePrevious.BackgroundImage = CType(resources.GetObject("btnNavigatePrevious.BackgroundImage"), System.Drawing.Image)
        Me.btnNavigatePrevious.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavigatePrevious.Enabled = False
        Me.btnNavigatePrevious.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavigatePrevious.Image = CType(WinResourceFile.ss_sub_previous, System.Drawing.Image)
        Me.btnNavigatePrevious.Location = New System.Drawing.Point(13, 5)
        Me.btnNavigatePrevious.Name = "btnNavigatePrevious"
        Me.btnNavigatePrevious.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNavigatePrevious.Size = New System.Drawing.Size(41, 28)
        Me.btnNavigatePrevious.TabIndex = 0
        Me.btnNavigatePrevious.UseVisualStyleBackColor = True
        '
        'Label170
        '
        Me.Label170.BackColor = System.Drawing.Color.Transparent
        Me.Label170.Location = New System.Drawing.Point(392, 125)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(74, 26)
        Me.Label170.TabIndex = 147
        Me.Label170.Text = "Conversation Date:"
        '
        'btnBrowse
        '
        Me.btnBrowse.BackgroundImage = CType(resources.GetObject("btnBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnBrowse.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnBrowse.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnBrowse.Image = CType(WinResourceFile.ss_sub_browse, System.Drawing.Image)
        Me.btnBrowse.Location = New System.Drawing.Point(657, 23)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(90, 38)
        Me.btnBrowse.TabIndex = 146
        Me.btnBrowse.Text = "Browse"
        Me.btnBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'dtpCommAudioConversationDate
        '
        Me.dtpCommAudioConversationDate.Checked = False
        Me.dtpCommAudioConversationDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpCommAudioConversationDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCommAudioConversationDate.Location = New System.Drawing.Point(463, 125)
        Me.dtpCommAudioConversationDate.Name = "dtpCommAudioConversationDate"
        Me.dtpCommAudioConversationDate.ShowCheckBox = True
        Me.dtpCommAudioConversationDate.Size = New System.Drawing.Size(179, 20)
        Me.dtpCommAudioConversationDate.TabIndex = 145
        '
        'btnCommView
        '
        Me.btnCommView.BackgroundImage = CType(resources.GetObject("btnCommView.BackgroundImage"), System.Drawing.Image)
        Me.btnCommView.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnCommView.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCommView.Image = CType(WinResourceFile.view, System.Drawing.Image)
        Me.btnCommView.Location = New System.Drawing.Point(656, 358)
        Me.btnCommView.Name = "btnCommView"
        Me.btnCommView.Size = New System.Drawing.Size(90, 38)
        Me.btnCommView.TabIndex = 118
        Me.btnCommView.Text = "View"
        Me.btnCommView.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCommView.UseVisualStyleBackColor = True
        Me.btnCommView.Visible = False
        '
        'pnlCommViewImg
        '
        Me.pnlCommViewImg.Controls.Add(Me.pnlCommViewWeb)
        Me.pnlCommViewImg.Controls.Add(Me.picCommView)
        Me.pnlCommViewImg.Location = New System.Drawing.Point(396, 171)
        Me.pnlCommViewImg.Name = "pnlCommViewImg"
        Me.pnlCommViewImg.Size = New System.Drawing.Size(350, 183)
        Me.pnlCommViewImg.TabIndex = 149
        '
        'pnlCommViewWeb
        '
        Me.pnlCommViewWeb.Controls.Add(Me.pnlConnViewText)
        Me.pnlCommViewWeb.Controls.Add(Me.webComm)
        Me.pnlCommViewWeb.Location = New System.Drawing.Point(1, 0)
        Me.pnlCommViewWeb.Name = "pnlCommViewWeb"
        Me.pnlCommViewWeb.Size = New System.Drawing.Size(346, 180)
        Me.pnlCommViewWeb.TabIndex = 3
        '
        'pnlConnViewText
        '
        Me.pnlConnViewText.Controls.Add(Me.txtCommView)
        Me.pnlConnViewText.Location = New System.Drawing.Point(0, 0)
        Me.pnlConnViewText.Name = "pnlConnViewText"
        Me.pnlConnViewText.Size = New System.Drawing.Size(349, 183)
        Me.pnlConnViewText.TabIndex = 1
        '
        'txtCommView
        '
        Me.txtCommView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCommView.Location = New System.Drawing.Point(0, 0)
        Me.txtCommView.Multiline = True
        Me.txtCommView.Name = "txtCommView"
        Me.txtCommView.Size = New System.Drawing.Size(349, 183)
        Me.txtCommView.TabIndex = 0
        '
        'webComm
        '
        Me.webComm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webComm.Location = New System.Drawing.Point(0, 0)
        Me.webComm.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webComm.Name = "webComm"
        Me.webComm.Size = New System.Drawing.Size(346, 180)
        Me.webComm.TabIndex = 0
        '
        'picCommView
        '
        Me.picCommView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picCommView.Location = New System.Drawing.Point(0, 0)
        Me.picCommView.Name = "picCommView"
        Me.picCommView.Size = New System.Drawing.Size(350, 183)
        Me.picCommView.TabIndex = 2
        Me.picCommView.TabStop = False
        '
        'wmPlayer2
        '
        Me.wmPlayer2.Enabled = True
        Me.wmPlayer2.Location = New System.Drawing.Point(394, 408)
        Me.wmPlayer2.Name = "wmPlayer2"
        Me.wmPlayer2.OcxState = CType(resources.GetObject("wmPlayer2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmPlayer2.Size = New System.Drawing.Size(353, 44)
        Me.wmPlayer2.TabIndex = 148
        '
        'Label171
        '
        Me.Label171.AutoSize = True
        Me.Label171.BackColor = System.Drawing.Color.Transparent
        Me.Label171.Location = New System.Drawing.Point(392, 56)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(63, 13)
        Me.Label171.TabIndex = 143
        Me.Label171.Text = "Description:"
        '
        'txtCommAudioDesc
        '
        Me.txtCommAudioDesc.AcceptsTab = True
        Me.txtCommAudioDesc.Location = New System.Drawing.Point(463, 54)
        Me.txtCommAudioDesc.Multiline = True
        Me.txtCommAudioDesc.Name = "txtCommAudioDesc"
        Me.txtCommAudioDesc.Size = New System.Drawing.Size(179, 66)
        Me.txtCommAudioDesc.TabIndex = 144
        '
        'Label172
        '
        Me.Label172.AutoSize = True
        Me.Label172.BackColor = System.Drawing.Color.Transparent
        Me.Label172.Location = New System.Drawing.Point(392, 29)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(38, 13)
        Me.Label172.TabIndex = 141
        Me.Label172.Text = "Name:"
        '
        'txtCommAudioName
        '
        Me.txtCommAudioName.AcceptsTab = True
        Me.txtCommAudioName.Location = New System.Drawing.Point(463, 24)
        Me.txtCommAudioName.Name = "txtCommAudioName"
        Me.txtCommAudioName.Size = New System.Drawing.Size(179, 20)
        Me.txtCommAudioName.TabIndex = 142
        '
        'btnCommSaveFolder
        '
        Me.btnCommSaveFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCommSaveFolder.BackgroundImage = CType(resources.GetObject("btnCommSaveFolder.BackgroundImage"), System.Drawing.Image)
        Me.btnCommSaveFolder.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnCommSaveFolder.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCommSaveFolder.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCommSaveFolder.Image = CType(WinResourceFile.ss_sub_save_folder, System.Drawing.Image)
        Me.btnCommSaveFolder.Location = New System.Drawing.Point(657, 107)
        Me.btnCommSaveFolder.Name = "btnCommSaveFolder"
        Me.btnCommSaveFolder.Size = New System.Drawing.Size(90, 38)
        Me.btnCommSaveFolder.TabIndex = 140
        Me.btnCommSaveFolder.Text = "Save to folder"
        Me.btnCommSaveFolder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCommSaveFolder.Visible = False
        '
        'btnCommSave
        '
        Me.btnCommSave.BackgroundImage = CType(WinResourceFile.ss_inner_button_active, System.Drawing.Image)
        Me.btnCommSave.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnCommSave.Enabled = False
        Me.btnCommSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCommSave.Image = CType(WinResourceFile.ss_sub_save_add, System.Drawing.Image)
        Me.btnCommSave.Location = New System.Drawing.Point(657, 65)
        Me.btnCommSave.Name = "btnCommSave"
        Me.btnCommSave.Size = New System.Drawing.Size(90, 38)
        Me.btnCommSave.TabIndex = 139
        Me.btnCommSave.Text = "Save / Add"
        Me.btnCommSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCommSave.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.Button1)
        Me.GroupBox5.Controls.Add(Me.Button2)
        Me.GroupBox5.Controls.Add(Me.Button3)
        Me.GroupBox5.Controls.Add(Me.DataGridView1)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 10)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(380, 442)
        Me.GroupBox5.TabIndex = 138
        Me.GroupBox5.TabStop = False
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.Button1.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = CType(WinResourceFile.ss_sub_save_folder, System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(286, 98)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 38)
        Me.Button1.TabIndex = 150
        Me.Button1.Text = "Attached to Sale Order"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.Visible = False
        '
        'Button2
        '
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.Button2.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button2.Image = CType(WinResourceFile.ss_sub_delete, System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(286, 55)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(90, 38)
        Me.Button2.TabIndex = 117
        Me.Button2.Text = "Delete"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackgroundImage = CType(resources.GetObject("Button3.BackgroundImage"), System.Drawing.Image)
        Me.Button3.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.Button3.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button3.Image = CType(WinResourceFile.ss_sub_ok, System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(286, 13)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(90, 38)
        Me.Button3.TabIndex = 69
        Me.Button3.Text = "Select"
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.Location = New System.Drawing.Point(6, 14)
        Me.DataGridView1.Name = "DataGridView1"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.Size = New System.Drawing.Size(275, 422)
        Me.DataGridView1.TabIndex = 68
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 23)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'frmLeads
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(774, 722)
        Me.Controls.Add(Me.btnNavigateNext)
        Me.Controls.Add(Me.btnNavigatePrevious)
        Me.Controls.Add(Me.tcMain)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.lblDeleted)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLeads"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "lead"
        Me.tcMain.ResumeLayout(False)
        Me.tpGeneral.ResumeLayout(False)
        Me.tpGeneral.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.pnlCompany.ResumeLayout(False)
        Me.pnlCompany.PerformLayout()
        Me.pnlPersonal.ResumeLayout(False)
        Me.pnlPersonal.PerformLayout()
        Me.grpCommunication.ResumeLayout(False)
        Me.grpCommunication.PerformLayout()
        Me.pnlCorporate.ResumeLayout(False)
        Me.pnlCorporate.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.gbOpportunity.ResumeLayout(False)
        Me.gbOpportunity.PerformLayout()
        Me.PnlOpp1.ResumeLayout(False)
        Me.PnlOpp1.PerformLayout()
        Me.grpAddress.ResumeLayout(False)
        Me.grpAddress.PerformLayout()
        Me.gbMarketingOptions.ResumeLayout(False)
        Me.PnlForwardto3rdParties.ResumeLayout(False)
        Me.PnlMarketingAllowed.ResumeLayout(False)
        Me.pnlVerifiedCorp.ResumeLayout(False)
        Me.pnlVerifiedCorp.PerformLayout()
        Me.pnlVerified.ResumeLayout(False)
        Me.pnlVerified.PerformLayout()
        Me.tpContactAndCommunication.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.dgvContactCommunication, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbAdvanced.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.pnlJobComp.ResumeLayout(False)
        Me.pnlJobComp.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlWebContract.ResumeLayout(False)
        Me.pnlWebContract.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.tpNotes.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.dgvOpportunities, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpComHis.ResumeLayout(False)
        Me.tpComHis.PerformLayout()
        CType(Me.wmComPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPreview.ResumeLayout(False)
        CType(Me.picImagePreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox15.ResumeLayout(False)
        CType(Me.dgvCommHis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCommuniHistory.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        CType(Me.dgvComHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel18.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.tpCommunicationList.ResumeLayout(False)
        CType(Me.dgvCommunicationList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.tsSales.ResumeLayout(False)
        Me.tsSales.PerformLayout()
        Me.tsCall.ResumeLayout(False)
        Me.tsCall.PerformLayout()
        Me.pnlCommViewImg.ResumeLayout(False)
        Me.pnlCommViewWeb.ResumeLayout(False)
        Me.pnlConnViewText.ResumeLayout(False)
        Me.pnlConnViewText.PerformLayout()
        CType(Me.picCommView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wmPlayer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
