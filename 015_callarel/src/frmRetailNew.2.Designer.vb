Partial Public Class frmRetailNew
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRetailNew))
        Me.pnlPriceFotter.Controls.Add(Me.btnApplyPrice)
        Me.pnlPriceFotter.Controls.Add(Me.btnAllowEditCost)
        Me.pnlPriceFotter.Location = New System.Drawing.Point(4, 209)
        Me.pnlPriceFotter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlPriceFotter.Name = "pnlPriceFotter"
        Me.pnlPriceFotter.Size = New System.Drawing.Size(295, 72)
        Me.pnlPriceFotter.TabIndex = 4
        '
        'btnApplyPrice
        '
        Me.btnApplyPrice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnApplyPrice.BackgroundImage = CType(WinResourceFile.ss_inner_bg, System.Drawing.Image)
        Me.btnApplyPrice.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnApplyPrice.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyPrice.Image = CType(WinResourceFile.check24x24, System.Drawing.Image)
        Me.btnApplyPrice.Location = New System.Drawing.Point(164, 8)
        Me.btnApplyPrice.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnApplyPrice.Name = "btnApplyPrice"
        Me.btnApplyPrice.Size = New System.Drawing.Size(120, 56)
        Me.btnApplyPrice.TabIndex = 1
        Me.btnApplyPrice.Text = "Apply"
        Me.btnApplyPrice.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnAllowEditCost
        '
        Me.btnAllowEditCost.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAllowEditCost.BackgroundImage = CType(resources.GetObject("btnAllowEditCost.BackgroundImage"), System.Drawing.Image)
        Me.btnAllowEditCost.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAllowEditCost.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAllowEditCost.Image = CType(WinResourceFile.btn_price_edit, System.Drawing.Image)
        Me.btnAllowEditCost.Location = New System.Drawing.Point(32, 8)
        Me.btnAllowEditCost.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnAllowEditCost.Name = "btnAllowEditCost"
        Me.btnAllowEditCost.Size = New System.Drawing.Size(120, 56)
        Me.btnAllowEditCost.TabIndex = 0
        Me.btnAllowEditCost.Text = "Edit"
        Me.btnAllowEditCost.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAllowEditCost.Visible = False
        '
        'ngrCashBack
        '
        Me.ngrCashBack.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ngrCashBack.Caption = "Cash Back"
        Me.ngrCashBack.Controls.Add(Me.flpCashBack)
        Me.ngrCashBack.Expanded = False
        Me.ngrCashBack.ExpandedHeight = 296
        Me.ngrCashBack.HeaderContextMenuStrip = Nothing
        Me.ngrCashBack.Location = New System.Drawing.Point(4, 429)
        Me.ngrCashBack.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ngrCashBack.Name = "ngrCashBack"
        Me.ngrCashBack.Padding = New System.Windows.Forms.Padding(1, 22, 1, 1)
        Me.ngrCashBack.Size = New System.Drawing.Size(309, 26)
        Me.ngrCashBack.TabIndex = 0
        Me.ngrCashBack.Text = "NaviGroup1"
        '
        'flpCashBack
        '
        Me.flpCashBack.BackColor = System.Drawing.Color.Transparent
        Me.flpCashBack.BackgroundImage = CType(WinResourceFile.ss_inner_bg, System.Drawing.Image)
        Me.flpCashBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.flpCashBack.Controls.Add(Me.pnlCashBack)
        Me.flpCashBack.Controls.Add(Me.pnlPaymentTerms)
        Me.flpCashBack.Controls.Add(Me.pnlCBFotter)
        Me.flpCashBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpCashBack.Location = New System.Drawing.Point(1, 22)
        Me.flpCashBack.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.flpCashBack.Name = "flpCashBack"
        Me.flpCashBack.Size = New System.Drawing.Size(307, 3)
        Me.flpCashBack.TabIndex = 0
        '
        'pnlCashBack
        '
        Me.pnlCashBack.Controls.Add(Me.Label15)
        Me.pnlCashBack.Controls.Add(Me.txtEditCashBack)
        Me.pnlCashBack.Location = New System.Drawing.Point(4, 4)
        Me.pnlCashBack.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlCashBack.Name = "pnlCashBack"
        Me.pnlCashBack.Size = New System.Drawing.Size(299, 42)
        Me.pnlCashBack.TabIndex = 0
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(27, 16)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, 17)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Cash Back:"
        '
        'txtEditCashBack
        '
        Me.txtEditCashBack.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtEditCashBack.Location = New System.Drawing.Point(120, 9)
        Me.txtEditCashBack.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtEditCashBack.MaxLength = 10
        Me.txtEditCashBack.Name = "txtEditCashBack"
        Me.txtEditCashBack.Size = New System.Drawing.Size(159, 24)
        Me.txtEditCashBack.TabIndex = 0
        Me.txtEditCashBack.Text = "0.0"
        Me.txtEditCashBack.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlPaymentTerms
        '
        Me.pnlPaymentTerms.Controls.Add(Me.dgvCBPaymentTerm)
        Me.pnlPaymentTerms.Location = New System.Drawing.Point(4, 54)
        Me.pnlPaymentTerms.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlPaymentTerms.Name = "pnlPaymentTerms"
        Me.pnlPaymentTerms.Size = New System.Drawing.Size(292, 208)
        Me.pnlPaymentTerms.TabIndex = 1
        '
        'dgvCBPaymentTerm
        '
        Me.dgvCBPaymentTerm.AllowUserToAddRows = False
        Me.dgvCBPaymentTerm.AllowUserToDeleteRows = False
        Me.dgvCBPaymentTerm.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvCBPaymentTerm.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCBPaymentTerm.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colProductCategory, Me.colPaymentTerm})
        Me.dgvCBPaymentTerm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCBPaymentTerm.Location = New System.Drawing.Point(0, 0)
        Me.dgvCBPaymentTerm.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgvCBPaymentTerm.Name = "dgvCBPaymentTerm"
        Me.dgvCBPaymentTerm.RowHeadersVisible = False
        Me.dgvCBPaymentTerm.Size = New System.Drawing.Size(292, 208)
        Me.dgvCBPaymentTerm.TabIndex = 0
        '
        'colProductCategory
        '
        Me.colProductCategory.HeaderText = "Product Category"
        Me.colProductCategory.Name = "colProductCategory"
        Me.colProductCategory.ReadOnly = True
        '
        'colPaymentTerm
        '
        Me.colPaymentTerm.HeaderText = "Payment Term"
        Me.colPaymentTerm.Name = "colPaymentTerm"
        '
        'pnlCBFotter
        '
        Me.pnlCBFotter.Controls.Add(Me.btnApplyCB)
        Me.pnlCBFotter.Controls.Add(Me.btnAllowEditCashBack)
        Me.pnlCBFotter.Location = New System.Drawing.Point(4, 270)
        Me.pnlCBFotter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlCBFotter.Name = "pnlCBFotter"
        Me.pnlCBFotter.Size = New System.Drawing.Size(300, 81)
        Me.pnlCBFotter.TabIndex = 2
        '
        'btnApplyCB
        '
        Me.btnApplyCB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnApplyCB.BackgroundImage = CType(resources.GetObject("btnApplyCB.BackgroundImage"), System.Drawing.Image)
        Me.btnApplyCB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnApplyCB.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyCB.Image = CType(WinResourceFile.check24x24, System.Drawing.Image)
        Me.btnApplyCB.Location = New System.Drawing.Point(164, 9)
        Me.btnApplyCB.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnApplyCB.Name = "btnApplyCB"
        Me.btnApplyCB.Size = New System.Drawing.Size(120, 56)
        Me.btnApplyCB.TabIndex = 1
        Me.btnApplyCB.Text = "Apply"
        Me.btnApplyCB.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnAllowEditCashBack
        '
        Me.btnAllowEditCashBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAllowEditCashBack.BackgroundImage = CType(resources.GetObject("btnAllowEditCashBack.BackgroundImage"), System.Drawing.Image)
        Me.btnAllowEditCashBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAllowEditCashBack.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAllowEditCashBack.Image = CType(WinResourceFile.btn_redeem_voucher, System.Drawing.Image)
        Me.btnAllowEditCashBack.Location = New System.Drawing.Point(32, 9)
        Me.btnAllowEditCashBack.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnAllowEditCashBack.Name = "btnAllowEditCashBack"
        Me.btnAllowEditCashBack.Size = New System.Drawing.Size(120, 56)
        Me.btnAllowEditCashBack.TabIndex = 0
        Me.btnAllowEditCashBack.Text = "Edit"
        Me.btnAllowEditCashBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAllowEditCashBack.Visible = False
        '
        'ngrCost
        '
        Me.ngrCost.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ngrCost.Caption = "Cost"
        Me.ngrCost.Controls.Add(Me.flpCost)
        Me.ngrCost.Expanded = False
        Me.ngrCost.ExpandedHeight = 137
        Me.ngrCost.HeaderContextMenuStrip = Nothing
        Me.ngrCost.Location = New System.Drawing.Point(4, 463)
        Me.ngrCost.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ngrCost.Name = "ngrCost"
        Me.ngrCost.Padding = New System.Windows.Forms.Padding(1, 22, 1, 1)
        Me.ngrCost.Size = New System.Drawing.Size(309, 26)
        Me.ngrCost.TabIndex = 3
        Me.ngrCost.Text = "NaviGroup2"
        '
        'flpCost
        '
        Me.flpCost.BackColor = System.Drawing.Color.Transparent
        Me.flpCost.BackgroundImage = CType(WinResourceFile.ss_inner_bg, System.Drawing.Image)
        Me.flpCost.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.flpCost.Controls.Add(Me.pnlCost)
        Me.flpCost.Controls.Add(Me.Panel6)
        Me.flpCost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpCost.Location = New System.Drawing.Point(1, 22)
        Me.flpCost.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.flpCost.Name = "flpCost"
        Me.flpCost.Size = New System.Drawing.Size(307, 3)
        Me.flpCost.TabIndex = 0
        '
        'pnlCost
        '
        Me.pnlCost.Controls.Add(Me.Label16)
        Me.pnlCost.Controls.Add(Me.txtEditAvgCost)
        Me.pnlCost.Location = New System.Drawing.Point(4, 4)
        Me.pnlCost.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlCost.Name = "pnlCost"
        Me.pnlCost.Size = New System.Drawing.Size(296, 43)
        Me.pnlCost.TabIndex = 0
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(28, 13)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(95, 17)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "Average Cost:"
        '
        'txtEditAvgCost
        '
        Me.txtEditAvgCost.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtEditAvgCost.Location = New System.Drawing.Point(137, 8)
        Me.txtEditAvgCost.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtEditAvgCost.MaxLength = 10
        Me.txtEditAvgCost.Name = "txtEditAvgCost"
        Me.txtEditAvgCost.Size = New System.Drawing.Size(143, 24)
        Me.txtEditAvgCost.TabIndex = 0
        Me.txtEditAvgCost.Text = "0.0"
        Me.txtEditAvgCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.btnAllowEditAvgCost)
        Me.Panel6.Controls.Add(Me.btnApplyAvgCost)
        Me.Panel6.Location = New System.Drawing.Point(4, 55)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(295, 89)
        Me.Panel6.TabIndex = 1
        '
        'btnAllowEditAvgCost
        '
        Me.btnAllowEditAvgCost.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAllowEditAvgCost.BackgroundImage = CType(resources.GetObject("btnAllowEditAvgCost.BackgroundImage"), System.Drawing.Image)
        Me.btnAllowEditAvgCost.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAllowEditAvgCost.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAllowEditAvgCost.Image = CType(WinResourceFile.ss_sub_cost, System.Drawing.Image)
        Me.btnAllowEditAvgCost.Location = New System.Drawing.Point(32, 20)
        Me.btnAllowEditAvgCost.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnAllowEditAvgCost.Name = "btnAllowEditAvgCost"
        Me.btnAllowEditAvgCost.Size = New System.Drawing.Size(120, 56)
        Me.btnAllowEditAvgCost.TabIndex = 0
        Me.btnAllowEditAvgCost.Text = "Edit"
        Me.btnAllowEditAvgCost.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAllowEditAvgCost.Visible = False
        '
        'btnApplyAvgCost
        '
        Me.btnApplyAvgCost.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAvgCost.BackgroundImage = CType(resources.GetObject("btnApplyAvgCost.BackgroundImage"), System.Drawing.Image)
        Me.btnApplyAvgCost.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnApplyAvgCost.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAvgCost.Image = CType(WinResourceFile.ss_sub_ok, System.Drawing.Image)
        Me.btnApplyAvgCost.Location = New System.Drawing.Point(164, 20)
        Me.btnApplyAvgCost.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnApplyAvgCost.Name = "btnApplyAvgCost"
        Me.btnApplyAvgCost.Size = New System.Drawing.Size(120, 56)
        Me.btnApplyAvgCost.TabIndex = 1
        Me.btnApplyAvgCost.Text = "Apply"
        Me.btnApplyAvgCost.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'ngrMRC
        '
        Me.ngrMRC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ngrMRC.Caption = "MRC"
        Me.ngrMRC.Controls.Add(Me.FlowLayoutPanel3)
        Me.ngrMRC.Expanded = False
        Me.ngrMRC.ExpandedHeight = 137
        Me.ngrMRC.HeaderContextMenuStrip = Nothing
        Me.ngrMRC.Location = New System.Drawing.Point(4, 497)
        Me.ngrMRC.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ngrMRC.Name = "ngrMRC"
        Me.ngrMRC.Padding = New System.Windows.Forms.Padding(1, 22, 1, 1)
        Me.ngrMRC.Size = New System.Drawing.Size(309, 26)
        Me.ngrMRC.TabIndex = 4
        Me.ngrMRC.Text = "NaviGroup2"
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel3.BackgroundImage = CType(WinResourceFile.ss_inner_bg, System.Drawing.Image)
        Me.FlowLayoutPanel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.FlowLayoutPanel3.Controls.Add(Me.Panel12)
        Me.FlowLayoutPanel3.Controls.Add(Me.Panel13)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(1, 22)
        Me.FlowLayoutPanel3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(307, 3)
        Me.FlowLayoutPanel3.TabIndex = 0
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.LabelMRC)
        Me.Panel12.Controls.Add(Me.txtMRC)
        Me.Panel12.Location = New System.Drawing.Point(4, 4)
        Me.Panel12.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(296, 43)
        Me.Panel12.TabIndex = 0
        '
        'LabelMRC
        '
        Me.LabelMRC.AutoSize = True
        Me.LabelMRC.BackColor = System.Drawing.Color.Transparent
        Me.LabelMRC.Location = New System.Drawing.Point(28, 13)
        Me.LabelMRC.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelMRC.Name = "LabelMRC"
        Me.LabelMRC.Size = New System.Drawing.Size(41, 17)
        Me.LabelMRC.TabIndex = 6
        Me.LabelMRC.Text = "MRC:"
        '
        'txtMRC
        '
        Me.txtMRC.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtMRC.Location = New System.Drawing.Point(137, 8)
        Me.txtMRC.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtMRC.MaxLength = 10
        Me.txtMRC.Name = "txtMRC"
        Me.txtMRC.Size = New System.Drawing.Size(143, 24)
        Me.txtMRC.TabIndex = 0
        Me.txtMRC.Text = "0.0"
        Me.txtMRC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.ButtonMRC)
        Me.Panel13.Location = New System.Drawing.Point(4, 55)
        Me.Panel13.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(295, 89)
        Me.Panel13.TabIndex = 1
        '
        'ButtonMRC
        '
        Me.ButtonMRC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonMRC.BackgroundImage = CType(resources.GetObject("ButtonMRC.BackgroundImage"), System.Drawing.Image)
        Me.ButtonMRC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonMRC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonMRC.Image = CType(WinResourceFile.ss_sub_ok, System.Drawing.Image)
        Me.ButtonMRC.Location = New System.Drawing.Point(164, 20)
        Me.ButtonMRC.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ButtonMRC.Name = "ButtonMRC"
        Me.ButtonMRC.Size = New System.Drawing.Size(120, 56)
        Me.ButtonMRC.TabIndex = 1
        Me.ButtonMRC.Text = "Apply"
        Me.ButtonMRC.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'nvbndDeals.ClientArea
        '
        Me.nvbndDeals.ClientArea.Controls.Add(Me.pnlDeals)
        Me.nvbndDeals.ClientArea.Location = New System.Drawing.Point(0, 0)
        Me.nvbndDeals.ClientArea.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.nvbndDeals.ClientArea.Name = "ClientArea"
        Me.nvbndDeals.ClientArea.Size = New System.Drawing.Size(341, 691)
        Me.nvbndDeals.ClientArea.TabIndex = 0
        Me.nvbndDeals.LargeImage = CType(WinResourceFile.ss_m_icon_Deal, System.Drawing.Image)
        Me.nvbndDeals.Location = New System.Drawing.Point(1, 27)
        Me.nvbndDeals.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nvbndDeals.Name = "nvbndDeals"
        Me.nvbndDeals.Size = New System.Drawing.Size(341, 691)
        Me.nvbndDeals.SmallImage = CType(WinResourceFile.ss_m_icon_Deal, System.Drawing.Image)
        Me.nvbndDeals.TabIndex = 1
        Me.nvbndDeals.Text = "Deals"
        '
        'pnlDeals
        '
        Me.pnlDeals.Controls.Add(Me.dgvDeals)
        Me.pnlDeals.Controls.Add(Me.pnlMore)
        Me.pnlDeals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDeals.Location = New System.Drawing.Point(0, 0)
        Me.pnlDeals.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlDeals.Name = "pnlDeals"
        Me.pnlDeals.Size = New System.Drawing.Size(341, 691)
        Me.pnlDeals.TabIndex = 0
        '
        'dgvDeals
        '
        Me.dgvDeals.AllowUserToAddRows = False
        Me.dgvDeals.AllowUserToDeleteRows = False
        Me.dgvDeals.AllowUserToResizeColumns = False
        Me.dgvDeals.AllowUserToResizeRows = False
        Me.dgvDeals.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvDeals.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvDeals.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDeals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDeals.Location = New System.Drawing.Point(0, 0)
        Me.dgvDeals.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgvDeals.Name = "dgvDeals"
        Me.dgvDeals.Size = New System.Drawing.Size(341, 664)
        Me.dgvDeals.TabIndex = 0
        '
        'pnlMore
        '
        Me.pnlMore.Controls.Add(Me.lnkMoreDeals)
        Me.pnlMore.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlMore.Location = New System.Drawing.Point(0, 664)
        Me.pnlMore.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlMore.Name = "pnlMore"
        Me.pnlMore.Size = New System.Drawing.Size(341, 27)
        Me.pnlMore.TabIndex = 1
        '
        'lnkMoreDeals
        '
        Me.lnkMoreDeals.AutoSize = True
        Me.lnkMoreDeals.Dock = System.Windows.Forms.DockStyle.Right
        Me.lnkMoreDeals.Location = New System.Drawing.Point(279, 0)
        Me.lnkMoreDeals.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lnkMoreDeals.Name = "lnkMoreDeals"
        Me.lnkMoreDeals.Size = New System.Drawing.Size(62, 17)
        Me.lnkMoreDeals.TabIndex = 0
        Me.lnkMoreDeals.TabStop = True
        Me.lnkMoreDeals.Text = "More >>"
        '
        'nvbndNotes.ClientArea
        '
        Me.nvbndNotes.ClientArea.Controls.Add(Me.flpNotes)
        Me.nvbndNotes.ClientArea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nvbndNotes.ClientArea.Location = New System.Drawing.Point(0, 0)
        Me.nvbndNotes.ClientArea.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.nvbndNotes.ClientArea.Name = "ClientArea"
        Me.nvbndNotes.ClientArea.Size = New System.Drawing.Size(341, 691)
        Me.nvbndNotes.ClientArea.TabIndex = 0
        Me.nvbndNotes.LargeImage = CType(WinResourceFile.ss_sub_notes, System.Drawing.Image)
        Me.nvbndNotes.Location = New System.Drawing.Point(1, 27)
        Me.nvbndNotes.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nvbndNotes.Name = "nvbndNotes"
        Me.nvbndNotes.Size = New System.Drawing.Size(341, 691)
        Me.nvbndNotes.SmallImage = CType(WinResourceFile.ss_sub_notes, System.Drawing.Image)
        Me.nvbndNotes.TabIndex = 5
        Me.nvbndNotes.Text = "Notes"
        Me.ToolTipForControls.SetToolTip(Me.nvbndNotes, "Notes")
        '
        'flpNotes
        '
        Me.flpNotes.AutoScroll = True
        Me.flpNotes.BackColor = System.Drawing.Color.Transparent
        Me.flpNotes.BackgroundImage = CType(WinResourceFile.ss_inner_bg, System.Drawing.Image)
        Me.flpNotes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.flpNotes.Controls.Add(Me.ngrpInvoice)
        Me.flpNotes.Controls.Add(Me.nvgrpInternal)
        Me.flpNotes.Controls.Add(Me.nvgrpShort)
        Me.flpNotes.Controls.Add(Me.nvgrpwarranty)
        Me.flpNotes.Controls.Add(Me.Panel7)
        Me.flpNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpNotes.Location = New System.Drawing.Point(0, 0)
        Me.flpNotes.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.flpNotes.Name = "flpNotes"
        Me.flpNotes.Size = New System.Drawing.Size(341, 691)
        Me.flpNotes.TabIndex = 0
        '
        'ngrpInvoice
        '
        Me.ngrpInvoice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ngrpInvoice.Caption = "Invoice"
        Me.ngrpInvoice.Controls.Add(Me.gbxNote)
        Me.ngrpInvoice.ExpandedHeight = 323
        Me.ngrpInvoice.HeaderContextMenuStrip = Nothing
        Me.ngrpInvoice.Location = New System.Drawing.Point(4, 4)
        Me.ngrpInvoice.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ngrpInvoice.Name = "ngrpInvoice"
        Me.ngrpInvoice.Padding = New System.Windows.Forms.Padding(1, 22, 1, 1)
        Me.ngrpInvoice.Size = New System.Drawing.Size(309, 422)
        Me.ngrpInvoice.TabIndex = 0
        Me.ngrpInvoice.Text = "NaviGroup3"
        '
        'gbxNote
        '
        Me.gbxNote.BackColor = System.Drawing.Color.Transparent
        Me.gbxNote.Controls.Add(Me.txtNote)
        Me.gbxNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxNote.Location = New System.Drawing.Point(1, 22)
        Me.gbxNote.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.gbxNote.Name = "gbxNote"
        Me.gbxNote.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.gbxNote.Size = New System.Drawing.Size(307, 399)
        Me.gbxNote.TabIndex = 0
        Me.gbxNote.TabStop = False
        Me.gbxNote.Text = " Invoice Note (max 500, printed on invoice) "
        '
        'txtNote
        '
        Me.txtNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNote.Location = New System.Drawing.Point(4, 18)
        Me.txtNote.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtNote.MaxLength = 500
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(299, 374)
        Me.txtNote.TabIndex = 0
        '
        'nvgrpInternal
        '
        Me.nvgrpInternal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nvgrpInternal.Caption = "Internal"
        Me.nvgrpInternal.Controls.Add(Me.grBoxInternalNote)
        Me.nvgrpInternal.Expanded = False
        Me.nvgrpInternal.ExpandedHeight = 320
        Me.nvgrpInternal.HeaderContextMenuStrip = Nothing
        Me.nvgrpInternal.Location = New System.Drawing.Point(4, 434)
        Me.nvgrpInternal.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nvgrpInternal.Name = "nvgrpInternal"
        Me.nvgrpInternal.Padding = New System.Windows.Forms.Padding(1, 22, 1, 1)
        Me.nvgrpInternal.Size = New System.Drawing.Size(309, 26)
        Me.nvgrpInternal.TabIndex = 1
        Me.nvgrpInternal.Text = "NaviGroup4"
        '
        'grBoxInternalNote
        '
        Me.grBoxInternalNote.BackColor = System.Drawing.Color.Transparent
        Me.grBoxInternalNote.Controls.Add(Me.txtInternalNote)
        Me.grBoxInternalNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grBoxInternalNote.Location = New System.Drawing.Point(1, 22)
        Me.grBoxInternalNote.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.grBoxInternalNote.Name = "grBoxInternalNote"
        Me.grBoxInternalNote.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.grBoxInternalNote.Size = New System.Drawing.Size(307, 3)
        Me.grBoxInternalNote.TabIndex = 0
        Me.grBoxInternalNote.TabStop = False
        Me.grBoxInternalNote.Text = "Internal Note (max 500, displayed in despatch screen && pick list) "
        '
        'txtInternalNote
        '
        Me.txtInternalNote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInternalNote.Location = New System.Drawing.Point(3, 37)
        Me.txtInternalNote.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtInternalNote.MaxLength = 500
        Me.txtInternalNote.Multiline = True
        Me.txtInternalNote.Name = "txtInternalNote"
        Me.txtInternalNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInternalNote.Size = New System.Drawing.Size(300, 0)
        Me.txtInternalNote.TabIndex = 0
        '
        'nvgrpShort
        '
        Me.nvgrpShort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nvgrpShort.Caption = "Short"
        Me.nvgrpShort.Controls.Add(Me.gbxShortNote)
        Me.nvgrpShort.Expanded = False
        Me.nvgrpShort.ExpandedHeight = 298
        Me.nvgrpShort.HeaderContextMenuStrip = Nothing
        Me.nvgrpShort.Location = New System.Drawing.Point(4, 468)
        Me.nvgrpShort.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nvgrpShort.Name = "nvgrpShort"
        Me.nvgrpShort.Padding = New System.Windows.Forms.Padding(1, 22, 1, 1)
        Me.nvgrpShort.Size = New System.Drawing.Size(309, 26)
        Me.nvgrpShort.TabIndex = 2
        Me.nvgrpShort.Text = "NaviGroup5"
        '
        'gbxShortNote
        '
        Me.gbxShortNote.BackColor = System.Drawing.Color.Transparent
        Me.gbxShortNote.Controls.Add(Me.GroupBox1)
        Me.gbxShortNote.Controls.Add(Me.txtShortNote)
        Me.gbxShortNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxShortNote.Location = New System.Drawing.Point(1, 22)
        Me.gbxShortNote.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.gbxShortNote.Name = "gbxShortNote"
        Me.gbxShortNote.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.gbxShortNote.Size = New System.Drawing.Size(307, 3)
        Me.gbxShortNote.TabIndex = 0
        Me.gbxShortNote.TabStop = False
        Me.gbxShortNote.Text = "Short Note (max 100, displayed in receipt) "
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.TextBox4)
        Me.GroupBox1.Location = New System.Drawing.Point(751, 22)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(692, 139)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Internal Note (max 500, displayed in despatch screen && pick list) "
        '
        'TextBox4
        '
        Me.TextBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox4.Location = New System.Drawing.Point(4, 18)
        Me.TextBox4.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBox4.MaxLength = 500
        Me.TextBox4.Multiline = True
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox4.Size = New System.Drawing.Size(684, 114)
        Me.TextBox4.TabIndex = 0
        '
        'txtShortNote
        '
        Me.txtShortNote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShortNote.Location = New System.Drawing.Point(4, 22)
        Me.txtShortNote.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtShortNote.MaxLength = 100
        Me.txtShortNote.Multiline = True
        Me.txtShortNote.Name = "txtShortNote"
        Me.txtShortNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtShortNote.Size = New System.Drawing.Size(297, 0)
        Me.txtShortNote.TabIndex = 0
        '
        'nvgrpwarranty
        '
        Me.nvgrpwarranty.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nvgrpwarranty.Caption = "Warranty"
        Me.nvgrpwarranty.Controls.Add(Me.GroupBox2)
        Me.nvgrpwarranty.ExpandedHeight = 320
        Me.nvgrpwarranty.HeaderContextMenuStrip = Nothing
        Me.nvgrpwarranty.Location = New System.Drawing.Point(4, 502)
        Me.nvgrpwarranty.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nvgrpwarranty.Name = "nvgrpwarranty"
        Me.nvgrpwarranty.Padding = New System.Windows.Forms.Padding(1, 22, 1, 1)
        Me.nvgrpwarranty.Size = New System.Drawing.Size(309, 418)
        Me.nvgrpwarranty.TabIndex = 4
        Me.nvgrpwarranty.Text = "NaviGroup4"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.txtWarrantyNote)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(1, 22)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(307, 395)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'txtWarrantyNote
        '
        Me.txtWarrantyNote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWarrantyNote.Location = New System.Drawing.Point(3, 19)
        Me.txtWarrantyNote.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtWarrantyNote.MaxLength = 500
        Me.txtWarrantyNote.Multiline = True
        Me.txtWarrantyNote.Name = "txtWarrantyNote"
        Me.txtWarrantyNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWarrantyNote.Size = New System.Drawing.Size(300, 390)
        Me.txtWarrantyNote.TabIndex = 0
        '
        'Panel7
        '
        Me.Panel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel7.Controls.Add(Me.btnSaveNotes)
        Me.Panel7.Location = New System.Drawing.Point(4, 928)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(309, 86)
        Me.Panel7.TabIndex = 3
        '
        'btnSaveNotes
        '
        Me.btnSaveNotes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSaveNotes.BackgroundImage = CType(resources.GetObject("btnSaveNotes.BackgroundImage"), System.Drawing.Image)
        Me.btnSaveNotes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSaveNotes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveNotes.Image = CType(WinResourceFile.ss_sub_ok, System.Drawing.Image)
        Me.btnSaveNotes.Location = New System.Drawing.Point(93, 18)
        Me.btnSaveNotes.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSaveNotes.Name = "btnSaveNotes"
        Me.btnSaveNotes.Size = New System.Drawing.Size(120, 56)
        Me.btnSaveNotes.TabIndex = 0
        Me.btnSaveNotes.Text = "Ok"
        Me.btnSaveNotes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'nvbndKitFund.ClientArea
        '
        Me.nvbndKitFund.ClientArea.Controls.Add(Me.FlowLayoutPanel2)
        Me.nvbndKitFund.ClientArea.Location = New System.Drawing.Point(0, 0)
        Me.nvbndKitFund.ClientArea.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nvbndKitFund.ClientArea.Name = "ClientArea"
        Me.nvbndKitFund.ClientArea.Size = New System.Drawing.Size(341, 691)
        Me.nvbndKitFund.ClientArea.TabIndex = 0
        Me.nvbndKitFund.LargeImage = CType(WinResourceFile.ss_sub_petty_cash_add, System.Drawing.Image)
        Me.nvbndKitFund.Location = New System.Drawing.Point(1, 27)
        Me.nvbndKitFund.Name = "nvbndKitFund"
        Me.nvbndKitFund.Size = New System.Drawing.Size(341, 691)
        Me.nvbndKitFund.SmallImage = CType(WinResourceFile.ss_sub_petty_cash_add, System.Drawing.Image)
        Me.nvbndKitFund.TabIndex = 30
        Me.nvbndKitFund.Text = "Kit fund"
        Me.ToolTipForControls.SetToolTip(Me.nvbndKitFund, "Kitfund")
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoScroll = True
        Me.FlowLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel2.BackgroundImage = CType(WinResourceFile.ss_inner_bg, System.Drawing.Image)
        Me.FlowLayoutPanel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.FlowLayoutPanel2.Controls.Add(Me.Panel9)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(341, 691)
        Me.FlowLayoutPanel2.TabIndex = 2
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.lblKitFundAount)
        Me.Panel9.Controls.Add(Me.txtKitfundAmount)
        Me.Panel9.Controls.Add(Me.btnApplyKitfund)
        Me.Panel9.Controls.Add(Me.lnkKitfundBalance)
        Me.Panel9.Controls.Add(Me.lblKitFundBalance)
        Me.Panel9.Location = New System.Drawing.Point(4, 4)
        Me.Panel9.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(323, 413)
        Me.Panel9.TabIndex = 6
        '
        'lblKitFundAount
        '
        Me.lblKitFundAount.Location = New System.Drawing.Point(5, 116)
        Me.lblKitFundAount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblKitFundAount.Name = "lblKitFundAount"
        Me.lblKitFundAount.Size = New System.Drawing.Size(97, 68)
        Me.lblKitFundAount.TabIndex = 131
        Me.lblKitFundAount.Text = "Utilize A/C Kit fund:          "
        '
        'txtKitfundAmount
        '
        Me.txtKitfundAmount.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtKitfundAmount.Location = New System.Drawing.Point(152, 122)
        Me.txtKitfundAmount.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtKitfundAmount.Name = "txtKitfundAmount"
        Me.txtKitfundAmount.Size = New System.Drawing.Size(133, 24)
        Me.txtKitfundAmount.TabIndex = 130
        Me.txtKitfundAmount.Text = "0.0"
        Me.txtKitfundAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnApplyKitfund
        '
        Me.btnApplyKitfund.BackgroundImage = CType(WinResourceFile.ss_inner_bg, System.Drawing.Image)
        Me.btnApplyKitfund.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnApplyKitfund.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyKitfund.Image = CType(WinResourceFile.ss_sub_receive_payments, System.Drawing.Image)
        Me.btnApplyKitfund.Location = New System.Drawing.Point(164, 178)
        Me.btnApplyKitfund.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnApplyKitfund.Name = "btnApplyKitfund"
        Me.btnApplyKitfund.Size = New System.Drawing.Size(120, 56)
        Me.btnApplyKitfund.TabIndex = 129
        Me.btnApplyKitfund.Text = "Apply Kit fund"
        Me.btnApplyKitfund.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTipForControls.SetToolTip(Me.btnApplyKitfund, "(F8)")
        '
        'lnkKitfundBalance
        '
        Me.lnkKitfundBalance.AutoSize = True
        Me.lnkKitfundBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkKitfundBalance.Location = New System.Drawing.Point(32, 63)
        Me.lnkKitfundBalance.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lnkKitfundBalance.Name = "lnkKitfundBalance"
        Me.lnkKitfundBalance.Size = New System.Drawing.Size(0, 20)
        Me.lnkKitfundBalance.TabIndex = 128
        Me.ToolTipForControls.SetToolTip(Me.lnkKitfundBalance, "(F7)")
        '
        'lblKitFundBalance
        '
        Me.lblKitFundBalance.Location = New System.Drawing.Point(8, 27)
        Me.lblKitFundBalance.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblKitFundBalance.Name = "lblKitFundBalance"
        Me.lblKitFundBalance.Size = New System.Drawing.Size(241, 30)
        Me.lblKitFundBalance.TabIndex = 120
        Me.lblKitFundBalance.Text = "Kit fund Balance:"
        '
        'nvbndPrintOptions.ClientArea
        '
        Me.nvbndPrintOptions.ClientArea.Controls.Add(Me.flpPrintOptions)
        Me.nvbndPrintOptions.ClientArea.Location = New System.Drawing.Point(0, 0)
        Me.nvbndPrintOptions.ClientArea.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.nvbndPrintOptions.ClientArea.Name = "ClientArea"
        Me.nvbndPrintOptions.ClientArea.Size = New System.Drawing.Size(341, 691)
        Me.nvbndPrintOptions.ClientArea.TabIndex = 0
        Me.nvbndPrintOptions.LargeImage = CType(WinResourceFile.ss_sub_print, System.Drawing.Image)
        Me.nvbndPrintOptions.Location = New System.Drawing.Point(1, 27)
        Me.nvbndPrintOptions.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nvbndPrintOptions.Name = "nvbndPrintOptions"

    End Sub


End Class
