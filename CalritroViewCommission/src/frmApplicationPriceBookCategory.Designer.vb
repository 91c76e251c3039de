<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApplicationPriceBookCategory
    Inherits Common.frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApplicationPriceBookCategory))
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlCenter = New System.Windows.Forms.Panel()
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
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
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.dtpConfigurationDate = New System.Windows.Forms.DateTimePicker()
        Me.cboViewConfigurationAsOf = New System.Windows.Forms.ComboBox()
        Me.lblConfigurationAsOf = New System.Windows.Forms.Label()
        Me.pnlMain.SuspendLayout()
        Me.pnlCenter.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.pnlMain.Size = New System.Drawing.Size(942, 530)
        Me.pnlMain.TabIndex = 0
        '
        'pnlCenter
        '
        Me.pnlCenter.Controls.Add(Me.dgvDetails)
        Me.pnlCenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCenter.Location = New System.Drawing.Point(0, 58)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.Size = New System.Drawing.Size(942, 375)
        Me.pnlCenter.TabIndex = 2
        '
        'dgvDetails
        '
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Location = New System.Drawing.Point(15, 6)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.Size = New System.Drawing.Size(913, 363)
        Me.dgvDetails.TabIndex = 0
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnDisCard)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.grpChangePriceBookCategory)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 433)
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
        Me.cboChangePriceBookCategoryFrom.Location = New System.Drawing.Point(159, 41)
        Me.cboChangePriceBookCategoryFrom.MaxDropDownItems = 100
        Me.cboChangePriceBookCategoryFrom.Name = "cboChangePriceBookCategoryFrom"
        Me.cboChangePriceBookCategoryFrom.Size = New System.Drawing.Size(149, 21)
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
        Me.rbDealersBelongsTo.Size = New System.Drawing.Size(133, 17)
        Me.rbDealersBelongsTo.TabIndex = 1
        Me.rbDealersBelongsTo.Text = "Applications Belong To"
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
        Me.rbAllSelected.Text = "All Applications Selected"
        Me.rbAllSelected.UseVisualStyleBackColor = True
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.btnSearch)
        Me.pnlTop.Controls.Add(Me.dtpConfigurationDate)
        Me.pnlTop.Controls.Add(Me.cboViewConfigurationAsOf)
        Me.pnlTop.Controls.Add(Me.lblConfigurationAsOf)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(942, 58)
        Me.pnlTop.TabIndex = 0
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Image = My.Resources.Resources.ss_sub_preview
        Me.btnSearch.Location = New System.Drawing.Point(445, 10)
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
        Me.dtpConfigurationDate.Location = New System.Drawing.Point(307, 10)
        Me.dtpConfigurationDate.Name = "dtpConfigurationDate"
        Me.dtpConfigurationDate.Size = New System.Drawing.Size(117, 21)
        Me.dtpConfigurationDate.TabIndex = 2
        '
        'cboViewConfigurationAsOf
        '
        Me.cboViewConfigurationAsOf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboViewConfigurationAsOf.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboViewConfigurationAsOf.Location = New System.Drawing.Point(160, 10)
        Me.cboViewConfigurationAsOf.MaxDropDownItems = 100
        Me.cboViewConfigurationAsOf.Name = "cboViewConfigurationAsOf"
        Me.cboViewConfigurationAsOf.Size = New System.Drawing.Size(141, 21)
        Me.cboViewConfigurationAsOf.TabIndex = 1
        '
        'lblConfigurationAsOf
        '
        Me.lblConfigurationAsOf.Location = New System.Drawing.Point(12, 10)
        Me.lblConfigurationAsOf.Name = "lblConfigurationAsOf"
        Me.lblConfigurationAsOf.Size = New System.Drawing.Size(142, 21)
        Me.lblConfigurationAsOf.TabIndex = 19
        Me.lblConfigurationAsOf.Text = "View Configuration As Of:"
        '
        'frmApplicationPriceBookCategory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(942, 530)
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "frmApplicationPriceBookCategory"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "application price book category"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlCenter.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.grpChangePriceBookCategory.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblConfigurationAsOf As System.Windows.Forms.Label
    Friend WithEvents cboViewConfigurationAsOf As System.Windows.Forms.ComboBox
    Friend WithEvents dtpConfigurationDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlCenter As System.Windows.Forms.Panel
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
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
    Friend WithEvents grpSeperator As System.Windows.Forms.GroupBox

End Class
