<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDealerSellingPriceBookCategory
    Inherits Calritro.View.Common.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDealerSellingPriceBookCategory))
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlCenter = New System.Windows.Forms.Panel()
        Me.dgvDealerPriceBookCategory = New System.Windows.Forms.DataGridView()
        Me.pnlAdvanced = New System.Windows.Forms.Panel()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.lblOnlyActive = New System.Windows.Forms.Label()
        Me.lblAccountManager = New System.Windows.Forms.Label()
        Me.cboAccountManager = New System.Windows.Forms.ComboBox()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnDisCard = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpChangePriceBookCategory = New System.Windows.Forms.GroupBox()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.grpSeperator = New System.Windows.Forms.GroupBox()
        Me.dtpEffectiveDate = New System.Windows.Forms.DateTimePicker()
        Me.cboChangePriceBookCategoryTo = New System.Windows.Forms.ComboBox()
        Me.lblEffectiveFrom = New System.Windows.Forms.Label()
        Me.cboChangePriceBookCategoryFrom = New System.Windows.Forms.ComboBox()
        Me.rbSelected = New System.Windows.Forms.RadioButton()
        Me.rbDealersBelongsTo = New System.Windows.Forms.RadioButton()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.rbAllSelected = New System.Windows.Forms.RadioButton()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.llAdvance = New System.Windows.Forms.LinkLabel()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.dtpConfigurationDate = New System.Windows.Forms.DateTimePicker()
        Me.cboViewConfigurationAsOf = New System.Windows.Forms.ComboBox()
        Me.lblConfigurationAsOf = New System.Windows.Forms.Label()
        Me.cboPriceBookCategory = New System.Windows.Forms.ComboBox()
        Me.lblPriceBookCategory = New System.Windows.Forms.Label()
        Me.cboDealerCategory = New System.Windows.Forms.ComboBox()
        Me.lblDealerCategory = New System.Windows.Forms.Label()
        Me.txtSelectedDealers = New System.Windows.Forms.TextBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.lblDealer = New System.Windows.Forms.Label()
        Me.btnDealer = New System.Windows.Forms.Button()
        Me.pnlMain.SuspendLayout()
        Me.pnlCenter.SuspendLayout()
        CType(Me.dgvDealerPriceBookCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAdvanced.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.grpChangePriceBookCategory.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.pnlCenter)
        Me.pnlMain.Controls.Add(Me.pnlAdvanced)
        Me.pnlMain.Controls.Add(Me.pnlBottom)
        Me.pnlMain.Controls.Add(Me.pnlTop)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(942, 620)
        Me.pnlMain.TabIndex = 0
        '
        'pnlCenter
        '
        Me.pnlCenter.Controls.Add(Me.dgvDealerPriceBookCategory)
        Me.pnlCenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCenter.Location = New System.Drawing.Point(0, 125)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.Size = New System.Drawing.Size(942, 398)
        Me.pnlCenter.TabIndex = 2
        '
        'dgvDealerPriceBookCategory
        '
        Me.dgvDealerPriceBookCategory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDealerPriceBookCategory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDealerPriceBookCategory.Location = New System.Drawing.Point(15, 6)
        Me.dgvDealerPriceBookCategory.Name = "dgvDealerPriceBookCategory"
        Me.dgvDealerPriceBookCategory.Size = New System.Drawing.Size(913, 386)
        Me.dgvDealerPriceBookCategory.TabIndex = 0
        '
        'pnlAdvanced
        '
        Me.pnlAdvanced.Controls.Add(Me.chkActive)
        Me.pnlAdvanced.Controls.Add(Me.lblOnlyActive)
        Me.pnlAdvanced.Controls.Add(Me.lblAccountManager)
        Me.pnlAdvanced.Controls.Add(Me.cboAccountManager)
        Me.pnlAdvanced.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAdvanced.Location = New System.Drawing.Point(0, 93)
        Me.pnlAdvanced.Name = "pnlAdvanced"
        Me.pnlAdvanced.Size = New System.Drawing.Size(942, 32)
        Me.pnlAdvanced.TabIndex = 1
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkActive.Checked = True
        Me.chkActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActive.Location = New System.Drawing.Point(160, 9)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(15, 14)
        Me.chkActive.TabIndex = 0
        Me.chkActive.UseVisualStyleBackColor = False
        '
        'lblOnlyActive
        '
        Me.lblOnlyActive.Location = New System.Drawing.Point(12, 6)
        Me.lblOnlyActive.Name = "lblOnlyActive"
        Me.lblOnlyActive.Size = New System.Drawing.Size(137, 21)
        Me.lblOnlyActive.TabIndex = 21
        Me.lblOnlyActive.Text = "Only Active Dealers:"
        '
        'lblAccountManager
        '
        Me.lblAccountManager.Location = New System.Drawing.Point(442, 6)
        Me.lblAccountManager.Name = "lblAccountManager"
        Me.lblAccountManager.Size = New System.Drawing.Size(111, 21)
        Me.lblAccountManager.TabIndex = 15
        Me.lblAccountManager.Text = "Account Manager:"
        '
        'cboAccountManager
        '
        Me.cboAccountManager.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccountManager.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboAccountManager.Location = New System.Drawing.Point(559, 6)
        Me.cboAccountManager.MaxDropDownItems = 20
        Me.cboAccountManager.Name = "cboAccountManager"
        Me.cboAccountManager.Size = New System.Drawing.Size(264, 21)
        Me.cboAccountManager.TabIndex = 1
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnDisCard)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.grpChangePriceBookCategory)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 523)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(942, 97)
        Me.pnlBottom.TabIndex = 3
        '
        'btnDisCard
        '
        Me.btnDisCard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDisCard.BackgroundImage = CType(resources.GetObject("btnDisCard.BackgroundImage"), System.Drawing.Image)
        Me.btnDisCard.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDisCard.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDisCard.Image = My.Resources.Resources.ss_sub_cancel_main
        Me.btnDisCard.Location = New System.Drawing.Point(744, 45)
        Me.btnDisCard.Name = "btnDisCard"
        Me.btnDisCard.Size = New System.Drawing.Size(90, 38)
        Me.btnDisCard.TabIndex = 1
        Me.btnDisCard.Text = "Cancel"
        Me.btnDisCard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = My.Resources.Resources.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(838, 45)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'grpChangePriceBookCategory
        '
        Me.grpChangePriceBookCategory.Controls.Add(Me.btnApply)
        Me.grpChangePriceBookCategory.Controls.Add(Me.grpSeperator)
        Me.grpChangePriceBookCategory.Controls.Add(Me.dtpEffectiveDate)
        Me.grpChangePriceBookCategory.Controls.Add(Me.cboChangePriceBookCategoryTo)
        Me.grpChangePriceBookCategory.Controls.Add(Me.lblEffectiveFrom)
        Me.grpChangePriceBookCategory.Controls.Add(Me.cboChangePriceBookCategoryFrom)
        Me.grpChangePriceBookCategory.Controls.Add(Me.rbSelected)
        Me.grpChangePriceBookCategory.Controls.Add(Me.rbDealersBelongsTo)
        Me.grpChangePriceBookCategory.Controls.Add(Me.lblTo)
        Me.grpChangePriceBookCategory.Controls.Add(Me.rbAllSelected)
        Me.grpChangePriceBookCategory.Location = New System.Drawing.Point(12, 2)
        Me.grpChangePriceBookCategory.Name = "grpChangePriceBookCategory"
        Me.grpChangePriceBookCategory.Size = New System.Drawing.Size(717, 89)
        Me.grpChangePriceBookCategory.TabIndex = 0
        Me.grpChangePriceBookCategory.TabStop = False
        Me.grpChangePriceBookCategory.Text = "Change Price Book Category Of"
        '
        'btnApply
        '
        Me.btnApply.BackgroundImage = CType(resources.GetObject("btnApply.BackgroundImage"), System.Drawing.Image)
        Me.btnApply.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApply.Image = My.Resources.Resources.ss_sub_apply_24
        Me.btnApply.Location = New System.Drawing.Point(608, 24)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(90, 38)
        Me.btnApply.TabIndex = 6
        Me.btnApply.Text = "Apply"
        Me.btnApply.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'grpSeperator
        '
        Me.grpSeperator.Location = New System.Drawing.Point(314, 7)
        Me.grpSeperator.Name = "grpSeperator"
        Me.grpSeperator.Size = New System.Drawing.Size(2, 77)
        Me.grpSeperator.TabIndex = 4
        Me.grpSeperator.TabStop = False
        '
        'dtpEffectiveDate
        '
        Me.dtpEffectiveDate.Checked = False
        Me.dtpEffectiveDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpEffectiveDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEffectiveDate.Location = New System.Drawing.Point(433, 46)
        Me.dtpEffectiveDate.Name = "dtpEffectiveDate"
        Me.dtpEffectiveDate.Size = New System.Drawing.Size(160, 21)
        Me.dtpEffectiveDate.TabIndex = 5
        '
        'cboChangePriceBookCategoryTo
        '
        Me.cboChangePriceBookCategoryTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChangePriceBookCategoryTo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboChangePriceBookCategoryTo.Location = New System.Drawing.Point(433, 18)
        Me.cboChangePriceBookCategoryTo.MaxDropDownItems = 100
        Me.cboChangePriceBookCategoryTo.Name = "cboChangePriceBookCategoryTo"
        Me.cboChangePriceBookCategoryTo.Size = New System.Drawing.Size(160, 21)
        Me.cboChangePriceBookCategoryTo.TabIndex = 4
        '
        'lblEffectiveFrom
        '
        Me.lblEffectiveFrom.Location = New System.Drawing.Point(322, 46)
        Me.lblEffectiveFrom.Name = "lblEffectiveFrom"
        Me.lblEffectiveFrom.Size = New System.Drawing.Size(99, 21)
        Me.lblEffectiveFrom.TabIndex = 24
        Me.lblEffectiveFrom.Text = "Effective From:"
        '
        'cboChangePriceBookCategoryFrom
        '
        Me.cboChangePriceBookCategoryFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChangePriceBookCategoryFrom.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboChangePriceBookCategoryFrom.Location = New System.Drawing.Point(148, 41)
        Me.cboChangePriceBookCategoryFrom.MaxDropDownItems = 100
        Me.cboChangePriceBookCategoryFrom.Name = "cboChangePriceBookCategoryFrom"
        Me.cboChangePriceBookCategoryFrom.Size = New System.Drawing.Size(160, 21)
        Me.cboChangePriceBookCategoryFrom.TabIndex = 2
        '
        'rbSelected
        '
        Me.rbSelected.Location = New System.Drawing.Point(20, 64)
        Me.rbSelected.Name = "rbSelected"
        Me.rbSelected.Size = New System.Drawing.Size(150, 17)
        Me.rbSelected.TabIndex = 3
        Me.rbSelected.Text = "Selected"
        Me.rbSelected.UseVisualStyleBackColor = True
        '
        'rbDealersBelongsTo
        '
        Me.rbDealersBelongsTo.Location = New System.Drawing.Point(20, 41)
        Me.rbDealersBelongsTo.Name = "rbDealersBelongsTo"
        Me.rbDealersBelongsTo.Size = New System.Drawing.Size(143, 17)
        Me.rbDealersBelongsTo.TabIndex = 1
        Me.rbDealersBelongsTo.Text = "Dealers Belong To"
        Me.rbDealersBelongsTo.UseVisualStyleBackColor = True
        '
        'lblTo
        '
        Me.lblTo.Location = New System.Drawing.Point(322, 18)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(99, 21)
        Me.lblTo.TabIndex = 23
        Me.lblTo.Text = "To:"
        '
        'rbAllSelected
        '
        Me.rbAllSelected.Checked = True
        Me.rbAllSelected.Location = New System.Drawing.Point(20, 18)
        Me.rbAllSelected.Name = "rbAllSelected"
        Me.rbAllSelected.Size = New System.Drawing.Size(161, 17)
        Me.rbAllSelected.TabIndex = 0
        Me.rbAllSelected.TabStop = True
        Me.rbAllSelected.Text = "All Dealers (Searched)"
        Me.rbAllSelected.UseVisualStyleBackColor = True
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.llAdvance)
        Me.pnlTop.Controls.Add(Me.btnSearch)
        Me.pnlTop.Controls.Add(Me.dtpConfigurationDate)
        Me.pnlTop.Controls.Add(Me.cboViewConfigurationAsOf)
        Me.pnlTop.Controls.Add(Me.lblConfigurationAsOf)
        Me.pnlTop.Controls.Add(Me.cboPriceBookCategory)
        Me.pnlTop.Controls.Add(Me.lblPriceBookCategory)
        Me.pnlTop.Controls.Add(Me.cboDealerCategory)
        Me.pnlTop.Controls.Add(Me.lblDealerCategory)
        Me.pnlTop.Controls.Add(Me.txtSelectedDealers)
        Me.pnlTop.Controls.Add(Me.btnClear)
        Me.pnlTop.Controls.Add(Me.lblDealer)
        Me.pnlTop.Controls.Add(Me.btnDealer)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(942, 93)
        Me.pnlTop.TabIndex = 0
        '
        'llAdvance
        '
        Me.llAdvance.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.llAdvance.Location = New System.Drawing.Point(12, 72)
        Me.llAdvance.Name = "llAdvance"
        Me.llAdvance.Size = New System.Drawing.Size(137, 18)
        Me.llAdvance.TabIndex = 8
        Me.llAdvance.TabStop = True
        Me.llAdvance.Text = "Show Advanced >>"
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Image = My.Resources.Resources.ss_sub_preview
        Me.btnSearch.Location = New System.Drawing.Point(838, 10)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 7
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'dtpConfigurationDate
        '
        Me.dtpConfigurationDate.Checked = False
        Me.dtpConfigurationDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpConfigurationDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpConfigurationDate.Location = New System.Drawing.Point(307, 40)
        Me.dtpConfigurationDate.Name = "dtpConfigurationDate"
        Me.dtpConfigurationDate.Size = New System.Drawing.Size(117, 21)
        Me.dtpConfigurationDate.TabIndex = 2
        '
        'cboViewConfigurationAsOf
        '
        Me.cboViewConfigurationAsOf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboViewConfigurationAsOf.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboViewConfigurationAsOf.Location = New System.Drawing.Point(160, 40)
        Me.cboViewConfigurationAsOf.MaxDropDownItems = 100
        Me.cboViewConfigurationAsOf.Name = "cboViewConfigurationAsOf"
        Me.cboViewConfigurationAsOf.Size = New System.Drawing.Size(141, 21)
        Me.cboViewConfigurationAsOf.TabIndex = 1
        '
        'lblConfigurationAsOf
        '
        Me.lblConfigurationAsOf.Location = New System.Drawing.Point(12, 40)
        Me.lblConfigurationAsOf.Name = "lblConfigurationAsOf"
        Me.lblConfigurationAsOf.Size = New System.Drawing.Size(142, 21)
        Me.lblConfigurationAsOf.TabIndex = 19
        Me.lblConfigurationAsOf.Text = "View Configuration As Of:"
        '
        'cboPriceBookCategory
        '
        Me.cboPriceBookCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceBookCategory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboPriceBookCategory.Location = New System.Drawing.Point(559, 10)
        Me.cboPriceBookCategory.MaxDropDownItems = 100
        Me.cboPriceBookCategory.Name = "cboPriceBookCategory"
        Me.cboPriceBookCategory.Size = New System.Drawing.Size(264, 21)
        Me.cboPriceBookCategory.TabIndex = 3
        '
        'lblPriceBookCategory
        '
        Me.lblPriceBookCategory.Location = New System.Drawing.Point(442, 10)
        Me.lblPriceBookCategory.Name = "lblPriceBookCategory"
        Me.lblPriceBookCategory.Size = New System.Drawing.Size(111, 21)
        Me.lblPriceBookCategory.TabIndex = 17
        Me.lblPriceBookCategory.Text = "Price Book Category:"
        '
        'cboDealerCategory
        '
        Me.cboDealerCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDealerCategory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboDealerCategory.Location = New System.Drawing.Point(160, 10)
        Me.cboDealerCategory.MaxDropDownItems = 100
        Me.cboDealerCategory.Name = "cboDealerCategory"
        Me.cboDealerCategory.Size = New System.Drawing.Size(264, 21)
        Me.cboDealerCategory.TabIndex = 0
        '
        'lblDealerCategory
        '
        Me.lblDealerCategory.Location = New System.Drawing.Point(12, 10)
        Me.lblDealerCategory.Name = "lblDealerCategory"
        Me.lblDealerCategory.Size = New System.Drawing.Size(142, 21)
        Me.lblDealerCategory.TabIndex = 11
        Me.lblDealerCategory.Text = "Dealer Category:"
        '
        'txtSelectedDealers
        '
        Me.txtSelectedDealers.BackColor = System.Drawing.SystemColors.Window
        Me.txtSelectedDealers.Location = New System.Drawing.Point(559, 37)
        Me.txtSelectedDealers.Multiline = True
        Me.txtSelectedDealers.Name = "txtSelectedDealers"
        Me.txtSelectedDealers.ReadOnly = True
        Me.txtSelectedDealers.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSelectedDealers.Size = New System.Drawing.Size(190, 35)
        Me.txtSelectedDealers.TabIndex = 4
        '
        'btnClear
        '
        Me.btnClear.BackgroundImage = CType(resources.GetObject("btnClear.BackgroundImage"), System.Drawing.Image)
        Me.btnClear.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClear.Image = My.Resources.Resources.ss_sub_cancel_main
        Me.btnClear.Location = New System.Drawing.Point(791, 37)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(32, 30)
        Me.btnClear.TabIndex = 6
        Me.btnClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblDealer
        '
        Me.lblDealer.Location = New System.Drawing.Point(442, 40)
        Me.lblDealer.Name = "lblDealer"
        Me.lblDealer.Size = New System.Drawing.Size(111, 21)
        Me.lblDealer.TabIndex = 0
        Me.lblDealer.Text = "Dealer:"
        '
        'btnDealer
        '
        Me.btnDealer.BackgroundImage = CType(resources.GetObject("btnDealer.BackgroundImage"), System.Drawing.Image)
        Me.btnDealer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDealer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDealer.Image = My.Resources.Resources.businessman_find24x24
        Me.btnDealer.Location = New System.Drawing.Point(755, 37)
        Me.btnDealer.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDealer.Name = "btnDealer"
        Me.btnDealer.Size = New System.Drawing.Size(30, 30)
        Me.btnDealer.TabIndex = 5
        Me.btnDealer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmDealerSellingPriceBookCategory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(942, 620)
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "frmDealerSellingPriceBookCategory"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "dealer selling price book category"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlCenter.ResumeLayout(False)
        CType(Me.dgvDealerPriceBookCategory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAdvanced.ResumeLayout(False)
        Me.pnlAdvanced.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.grpChangePriceBookCategory.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblDealer As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents txtSelectedDealers As System.Windows.Forms.TextBox
    Friend WithEvents btnDealer As System.Windows.Forms.Button
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblDealerCategory As System.Windows.Forms.Label
    Friend WithEvents cboDealerCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cboPriceBookCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblPriceBookCategory As System.Windows.Forms.Label
    Friend WithEvents cboAccountManager As System.Windows.Forms.ComboBox
    Friend WithEvents lblAccountManager As System.Windows.Forms.Label
    Friend WithEvents lblConfigurationAsOf As System.Windows.Forms.Label
    Friend WithEvents cboViewConfigurationAsOf As System.Windows.Forms.ComboBox
    Friend WithEvents dtpConfigurationDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlCenter As System.Windows.Forms.Panel
    Friend WithEvents dgvDealerPriceBookCategory As System.Windows.Forms.DataGridView
    Friend WithEvents grpChangePriceBookCategory As System.Windows.Forms.GroupBox
    Friend WithEvents cboChangePriceBookCategoryFrom As System.Windows.Forms.ComboBox
    Friend WithEvents rbSelected As System.Windows.Forms.RadioButton
    Friend WithEvents rbDealersBelongsTo As System.Windows.Forms.RadioButton
    Friend WithEvents rbAllSelected As System.Windows.Forms.RadioButton
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents cboChangePriceBookCategoryTo As System.Windows.Forms.ComboBox
    Friend WithEvents dtpEffectiveDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblEffectiveFrom As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents btnDisCard As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents lblOnlyActive As System.Windows.Forms.Label
    Friend WithEvents grpSeperator As System.Windows.Forms.GroupBox
    Friend WithEvents pnlAdvanced As System.Windows.Forms.Panel
    Friend WithEvents llAdvance As System.Windows.Forms.LinkLabel
End Class
