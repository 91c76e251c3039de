Partial Class frmPriceBookSetUp
    Inherits Calritro.View.Common.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPriceBookSetUp))
        Dim ToolStrip2 As System.Windows.Forms.ToolStrip
        Me.tsNew = New System.Windows.Forms.ToolStripSplitButton
        Me.tsNewBlank = New System.Windows.Forms.ToolStripMenuItem
        Me.tsNewCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.btnNavigatePrevious = New System.Windows.Forms.Button
        Me.btnNavigateNext = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.pnlTopSeperator = New System.Windows.Forms.Panel
        Me.lblSeperator = New System.Windows.Forms.Label
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.btnRecalCommValues = New System.Windows.Forms.Button
        Me.btnAddRemoveProducts = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCommissionMatrix = New System.Windows.Forms.Button
        Me.btnProductCommission = New System.Windows.Forms.Button
        Me.btnPublish = New System.Windows.Forms.Button
        Me.btnHistory = New System.Windows.Forms.Button
        Me.pnlBottomSeperator = New System.Windows.Forms.Panel
        Me.lblBottomSeperator = New System.Windows.Forms.Label
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.llAdvance = New System.Windows.Forms.LinkLabel
        Me.btnSearch = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkPrepay = New System.Windows.Forms.CheckBox
        Me.chkMigrate = New System.Windows.Forms.CheckBox
        Me.chkUpgrade = New System.Windows.Forms.CheckBox
        Me.chkNew = New System.Windows.Forms.CheckBox
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.lblOnlyActive = New System.Windows.Forms.Label
        Me.dtpEffectiveDate = New System.Windows.Forms.DateTimePicker
        Me.txtPriceBookName = New System.Windows.Forms.TextBox
        Me.cboNetwork = New System.Windows.Forms.ComboBox
        Me.cboPriceBookCategory = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlFilter = New System.Windows.Forms.Panel
        Me.grpSetValues = New System.Windows.Forms.GroupBox
        Me.txtCommMarginApply = New System.Windows.Forms.TextBox
        Me.btnApply = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.cboCommRetentionRuleApply = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.grpWithinResults = New System.Windows.Forms.GroupBox
        Me.cboProductCategory = New System.Windows.Forms.ComboBox
        Me.lblProductCategory = New System.Windows.Forms.Label
        Me.btnWithinResult = New System.Windows.Forms.Button
        Me.cboConnectionType = New System.Windows.Forms.ComboBox
        Me.lblConnectionType = New System.Windows.Forms.Label
        Me.cboProductDepartment = New System.Windows.Forms.ComboBox
        Me.lblProductDepartment = New System.Windows.Forms.Label
        Me.pnlCenter = New System.Windows.Forms.Panel
        Me.llCollapseAll = New System.Windows.Forms.LinkLabel
        Me.llExpandAll = New System.Windows.Forms.LinkLabel
        Me.lblSavePublishConfirmation = New System.Windows.Forms.Label
        Me.dgvDetails = New System.Windows.Forms.DataGridView
        ToolStrip2 = New System.Windows.Forms.ToolStrip
        ToolStrip2.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlTopSeperator.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlBottomSeperator.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.pnlFilter.SuspendLayout()
        Me.grpSetValues.SuspendLayout()
        Me.grpWithinResults.SuspendLayout()
        Me.pnlCenter.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip2
        '
        ToolStrip2.AutoSize = False
        ToolStrip2.BackColor = System.Drawing.Color.Transparent
        ToolStrip2.BackgroundImage = My.Resources.Resources.ss_inner_button_active
        ToolStrip2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ToolStrip2.CanOverflow = False
        ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        ToolStrip2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsNew})
        ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        ToolStrip2.Location = New System.Drawing.Point(9, 7)
        ToolStrip2.Name = "ToolStrip2"
        ToolStrip2.Padding = New System.Windows.Forms.Padding(0)
        ToolStrip2.Size = New System.Drawing.Size(90, 38)
        ToolStrip2.TabIndex = 0
        '
        'tsNew
        '
        Me.tsNew.AutoSize = False
        Me.tsNew.BackgroundImage = My.Resources.Resources.ss_inner_button_active
        Me.tsNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tsNew.DropDownButtonWidth = 10
        Me.tsNew.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsNewBlank, Me.tsNewCopy})
        Me.tsNew.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsNew.Image = My.Resources.Resources.ss_sub_new
        Me.tsNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsNew.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tsNew.Name = "tsNew"
        Me.tsNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tsNew.Size = New System.Drawing.Size(89, 37)
        Me.tsNew.Text = "New"
        '
        'tsNewBlank
        '
        Me.tsNewBlank.BackColor = System.Drawing.Color.Transparent
        Me.tsNewBlank.Name = "tsNewBlank"
        Me.tsNewBlank.Size = New System.Drawing.Size(131, 22)
        Me.tsNewBlank.Text = "New (Blank)"
        Me.tsNewBlank.ToolTipText = "New (Blank)"
        '
        'tsNewCopy
        '
        Me.tsNewCopy.Name = "tsNewCopy"
        Me.tsNewCopy.Size = New System.Drawing.Size(131, 22)
        Me.tsNewCopy.Text = "New (Copy)"
        Me.tsNewCopy.ToolTipText = "New (Copy)"
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(ToolStrip2)
        Me.pnlTop.Controls.Add(Me.btnNavigatePrevious)
        Me.pnlTop.Controls.Add(Me.btnNavigateNext)
        Me.pnlTop.Controls.Add(Me.btnOpen)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(902, 48)
        Me.pnlTop.TabIndex = 0
        '
        'btnNavigatePrevious
        '
        Me.btnNavigatePrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNavigatePrevious.BackgroundImage = CType(resources.GetObject("btnNavigatePrevious.BackgroundImage"), System.Drawing.Image)
        Me.btnNavigatePrevious.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNavigatePrevious.Enabled = False
        Me.btnNavigatePrevious.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNavigatePrevious.Image = My.Resources.Resources.ss_sub_previous
        Me.btnNavigatePrevious.Location = New System.Drawing.Point(800, 12)
        Me.btnNavigatePrevious.Name = "btnNavigatePrevious"
        Me.btnNavigatePrevious.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNavigatePrevious.Size = New System.Drawing.Size(42, 28)
        Me.btnNavigatePrevious.TabIndex = 2
        Me.btnNavigatePrevious.UseVisualStyleBackColor = True
        '
        'btnNavigateNext
        '
        Me.btnNavigateNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNavigateNext.BackgroundImage = CType(resources.GetObject("btnNavigateNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNavigateNext.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNavigateNext.Enabled = False
        Me.btnNavigateNext.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNavigateNext.Image = My.Resources.Resources.ss_sub_next
        Me.btnNavigateNext.Location = New System.Drawing.Point(848, 12)
        Me.btnNavigateNext.Name = "btnNavigateNext"
        Me.btnNavigateNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNavigateNext.Size = New System.Drawing.Size(42, 28)
        Me.btnNavigateNext.TabIndex = 3
        Me.btnNavigateNext.UseVisualStyleBackColor = True
        '
        'btnOpen
        '
        Me.btnOpen.BackgroundImage = CType(resources.GetObject("btnOpen.BackgroundImage"), System.Drawing.Image)
        Me.btnOpen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOpen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOpen.Image = My.Resources.Resources.ss_sub_open
        Me.btnOpen.Location = New System.Drawing.Point(108, 7)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(90, 38)
        Me.btnOpen.TabIndex = 1
        Me.btnOpen.Text = "Open"
        Me.btnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'pnlTopSeperator
        '
        Me.pnlTopSeperator.BackColor = System.Drawing.Color.Transparent
        Me.pnlTopSeperator.Controls.Add(Me.lblSeperator)
        Me.pnlTopSeperator.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTopSeperator.Location = New System.Drawing.Point(0, 48)
        Me.pnlTopSeperator.Name = "pnlTopSeperator"
        Me.pnlTopSeperator.Size = New System.Drawing.Size(902, 10)
        Me.pnlTopSeperator.TabIndex = 3
        '
        'lblSeperator
        '
        Me.lblSeperator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSeperator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeperator.Location = New System.Drawing.Point(7, 4)
        Me.lblSeperator.Name = "lblSeperator"
        Me.lblSeperator.Size = New System.Drawing.Size(890, 2)
        Me.lblSeperator.TabIndex = 23
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.Controls.Add(Me.btnRecalCommValues)
        Me.pnlBottom.Controls.Add(Me.btnAddRemoveProducts)
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlBottom.Controls.Add(Me.btnSave)
        Me.pnlBottom.Controls.Add(Me.btnCommissionMatrix)
        Me.pnlBottom.Controls.Add(Me.btnProductCommission)
        Me.pnlBottom.Controls.Add(Me.btnPublish)
        Me.pnlBottom.Controls.Add(Me.btnHistory)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 586)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(902, 53)
        Me.pnlBottom.TabIndex = 4
        '
        'btnRecalCommValues
        '
        Me.btnRecalCommValues.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRecalCommValues.BackgroundImage = CType(resources.GetObject("btnRecalCommValues.BackgroundImage"), System.Drawing.Image)
        Me.btnRecalCommValues.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRecalCommValues.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRecalCommValues.Image = My.Resources.Resources.Generate_and_run_now
        Me.btnRecalCommValues.Location = New System.Drawing.Point(204, 6)
        Me.btnRecalCommValues.Name = "btnRecalCommValues"
        Me.btnRecalCommValues.Size = New System.Drawing.Size(115, 38)
        Me.btnRecalCommValues.TabIndex = 7
        Me.btnRecalCommValues.Text = "Reset to Default Values"
        Me.btnRecalCommValues.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnRecalCommValues.UseVisualStyleBackColor = True
        '
        'btnAddRemoveProducts
        '
        Me.btnAddRemoveProducts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddRemoveProducts.BackgroundImage = CType(resources.GetObject("btnAddRemoveProducts.BackgroundImage"), System.Drawing.Image)
        Me.btnAddRemoveProducts.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAddRemoveProducts.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddRemoveProducts.Image = My.Resources.Resources.btn_product
        Me.btnAddRemoveProducts.Location = New System.Drawing.Point(105, 6)
        Me.btnAddRemoveProducts.Name = "btnAddRemoveProducts"
        Me.btnAddRemoveProducts.Size = New System.Drawing.Size(93, 38)
        Me.btnAddRemoveProducts.TabIndex = 6
        Me.btnAddRemoveProducts.Text = "Add / Rem. Products"
        Me.btnAddRemoveProducts.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAddRemoveProducts.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Image = My.Resources.Resources.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(805, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Image = My.Resources.Resources.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(709, 6)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCommissionMatrix
        '
        Me.btnCommissionMatrix.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCommissionMatrix.BackgroundImage = CType(resources.GetObject("btnCommissionMatrix.BackgroundImage"), System.Drawing.Image)
        Me.btnCommissionMatrix.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCommissionMatrix.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCommissionMatrix.Image = My.Resources.Resources.ss_sub_handset_matrix
        Me.btnCommissionMatrix.Location = New System.Drawing.Point(608, 6)
        Me.btnCommissionMatrix.Name = "btnCommissionMatrix"
        Me.btnCommissionMatrix.Size = New System.Drawing.Size(95, 38)
        Me.btnCommissionMatrix.TabIndex = 3
        Me.btnCommissionMatrix.Text = "Commission Matrix"
        Me.btnCommissionMatrix.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCommissionMatrix.UseVisualStyleBackColor = True
        '
        'btnProductCommission
        '
        Me.btnProductCommission.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProductCommission.BackgroundImage = CType(resources.GetObject("btnProductCommission.BackgroundImage"), System.Drawing.Image)
        Me.btnProductCommission.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProductCommission.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnProductCommission.Image = My.Resources.Resources.ss_m_icon_Comi_statment
        Me.btnProductCommission.Location = New System.Drawing.Point(507, 6)
        Me.btnProductCommission.Name = "btnProductCommission"
        Me.btnProductCommission.Size = New System.Drawing.Size(95, 38)
        Me.btnProductCommission.TabIndex = 2
        Me.btnProductCommission.Text = "Product Commission"
        Me.btnProductCommission.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProductCommission.UseVisualStyleBackColor = True
        '
        'btnPublish
        '
        Me.btnPublish.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPublish.BackgroundImage = CType(resources.GetObject("btnPublish.BackgroundImage"), System.Drawing.Image)
        Me.btnPublish.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPublish.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPublish.Image = My.Resources.Resources.export_data
        Me.btnPublish.Location = New System.Drawing.Point(325, 6)
        Me.btnPublish.Name = "btnPublish"
        Me.btnPublish.Size = New System.Drawing.Size(90, 38)
        Me.btnPublish.TabIndex = 1
        Me.btnPublish.Text = "Publish"
        Me.btnPublish.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPublish.UseVisualStyleBackColor = True
        '
        'btnHistory
        '
        Me.btnHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHistory.BackgroundImage = CType(resources.GetObject("btnHistory.BackgroundImage"), System.Drawing.Image)
        Me.btnHistory.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHistory.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHistory.Image = My.Resources.Resources.ss_sub_history
        Me.btnHistory.Location = New System.Drawing.Point(9, 6)
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Size = New System.Drawing.Size(90, 38)
        Me.btnHistory.TabIndex = 0
        Me.btnHistory.Text = "History"
        Me.btnHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnHistory.UseVisualStyleBackColor = True
        '
        'pnlBottomSeperator
        '
        Me.pnlBottomSeperator.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottomSeperator.Controls.Add(Me.lblBottomSeperator)
        Me.pnlBottomSeperator.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottomSeperator.Location = New System.Drawing.Point(0, 576)
        Me.pnlBottomSeperator.Name = "pnlBottomSeperator"
        Me.pnlBottomSeperator.Size = New System.Drawing.Size(902, 10)
        Me.pnlBottomSeperator.TabIndex = 5
        '
        'lblBottomSeperator
        '
        Me.lblBottomSeperator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBottomSeperator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBottomSeperator.Location = New System.Drawing.Point(7, 4)
        Me.lblBottomSeperator.Name = "lblBottomSeperator"
        Me.lblBottomSeperator.Size = New System.Drawing.Size(890, 2)
        Me.lblBottomSeperator.TabIndex = 23
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.Transparent
        Me.pnlHeader.Controls.Add(Me.llAdvance)
        Me.pnlHeader.Controls.Add(Me.btnSearch)
        Me.pnlHeader.Controls.Add(Me.Label8)
        Me.pnlHeader.Controls.Add(Me.Label7)
        Me.pnlHeader.Controls.Add(Me.Label6)
        Me.pnlHeader.Controls.Add(Me.lblStatus)
        Me.pnlHeader.Controls.Add(Me.Label5)
        Me.pnlHeader.Controls.Add(Me.chkPrepay)
        Me.pnlHeader.Controls.Add(Me.chkMigrate)
        Me.pnlHeader.Controls.Add(Me.chkUpgrade)
        Me.pnlHeader.Controls.Add(Me.chkNew)
        Me.pnlHeader.Controls.Add(Me.chkActive)
        Me.pnlHeader.Controls.Add(Me.lblOnlyActive)
        Me.pnlHeader.Controls.Add(Me.dtpEffectiveDate)
        Me.pnlHeader.Controls.Add(Me.txtPriceBookName)
        Me.pnlHeader.Controls.Add(Me.cboNetwork)
        Me.pnlHeader.Controls.Add(Me.cboPriceBookCategory)
        Me.pnlHeader.Controls.Add(Me.Label4)
        Me.pnlHeader.Controls.Add(Me.Label3)
        Me.pnlHeader.Controls.Add(Me.Label2)
        Me.pnlHeader.Controls.Add(Me.Label1)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 58)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(902, 106)
        Me.pnlHeader.TabIndex = 1
        '
        'llAdvance
        '
        Me.llAdvance.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.llAdvance.Location = New System.Drawing.Point(13, 86)
        Me.llAdvance.Name = "llAdvance"
        Me.llAdvance.Size = New System.Drawing.Size(137, 18)
        Me.llAdvance.TabIndex = 1008
        Me.llAdvance.TabStop = True
        Me.llAdvance.Text = "More >>"
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Image = My.Resources.Resources.ss_sub_preview
        Me.btnSearch.Location = New System.Drawing.Point(800, 6)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 9
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(680, 62)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 14)
        Me.Label8.TabIndex = 1006
        Me.Label8.Text = "Prepay"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(598, 62)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 14)
        Me.Label7.TabIndex = 1005
        Me.Label7.Text = "Migration"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(523, 62)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 14)
        Me.Label6.TabIndex = 1004
        Me.Label6.Text = "Upgrade"
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(757, 55)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(133, 21)
        Me.lblStatus.TabIndex = 1001
        Me.lblStatus.Text = "Published"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(445, 63)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 14)
        Me.Label5.TabIndex = 1003
        Me.Label5.Text = "Standard"
        '
        'chkPrepay
        '
        Me.chkPrepay.AutoSize = True
        Me.chkPrepay.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPrepay.Location = New System.Drawing.Point(664, 63)
        Me.chkPrepay.Name = "chkPrepay"
        Me.chkPrepay.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkPrepay.Size = New System.Drawing.Size(15, 14)
        Me.chkPrepay.TabIndex = 8
        Me.chkPrepay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPrepay.UseVisualStyleBackColor = False
        '
        'chkMigrate
        '
        Me.chkMigrate.AutoSize = True
        Me.chkMigrate.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMigrate.Location = New System.Drawing.Point(582, 62)
        Me.chkMigrate.Name = "chkMigrate"
        Me.chkMigrate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkMigrate.Size = New System.Drawing.Size(15, 14)
        Me.chkMigrate.TabIndex = 7
        Me.chkMigrate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMigrate.UseVisualStyleBackColor = False
        '
        'chkUpgrade
        '
        Me.chkUpgrade.AutoSize = True
        Me.chkUpgrade.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUpgrade.Location = New System.Drawing.Point(507, 63)
        Me.chkUpgrade.Name = "chkUpgrade"
        Me.chkUpgrade.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkUpgrade.Size = New System.Drawing.Size(15, 14)
        Me.chkUpgrade.TabIndex = 6
        Me.chkUpgrade.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUpgrade.UseVisualStyleBackColor = False
        '
        'chkNew
        '
        Me.chkNew.AutoSize = True
        Me.chkNew.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNew.Location = New System.Drawing.Point(429, 63)
        Me.chkNew.Name = "chkNew"
        Me.chkNew.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkNew.Size = New System.Drawing.Size(15, 14)
        Me.chkNew.TabIndex = 5
        Me.chkNew.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNew.UseVisualStyleBackColor = False
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkActive.Checked = True
        Me.chkActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActive.Location = New System.Drawing.Point(582, 36)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(15, 14)
        Me.chkActive.TabIndex = 4
        Me.chkActive.UseVisualStyleBackColor = False
        '
        'lblOnlyActive
        '
        Me.lblOnlyActive.Location = New System.Drawing.Point(426, 36)
        Me.lblOnlyActive.Name = "lblOnlyActive"
        Me.lblOnlyActive.Size = New System.Drawing.Size(131, 14)
        Me.lblOnlyActive.TabIndex = 1002
        Me.lblOnlyActive.Text = "Active:"
        '
        'dtpEffectiveDate
        '
        Me.dtpEffectiveDate.Checked = False
        Me.dtpEffectiveDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpEffectiveDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEffectiveDate.Location = New System.Drawing.Point(582, 6)
        Me.dtpEffectiveDate.Name = "dtpEffectiveDate"
        Me.dtpEffectiveDate.Size = New System.Drawing.Size(200, 21)
        Me.dtpEffectiveDate.TabIndex = 3
        '
        'txtPriceBookName
        '
        Me.txtPriceBookName.Location = New System.Drawing.Point(189, 6)
        Me.txtPriceBookName.Name = "txtPriceBookName"
        Me.txtPriceBookName.Size = New System.Drawing.Size(200, 21)
        Me.txtPriceBookName.TabIndex = 0
        '
        'cboNetwork
        '
        Me.cboNetwork.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNetwork.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboNetwork.Location = New System.Drawing.Point(189, 60)
        Me.cboNetwork.MaxDropDownItems = 25
        Me.cboNetwork.Name = "cboNetwork"
        Me.cboNetwork.Size = New System.Drawing.Size(200, 21)
        Me.cboNetwork.TabIndex = 2
        '
        'cboPriceBookCategory
        '
        Me.cboPriceBookCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceBookCategory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboPriceBookCategory.Location = New System.Drawing.Point(189, 33)
        Me.cboPriceBookCategory.MaxDropDownItems = 25
        Me.cboPriceBookCategory.Name = "cboPriceBookCategory"
        Me.cboPriceBookCategory.Size = New System.Drawing.Size(200, 21)
        Me.cboPriceBookCategory.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(426, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(131, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Effective From:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(13, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(131, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Network:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(13, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Price Book Category:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(13, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Price Book Name:"
        '
        'pnlFilter
        '
        Me.pnlFilter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFilter.Controls.Add(Me.grpSetValues)
        Me.pnlFilter.Controls.Add(Me.grpWithinResults)
        Me.pnlFilter.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFilter.Location = New System.Drawing.Point(0, 164)
        Me.pnlFilter.Name = "pnlFilter"
        Me.pnlFilter.Size = New System.Drawing.Size(902, 124)
        Me.pnlFilter.TabIndex = 2
        '
        'grpSetValues
        '
        Me.grpSetValues.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSetValues.Controls.Add(Me.txtCommMarginApply)
        Me.grpSetValues.Controls.Add(Me.btnApply)
        Me.grpSetValues.Controls.Add(Me.Label9)
        Me.grpSetValues.Controls.Add(Me.cboCommRetentionRuleApply)
        Me.grpSetValues.Controls.Add(Me.Label10)
        Me.grpSetValues.Location = New System.Drawing.Point(14, 74)
        Me.grpSetValues.Name = "grpSetValues"
        Me.grpSetValues.Size = New System.Drawing.Size(877, 42)
        Me.grpSetValues.TabIndex = 1
        Me.grpSetValues.TabStop = False
        Me.grpSetValues.Text = "Set Values"
        '
        'txtCommMarginApply
        '
        Me.txtCommMarginApply.Location = New System.Drawing.Point(572, 15)
        Me.txtCommMarginApply.Name = "txtCommMarginApply"
        Me.txtCommMarginApply.Size = New System.Drawing.Size(200, 21)
        Me.txtCommMarginApply.TabIndex = 1
        '
        'btnApply
        '
        Me.btnApply.BackgroundImage = CType(resources.GetObject("btnApply.BackgroundImage"), System.Drawing.Image)
        Me.btnApply.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApply.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnApply.Image = My.Resources.Resources.ss_sub_apply_16
        Me.btnApply.Location = New System.Drawing.Point(788, 14)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(25, 22)
        Me.btnApply.TabIndex = 2
        Me.btnApply.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(415, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(126, 13)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Comm. Margin:"
        '
        'cboCommRetentionRuleApply
        '
        Me.cboCommRetentionRuleApply.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCommRetentionRuleApply.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboCommRetentionRuleApply.Location = New System.Drawing.Point(177, 16)
        Me.cboCommRetentionRuleApply.MaxDropDownItems = 25
        Me.cboCommRetentionRuleApply.Name = "cboCommRetentionRuleApply"
        Me.cboCommRetentionRuleApply.Size = New System.Drawing.Size(200, 21)
        Me.cboCommRetentionRuleApply.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(126, 13)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Comm. Retention Rule:"
        '
        'grpWithinResults
        '
        Me.grpWithinResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpWithinResults.Controls.Add(Me.cboProductCategory)
        Me.grpWithinResults.Controls.Add(Me.lblProductCategory)
        Me.grpWithinResults.Controls.Add(Me.btnWithinResult)
        Me.grpWithinResults.Controls.Add(Me.cboConnectionType)
        Me.grpWithinResults.Controls.Add(Me.lblConnectionType)
        Me.grpWithinResults.Controls.Add(Me.cboProductDepartment)
        Me.grpWithinResults.Controls.Add(Me.lblProductDepartment)
        Me.grpWithinResults.Location = New System.Drawing.Point(13, 0)
        Me.grpWithinResults.Name = "grpWithinResults"
        Me.grpWithinResults.Size = New System.Drawing.Size(877, 73)
        Me.grpWithinResults.TabIndex = 0
        Me.grpWithinResults.TabStop = False
        Me.grpWithinResults.Text = "Filter Options"
        '
        'cboProductCategory
        '
        Me.cboProductCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductCategory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboProductCategory.FormattingEnabled = True
        Me.cboProductCategory.Location = New System.Drawing.Point(184, 44)
        Me.cboProductCategory.MaxDropDownItems = 25
        Me.cboProductCategory.Name = "cboProductCategory"
        Me.cboProductCategory.Size = New System.Drawing.Size(200, 21)
        Me.cboProductCategory.TabIndex = 8
        '
        'lblProductCategory
        '
        Me.lblProductCategory.AutoSize = True
        Me.lblProductCategory.Location = New System.Drawing.Point(8, 42)
        Me.lblProductCategory.Name = "lblProductCategory"
        Me.lblProductCategory.Size = New System.Drawing.Size(92, 13)
        Me.lblProductCategory.TabIndex = 7
        Me.lblProductCategory.Text = "Product Category"
        '
        'btnWithinResult
        '
        Me.btnWithinResult.BackgroundImage = CType(resources.GetObject("btnWithinResult.BackgroundImage"), System.Drawing.Image)
        Me.btnWithinResult.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnWithinResult.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnWithinResult.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnWithinResult.Image = My.Resources.Resources.ss_sub_browse_16
        Me.btnWithinResult.Location = New System.Drawing.Point(788, 14)
        Me.btnWithinResult.Name = "btnWithinResult"
        Me.btnWithinResult.Size = New System.Drawing.Size(25, 22)
        Me.btnWithinResult.TabIndex = 2
        Me.btnWithinResult.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'cboConnectionType
        '
        Me.cboConnectionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConnectionType.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboConnectionType.Location = New System.Drawing.Point(571, 16)
        Me.cboConnectionType.MaxDropDownItems = 25
        Me.cboConnectionType.Name = "cboConnectionType"
        Me.cboConnectionType.Size = New System.Drawing.Size(200, 21)
        Me.cboConnectionType.TabIndex = 1
        '
        'lblConnectionType
        '
        Me.lblConnectionType.Location = New System.Drawing.Point(414, 19)
        Me.lblConnectionType.Name = "lblConnectionType"
        Me.lblConnectionType.Size = New System.Drawing.Size(126, 13)
        Me.lblConnectionType.TabIndex = 6
        Me.lblConnectionType.Text = "Connection Type:"
        '
        'cboProductDepartment
        '
        Me.cboProductDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductDepartment.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboProductDepartment.Location = New System.Drawing.Point(184, 16)
        Me.cboProductDepartment.MaxDropDownItems = 25
        Me.cboProductDepartment.Name = "cboProductDepartment"
        Me.cboProductDepartment.Size = New System.Drawing.Size(200, 21)
        Me.cboProductDepartment.TabIndex = 0
        '
        'lblProductDepartment
        '
        Me.lblProductDepartment.Location = New System.Drawing.Point(6, 19)
        Me.lblProductDepartment.Name = "lblProductDepartment"
        Me.lblProductDepartment.Size = New System.Drawing.Size(126, 13)
        Me.lblProductDepartment.TabIndex = 3
        Me.lblProductDepartment.Text = "Product Department:"
        '
        'pnlCenter
        '
        Me.pnlCenter.BackColor = System.Drawing.Color.Transparent
        Me.pnlCenter.Controls.Add(Me.llCollapseAll)
        Me.pnlCenter.Controls.Add(Me.llExpandAll)
        Me.pnlCenter.Controls.Add(Me.lblSavePublishConfirmation)
        Me.pnlCenter.Controls.Add(Me.dgvDetails)
        Me.pnlCenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCenter.Location = New System.Drawing.Point(0, 288)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.Size = New System.Drawing.Size(902, 288)
        Me.pnlCenter.TabIndex = 3
        '
        'llCollapseAll
        '
        Me.llCollapseAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llCollapseAll.AutoSize = True
        Me.llCollapseAll.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.llCollapseAll.Location = New System.Drawing.Point(829, 275)
        Me.llCollapseAll.Name = "llCollapseAll"
        Me.llCollapseAll.Size = New System.Drawing.Size(61, 13)
        Me.llCollapseAll.TabIndex = 1010
        Me.llCollapseAll.TabStop = True
        Me.llCollapseAll.Text = "Collapse All"
        Me.llCollapseAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'llExpandAll
        '
        Me.llExpandAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llExpandAll.AutoSize = True
        Me.llExpandAll.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.llExpandAll.Location = New System.Drawing.Point(773, 275)
        Me.llExpandAll.Name = "llExpandAll"
        Me.llExpandAll.Size = New System.Drawing.Size(57, 13)
        Me.llExpandAll.TabIndex = 1009
        Me.llExpandAll.TabStop = True
        Me.llExpandAll.Text = "Expand All"
        Me.llExpandAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSavePublishConfirmation
        '
        Me.lblSavePublishConfirmation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSavePublishConfirmation.ForeColor = System.Drawing.Color.DarkRed
        Me.lblSavePublishConfirmation.Location = New System.Drawing.Point(9, 275)
        Me.lblSavePublishConfirmation.Name = "lblSavePublishConfirmation"
        Me.lblSavePublishConfirmation.Size = New System.Drawing.Size(754, 13)
        Me.lblSavePublishConfirmation.TabIndex = 10
        Me.lblSavePublishConfirmation.Text = "* Draft version will be saved when save action is performed. Price book will only" & _
            " become effective after publish."
        '
        'dgvDetails
        '
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Location = New System.Drawing.Point(12, 6)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.Size = New System.Drawing.Size(878, 266)
        Me.dgvDetails.TabIndex = 0
        '
        'frmPriceBookSetUp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(902, 639)
        Me.Controls.Add(Me.pnlCenter)
        Me.Controls.Add(Me.pnlFilter)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlBottomSeperator)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTopSeperator)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "frmPriceBookSetUp"
        Me.Text = "price book"
        ToolStrip2.ResumeLayout(False)
        ToolStrip2.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTopSeperator.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottomSeperator.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlFilter.ResumeLayout(False)
        Me.grpSetValues.ResumeLayout(False)
        Me.grpSetValues.PerformLayout()
        Me.grpWithinResults.ResumeLayout(False)
        Me.grpWithinResults.PerformLayout()
        Me.pnlCenter.ResumeLayout(False)
        Me.pnlCenter.PerformLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
