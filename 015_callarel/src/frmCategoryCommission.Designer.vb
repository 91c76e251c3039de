<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCategoryCommission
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCategoryCommission))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dgvResults = New System.Windows.Forms.DataGridView
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnAddNewElement = New System.Windows.Forms.Button
        Me.chkDifferentDealerAdvance = New System.Windows.Forms.CheckBox
        Me.cboReconciliationType = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbHansetSubsidyRule = New System.Windows.Forms.ComboBox
        Me.lblHandsetSubsidyRule = New System.Windows.Forms.Label
        Me.txtDealerAdvanceDuration = New NumericTextBox
        Me.lblDealerADDuration = New System.Windows.Forms.Label
        Me.txtAdvancedDuration = New NumericTextBox
        Me.lblAdvanceDuration = New System.Windows.Forms.Label
        Me.lblProductCat = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblRule = New System.Windows.Forms.Label
        Me.cmbRule = New System.Windows.Forms.ComboBox
        Me.dtpEffDate = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnHistory = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnSelect = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.txtTotalCommission = New CurrencyTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.dgvResults)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel1.Size = New System.Drawing.Size(937, 439)
        Me.Panel1.TabIndex = 0
        '
        'dgvResults
        '
        Me.dgvResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvResults.Location = New System.Drawing.Point(10, 141)
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.RowHeadersWidth = 22
        Me.dgvResults.Size = New System.Drawing.Size(917, 233)
        Me.dgvResults.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnAddNewElement)
        Me.Panel2.Controls.Add(Me.chkDifferentDealerAdvance)
        Me.Panel2.Controls.Add(Me.cboReconciliationType)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.cmbHansetSubsidyRule)
        Me.Panel2.Controls.Add(Me.lblHandsetSubsidyRule)
        Me.Panel2.Controls.Add(Me.txtDealerAdvanceDuration)
        Me.Panel2.Controls.Add(Me.lblDealerADDuration)
        Me.Panel2.Controls.Add(Me.txtAdvancedDuration)
        Me.Panel2.Controls.Add(Me.lblAdvanceDuration)
        Me.Panel2.Controls.Add(Me.lblProductCat)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Panel5)
        Me.Panel2.Controls.Add(Me.lblRule)
        Me.Panel2.Controls.Add(Me.cmbRule)
        Me.Panel2.Controls.Add(Me.dtpEffDate)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(10, 10)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(917, 131)
        Me.Panel2.TabIndex = 3
        '
        'btnAddNewElement
        '
        Me.btnAddNewElement.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddNewElement.BackgroundImage = CType(resources.GetObject("btnAddNewElement.BackgroundImage"), System.Drawing.Image)
        Me.btnAddNewElement.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAddNewElement.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAddNewElement.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnAddNewElement.Image = WinResourceFile.add
        Me.btnAddNewElement.Location = New System.Drawing.Point(780, 77)
        Me.btnAddNewElement.Name = "btnAddNewElement"
        Me.btnAddNewElement.Size = New System.Drawing.Size(133, 38)
        Me.btnAddNewElement.TabIndex = 16
        Me.btnAddNewElement.Text = "Add New Element"
        Me.btnAddNewElement.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'chkDifferentDealerAdvance
        '
        Me.chkDifferentDealerAdvance.AutoSize = True
        Me.chkDifferentDealerAdvance.Checked = True
        Me.chkDifferentDealerAdvance.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDifferentDealerAdvance.Location = New System.Drawing.Point(138, 79)
        Me.chkDifferentDealerAdvance.Name = "chkDifferentDealerAdvance"
        Me.chkDifferentDealerAdvance.Size = New System.Drawing.Size(204, 17)
        Me.chkDifferentDealerAdvance.TabIndex = 15
        Me.chkDifferentDealerAdvance.Text = "Allow to set different dealer advance"
        Me.chkDifferentDealerAdvance.UseVisualStyleBackColor = True
        Me.chkDifferentDealerAdvance.Visible = False
        '
        'cboReconciliationType
        '
        Me.cboReconciliationType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReconciliationType.FormattingEnabled = True
        Me.cboReconciliationType.Location = New System.Drawing.Point(138, 52)
        Me.cboReconciliationType.Name = "cboReconciliationType"
        Me.cboReconciliationType.Size = New System.Drawing.Size(204, 21)
        Me.cboReconciliationType.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(0, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(138, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Advance Adjustment Type:"
        '
        'cmbHansetSubsidyRule
        '
        Me.cmbHansetSubsidyRule.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbHansetSubsidyRule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHansetSubsidyRule.FormattingEnabled = True
        Me.cmbHansetSubsidyRule.Location = New System.Drawing.Point(596, 27)
        Me.cmbHansetSubsidyRule.Name = "cmbHansetSubsidyRule"
        Me.cmbHansetSubsidyRule.Size = New System.Drawing.Size(317, 21)
        Me.cmbHansetSubsidyRule.TabIndex = 12
        '
        'lblHandsetSubsidyRule
        '
        Me.lblHandsetSubsidyRule.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHandsetSubsidyRule.AutoSize = True
        Me.lblHandsetSubsidyRule.Location = New System.Drawing.Point(427, 31)
        Me.lblHandsetSubsidyRule.Name = "lblHandsetSubsidyRule"
        Me.lblHandsetSubsidyRule.Size = New System.Drawing.Size(164, 13)
        Me.lblHandsetSubsidyRule.TabIndex = 11
        Me.lblHandsetSubsidyRule.Text = "Customer Handset Subsidy Rule:"
        '
        'txtDealerAdvanceDuration
        '
        Me.txtDealerAdvanceDuration.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDealerAdvanceDuration.Location = New System.Drawing.Point(836, 52)
        Me.txtDealerAdvanceDuration.Name = "txtDealerAdvanceDuration"
        Me.txtDealerAdvanceDuration.Size = New System.Drawing.Size(77, 21)
        Me.txtDealerAdvanceDuration.TabIndex = 9
        Me.txtDealerAdvanceDuration.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDealerADDuration
        '
        Me.lblDealerADDuration.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDealerADDuration.AutoSize = True
        Me.lblDealerADDuration.Location = New System.Drawing.Point(690, 56)
        Me.lblDealerADDuration.Name = "lblDealerADDuration"
        Me.lblDealerADDuration.Size = New System.Drawing.Size(140, 13)
        Me.lblDealerADDuration.TabIndex = 10
        Me.lblDealerADDuration.Text = "Dealer Advanced Duration :"
        '
        'txtAdvancedDuration
        '
        Me.txtAdvancedDuration.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAdvancedDuration.Location = New System.Drawing.Point(597, 52)
        Me.txtAdvancedDuration.Name = "txtAdvancedDuration"
        Me.txtAdvancedDuration.Size = New System.Drawing.Size(77, 21)
        Me.txtAdvancedDuration.TabIndex = 3
        Me.txtAdvancedDuration.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAdvanceDuration
        '
        Me.lblAdvanceDuration.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAdvanceDuration.AutoSize = True
        Me.lblAdvanceDuration.Location = New System.Drawing.Point(485, 56)
        Me.lblAdvanceDuration.Name = "lblAdvanceDuration"
        Me.lblAdvanceDuration.Size = New System.Drawing.Size(106, 13)
        Me.lblAdvanceDuration.TabIndex = 8
        Me.lblAdvanceDuration.Text = "Advanced Duration :"
        '
        'lblProductCat
        '
        Me.lblProductCat.AutoSize = True
        Me.lblProductCat.Location = New System.Drawing.Point(138, 7)
        Me.lblProductCat.Name = "lblProductCat"
        Me.lblProductCat.Size = New System.Drawing.Size(19, 13)
        Me.lblProductCat.TabIndex = 7
        Me.lblProductCat.Text = "..."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(0, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Product Category: "
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.GroupBox1)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 121)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(917, 10)
        Me.Panel5.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(917, 1)
        Me.GroupBox1.TabIndex = 232
        Me.GroupBox1.TabStop = False
        '
        'lblRule
        '
        Me.lblRule.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRule.AutoSize = True
        Me.lblRule.Location = New System.Drawing.Point(418, 7)
        Me.lblRule.Name = "lblRule"
        Me.lblRule.Size = New System.Drawing.Size(174, 13)
        Me.lblRule.TabIndex = 2
        Me.lblRule.Text = "Dealer Commission Retention Rule:"
        '
        'cmbRule
        '
        Me.cmbRule.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbRule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRule.FormattingEnabled = True
        Me.cmbRule.Location = New System.Drawing.Point(596, 4)
        Me.cmbRule.Name = "cmbRule"
        Me.cmbRule.Size = New System.Drawing.Size(317, 21)
        Me.cmbRule.TabIndex = 2
        '
        'dtpEffDate
        '
        Me.dtpEffDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpEffDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEffDate.Location = New System.Drawing.Point(138, 27)
        Me.dtpEffDate.Name = "dtpEffDate"
        Me.dtpEffDate.Size = New System.Drawing.Size(101, 21)
        Me.dtpEffDate.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Effective Date:"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnHistory)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.btnSelect)
        Me.Panel3.Controls.Add(Me.btnCancel)
        Me.Panel3.Controls.Add(Me.txtTotalCommission)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(10, 374)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(917, 55)
        Me.Panel3.TabIndex = 5
        '
        'btnHistory
        '
        Me.btnHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHistory.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnHistory.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnHistory.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnHistory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnHistory.Image = WinResourceFile.ss_sub_history
        Me.btnHistory.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHistory.Location = New System.Drawing.Point(1, 17)
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Size = New System.Drawing.Size(90, 38)
        Me.btnHistory.TabIndex = 5
        Me.btnHistory.Text = "History"
        Me.btnHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.GroupBox3)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(917, 10)
        Me.Panel4.TabIndex = 4
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Black
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(0, 9)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(917, 1)
        Me.GroupBox3.TabIndex = 232
        Me.GroupBox3.TabStop = False
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.BackgroundImage = CType(resources.GetObject("btnSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnSelect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelect.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSelect.Image = WinResourceFile.ss_sub_save
        Me.btnSelect.Location = New System.Drawing.Point(731, 17)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnSelect.TabIndex = 6
        Me.btnSelect.Text = "Save"
        Me.btnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(827, 17)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtTotalCommission
        '
        Me.txtTotalCommission.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTotalCommission.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTotalCommission.Location = New System.Drawing.Point(105, 21)
        Me.txtTotalCommission.Name = "txtTotalCommission"
        Me.txtTotalCommission.ReadOnly = True
        Me.txtTotalCommission.Size = New System.Drawing.Size(65, 21)
        Me.txtTotalCommission.TabIndex = 1
        Me.txtTotalCommission.Text = "0.0"
        Me.txtTotalCommission.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalCommission.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(-3, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Total Commission"
        Me.Label2.Visible = False
        '
        'frmCategoryCommission
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(937, 439)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCategoryCommission"
        Me.Text = "category commission"
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgvResults As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblRule As System.Windows.Forms.Label
    Friend WithEvents cmbRule As System.Windows.Forms.ComboBox
    Friend WithEvents dtpEffDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtTotalCommission As CurrencyTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblProductCat As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnHistory As System.Windows.Forms.Button
    Friend WithEvents lblAdvanceDuration As System.Windows.Forms.Label
    Friend WithEvents txtAdvancedDuration As NumericTextBox
    Friend WithEvents txtDealerAdvanceDuration As NumericTextBox
    Friend WithEvents lblDealerADDuration As System.Windows.Forms.Label
    Friend WithEvents cmbHansetSubsidyRule As System.Windows.Forms.ComboBox
    Friend WithEvents lblHandsetSubsidyRule As System.Windows.Forms.Label
    Friend WithEvents cboReconciliationType As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkDifferentDealerAdvance As System.Windows.Forms.CheckBox
    Friend WithEvents btnAddNewElement As System.Windows.Forms.Button
End Class
