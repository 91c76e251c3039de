<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDealerPriceBookCategory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDealerPriceBookCategory))
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlCenter = New System.Windows.Forms.Panel
        Me.dgvDealerPriceBookCategory = New System.Windows.Forms.DataGridView
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.btnDisCard = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grpChangePriceBookCategory = New System.Windows.Forms.GroupBox
        Me.btnApply = New System.Windows.Forms.Button
        Me.grpSeperator = New System.Windows.Forms.GroupBox
        Me.dtpEffectiveDate = New System.Windows.Forms.DateTimePicker
        Me.cboChangePriceBookCategoryTo = New System.Windows.Forms.ComboBox
        Me.lblEffectiveFrom = New System.Windows.Forms.Label
        Me.cboChangePriceBookCategoryFrom = New System.Windows.Forms.ComboBox
        Me.rbSelected = New System.Windows.Forms.RadioButton
        Me.rbDealersBelongsTo = New System.Windows.Forms.RadioButton
        Me.lblTo = New System.Windows.Forms.Label
        Me.rbAllSelected = New System.Windows.Forms.RadioButton
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.lblOnlyActive = New System.Windows.Forms.Label
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.dtpConfigurationDate = New System.Windows.Forms.DateTimePicker
        Me.cboViewConfigurationAsOf = New System.Windows.Forms.ComboBox
        Me.lblConfigurationAsOf = New System.Windows.Forms.Label
        Me.cboPriceBookCategory = New System.Windows.Forms.ComboBox
        Me.lblPriceBookCategory = New System.Windows.Forms.Label
        Me.cboAccountManager = New System.Windows.Forms.ComboBox
        Me.lblAccountManager = New System.Windows.Forms.Label
        Me.cboNetwork = New System.Windows.Forms.ComboBox
        Me.lblNetwork = New System.Windows.Forms.Label
        Me.cboDealerCategory = New System.Windows.Forms.ComboBox
        Me.lblDealerCategory = New System.Windows.Forms.Label
        Me.txtSelectedDealers = New System.Windows.Forms.TextBox
        Me.btnClear = New System.Windows.Forms.Button
        Me.lblDealer = New System.Windows.Forms.Label
        Me.btnDealer = New System.Windows.Forms.Button
        Me.pnlMain.SuspendLayout()
        Me.pnlCenter.SuspendLayout()
        CType(Me.dgvDealerPriceBookCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.grpChangePriceBookCategory.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.pnlCenter)
        Me.pnlMain.Controls.Add(Me.pnlBottom)
        Me.pnlMain.Controls.Add(Me.pnlTop)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1024, 620)
        Me.pnlMain.TabIndex = 0
        '
        'pnlCenter
        '
        Me.pnlCenter.Controls.Add(Me.dgvDealerPriceBookCategory)
        Me.pnlCenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCenter.Location = New System.Drawing.Point(0, 110)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.Size = New System.Drawing.Size(1024, 413)
        Me.pnlCenter.TabIndex = 1
        '
        'dgvDealerPriceBookCategory
        '
        Me.dgvDealerPriceBookCategory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDealerPriceBookCategory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDealerPriceBookCategory.Location = New System.Drawing.Point(15, 3)
        Me.dgvDealerPriceBookCategory.Name = "dgvDealerPriceBookCategory"
        Me.dgvDealerPriceBookCategory.Size = New System.Drawing.Size(995, 404)
        Me.dgvDealerPriceBookCategory.TabIndex = 0
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnDisCard)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.grpChangePriceBookCategory)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 523)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(1024, 97)
        Me.pnlBottom.TabIndex = 2
        '
        'btnDisCard
        '
        Me.btnDisCard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDisCard.BackgroundImage = CType(resources.GetObject("btnDisCard.BackgroundImage"), System.Drawing.Image)
        Me.btnDisCard.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDisCard.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDisCard.Image = My.Resources.Resources.ss_sub_cancel_main
        Me.btnDisCard.Location = New System.Drawing.Point(826, 45)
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
        Me.btnCancel.Location = New System.Drawing.Point(920, 45)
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
        Me.grpChangePriceBookCategory.Size = New System.Drawing.Size(773, 89)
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
        Me.btnApply.Location = New System.Drawing.Point(662, 24)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(90, 38)
        Me.btnApply.TabIndex = 6
        Me.btnApply.Text = "Apply"
        Me.btnApply.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'grpSeperator
        '
        Me.grpSeperator.Location = New System.Drawing.Point(360, 7)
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
        Me.dtpEffectiveDate.Location = New System.Drawing.Point(486, 46)
        Me.dtpEffectiveDate.Name = "dtpEffectiveDate"
        Me.dtpEffectiveDate.Size = New System.Drawing.Size(160, 21)
        Me.dtpEffectiveDate.TabIndex = 5
        '
        'cboChangePriceBookCategoryTo
        '
        Me.cboChangePriceBookCategoryTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChangePriceBookCategoryTo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboChangePriceBookCategoryTo.Location = New System.Drawing.Point(486, 18)
        Me.cboChangePriceBookCategoryTo.MaxDropDownItems = 100
        Me.cboChangePriceBookCategoryTo.Name = "cboChangePriceBookCategoryTo"
        Me.cboChangePriceBookCategoryTo.Size = New System.Drawing.Size(160, 21)
        Me.cboChangePriceBookCategoryTo.TabIndex = 4
        '
        'lblEffectiveFrom
        '
        Me.lblEffectiveFrom.Location = New System.Drawing.Point(380, 46)
        Me.lblEffectiveFrom.Name = "lblEffectiveFrom"
        Me.lblEffectiveFrom.Size = New System.Drawing.Size(120, 21)
        Me.lblEffectiveFrom.TabIndex = 24
        Me.lblEffectiveFrom.Text = "Effective From:"
        '
        'cboChangePriceBookCategoryFrom
        '
        Me.cboChangePriceBookCategoryFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChangePriceBookCategoryFrom.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboChangePriceBookCategoryFrom.Location = New System.Drawing.Point(175, 41)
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
        Me.rbDealersBelongsTo.Size = New System.Drawing.Size(149, 17)
        Me.rbDealersBelongsTo.TabIndex = 1
        Me.rbDealersBelongsTo.Text = "Dealers Belong To"
        Me.rbDealersBelongsTo.UseVisualStyleBackColor = True
        '
        'lblTo
        '
        Me.lblTo.Location = New System.Drawing.Point(380, 18)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(120, 21)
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
        Me.pnlTop.Controls.Add(Me.lblOnlyActive)
        Me.pnlTop.Controls.Add(Me.chkActive)
        Me.pnlTop.Controls.Add(Me.btnSearch)
        Me.pnlTop.Controls.Add(Me.dtpConfigurationDate)
        Me.pnlTop.Controls.Add(Me.cboViewConfigurationAsOf)
        Me.pnlTop.Controls.Add(Me.lblConfigurationAsOf)
        Me.pnlTop.Controls.Add(Me.cboPriceBookCategory)
        Me.pnlTop.Controls.Add(Me.lblPriceBookCategory)
        Me.pnlTop.Controls.Add(Me.cboAccountManager)
        Me.pnlTop.Controls.Add(Me.lblAccountManager)
        Me.pnlTop.Controls.Add(Me.cboNetwork)
        Me.pnlTop.Controls.Add(Me.lblNetwork)
        Me.pnlTop.Controls.Add(Me.cboDealerCategory)
        Me.pnlTop.Controls.Add(Me.lblDealerCategory)
        Me.pnlTop.Controls.Add(Me.txtSelectedDealers)
        Me.pnlTop.Controls.Add(Me.btnClear)
        Me.pnlTop.Controls.Add(Me.lblDealer)
        Me.pnlTop.Controls.Add(Me.btnDealer)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1024, 110)
        Me.pnlTop.TabIndex = 0
        '
        'lblOnlyActive
        '
        Me.lblOnlyActive.Location = New System.Drawing.Point(12, 87)
        Me.lblOnlyActive.Name = "lblOnlyActive"
        Me.lblOnlyActive.Size = New System.Drawing.Size(170, 21)
        Me.lblOnlyActive.TabIndex = 21
        Me.lblOnlyActive.Text = "Only Active Dealers:"
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkActive.Checked = True
        Me.chkActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActive.Location = New System.Drawing.Point(186, 88)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(15, 14)
        Me.chkActive.TabIndex = 4
        Me.chkActive.UseVisualStyleBackColor = False
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Image = My.Resources.Resources.ss_sub_preview
        Me.btnSearch.Location = New System.Drawing.Point(920, 10)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 8
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'dtpConfigurationDate
        '
        Me.dtpConfigurationDate.Checked = False
        Me.dtpConfigurationDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpConfigurationDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpConfigurationDate.Location = New System.Drawing.Point(333, 61)
        Me.dtpConfigurationDate.Name = "dtpConfigurationDate"
        Me.dtpConfigurationDate.Size = New System.Drawing.Size(117, 21)
        Me.dtpConfigurationDate.TabIndex = 3
        '
        'cboViewConfigurationAsOf
        '
        Me.cboViewConfigurationAsOf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboViewConfigurationAsOf.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboViewConfigurationAsOf.Location = New System.Drawing.Point(186, 61)
        Me.cboViewConfigurationAsOf.MaxDropDownItems = 100
        Me.cboViewConfigurationAsOf.Name = "cboViewConfigurationAsOf"
        Me.cboViewConfigurationAsOf.Size = New System.Drawing.Size(141, 21)
        Me.cboViewConfigurationAsOf.TabIndex = 2
        '
        'lblConfigurationAsOf
        '
        Me.lblConfigurationAsOf.Location = New System.Drawing.Point(12, 61)
        Me.lblConfigurationAsOf.Name = "lblConfigurationAsOf"
        Me.lblConfigurationAsOf.Size = New System.Drawing.Size(181, 21)
        Me.lblConfigurationAsOf.TabIndex = 19
        Me.lblConfigurationAsOf.Text = "View Configuration As Of:"
        '
        'cboPriceBookCategory
        '
        Me.cboPriceBookCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceBookCategory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboPriceBookCategory.Location = New System.Drawing.Point(186, 34)
        Me.cboPriceBookCategory.MaxDropDownItems = 100
        Me.cboPriceBookCategory.Name = "cboPriceBookCategory"
        Me.cboPriceBookCategory.Size = New System.Drawing.Size(264, 21)
        Me.cboPriceBookCategory.TabIndex = 1
        '
        'lblPriceBookCategory
        '
        Me.lblPriceBookCategory.Location = New System.Drawing.Point(12, 34)
        Me.lblPriceBookCategory.Name = "lblPriceBookCategory"
        Me.lblPriceBookCategory.Size = New System.Drawing.Size(181, 21)
        Me.lblPriceBookCategory.TabIndex = 17
        Me.lblPriceBookCategory.Text = "Price Book Category:"
        '
        'cboAccountManager
        '
        Me.cboAccountManager.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccountManager.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboAccountManager.Location = New System.Drawing.Point(641, 7)
        Me.cboAccountManager.MaxDropDownItems = 20
        Me.cboAccountManager.Name = "cboAccountManager"
        Me.cboAccountManager.Size = New System.Drawing.Size(264, 21)
        Me.cboAccountManager.TabIndex = 5
        '
        'lblAccountManager
        '
        Me.lblAccountManager.Location = New System.Drawing.Point(479, 10)
        Me.lblAccountManager.Name = "lblAccountManager"
        Me.lblAccountManager.Size = New System.Drawing.Size(156, 21)
        Me.lblAccountManager.TabIndex = 15
        Me.lblAccountManager.Text = "Account Manager:"
        '
        'cboNetwork
        '
        Me.cboNetwork.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNetwork.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboNetwork.Location = New System.Drawing.Point(186, 7)
        Me.cboNetwork.MaxDropDownItems = 100
        Me.cboNetwork.Name = "cboNetwork"
        Me.cboNetwork.Size = New System.Drawing.Size(264, 21)
        Me.cboNetwork.TabIndex = 0
        '
        'lblNetwork
        '
        Me.lblNetwork.Location = New System.Drawing.Point(12, 10)
        Me.lblNetwork.Name = "lblNetwork"
        Me.lblNetwork.Size = New System.Drawing.Size(181, 21)
        Me.lblNetwork.TabIndex = 0
        Me.lblNetwork.Text = "Network:"
        '
        'cboDealerCategory
        '
        Me.cboDealerCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDealerCategory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboDealerCategory.Location = New System.Drawing.Point(641, 34)
        Me.cboDealerCategory.MaxDropDownItems = 100
        Me.cboDealerCategory.Name = "cboDealerCategory"
        Me.cboDealerCategory.Size = New System.Drawing.Size(264, 21)
        Me.cboDealerCategory.TabIndex = 6
        '
        'lblDealerCategory
        '
        Me.lblDealerCategory.Location = New System.Drawing.Point(479, 34)
        Me.lblDealerCategory.Name = "lblDealerCategory"
        Me.lblDealerCategory.Size = New System.Drawing.Size(163, 21)
        Me.lblDealerCategory.TabIndex = 11
        Me.lblDealerCategory.Text = "Dealer Category:"
        '
        'txtSelectedDealers
        '
        Me.txtSelectedDealers.BackColor = System.Drawing.SystemColors.Window
        Me.txtSelectedDealers.Location = New System.Drawing.Point(641, 61)
        Me.txtSelectedDealers.Multiline = True
        Me.txtSelectedDealers.Name = "txtSelectedDealers"
        Me.txtSelectedDealers.ReadOnly = True
        Me.txtSelectedDealers.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSelectedDealers.Size = New System.Drawing.Size(264, 35)
        Me.txtSelectedDealers.TabIndex = 7
        '
        'btnClear
        '
        Me.btnClear.BackgroundImage = CType(resources.GetObject("btnClear.BackgroundImage"), System.Drawing.Image)
        Me.btnClear.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClear.Image = My.Resources.Resources.ss_sub_cancel_main
        Me.btnClear.Location = New System.Drawing.Point(953, 61)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(32, 30)
        Me.btnClear.TabIndex = 10
        Me.btnClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblDealer
        '
        Me.lblDealer.Location = New System.Drawing.Point(479, 61)
        Me.lblDealer.Name = "lblDealer"
        Me.lblDealer.Size = New System.Drawing.Size(163, 21)
        Me.lblDealer.TabIndex = 0
        Me.lblDealer.Text = "Dealer:"
        '
        'btnDealer
        '
        Me.btnDealer.BackgroundImage = CType(resources.GetObject("btnDealer.BackgroundImage"), System.Drawing.Image)
        Me.btnDealer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDealer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDealer.Image = My.Resources.Resources.businessman_find24x24
        Me.btnDealer.Location = New System.Drawing.Point(920, 61)
        Me.btnDealer.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDealer.Name = "btnDealer"
        Me.btnDealer.Size = New System.Drawing.Size(30, 30)
        Me.btnDealer.TabIndex = 9
        Me.btnDealer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmDealerPriceBookCategory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 620)
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "frmDealerPriceBookCategory"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "dealer price book category"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlCenter.ResumeLayout(False)
        CType(Me.dgvDealerPriceBookCategory, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents lblNetwork As System.Windows.Forms.Label
    Friend WithEvents cboDealerCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cboNetwork As System.Windows.Forms.ComboBox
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
End Class
