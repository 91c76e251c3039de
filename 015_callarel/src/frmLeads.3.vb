Partial Public Class frmLeads
    Inherits frmBase

#Region "Designer"

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLeads))
        Me.Label47.Size = New System.Drawing.Size(11, 17)
        Me.Label47.TabIndex = 231
        Me.Label47.Text = "*"
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Location = New System.Drawing.Point(2, 244)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(104, 17)
        Me.Label34.TabIndex = 16
        Me.Label34.Text = "Employment Type:"
        Me.dtpDOB.Checked = False
        Me.dtpDOB.CustomFormat = "dd-MMM-yyyy"
        Me.dtpDOB.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDOB.Location = New System.Drawing.Point(136, 107)
        Me.dtpDOB.Name = "dtpDOB"
        Me.dtpDOB.ShowCheckBox = True
        Me.dtpDOB.Size = New System.Drawing.Size(187, 21)
        Me.dtpDOB.TabIndex = 9
        Me.cmbEmploymentType.BackColor = System.Drawing.Color.White
        Me.cmbEmploymentType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmploymentType.Location = New System.Drawing.Point(136, 242)
        Me.cmbEmploymentType.Name = "cmbEmploymentType"
        Me.cmbEmploymentType.Size = New System.Drawing.Size(187, 21)
        Me.cmbEmploymentType.TabIndex = 17
        Me.cmbMaritalStatus.BackColor = System.Drawing.Color.White
        Me.cmbMaritalStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaritalStatus.Location = New System.Drawing.Point(136, 188)
        Me.cmbMaritalStatus.Name = "cmbMaritalStatus"
        Me.cmbMaritalStatus.Size = New System.Drawing.Size(187, 21)
        Me.cmbMaritalStatus.TabIndex = 13
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Location = New System.Drawing.Point(2, 273)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(104, 17)
        Me.Label33.TabIndex = 18
        Me.Label33.Text = "Employment Status:"
        Me.cmbEmploymentStatus.BackColor = System.Drawing.Color.White
        Me.cmbEmploymentStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmploymentStatus.Location = New System.Drawing.Point(136, 269)
        Me.cmbEmploymentStatus.Name = "cmbEmploymentStatus"
        Me.cmbEmploymentStatus.Size = New System.Drawing.Size(187, 21)
        Me.cmbEmploymentStatus.TabIndex = 19
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(2, 190)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 17)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "Marital Status:"
        Me.pnlCorporate.Controls.Add(Me.cmbCampaignManagerCorp)
        Me.pnlCorporate.Controls.Add(Me.Label68)
        Me.pnlCorporate.Controls.Add(Me.GroupBox7)
        Me.pnlCorporate.Location = New System.Drawing.Point(3, 588)
        Me.pnlCorporate.Name = "pnlCorporate"
        Me.pnlCorporate.Size = New System.Drawing.Size(342, 412)
        Me.pnlCorporate.TabIndex = 267
        Me.cmbCampaignManagerCorp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCampaignManagerCorp.FormattingEnabled = True
        Me.cmbCampaignManagerCorp.Location = New System.Drawing.Point(136, 1)
        Me.cmbCampaignManagerCorp.Margin = New System.Windows.Forms.Padding(5)
        Me.cmbCampaignManagerCorp.Name = "cmbCampaignManagerCorp"
        Me.cmbCampaignManagerCorp.Size = New System.Drawing.Size(187, 21)
        Me.cmbCampaignManagerCorp.TabIndex = 263
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(1, 4)
        Me.Label68.Margin = New System.Windows.Forms.Padding(5)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(95, 13)
        Me.Label68.TabIndex = 262
        Me.Label68.Text = "Account Manager:"
        Me.GroupBox7.Controls.Add(Me.chkPS10Cor)
        Me.GroupBox7.Controls.Add(Me.txtComunicationType10Cor)
        Me.GroupBox7.Controls.Add(Me.Label67)
        Me.GroupBox7.Controls.Add(Me.chkFax18FPSCor)
        Me.GroupBox7.Controls.Add(Me.txtFax18Cor)
        Me.GroupBox7.Controls.Add(Me.Label66)
        Me.GroupBox7.Controls.Add(Me.cboContactCategoryCorp)
        Me.GroupBox7.Controls.Add(Me.Label65)
        Me.GroupBox7.Controls.Add(Me.chkPS3Cor)
        Me.GroupBox7.Controls.Add(Me.chkPS9Cor)
        Me.GroupBox7.Controls.Add(Me.chkFaxFPSCor)
        Me.GroupBox7.Controls.Add(Me.chkPS1Cor)
        Me.GroupBox7.Controls.Add(Me.chkPS2Cor)
        Me.GroupBox7.Controls.Add(Me.chkPS7Cor)
        Me.GroupBox7.Controls.Add(Me.chkIsDecisionMakerCorp)
        Me.GroupBox7.Controls.Add(Me.Label26)
        Me.GroupBox7.Controls.Add(Me.cboTitleCor)
        Me.GroupBox7.Controls.Add(Me.Label44)
        Me.GroupBox7.Controls.Add(Me.txtFirstNameCor)
        Me.GroupBox7.Controls.Add(Me.Label49)
        Me.GroupBox7.Controls.Add(Me.txtComunicationType3Cor)
        Me.GroupBox7.Controls.Add(Me.txtComunicationType9Cor)
        Me.GroupBox7.Controls.Add(Me.lblTitleCor)
        Me.GroupBox7.Controls.Add(Me.Label60)
        Me.GroupBox7.Controls.Add(Me.txtFaxCor)
        Me.GroupBox7.Controls.Add(Me.Label59)
        Me.GroupBox7.Controls.Add(Me.txtComunicationType1Cor)
        Me.GroupBox7.Controls.Add(Me.Label57)
        Me.GroupBox7.Controls.Add(Me.txtComunicationType2Cor)
        Me.GroupBox7.Controls.Add(Me.Label56)
        Me.GroupBox7.Controls.Add(Me.txtComunicationType7Cor)
        Me.GroupBox7.Controls.Add(Me.Label55)
        Me.GroupBox7.Controls.Add(Me.txtJobTitleCor)
        Me.GroupBox7.Controls.Add(Me.Label54)
        Me.GroupBox7.Controls.Add(Me.txtLastNameCor)
        Me.GroupBox7.Controls.Add(Me.Label52)
        Me.GroupBox7.Controls.Add(Me.Label51)
        Me.GroupBox7.Controls.Add(Me.lblOfficeEmailCor)
        Me.GroupBox7.Controls.Add(Me.lblOfficePhoneCor)
        Me.GroupBox7.Controls.Add(Me.lblDesignationCor)
        Me.GroupBox7.Controls.Add(Me.lblLasNameCor)
        Me.GroupBox7.Controls.Add(Me.lblFirstNameCor)
        Me.GroupBox7.Location = New System.Drawing.Point(0, 25)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(336, 383)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Main Contact Person"
        Me.chkPS10Cor.AutoSize = True
        Me.chkPS10Cor.Location = New System.Drawing.Point(287, 206)
        Me.chkPS10Cor.Name = "chkPS10Cor"
        Me.chkPS10Cor.Size = New System.Drawing.Size(47, 17)
        Me.chkPS10Cor.TabIndex = 274
        Me.chkPS10Cor.Text = "TPS"
        Me.chkPS10Cor.UseVisualStyleBackColor = True
        Me.txtComunicationType10Cor.Location = New System.Drawing.Point(137, 203)
        Me.txtComunicationType10Cor.Margin = New System.Windows.Forms.Padding(5)
        Me.txtComunicationType10Cor.MaxLength = 30
        Me.txtComunicationType10Cor.Name = "txtComunicationType10Cor"
        Me.txtComunicationType10Cor.Size = New System.Drawing.Size(140, 21)
        Me.txtComunicationType10Cor.TabIndex = 273
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.Location = New System.Drawing.Point(4, 207)
        Me.Label67.Margin = New System.Windows.Forms.Padding(5)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(123, 17)
        Me.Label67.TabIndex = 272
        Me.Label67.Text = "Secondary Phone:"
        Me.chkFax18FPSCor.AutoSize = True
        Me.chkFax18FPSCor.Location = New System.Drawing.Point(287, 306)
        Me.chkFax18FPSCor.Name = "chkFax18FPSCor"
        Me.chkFax18FPSCor.Size = New System.Drawing.Size(46, 17)
        Me.chkFax18FPSCor.TabIndex = 271
        Me.chkFax18FPSCor.Text = "FPS"
        Me.chkFax18FPSCor.UseVisualStyleBackColor = True
        Me.txtFax18Cor.Location = New System.Drawing.Point(135, 303)
        Me.txtFax18Cor.Margin = New System.Windows.Forms.Padding(5)
        Me.txtFax18Cor.MaxLength = 30
        Me.txtFax18Cor.Name = "txtFax18Cor"
        Me.txtFax18Cor.Size = New System.Drawing.Size(140, 21)
        Me.txtFax18Cor.TabIndex = 270
        Me.Label66.BackColor = System.Drawing.Color.Transparent
        Me.Label66.Location = New System.Drawing.Point(4, 307)
        Me.Label66.Margin = New System.Windows.Forms.Padding(5)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(123, 17)
        Me.Label66.TabIndex = 269
        Me.Label66.Text = "Secondary Fax:"
        Me.cboContactCategoryCorp.BackColor = System.Drawing.Color.White
        Me.cboContactCategoryCorp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboContactCategoryCorp.Items.AddRange(New Object() {"<<Not Set>>", "Male", "FeMale"})
        Me.cboContactCategoryCorp.Location = New System.Drawing.Point(135, 100)
        Me.cboContactCategoryCorp.Margin = New System.Windows.Forms.Padding(5)
        Me.cboContactCategoryCorp.Name = "cboContactCategoryCorp"
        Me.cboContactCategoryCorp.Size = New System.Drawing.Size(187, 21)
        Me.cboContactCategoryCorp.TabIndex = 268
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(5, 103)
        Me.Label65.Margin = New System.Windows.Forms.Padding(5)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(97, 13)
        Me.Label65.TabIndex = 267
        Me.Label65.Text = "Contact Category:"
        Me.chkPS3Cor.AutoSize = True
        Me.chkPS3Cor.Location = New System.Drawing.Point(287, 356)
        Me.chkPS3Cor.Name = "chkPS3Cor"
        Me.chkPS3Cor.Size = New System.Drawing.Size(49, 17)
        Me.chkPS3Cor.TabIndex = 246
        Me.chkPS3Cor.Text = "MPS"
        Me.chkPS3Cor.UseVisualStyleBackColor = True
        Me.chkPS9Cor.AutoSize = True
        Me.chkPS9Cor.Location = New System.Drawing.Point(287, 331)
        Me.chkPS9Cor.Name = "chkPS9Cor"
        Me.chkPS9Cor.Size = New System.Drawing.Size(49, 17)
        Me.chkPS9Cor.TabIndex = 245
        Me.chkPS9Cor.Text = "MPS"
        Me.chkPS9Cor.UseVisualStyleBackColor = True
        Me.chkFaxFPSCor.AutoSize = True
        Me.chkFaxFPSCor.Location = New System.Drawing.Point(287, 281)
        Me.chkFaxFPSCor.Name = "chkFaxFPSCor"
        Me.chkFaxFPSCor.Size = New System.Drawing.Size(46, 17)
        Me.chkFaxFPSCor.TabIndex = 245
        Me.chkFaxFPSCor.Text = "FPS"
        Me.chkFaxFPSCor.UseVisualStyleBackColor = True
        Me.chkPS1Cor.AutoSize = True
        Me.chkPS1Cor.Location = New System.Drawing.Point(287, 256)
        Me.chkPS1Cor.Name = "chkPS1Cor"
        Me.chkPS1Cor.Size = New System.Drawing.Size(47, 17)
        Me.chkPS1Cor.TabIndex = 245
        Me.chkPS1Cor.Text = "TPS"
        Me.chkPS1Cor.UseVisualStyleBackColor = True
        Me.chkPS2Cor.AutoSize = True
        Me.chkPS2Cor.Location = New System.Drawing.Point(287, 231)
        Me.chkPS2Cor.Name = "chkPS2Cor"
        Me.chkPS2Cor.Size = New System.Drawing.Size(47, 17)
        Me.chkPS2Cor.TabIndex = 244
        Me.chkPS2Cor.Text = "TPS"
        Me.chkPS2Cor.UseVisualStyleBackColor = True
        Me.chkPS7Cor.AutoSize = True
        Me.chkPS7Cor.Location = New System.Drawing.Point(287, 181)
        Me.chkPS7Cor.Name = "chkPS7Cor"
        Me.chkPS7Cor.Size = New System.Drawing.Size(47, 17)
        Me.chkPS7Cor.TabIndex = 243
        Me.chkPS7Cor.Text = "TPS"
        Me.chkPS7Cor.UseVisualStyleBackColor = True
        Me.chkIsDecisionMakerCorp.Location = New System.Drawing.Point(137, 154)
        Me.chkIsDecisionMakerCorp.Margin = New System.Windows.Forms.Padding(5)
        Me.chkIsDecisionMakerCorp.Name = "chkIsDecisionMakerCorp"
        Me.chkIsDecisionMakerCorp.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkIsDecisionMakerCorp.Size = New System.Drawing.Size(15, 21)
        Me.chkIsDecisionMakerCorp.TabIndex = 258
        Me.chkIsDecisionMakerCorp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsDecisionMakerCorp.UseVisualStyleBackColor = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Location = New System.Drawing.Point(5, 156)
        Me.Label26.Margin = New System.Windows.Forms.Padding(5)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(117, 17)
        Me.Label26.TabIndex = 257
        Me.Label26.Text = "Is Decision Maker?"
        Me.cboTitleCor.BackColor = System.Drawing.Color.White
        Me.cboTitleCor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTitleCor.Location = New System.Drawing.Point(136, 18)
        Me.cboTitleCor.Margin = New System.Windows.Forms.Padding(5)
        Me.cboTitleCor.Name = "cboTitleCor"
        Me.cboTitleCor.Size = New System.Drawing.Size(187, 21)
        Me.cboTitleCor.TabIndex = 1
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(5, 21)
        Me.Label44.Margin = New System.Windows.Forms.Padding(5)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(31, 13)
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "Title:"
        Me.txtFirstNameCor.Location = New System.Drawing.Point(136, 45)
        Me.txtFirstNameCor.Margin = New System.Windows.Forms.Padding(5)
        Me.txtFirstNameCor.MaxLength = 20
        Me.txtFirstNameCor.Name = "txtFirstNameCor"
        Me.txtFirstNameCor.Size = New System.Drawing.Size(187, 21)
        Me.txtFirstNameCor.TabIndex = 3
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Location = New System.Drawing.Point(5, 48)
        Me.Label49.Margin = New System.Windows.Forms.Padding(5)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(77, 16)
        Me.Label49.TabIndex = 2
        Me.Label49.Text = "First Name:"
        Me.txtComunicationType3Cor.Location = New System.Drawing.Point(136, 353)
        Me.txtComunicationType3Cor.Margin = New System.Windows.Forms.Padding(5)
        Me.txtComunicationType3Cor.MaxLength = 50
        Me.txtComunicationType3Cor.Name = "txtComunicationType3Cor"
        Me.txtComunicationType3Cor.Size = New System.Drawing.Size(140, 21)
        Me.txtComunicationType3Cor.TabIndex = 19
        Me.txtComunicationType9Cor.Location = New System.Drawing.Point(136, 328)
        Me.txtComunicationType9Cor.Margin = New System.Windows.Forms.Padding(5)
        Me.txtComunicationType9Cor.MaxLength = 50
        Me.txtComunicationType9Cor.Name = "txtComunicationType9Cor"
        Me.txtComunicationType9Cor.Size = New System.Drawing.Size(140, 21)
        Me.txtComunicationType9Cor.TabIndex = 17
        Me.lblTitleCor.BackColor = System.Drawing.Color.Transparent
        Me.lblTitleCor.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleCor.ForeColor = System.Drawing.Color.Red
        Me.lblTitleCor.Location = New System.Drawing.Point(320, 21)
        Me.lblTitleCor.Name = "lblTitleCor"
        Me.lblTitleCor.Size = New System.Drawing.Size(16, 17)
        Me.lblTitleCor.TabIndex = 256
        Me.lblTitleCor.Text = "*"
        Me.lblTitleCor.Visible = False
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.Label60.Location = New System.Drawing.Point(4, 357)
        Me.Label60.Margin = New System.Windows.Forms.Padding(5)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(123, 17)
        Me.Label60.TabIndex = 18
        Me.Label60.Text = "Personal Email:"
        Me.txtFaxCor.Location = New System.Drawing.Point(136, 278)
        Me.txtFaxCor.Margin = New System.Windows.Forms.Padding(5)
        Me.txtFaxCor.MaxLength = 30
        Me.txtFaxCor.Name = "txtFaxCor"
        Me.txtFaxCor.Size = New System.Drawing.Size(140, 21)
        Me.txtFaxCor.TabIndex = 15
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Location = New System.Drawing.Point(4, 332)
        Me.Label59.Margin = New System.Windows.Forms.Padding(5)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(123, 17)
        Me.Label59.TabIndex = 16
        Me.Label59.Text = "Office Email:"
        Me.txtComunicationType1Cor.Location = New System.Drawing.Point(136, 253)
        Me.txtComunicationType1Cor.Margin = New System.Windows.Forms.Padding(5)
        Me.txtComunicationType1Cor.MaxLength = 30
        Me.txtComunicationType1Cor.Name = "txtComunicationType1Cor"
        Me.txtComunicationType1Cor.Size = New System.Drawing.Size(140, 21)
        Me.txtComunicationType1Cor.TabIndex = 13
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.Location = New System.Drawing.Point(4, 282)
        Me.Label57.Margin = New System.Windows.Forms.Padding(5)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(123, 17)
        Me.Label57.TabIndex = 14
        Me.Label57.Text = "Office Fax:"
        Me.txtComunicationType2Cor.Location = New System.Drawing.Point(136, 228)
        Me.txtComunicationType2Cor.Margin = New System.Windows.Forms.Padding(5)
        Me.txtComunicationType2Cor.MaxLength = 30
        Me.txtComunicationType2Cor.Name = "txtComunicationType2Cor"
        Me.txtComunicationType2Cor.Size = New System.Drawing.Size(140, 21)
        Me.txtComunicationType2Cor.TabIndex = 11
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Location = New System.Drawing.Point(4, 257)
        Me.Label56.Margin = New System.Windows.Forms.Padding(5)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(123, 17)
        Me.Label56.TabIndex = 12
        Me.Label56.Text = "Home Phone:"
        Me.txtComunicationType7Cor.Location = New System.Drawing.Point(136, 178)
        Me.txtComunicationType7Cor.Margin = New System.Windows.Forms.Padding(5)
        Me.txtComunicationType7Cor.MaxLength = 30
        Me.txtComunicationType7Cor.Name = "txtComunicationType7Cor"
        Me.txtComunicationType7Cor.Size = New System.Drawing.Size(140, 21)
        Me.txtComunicationType7Cor.TabIndex = 9
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.Location = New System.Drawing.Point(4, 232)
        Me.Label55.Margin = New System.Windows.Forms.Padding(5)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(123, 17)
        Me.Label55.TabIndex = 10
        Me.Label55.Text = "Mobile:"
        Me.txtJobTitleCor.Location = New System.Drawing.Point(136, 127)
        Me.txtJobTitleCor.Margin = New System.Windows.Forms.Padding(5)
        Me.txtJobTitleCor.MaxLength = 30
        Me.txtJobTitleCor.Name = "txtJobTitleCor"
        Me.txtJobTitleCor.Size = New System.Drawing.Size(187, 21)
        Me.txtJobTitleCor.TabIndex = 7
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Location = New System.Drawing.Point(4, 182)
        Me.Label54.Margin = New System.Windows.Forms.Padding(5)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(123, 17)
        Me.Label54.TabIndex = 8
        Me.Label54.Text = "Office Phone:"
        Me.txtLastNameCor.Location = New System.Drawing.Point(136, 72)
        Me.txtLastNameCor.Margin = New System.Windows.Forms.Padding(5)
        Me.txtLastNameCor.MaxLength = 30
        Me.txtLastNameCor.Name = "txtLastNameCor"
        Me.txtLastNameCor.Size = New System.Drawing.Size(187, 21)
        Me.txtLastNameCor.TabIndex = 5
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Location = New System.Drawing.Point(5, 130)
        Me.Label52.Margin = New System.Windows.Forms.Padding(5)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(89, 17)
        Me.Label52.TabIndex = 6
        Me.Label52.Text = "Designation:"
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Location = New System.Drawing.Point(5, 75)
        Me.Label51.Margin = New System.Windows.Forms.Padding(5)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(89, 17)
        Me.Label51.TabIndex = 4
        Me.Label51.Text = "Last Name:"
        Me.lblOfficeEmailCor.BackColor = System.Drawing.Color.Transparent
        Me.lblOfficeEmailCor.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfficeEmailCor.ForeColor = System.Drawing.Color.Red
        Me.lblOfficeEmailCor.Location = New System.Drawing.Point(272, 332)
        Me.lblOfficeEmailCor.Name = "lblOfficeEmailCor"
        Me.lblOfficeEmailCor.Size = New System.Drawing.Size(16, 17)
        Me.lblOfficeEmailCor.TabIndex = 256
        Me.lblOfficeEmailCor.Text = "*"
        Me.lblOfficeEmailCor.Visible = False
        Me.lblOfficePhoneCor.BackColor = System.Drawing.Color.Transparent
        Me.lblOfficePhoneCor.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfficePhoneCor.ForeColor = System.Drawing.Color.Red
        Me.lblOfficePhoneCor.Location = New System.Drawing.Point(272, 180)
        Me.lblOfficePhoneCor.Name = "lblOfficePhoneCor"
        Me.lblOfficePhoneCor.Size = New System.Drawing.Size(16, 17)
        Me.lblOfficePhoneCor.TabIndex = 256
        Me.lblOfficePhoneCor.Text = "*"
        Me.lblOfficePhoneCor.Visible = False
        Me.lblDesignationCor.BackColor = System.Drawing.Color.Transparent
        Me.lblDesignationCor.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesignationCor.ForeColor = System.Drawing.Color.Red
        Me.lblDesignationCor.Location = New System.Drawing.Point(320, 130)
        Me.lblDesignationCor.Name = "lblDesignationCor"
        Me.lblDesignationCor.Size = New System.Drawing.Size(16, 17)
        Me.lblDesignationCor.TabIndex = 256
        Me.lblDesignationCor.Text = "*"
        Me.lblDesignationCor.Visible = False
        Me.lblLasNameCor.BackColor = System.Drawing.Color.Transparent
        Me.lblLasNameCor.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLasNameCor.ForeColor = System.Drawing.Color.Red
        Me.lblLasNameCor.Location = New System.Drawing.Point(320, 75)
        Me.lblLasNameCor.Name = "lblLasNameCor"
        Me.lblLasNameCor.Size = New System.Drawing.Size(16, 17)
        Me.lblLasNameCor.TabIndex = 256
        Me.lblLasNameCor.Text = "*"
        Me.lblLasNameCor.Visible = False
        Me.lblFirstNameCor.BackColor = System.Drawing.Color.Transparent
        Me.lblFirstNameCor.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirstNameCor.ForeColor = System.Drawing.Color.Red
        Me.lblFirstNameCor.Location = New System.Drawing.Point(320, 47)
        Me.lblFirstNameCor.Name = "lblFirstNameCor"
        Me.lblFirstNameCor.Size = New System.Drawing.Size(16, 17)
        Me.lblFirstNameCor.TabIndex = 256
        Me.lblFirstNameCor.Text = "*"
        Me.lblFirstNameCor.Visible = False
        Me.gbOpportunity.Controls.Add(Me.PnlOpp1)
        Me.gbOpportunity.Controls.Add(Me.dtpRenewalDate)
        Me.gbOpportunity.Controls.Add(Me.Label25)
        Me.gbOpportunity.Controls.Add(Me.cbNetwork)
        Me.gbOpportunity.Controls.Add(Me.Label24)
        Me.gbOpportunity.Location = New System.Drawing.Point(376, 372)
        Me.gbOpportunity.Name = "gbOpportunity"
        Me.gbOpportunity.Size = New System.Drawing.Size(350, 155)
        Me.gbOpportunity.TabIndex = 2
        Me.gbOpportunity.TabStop = False
        Me.gbOpportunity.Text = "Opportunity"
        Me.PnlOpp1.Controls.Add(Me.txtHandset)
        Me.PnlOpp1.Controls.Add(Me.lblHandset)
        Me.PnlOpp1.Controls.Add(Me.txtMonthlyExpenditure)
        Me.PnlOpp1.Controls.Add(Me.txtTarif)
        Me.PnlOpp1.Controls.Add(Me.lblTariff)
        Me.PnlOpp1.Controls.Add(Me.lblMonthlyExpenditure)
        Me.PnlOpp1.Location = New System.Drawing.Point(9, 69)
        Me.PnlOpp1.Name = "PnlOpp1"
        Me.PnlOpp1.Size = New System.Drawing.Size(327, 82)
        Me.PnlOpp1.TabIndex = 14
        Me.txtHandset.Location = New System.Drawing.Point(145, 55)
        Me.txtHandset.Margin = New System.Windows.Forms.Padding(5)
        Me.txtHandset.Name = "txtHandset"
        Me.txtHandset.Size = New System.Drawing.Size(172, 21)
        Me.txtHandset.TabIndex = 17
        Me.lblHandset.AutoSize = True
        Me.lblHandset.Location = New System.Drawing.Point(5, 58)
        Me.lblHandset.Margin = New System.Windows.Forms.Padding(5)
        Me.lblHandset.Name = "lblHandset"
        Me.lblHandset.Size = New System.Drawing.Size(51, 13)
        Me.lblHandset.TabIndex = 16
        Me.lblHandset.Text = "Handset:"
        Me.txtMonthlyExpenditure.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtMonthlyExpenditure.Location = New System.Drawing.Point(145, 2)
        Me.txtMonthlyExpenditure.Margin = New System.Windows.Forms.Padding(5)
        Me.txtMonthlyExpenditure.MaxLength = 7
        Me.txtMonthlyExpenditure.Name = "txtMonthlyExpenditure"
        Me.txtMonthlyExpenditure.Size = New System.Drawing.Size(172, 21)
        Me.txtMonthlyExpenditure.TabIndex = 13
        Me.txtMonthlyExpenditure.Text = "0.0"
        Me.txtMonthlyExpenditure.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTarif.Location = New System.Drawing.Point(145, 28)
        Me.txtTarif.Margin = New System.Windows.Forms.Padding(5)
        Me.txtTarif.Name = "txtTarif"
        Me.txtTarif.Size = New System.Drawing.Size(172, 21)
        Me.txtTarif.TabIndex = 15
        Me.lblTariff.AutoSize = True
        Me.lblTariff.Location = New System.Drawing.Point(3, 32)
        Me.lblTariff.Margin = New System.Windows.Forms.Padding(5)
        Me.lblTariff.Name = "lblTariff"
        Me.lblTariff.Size = New System.Drawing.Size(37, 13)
        Me.lblTariff.TabIndex = 14
        Me.lblTariff.Text = "Tariff:"
        Me.lblMonthlyExpenditure.AutoSize = True
        Me.lblMonthlyExpenditure.Location = New System.Drawing.Point(3, 5)
        Me.lblMonthlyExpenditure.Margin = New System.Windows.Forms.Padding(5)
        Me.lblMonthlyExpenditure.Name = "lblMonthlyExpenditure"
        Me.lblMonthlyExpenditure.Size = New System.Drawing.Size(110, 13)
        Me.lblMonthlyExpenditure.TabIndex = 12
        Me.lblMonthlyExpenditure.Text = "Monthly Expenditure:"
        Me.dtpRenewalDate.Checked = False
        Me.dtpRenewalDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpRenewalDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpRenewalDate.Location = New System.Drawing.Point(154, 44)
        Me.dtpRenewalDate.Margin = New System.Windows.Forms.Padding(5)
        Me.dtpRenewalDate.Name = "dtpRenewalDate"
        Me.dtpRenewalDate.ShowCheckBox = True
        Me.dtpRenewalDate.Size = New System.Drawing.Size(172, 21)
        Me.dtpRenewalDate.TabIndex = 3
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(12, 48)
        Me.Label25.Margin = New System.Windows.Forms.Padding(5)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(100, 13)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "Contract End Date:"
        Me.cbNetwork.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNetwork.FormattingEnabled = True
        Me.cbNetwork.Location = New System.Drawing.Point(154, 18)
        Me.cbNetwork.Margin = New System.Windows.Forms.Padding(5)
        Me.cbNetwork.Name = "cbNetwork"
        Me.cbNetwork.Size = New System.Drawing.Size(172, 21)
        Me.cbNetwork.TabIndex = 1
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(12, 21)
        Me.Label24.Margin = New System.Windows.Forms.Padding(5)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(51, 13)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Network:"
        Me.lnkCreatedCustomer.AutoSize = True
        Me.lnkCreatedCustomer.Location = New System.Drawing.Point(564, 30)
        Me.lnkCreatedCustomer.Name = "lnkCreatedCustomer"
        Me.lnkCreatedCustomer.Size = New System.Drawing.Size(0, 13)
        Me.lnkCreatedCustomer.TabIndex = 261
        Me.lnkCreatedCustomer.TabStop = True
        Me.lblCustomerCreatedAnswer.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomerCreatedAnswer.ForeColor = System.Drawing.Color.Green
        Me.lblCustomerCreatedAnswer.Location = New System.Drawing.Point(493, 28)
        Me.lblCustomerCreatedAnswer.Name = "lblCustomerCreatedAnswer"
        Me.lblCustomerCreatedAnswer.Size = New System.Drawing.Size(37, 21)
        Me.lblCustomerCreatedAnswer.TabIndex = 260
        Me.lblCustomerCreatedAnswer.Text = "No"
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(373, 31)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(100, 13)
        Me.Label21.TabIndex = 259
        Me.Label21.Text = "Customer Created?"
        Me.lblSuspectMsg.AutoSize = True
        Me.lblSuspectMsg.Location = New System.Drawing.Point(564, 12)
        Me.lblSuspectMsg.Name = "lblSuspectMsg"
        Me.lblSuspectMsg.Size = New System.Drawing.Size(83, 13)
        Me.lblSuspectMsg.TabIndex = 187
        Me.lblSuspectMsg.TabStop = True
        Me.lblSuspectMsg.Text = "Customer Name"
        Me.lblSuspectMsg.Visible = False
        Me.lblCustomerCategory.BackColor = System.Drawing.Color.Transparent
        Me.lblCustomerCategory.Location = New System.Drawing.Point(13, 36)
        Me.lblCustomerCategory.Margin = New System.Windows.Forms.Padding(5)
        Me.lblCustomerCategory.Name = "lblCustomerCategory"
        Me.lblCustomerCategory.Size = New System.Drawing.Size(107, 15)
        Me.lblCustomerCategory.TabIndex = 2
        Me.lblCustomerCategory.Text = "Customer Type:"
        Me.cboCustomerType.BackColor = System.Drawing.Color.White
        Me.cboCustomerType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomerType.Enabled = False
        Me.cboCustomerType.Location = New System.Drawing.Point(146, 33)
        Me.cboCustomerType.Margin = New System.Windows.Forms.Padding(5)
        Me.cboCustomerType.Name = "cboCustomerType"
        Me.cboCustomerType.Size = New System.Drawing.Size(187, 21)
        Me.cboCustomerType.TabIndex = 3
        Me.cmdLeadSource.BackColor = System.Drawing.Color.White
        Me.cmdLeadSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmdLeadSource.Location = New System.Drawing.Point(146, 60)
        Me.cmdLeadSource.Margin = New System.Windows.Forms.Padding(5)
        Me.cmdLeadSource.Name = "cmdLeadSource"
        Me.cmdLeadSource.Size = New System.Drawing.Size(187, 21)
        Me.cmdLeadSource.TabIndex = 5
        Me.grpAddress.BackColor = System.Drawing.Color.Transparent
        Me.grpAddress.Controls.Add(Me.lblHouseName)
        Me.grpAddress.Controls.Add(Me.txtHouseName)
        Me.grpAddress.Controls.Add(Me.Label40)
        Me.grpAddress.Controls.Add(Me.Label39)
        Me.grpAddress.Controls.Add(Me.Label38)
        Me.grpAddress.Controls.Add(Me.Label37)
        Me.grpAddress.Controls.Add(Me.Label31)
        Me.grpAddress.Controls.Add(Me.Label58)
        Me.grpAddress.Controls.Add(Me.btnPostCode)
        Me.grpAddress.Controls.Add(Me.lblAddressType)
        Me.grpAddress.Controls.Add(Me.txtAddressLine5)
        Me.grpAddress.Controls.Add(Me.lblAddress)
        Me.grpAddress.Controls.Add(Me.txtAddressLine4)
        Me.grpAddress.Controls.Add(Me.lblCity)
        Me.grpAddress.Controls.Add(Me.txtAddressLine3)
        Me.grpAddress.Controls.Add(Me.lblState)
        Me.grpAddress.Controls.Add(Me.Label29)
        Me.grpAddress.Controls.Add(Me.lblPostCode)
        Me.grpAddress.Controls.Add(Me.cboCountry)
        Me.grpAddress.Controls.Add(Me.lblCountryID)
        Me.grpAddress.Controls.Add(Me.Label30)
        Me.grpAddress.Controls.Add(Me.txtAddressLine1)
        Me.grpAddress.Controls.Add(Me.Label32)
        Me.grpAddress.Controls.Add(Me.txtAddressLine2)
        Me.grpAddress.Controls.Add(Me.cboAddressType)
        Me.grpAddress.Controls.Add(Me.txtPostCode)
        Me.grpAddress.Controls.Add(Me.txtCity)
        Me.grpAddress.Controls.Add(Me.txtState)
        Me.grpAddress.Controls.Add(Me.Label35)
        Me.grpAddress.Controls.Add(Me.FlowLayoutPanel3)
        Me.grpAddress.Location = New System.Drawing.Point(376, 72)
        Me.grpAddress.Name = "grpAddress"
        Me.grpAddress.Size = New System.Drawing.Size(350, 299)
        Me.grpAddress.TabIndex = 1
        Me.grpAddress.TabStop = False
        Me.grpAddress.Text = "Address"
        Me.lblHouseName.Location = New System.Drawing.Point(14, 65)
        Me.lblHouseName.Margin = New System.Windows.Forms.Padding(5)
        Me.lblHouseName.Name = "lblHouseName"
        Me.lblHouseName.Size = New System.Drawing.Size(94, 16)
        Me.lblHouseName.TabIndex = 246
        Me.lblHouseName.Text = "House Name:"
        Me.txtHouseName.Location = New System.Drawing.Point(120, 61)
        Me.txtHouseName.Margin = New System.Windows.Forms.Padding(5)
        Me.txtHouseName.MaxLength = 50
        Me.txtHouseName.Name = "txtHouseName"
        Me.txtHouseName.Size = New System.Drawing.Size(208, 21)
        Me.txtHouseName.TabIndex = 5
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Red
        Me.Label40.Location = New System.Drawing.Point(330, 272)
        Me.Label40.Margin = New System.Windows.Forms.Padding(5)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(11, 17)
        Me.Label40.TabIndex = 245
        Me.Label40.Text = "*"
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Red
        Me.Label39.Location = New System.Drawing.Point(329, 246)
        Me.Label39.Margin = New System.Windows.Forms.Padding(5)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(11, 17)
        Me.Label39.TabIndex = 244
        Me.Label39.Text = "*"
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Red
        Me.Label38.Location = New System.Drawing.Point(328, 194)
        Me.Label38.Margin = New System.Windows.Forms.Padding(5)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(11, 17)
        Me.Label38.TabIndex = 243
        Me.Label38.Text = "*"
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Red
        Me.Label37.Location = New System.Drawing.Point(328, 167)
        Me.Label37.Margin = New System.Windows.Forms.Padding(5)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(11, 17)
        Me.Label37.TabIndex = 242
        Me.Label37.Text = "*"
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Red
        Me.Label31.Location = New System.Drawing.Point(328, 113)
        Me.Label31.Margin = New System.Windows.Forms.Padding(5)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(11, 17)
        Me.Label31.TabIndex = 240
        Me.Label31.Text = "*"
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.Red
        Me.Label58.Location = New System.Drawing.Point(328, 220)
        Me.Label58.Margin = New System.Windows.Forms.Padding(5)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(11, 17)
        Me.Label58.TabIndex = 228
        Me.Label58.Text = "*"
        Me.btnPostCode.BackgroundImage = CType(resources.GetObject("btnPostCode.BackgroundImage"), System.Drawing.Image)
        Me.btnPostCode.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPostCode.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPostCode.Image = WinResourceFile.ss_sub_find_16
        Me.btnPostCode.Location = New System.Drawing.Point(223, 37)
        Me.btnPostCode.Margin = New System.Windows.Forms.Padding(5)
        Me.btnPostCode.Name = "btnPostCode"
        Me.btnPostCode.Size = New System.Drawing.Size(25, 22)
        Me.btnPostCode.TabIndex = 4
        Me.lblAddressType.Location = New System.Drawing.Point(12, 20)
        Me.lblAddressType.Margin = New System.Windows.Forms.Padding(5)
        Me.lblAddressType.Name = "lblAddressType"
        Me.lblAddressType.Size = New System.Drawing.Size(94, 16)
        Me.lblAddressType.TabIndex = 0
        Me.lblAddressType.Text = "Address  Type:"
        Me.txtAddressLine5.Location = New System.Drawing.Point(120, 190)
        Me.txtAddressLine5.Margin = New System.Windows.Forms.Padding(5)
        Me.txtAddressLine5.MaxLength = 50
        Me.txtAddressLine5.Name = "txtAddressLine5"
        Me.txtAddressLine5.Size = New System.Drawing.Size(208, 21)
        Me.txtAddressLine5.TabIndex = 11
        Me.lblAddress.Location = New System.Drawing.Point(12, 92)
        Me.lblAddress.Margin = New System.Windows.Forms.Padding(5)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(94, 16)
        Me.lblAddress.TabIndex = 6
        Me.lblAddress.Text = "Address:"
        Me.txtAddressLine4.Location = New System.Drawing.Point(120, 164)
        Me.txtAddressLine4.Margin = New System.Windows.Forms.Padding(5)
        Me.txtAddressLine4.MaxLength = 50
        Me.txtAddressLine4.Name = "txtAddressLine4"
        Me.txtAddressLine4.Size = New System.Drawing.Size(208, 21)
        Me.txtAddressLine4.TabIndex = 10
        Me.lblCity.Location = New System.Drawing.Point(13, 221)
        Me.lblCity.Margin = New System.Windows.Forms.Padding(5)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(94, 16)
        Me.lblCity.TabIndex = 5
        Me.lblCity.Text = "City:"
        Me.txtAddressLine3.Location = New System.Drawing.Point(120, 138)
        Me.txtAddressLine3.Margin = New System.Windows.Forms.Padding(5)
        Me.txtAddressLine3.MaxLength = 50
        Me.txtAddressLine3.Name = "txtAddressLine3"
        Me.txtAddressLine3.Size = New System.Drawing.Size(208, 21)
        Me.txtAddressLine3.TabIndex = 9
        Me.lblState.Location = New System.Drawing.Point(12, 251)
        Me.lblState.Margin = New System.Windows.Forms.Padding(5)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(94, 16)
        Me.lblState.TabIndex = 6
        Me.lblState.Text = "County/State:"
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Red
        Me.Label29.Location = New System.Drawing.Point(254, 38)
        Me.Label29.Margin = New System.Windows.Forms.Padding(5)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(11, 17)
        Me.Label29.TabIndex = 104
        Me.Label29.Text = "*"
        Me.lblPostCode.Location = New System.Drawing.Point(12, 44)
        Me.lblPostCode.Margin = New System.Windows.Forms.Padding(5)
        Me.lblPostCode.Name = "lblPostCode"
        Me.lblPostCode.Size = New System.Drawing.Size(94, 16)
        Me.lblPostCode.TabIndex = 2
        Me.lblPostCode.Text = "Post Code:"
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.Location = New System.Drawing.Point(120, 268)
        Me.cboCountry.Margin = New System.Windows.Forms.Padding(5)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(208, 21)
        Me.cboCountry.TabIndex = 15
        Me.lblCountryID.Location = New System.Drawing.Point(12, 273)
        Me.lblCountryID.Margin = New System.Windows.Forms.Padding(5)
        Me.lblCountryID.Name = "lblCountryID"
        Me.lblCountryID.Size = New System.Drawing.Size(104, 16)
        Me.lblCountryID.TabIndex = 14
        Me.lblCountryID.Text = "Country:"
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Red
        Me.Label30.Location = New System.Drawing.Point(328, 85)
        Me.Label30.Margin = New System.Windows.Forms.Padding(5)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(11, 17)
        Me.Label30.TabIndex = 103
        Me.Label30.Text = "*"
        Me.txtAddressLine1.Location = New System.Drawing.Point(120, 87)
        Me.txtAddressLine1.Margin = New System.Windows.Forms.Padding(5)
        Me.txtAddressLine1.MaxLength = 50
        Me.txtAddressLine1.Name = "txtAddressLine1"
        Me.txtAddressLine1.Size = New System.Drawing.Size(208, 21)
        Me.txtAddressLine1.TabIndex = 7
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Red
        Me.Label32.Location = New System.Drawing.Point(328, 17)
        Me.Label32.Margin = New System.Windows.Forms.Padding(5)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(11, 17)
        Me.Label32.TabIndex = 102
        Me.Label32.Text = "*"
        Me.txtAddressLine2.Location = New System.Drawing.Point(120, 113)
        Me.txtAddressLine2.Margin = New System.Windows.Forms.Padding(5)
        Me.txtAddressLine2.MaxLength = 50
        Me.txtAddressLine2.Name = "txtAddressLine2"
        Me.txtAddressLine2.Size = New System.Drawing.Size(208, 21)
        Me.txtAddressLine2.TabIndex = 8
        Me.cboAddressType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    End Sub

#End Region

End Class
