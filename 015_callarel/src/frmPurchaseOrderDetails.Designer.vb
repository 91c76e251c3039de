<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchaseOrderDetails
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchaseOrderDetails))
        Me.cmsDetailOptions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiSaleDetails = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiChannelSaleBreakdown = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDealerSaleBreakdown = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrend = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPrices = New System.Windows.Forms.ToolStripMenuItem()
        Me.chkShowSelectedProductsOnly = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
        Me.cmsHeaderOptions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiColAvgDailySales = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiColPendingSales = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiColLastWeekSales = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiColPendingPurchases = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiColCheapestDeal = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pnlSearch = New System.Windows.Forms.Panel()
        Me.txtSupplierProductCode = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.llAdvance = New System.Windows.Forms.LinkLabel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rbThisSupplier = New System.Windows.Forms.RadioButton()
        Me.rbAllSuppliers = New System.Windows.Forms.RadioButton()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.chkIgnoreSearchCriteria = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtPCode = New System.Windows.Forms.TextBox()
        Me.txtPName = New System.Windows.Forms.TextBox()
        Me.cmbPCategory = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chklbChannels = New System.Windows.Forms.CheckedListBox()
        Me.pnlSearchAdvanced = New System.Windows.Forms.Panel()
        Me.pnlResults = New System.Windows.Forms.Panel()
        Me.lblSupProductCodeEditMsg = New System.Windows.Forms.Label()
        Me.btnCheckAvailability = New System.Windows.Forms.Button()
        Me.cmsDetailOptions.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsHeaderOptions.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.pnlSearchAdvanced.SuspendLayout()
        Me.pnlResults.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmsDetailOptions
        '
        Me.cmsDetailOptions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSaleDetails, Me.tsmiChannelSaleBreakdown, Me.tsmiDealerSaleBreakdown, Me.tsmiTrend, Me.tsmiPrices})
        Me.cmsDetailOptions.Name = "cmsPODetails"
        Me.cmsDetailOptions.Size = New System.Drawing.Size(205, 114)
        '
        'tsmiSaleDetails
        '
        Me.tsmiSaleDetails.Name = "tsmiSaleDetails"
        Me.tsmiSaleDetails.Size = New System.Drawing.Size(204, 22)
        Me.tsmiSaleDetails.Text = "Sales Details"
        '
        'tsmiChannelSaleBreakdown
        '
        Me.tsmiChannelSaleBreakdown.Name = "tsmiChannelSaleBreakdown"
        Me.tsmiChannelSaleBreakdown.Size = New System.Drawing.Size(204, 22)
        Me.tsmiChannelSaleBreakdown.Text = "Channel Sale Breakdown"
        '
        'tsmiDealerSaleBreakdown
        '
        Me.tsmiDealerSaleBreakdown.Name = "tsmiDealerSaleBreakdown"
        Me.tsmiDealerSaleBreakdown.Size = New System.Drawing.Size(204, 22)
        Me.tsmiDealerSaleBreakdown.Text = "Dealer Sale Breakdown"
        '
        'tsmiTrend
        '
        Me.tsmiTrend.Name = "tsmiTrend"
        Me.tsmiTrend.Size = New System.Drawing.Size(204, 22)
        Me.tsmiTrend.Text = "Sales Trend"
        '
        'tsmiPrices
        '
        Me.tsmiPrices.Name = "tsmiPrices"
        Me.tsmiPrices.Size = New System.Drawing.Size(204, 22)
        Me.tsmiPrices.Text = "Supplier Prices"
        '
        'chkShowSelectedProductsOnly
        '
        Me.chkShowSelectedProductsOnly.AutoSize = True
        Me.chkShowSelectedProductsOnly.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkShowSelectedProductsOnly.Location = New System.Drawing.Point(8, 10)
        Me.chkShowSelectedProductsOnly.Name = "chkShowSelectedProductsOnly"
        Me.chkShowSelectedProductsOnly.Size = New System.Drawing.Size(166, 17)
        Me.chkShowSelectedProductsOnly.TabIndex = 0
        Me.chkShowSelectedProductsOnly.Text = "Show Selected Products Only"
        Me.chkShowSelectedProductsOnly.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Image = CType(WinResourceFile.ss_sub_close, System.Drawing.Image)
        Me.btnOK.Location = New System.Drawing.Point(700, 349)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "Close"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'dgvDetails
        '
        Me.dgvDetails.AllowUserToAddRows = False
        Me.dgvDetails.AllowUserToDeleteRows = False
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Location = New System.Drawing.Point(8, 33)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.Size = New System.Drawing.Size(782, 303)
        Me.dgvDetails.TabIndex = 1
        '
        'cmsHeaderOptions
        '
        Me.cmsHeaderOptions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiColAvgDailySales, Me.tsmiColPendingSales, Me.tsmiColLastWeekSales, Me.tsmiColPendingPurchases, Me.tsmiColCheapestDeal})
        Me.cmsHeaderOptions.Name = "cmsPODetails"
        Me.cmsHeaderOptions.Size = New System.Drawing.Size(201, 114)
        '
        'tsmiColAvgDailySales
        '
        Me.tsmiColAvgDailySales.Checked = True
        Me.tsmiColAvgDailySales.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiColAvgDailySales.Name = "tsmiColAvgDailySales"
        Me.tsmiColAvgDailySales.Size = New System.Drawing.Size(200, 22)
        Me.tsmiColAvgDailySales.Text = "Average Daily Sales"
        '
        'tsmiColPendingSales
        '
        Me.tsmiColPendingSales.Checked = True
        Me.tsmiColPendingSales.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiColPendingSales.Name = "tsmiColPendingSales"
        Me.tsmiColPendingSales.Size = New System.Drawing.Size(200, 22)
        Me.tsmiColPendingSales.Text = "Pending Sales"
        '
        'tsmiColLastWeekSales
        '
        Me.tsmiColLastWeekSales.Checked = True
        Me.tsmiColLastWeekSales.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiColLastWeekSales.Name = "tsmiColLastWeekSales"
        Me.tsmiColLastWeekSales.Size = New System.Drawing.Size(200, 22)
        Me.tsmiColLastWeekSales.Text = "Last Week Sales"
        '
        'tsmiColPendingPurchases
        '
        Me.tsmiColPendingPurchases.Checked = True
        Me.tsmiColPendingPurchases.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiColPendingPurchases.Name = "tsmiColPendingPurchases"
        Me.tsmiColPendingPurchases.Size = New System.Drawing.Size(200, 22)
        Me.tsmiColPendingPurchases.Text = "Pending Purchases"
        '
        'tsmiColCheapestDeal
        '
        Me.tsmiColCheapestDeal.Checked = True
        Me.tsmiColCheapestDeal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiColCheapestDeal.Name = "tsmiColCheapestDeal"
        Me.tsmiColCheapestDeal.Size = New System.Drawing.Size(200, 22)
        Me.tsmiColCheapestDeal.Text = "Cheapest Supplier/Price"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(10, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(780, 1)
        Me.GroupBox1.TabIndex = 232
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(10, 342)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(780, 1)
        Me.GroupBox2.TabIndex = 233
        Me.GroupBox2.TabStop = False
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlSearch.Controls.Add(Me.txtSupplierProductCode)
        Me.pnlSearch.Controls.Add(Me.Label1)
        Me.pnlSearch.Controls.Add(Me.llAdvance)
        Me.pnlSearch.Controls.Add(Me.GroupBox3)
        Me.pnlSearch.Controls.Add(Me.btnSearch)
        Me.pnlSearch.Controls.Add(Me.chkIgnoreSearchCriteria)
        Me.pnlSearch.Controls.Add(Me.Label16)
        Me.pnlSearch.Controls.Add(Me.txtPCode)
        Me.pnlSearch.Controls.Add(Me.txtPName)
        Me.pnlSearch.Controls.Add(Me.cmbPCategory)
        Me.pnlSearch.Controls.Add(Me.Label17)
        Me.pnlSearch.Controls.Add(Me.Label18)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(800, 124)
        Me.pnlSearch.TabIndex = 0
        '
        'txtSupplierProductCode
        '
        Me.txtSupplierProductCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtSupplierProductCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSupplierProductCode.Location = New System.Drawing.Point(145, 86)
        Me.txtSupplierProductCode.Name = "txtSupplierProductCode"
        Me.txtSupplierProductCode.Size = New System.Drawing.Size(230, 20)
        Me.txtSupplierProductCode.TabIndex = 241
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 89)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 13)
        Me.Label1.TabIndex = 242
        Me.Label1.Text = "Supplier Product Code:"
        '
        'llAdvance
        '
        Me.llAdvance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llAdvance.Location = New System.Drawing.Point(7, 109)
        Me.llAdvance.Name = "llAdvance"
        Me.llAdvance.Size = New System.Drawing.Size(177, 17)
        Me.llAdvance.TabIndex = 240
        Me.llAdvance.TabStop = True
        Me.llAdvance.Text = "Advanced >>"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = My.MySettings.Default.PanelBackColor
        Me.GroupBox3.Controls.Add(Me.rbThisSupplier)
        Me.GroupBox3.Controls.Add(Me.rbAllSuppliers)
        Me.GroupBox3.Location = New System.Drawing.Point(428, 26)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(184, 54)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        '
        'rbThisSupplier
        '
        Me.rbThisSupplier.AutoSize = True
        Me.rbThisSupplier.BackColor = My.MySettings.Default.RadioButtonBackColor
        Me.rbThisSupplier.Location = New System.Drawing.Point(6, 11)
        Me.rbThisSupplier.Name = "rbThisSupplier"
        Me.rbThisSupplier.Size = New System.Drawing.Size(159, 17)
        Me.rbThisSupplier.TabIndex = 0
        Me.rbThisSupplier.Text = "This supplier's products only"
        Me.rbThisSupplier.UseVisualStyleBackColor = False
        '
        'rbAllSuppliers
        '
        Me.rbAllSuppliers.AutoSize = True
        Me.rbAllSuppliers.BackColor = My.MySettings.Default.RadioButtonBackColor
        Me.rbAllSuppliers.Location = New System.Drawing.Point(6, 34)
        Me.rbAllSuppliers.Name = "rbAllSuppliers"
        Me.rbAllSuppliers.Size = New System.Drawing.Size(128, 17)
        Me.rbAllSuppliers.TabIndex = 1
        Me.rbAllSuppliers.Text = "All suppliers' products"
        Me.rbAllSuppliers.UseVisualStyleBackColor = False
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Image = CType(WinResourceFile.ss_sub_find, System.Drawing.Image)
        Me.btnSearch.Location = New System.Drawing.Point(682, 25)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 8
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'chkIgnoreSearchCriteria
        '
        Me.chkIgnoreSearchCriteria.AutoSize = True
        Me.chkIgnoreSearchCriteria.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkIgnoreSearchCriteria.Location = New System.Drawing.Point(434, 8)
        Me.chkIgnoreSearchCriteria.Name = "chkIgnoreSearchCriteria"
        Me.chkIgnoreSearchCriteria.Size = New System.Drawing.Size(132, 17)
        Me.chkIgnoreSearchCriteria.TabIndex = 7
        Me.chkIgnoreSearchCriteria.Text = "Ignore Search Criteria"
        Me.chkIgnoreSearchCriteria.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(7, 9)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(92, 13)
        Me.Label16.TabIndex = 239
        Me.Label16.Text = "Product Category:"
        '
        'txtPCode
        '
        Me.txtPCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtPCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPCode.Location = New System.Drawing.Point(145, 60)
        Me.txtPCode.Name = "txtPCode"
        Me.txtPCode.Size = New System.Drawing.Size(230, 20)
        Me.txtPCode.TabIndex = 2
        '
        'txtPName
        '
        Me.txtPName.BackColor = System.Drawing.SystemColors.Window
        Me.txtPName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPName.Location = New System.Drawing.Point(145, 35)
        Me.txtPName.Name = "txtPName"
        Me.txtPName.Size = New System.Drawing.Size(230, 20)
        Me.txtPName.TabIndex = 1
        '
        'cmbPCategory
        '
        Me.cmbPCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPCategory.FormattingEnabled = True
        Me.cmbPCategory.Location = New System.Drawing.Point(145, 9)
        Me.cmbPCategory.Name = "cmbPCategory"
        Me.cmbPCategory.Size = New System.Drawing.Size(230, 21)
        Me.cmbPCategory.TabIndex = 0
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(7, 35)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(78, 13)
        Me.Label17.TabIndex = 235
        Me.Label17.Text = "Product Name:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(7, 60)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(130, 13)
        Me.Label18.TabIndex = 236
        Me.Label18.Text = "Product Code or Barcode:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 248
        Me.Label2.Text = "Channels:"
        '
        'chklbChannels
        '
        Me.chklbChannels.CheckOnClick = True
        Me.chklbChannels.FormattingEnabled = True
        Me.chklbChannels.HorizontalScrollbar = True
        Me.chklbChannels.Location = New System.Drawing.Point(145, 6)
        Me.chklbChannels.MultiColumn = True
        Me.chklbChannels.Name = "chklbChannels"
        Me.chklbChannels.Size = New System.Drawing.Size(645, 36)
        Me.chklbChannels.TabIndex = 5
        '
        'pnlSearchAdvanced
        '
        Me.pnlSearchAdvanced.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlSearchAdvanced.Controls.Add(Me.chklbChannels)
        Me.pnlSearchAdvanced.Controls.Add(Me.Label2)
        Me.pnlSearchAdvanced.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearchAdvanced.Location = New System.Drawing.Point(0, 124)
        Me.pnlSearchAdvanced.Name = "pnlSearchAdvanced"
        Me.pnlSearchAdvanced.Size = New System.Drawing.Size(800, 46)
        Me.pnlSearchAdvanced.TabIndex = 234
        '
        'pnlResults
        '
        Me.pnlResults.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlResults.Controls.Add(Me.lblSupProductCodeEditMsg)
        Me.pnlResults.Controls.Add(Me.btnCheckAvailability)
        Me.pnlResults.Controls.Add(Me.GroupBox1)
        Me.pnlResults.Controls.Add(Me.chkShowSelectedProductsOnly)
        Me.pnlResults.Controls.Add(Me.dgvDetails)
        Me.pnlResults.Controls.Add(Me.btnOK)
        Me.pnlResults.Controls.Add(Me.GroupBox2)
        Me.pnlResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlResults.Location = New System.Drawing.Point(0, 170)
        Me.pnlResults.Name = "pnlResults"
        Me.pnlResults.Size = New System.Drawing.Size(800, 396)
        Me.pnlResults.TabIndex = 235
        '
        'lblSupProductCodeEditMsg
        '
        Me.lblSupProductCodeEditMsg.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSupProductCodeEditMsg.AutoSize = True
        Me.lblSupProductCodeEditMsg.Location = New System.Drawing.Point(106, 374)
        Me.lblSupProductCodeEditMsg.Name = "lblSupProductCodeEditMsg"
        Me.lblSupProductCodeEditMsg.Size = New System.Drawing.Size(219, 13)
        Me.lblSupProductCodeEditMsg.TabIndex = 246
        Me.lblSupProductCodeEditMsg.Text = "Double click to change supplier product code"
        Me.lblSupProductCodeEditMsg.Visible = False
        '
        'btnCheckAvailability
        '
        Me.btnCheckAvailability.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCheckAvailability.BackgroundImage = CType(resources.GetObject("btnCheckAvailability.BackgroundImage"), System.Drawing.Image)
        Me.btnCheckAvailability.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCheckAvailability.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCheckAvailability.Image = CType(WinResourceFile.ss_m_icon_Discrepancy_rec, System.Drawing.Image)
        Me.btnCheckAvailability.Location = New System.Drawing.Point(8, 349)
        Me.btnCheckAvailability.Name = "btnCheckAvailability"
        Me.btnCheckAvailability.Size = New System.Drawing.Size(90, 38)
        Me.btnCheckAvailability.TabIndex = 234
        Me.btnCheckAvailability.Text = "Check Availability"
        Me.btnCheckAvailability.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCheckAvailability.Visible = False
        '
        'frmPurchaseOrderDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 566)
        Me.Controls.Add(Me.pnlResults)
        Me.Controls.Add(Me.pnlSearchAdvanced)
        Me.Controls.Add(Me.pnlSearch)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(808, 600)
        Me.Name = "frmPurchaseOrderDetails"
        Me.Text = "order products"
        Me.cmsDetailOptions.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsHeaderOptions.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.pnlSearchAdvanced.ResumeLayout(False)
        Me.pnlSearchAdvanced.PerformLayout()
        Me.pnlResults.ResumeLayout(False)
        Me.pnlResults.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkShowSelectedProductsOnly As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents cmsDetailOptions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiSaleDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDealerSaleBreakdown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTrend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPrices As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Available As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents cmsHeaderOptions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiColLastWeekSales As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiColPendingSales As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiColPendingPurchases As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiColAvgDailySales As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiColCheapestDeal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbThisSupplier As System.Windows.Forms.RadioButton
    Friend WithEvents rbAllSuppliers As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents chklbChannels As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkIgnoreSearchCriteria As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtPCode As System.Windows.Forms.TextBox
    Friend WithEvents txtPName As System.Windows.Forms.TextBox
    Friend WithEvents cmbPCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents tsmiChannelSaleBreakdown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlSearchAdvanced As System.Windows.Forms.Panel
    Friend WithEvents pnlResults As System.Windows.Forms.Panel
    Friend WithEvents llAdvance As System.Windows.Forms.LinkLabel
    Friend WithEvents txtSupplierProductCode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCheckAvailability As System.Windows.Forms.Button
    Friend WithEvents lblSupProductCodeEditMsg As System.Windows.Forms.Label
End Class
