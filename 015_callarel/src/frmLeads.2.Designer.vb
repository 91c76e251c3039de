Partial Class frmLeads
    Inherits frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLeads))
        '
        'cboAddressType
        '
        Me.cboAddressType.Location = New System.Drawing.Point(120, 15)
        Me.cboAddressType.Margin = New System.Windows.Forms.Padding(5)
        Me.cboAddressType.Name = "cboAddressType"
        Me.cboAddressType.Size = New System.Drawing.Size(208, 21)
        Me.cboAddressType.TabIndex = 1
        '
        'txtPostCode
        '
        Me.txtPostCode.Location = New System.Drawing.Point(120, 38)
        Me.txtPostCode.Margin = New System.Windows.Forms.Padding(5)
        Me.txtPostCode.MaxLength = 20
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(103, 21)
        Me.txtPostCode.TabIndex = 3
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(120, 216)
        Me.txtCity.Margin = New System.Windows.Forms.Padding(5)
        Me.txtCity.MaxLength = 50
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(208, 21)
        Me.txtCity.TabIndex = 12
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(120, 242)
        Me.txtState.Margin = New System.Windows.Forms.Padding(5)
        Me.txtState.MaxLength = 50
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(208, 21)
        Me.txtState.TabIndex = 13
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Red
        Me.Label35.Location = New System.Drawing.Point(328, 142)
        Me.Label35.Margin = New System.Windows.Forms.Padding(5)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(11, 17)
        Me.Label35.TabIndex = 241
        Me.Label35.Text = "*"
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(6, 10)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(338, 284)
        Me.FlowLayoutPanel3.TabIndex = 247
        '
        'lblLeadRef
        '
        Me.lblLeadRef.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeadRef.Location = New System.Drawing.Point(151, 14)
        Me.lblLeadRef.Margin = New System.Windows.Forms.Padding(5)
        Me.lblLeadRef.Name = "lblLeadRef"
        Me.lblLeadRef.Size = New System.Drawing.Size(186, 13)
        Me.lblLeadRef.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(13, 63)
        Me.Label16.Margin = New System.Windows.Forms.Padding(5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(70, 13)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "Lead Source:"
        '
        'lblAnswert
        '
        Me.lblAnswert.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnswert.ForeColor = System.Drawing.Color.Green
        Me.lblAnswert.Location = New System.Drawing.Point(493, 10)
        Me.lblAnswert.Name = "lblAnswert"
        Me.lblAnswert.Size = New System.Drawing.Size(37, 21)
        Me.lblAnswert.TabIndex = 186
        Me.lblAnswert.Text = "Yes"
        Me.lblAnswert.Visible = False
        '
        'lblDupliSus
        '
        Me.lblDupliSus.AutoSize = True
        Me.lblDupliSus.Location = New System.Drawing.Point(373, 12)
        Me.lblDupliSus.Name = "lblDupliSus"
        Me.lblDupliSus.Size = New System.Drawing.Size(109, 13)
        Me.lblDupliSus.TabIndex = 185
        Me.lblDupliSus.Text = "Duplicate Suspected?"
        Me.lblDupliSus.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 14)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Reference:"
        '
        'lblCusCategory
        '
        Me.lblCusCategory.BackColor = System.Drawing.Color.Transparent
        Me.lblCusCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCusCategory.ForeColor = System.Drawing.Color.Red
        Me.lblCusCategory.Location = New System.Drawing.Point(332, 37)
        Me.lblCusCategory.Margin = New System.Windows.Forms.Padding(5)
        Me.lblCusCategory.Name = "lblCusCategory"
        Me.lblCusCategory.Size = New System.Drawing.Size(16, 17)
        Me.lblCusCategory.TabIndex = 233
        Me.lblCusCategory.Text = "*"
        Me.lblCusCategory.Visible = False
        '
        'lblSourceMan
        '
        Me.lblSourceMan.BackColor = System.Drawing.Color.Transparent
        Me.lblSourceMan.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSourceMan.ForeColor = System.Drawing.Color.Red
        Me.lblSourceMan.Location = New System.Drawing.Point(332, 62)
        Me.lblSourceMan.Name = "lblSourceMan"
        Me.lblSourceMan.Size = New System.Drawing.Size(16, 17)
        Me.lblSourceMan.TabIndex = 256
        Me.lblSourceMan.Text = "*"
        Me.lblSourceMan.Visible = False
        '
        'gbMarketingOptions
        '
        Me.gbMarketingOptions.Controls.Add(Me.PnlForwardto3rdParties)
        Me.gbMarketingOptions.Controls.Add(Me.PnlMarketingAllowed)
        Me.gbMarketingOptions.Location = New System.Drawing.Point(376, 531)
        Me.gbMarketingOptions.Name = "gbMarketingOptions"
        Me.gbMarketingOptions.Size = New System.Drawing.Size(350, 57)
        Me.gbMarketingOptions.TabIndex = 243
        Me.gbMarketingOptions.TabStop = False
        Me.gbMarketingOptions.Text = "Marketing Options"
        '
        'PnlForwardto3rdParties
        '
        Me.PnlForwardto3rdParties.Controls.Add(Me.chkForwardInformationToThirdParties)
        Me.PnlForwardto3rdParties.Location = New System.Drawing.Point(6, 30)
        Me.PnlForwardto3rdParties.Name = "PnlForwardto3rdParties"
        Me.PnlForwardto3rdParties.Size = New System.Drawing.Size(276, 27)
        Me.PnlForwardto3rdParties.TabIndex = 267
        '
        'chkForwardInformationToThirdParties
        '
        Me.chkForwardInformationToThirdParties.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkForwardInformationToThirdParties.Checked = True
        Me.chkForwardInformationToThirdParties.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkForwardInformationToThirdParties.Location = New System.Drawing.Point(6, 3)
        Me.chkForwardInformationToThirdParties.Margin = New System.Windows.Forms.Padding(5)
        Me.chkForwardInformationToThirdParties.Name = "chkForwardInformationToThirdParties"
        Me.chkForwardInformationToThirdParties.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkForwardInformationToThirdParties.Size = New System.Drawing.Size(192, 21)
        Me.chkForwardInformationToThirdParties.TabIndex = 265
        Me.chkForwardInformationToThirdParties.Text = "Forward information to 3rd Parties"
        Me.chkForwardInformationToThirdParties.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkForwardInformationToThirdParties.UseVisualStyleBackColor = True
        '
        'PnlMarketingAllowed
        '
        Me.PnlMarketingAllowed.Controls.Add(Me.chkMarketingAllowed)
        Me.PnlMarketingAllowed.Location = New System.Drawing.Point(7, 13)
        Me.PnlMarketingAllowed.Name = "PnlMarketingAllowed"
        Me.PnlMarketingAllowed.Size = New System.Drawing.Size(196, 20)
        Me.PnlMarketingAllowed.TabIndex = 268
        '
        'chkMarketingAllowed
        '
        Me.chkMarketingAllowed.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMarketingAllowed.Checked = True
        Me.chkMarketingAllowed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMarketingAllowed.Location = New System.Drawing.Point(5, 1)
        Me.chkMarketingAllowed.Margin = New System.Windows.Forms.Padding(5)
        Me.chkMarketingAllowed.Name = "chkMarketingAllowed"
        Me.chkMarketingAllowed.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkMarketingAllowed.Size = New System.Drawing.Size(126, 21)
        Me.chkMarketingAllowed.TabIndex = 267
        Me.chkMarketingAllowed.Text = "Marketing Allowed"
        Me.chkMarketingAllowed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMarketingAllowed.UseVisualStyleBackColor = True
        '
        'pnlVerifiedCorp
        '
        Me.pnlVerifiedCorp.Controls.Add(Me.ChkVerifiedCorp)
        Me.pnlVerifiedCorp.Controls.Add(Me.lblVerifiedCorp)
        Me.pnlVerifiedCorp.Location = New System.Drawing.Point(371, 46)
        Me.pnlVerifiedCorp.Name = "pnlVerifiedCorp"
        Me.pnlVerifiedCorp.Size = New System.Drawing.Size(361, 25)
        Me.pnlVerifiedCorp.TabIndex = 22
        Me.pnlVerifiedCorp.Visible = False
        '
        'ChkVerifiedCorp
        '
        Me.ChkVerifiedCorp.Location = New System.Drawing.Point(124, 5)
        Me.ChkVerifiedCorp.Margin = New System.Windows.Forms.Padding(5)
        Me.ChkVerifiedCorp.Name = "ChkVerifiedCorp"
        Me.ChkVerifiedCorp.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ChkVerifiedCorp.Size = New System.Drawing.Size(15, 17)
        Me.ChkVerifiedCorp.TabIndex = 23
        Me.ChkVerifiedCorp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkVerifiedCorp.UseVisualStyleBackColor = True
        '
        'lblVerifiedCorp
        '
        Me.lblVerifiedCorp.AutoSize = True
        Me.lblVerifiedCorp.Location = New System.Drawing.Point(2, 5)
        Me.lblVerifiedCorp.Margin = New System.Windows.Forms.Padding(5)
        Me.lblVerifiedCorp.Name = "lblVerifiedCorp"
        Me.lblVerifiedCorp.Size = New System.Drawing.Size(48, 13)
        Me.lblVerifiedCorp.TabIndex = 22
        Me.lblVerifiedCorp.Text = "Verified?"
        '
        'pnlVerified
        '
        Me.pnlVerified.Controls.Add(Me.CheckBox1)
        Me.pnlVerified.Controls.Add(Me.Label18)
        Me.pnlVerified.Location = New System.Drawing.Point(371, 46)
        Me.pnlVerified.Name = "pnlVerified"
        Me.pnlVerified.Size = New System.Drawing.Size(361, 25)
        Me.pnlVerified.TabIndex = 15
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(124, 5)
        Me.CheckBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckBox1.Size = New System.Drawing.Size(15, 17)
        Me.CheckBox1.TabIndex = 21
        Me.CheckBox1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(2, 5)
        Me.Label18.Margin = New System.Windows.Forms.Padding(5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(48, 13)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "Verified?"
        '
        'tpContactAndCommunication
        '
        Me.tpContactAndCommunication.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpContactAndCommunication.Controls.Add(Me.GroupBox8)
        Me.tpContactAndCommunication.Location = New System.Drawing.Point(4, 22)
        Me.tpContactAndCommunication.Name = "tpContactAndCommunication"
        Me.tpContactAndCommunication.Size = New System.Drawing.Size(746, 594)
        Me.tpContactAndCommunication.TabIndex = 5
        Me.tpContactAndCommunication.Text = "Contacts & Communication"
        Me.tpContactAndCommunication.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.dgvContactCommunication)
        Me.GroupBox8.Controls.Add(Me.btnNewContact)
        Me.GroupBox8.Controls.Add(Me.btnSelect)
        Me.GroupBox8.Controls.Add(Me.btnSearch)
        Me.GroupBox8.Controls.Add(Me.lblName)
        Me.GroupBox8.Controls.Add(Me.Label61)
        Me.GroupBox8.Controls.Add(Me.Label50)
        Me.GroupBox8.Controls.Add(Me.Label48)
        Me.GroupBox8.Controls.Add(Me.txtName)
        Me.GroupBox8.Controls.Add(Me.txtEmailSearch)
        Me.GroupBox8.Controls.Add(Me.txtPhoneSearch)
        Me.GroupBox8.Controls.Add(Me.txtDesignationSearch)
        Me.GroupBox8.Location = New System.Drawing.Point(3, 5)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(740, 466)
        Me.GroupBox8.TabIndex = 2
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Contacts and Communication"
        '
        'dgvContactCommunication
        '
        Me.dgvContactCommunication.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvContactCommunication.Location = New System.Drawing.Point(9, 75)
        Me.dgvContactCommunication.Name = "dgvContactCommunication"
        Me.dgvContactCommunication.Size = New System.Drawing.Size(629, 391)
        Me.dgvContactCommunication.TabIndex = 45
        '
        'btnNewContact
        '
        Me.btnNewContact.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewContact.BackgroundImage = CType(resources.GetObject("btnNewContact.BackgroundImage"), System.Drawing.Image)
        Me.btnNewContact.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewContact.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewContact.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewContact.Image = WinResourceFile.ss_sub_new_row_add
        Me.btnNewContact.Location = New System.Drawing.Point(644, 75)
        Me.btnNewContact.Name = "btnNewContact"
        Me.btnNewContact.Size = New System.Drawing.Size(90, 38)
        Me.btnNewContact.TabIndex = 43
        Me.btnNewContact.Text = "New "
        Me.btnNewContact.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.BackgroundImage = CType(resources.GetObject("btnSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnSelect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelect.Image = WinResourceFile.ss_sub_ok
        Me.btnSelect.Location = New System.Drawing.Point(644, 120)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnSelect.TabIndex = 44
        Me.btnSelect.Text = "Select"
        Me.btnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Image = WinResourceFile.find_24x24
        Me.btnSearch.Location = New System.Drawing.Point(644, 20)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 42
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(6, 50)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(38, 13)
        Me.lblName.TabIndex = 1
        Me.lblName.Text = "Name:"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(310, 50)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(35, 13)
        Me.Label61.TabIndex = 1
        Me.Label61.Text = "Email:"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(310, 23)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(41, 13)
        Me.Label50.TabIndex = 1
        Me.Label50.Text = "Phone:"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(6, 23)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(67, 13)
        Me.Label48.TabIndex = 1
        Me.Label48.Text = "Designation:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(79, 47)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(197, 21)
        Me.txtName.TabIndex = 0
        '
        'txtEmailSearch
        '
        Me.txtEmailSearch.Location = New System.Drawing.Point(357, 47)
        Me.txtEmailSearch.Name = "txtEmailSearch"
        Me.txtEmailSearch.Size = New System.Drawing.Size(197, 21)
        Me.txtEmailSearch.TabIndex = 0
        '
        'txtPhoneSearch
        '
        Me.txtPhoneSearch.Location = New System.Drawing.Point(357, 20)
        Me.txtPhoneSearch.Name = "txtPhoneSearch"
        Me.txtPhoneSearch.Size = New System.Drawing.Size(197, 21)
        Me.txtPhoneSearch.TabIndex = 0
        '
        'txtDesignationSearch
        '
        Me.txtDesignationSearch.Location = New System.Drawing.Point(79, 20)
        Me.txtDesignationSearch.Name = "txtDesignationSearch"
        Me.txtDesignationSearch.Size = New System.Drawing.Size(197, 21)
        Me.txtDesignationSearch.TabIndex = 0
        '
        'tbAdvanced
        '
        Me.tbAdvanced.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tbAdvanced.Controls.Add(Me.GroupBox6)
        Me.tbAdvanced.Location = New System.Drawing.Point(4, 22)
        Me.tbAdvanced.Name = "tbAdvanced"
        Me.tbAdvanced.Padding = New System.Windows.Forms.Padding(3)
        Me.tbAdvanced.Size = New System.Drawing.Size(746, 594)
        Me.tbAdvanced.TabIndex = 4
        Me.tbAdvanced.Text = "Advanced"
        Me.tbAdvanced.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.FlowLayoutPanel2)
        Me.GroupBox6.Controls.Add(Me.GroupBox1)
        Me.GroupBox6.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(744, 592)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlJobComp)
        Me.FlowLayoutPanel2.Controls.Add(Me.Panel1)
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlWebContract)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(6, 21)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(357, 277)
        Me.FlowLayoutPanel2.TabIndex = 261
        '
        'pnlJobComp
        '
        Me.pnlJobComp.Controls.Add(Me.txtJobTitle)
        Me.pnlJobComp.Controls.Add(Me.Label5)
        Me.pnlJobComp.Controls.Add(Me.Label6)
        Me.pnlJobComp.Controls.Add(Me.txtCompany)
        Me.pnlJobComp.Location = New System.Drawing.Point(3, 3)
        Me.pnlJobComp.Name = "pnlJobComp"
        Me.pnlJobComp.Size = New System.Drawing.Size(354, 50)
        Me.pnlJobComp.TabIndex = 1
        '
        'txtJobTitle
        '
        Me.txtJobTitle.Location = New System.Drawing.Point(134, 1)
        Me.txtJobTitle.Margin = New System.Windows.Forms.Padding(5)
        Me.txtJobTitle.Name = "txtJobTitle"
        Me.txtJobTitle.Size = New System.Drawing.Size(216, 21)
        Me.txtJobTitle.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 4)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Designation:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 31)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Company:"
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(134, 28)
        Me.txtCompany.Margin = New System.Windows.Forms.Padding(5)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(216, 21)
        Me.txtCompany.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtPotentialConnections)
        Me.Panel1.Controls.Add(Me.lblPotentialConnections)
        Me.Panel1.Controls.Add(Me.txtDemographicCategory1)
        Me.Panel1.Controls.Add(Me.cmbEmployeeCount)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.cmbIndustry)
        Me.Panel1.Controls.Add(Me.Label62)
        Me.Panel1.Controls.Add(Me.cboDemographicCategory1)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.lblDemographicCategory1)
        Me.Panel1.Controls.Add(Me.dtpRegisteredDate)
        Me.Panel1.Controls.Add(Me.txtBudgest)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Location = New System.Drawing.Point(3, 59)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(353, 158)
        Me.Panel1.TabIndex = 2
        '
        'txtPotentialConnections
        '
        Me.txtPotentialConnections.Location = New System.Drawing.Point(134, 136)
        Me.txtPotentialConnections.Name = "txtPotentialConnections"
        Me.txtPotentialConnections.Size = New System.Drawing.Size(216, 21)
        Me.txtPotentialConnections.TabIndex = 263
        '
        'lblPotentialConnections
        '
        Me.lblPotentialConnections.AutoSize = True
        Me.lblPotentialConnections.Location = New System.Drawing.Point(9, 139)
        Me.lblPotentialConnections.Margin = New System.Windows.Forms.Padding(5)
        Me.lblPotentialConnections.Name = "lblPotentialConnections"
        Me.lblPotentialConnections.Size = New System.Drawing.Size(115, 13)
        Me.lblPotentialConnections.TabIndex = 262
        Me.lblPotentialConnections.Text = "Potential Connections:"
        '
        'txtDemographicCategory1
        '
        Me.txtDemographicCategory1.Location = New System.Drawing.Point(134, 108)
        Me.txtDemographicCategory1.Margin = New System.Windows.Forms.Padding(5)
        Me.txtDemographicCategory1.Name = "txtDemographicCategory1"
        Me.txtDemographicCategory1.Size = New System.Drawing.Size(216, 21)
        Me.txtDemographicCategory1.TabIndex = 263
        '
        'cmbEmployeeCount
        '
        Me.cmbEmployeeCount.BackColor = System.Drawing.Color.White
        Me.cmbEmployeeCount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmployeeCount.Location = New System.Drawing.Point(134, 28)
        Me.cmbEmployeeCount.Name = "cmbEmployeeCount"
        Me.cmbEmployeeCount.Size = New System.Drawing.Size(216, 21)
        Me.cmbEmployeeCount.TabIndex = 262
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(9, 58)
        Me.Label14.Margin = New System.Windows.Forms.Padding(5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(45, 13)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Budget:"
        '
        'cmbIndustry
        '
        Me.cmbIndustry.BackColor = System.Drawing.Color.White
        Me.cmbIndustry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIndustry.Location = New System.Drawing.Point(134, 1)
        Me.cmbIndustry.Name = "cmbIndustry"
        Me.cmbIndustry.Size = New System.Drawing.Size(216, 21)
        Me.cmbIndustry.TabIndex = 1
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Location = New System.Drawing.Point(9, 4)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(52, 13)
        Me.Label62.TabIndex = 0
        Me.Label62.Text = "Industry:"
        '
        'cboDemographicCategory1
        '
        Me.cboDemographicCategory1.BackColor = System.Drawing.Color.White
        Me.cboDemographicCategory1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDemographicCategory1.Location = New System.Drawing.Point(134, 109)
        Me.cboDemographicCategory1.Name = "cboDemographicCategory1"
        Me.cboDemographicCategory1.Size = New System.Drawing.Size(216, 21)
        Me.cboDemographicCategory1.TabIndex = 9
        Me.cboDemographicCategory1.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(9, 86)
        Me.Label17.Margin = New System.Windows.Forms.Padding(5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(89, 13)
        Me.Label17.TabIndex = 6
        Me.Label17.Text = "Date Registered:"
        '
        'lblDemographicCategory1
        '
        Me.lblDemographicCategory1.AutoSize = True
        Me.lblDemographicCategory1.BackColor = System.Drawing.Color.Transparent
        Me.lblDemographicCategory1.Location = New System.Drawing.Point(9, 112)
        Me.lblDemographicCategory1.Name = "lblDemographicCategory1"
        Me.lblDemographicCategory1.Size = New System.Drawing.Size(121, 13)
        Me.lblDemographicCategory1.TabIndex = 8
        Me.lblDemographicCategory1.Text = "Demographic Category:"
        '
        'dtpRegisteredDate
        '
        Me.dtpRegisteredDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpRegisteredDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpRegisteredDate.Location = New System.Drawing.Point(134, 82)
        Me.dtpRegisteredDate.Margin = New System.Windows.Forms.Padding(5)
        Me.dtpRegisteredDate.Name = "dtpRegisteredDate"
        Me.dtpRegisteredDate.Size = New System.Drawing.Size(120, 21)
        Me.dtpRegisteredDate.TabIndex = 7
        '
        'txtBudgest
        '
        Me.txtBudgest.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtBudgest.Location = New System.Drawing.Point(134, 55)
        Me.txtBudgest.Margin = New System.Windows.Forms.Padding(5)
        Me.txtBudgest.MaxLength = 7
        Me.txtBudgest.Name = "txtBudgest"
        Me.txtBudgest.Size = New System.Drawing.Size(99, 21)
        Me.txtBudgest.TabIndex = 5
        Me.txtBudgest.Text = "0.0"
        Me.txtBudgest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 31)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(89, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Employee Count:"
        '
        'pnlWebContract
        '
        Me.pnlWebContract.Controls.Add(Me.dtpContractEndDate)
        Me.pnlWebContract.Controls.Add(Me.txtWebSite)
        Me.pnlWebContract.Controls.Add(Me.Label64)
        Me.pnlWebContract.Controls.Add(Me.Label63)
        Me.pnlWebContract.Location = New System.Drawing.Point(3, 223)
        Me.pnlWebContract.Name = "pnlWebContract"
        Me.pnlWebContract.Size = New System.Drawing.Size(353, 50)
        Me.pnlWebContract.TabIndex = 0
        '
        'dtpContractEndDate
        '
        Me.dtpContractEndDate.Checked = False
        Me.dtpContractEndDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpContractEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpContractEndDate.Location = New System.Drawing.Point(134, 28)
        Me.dtpContractEndDate.Margin = New System.Windows.Forms.Padding(5)
        Me.dtpContractEndDate.Name = "dtpContractEndDate"
        Me.dtpContractEndDate.ShowCheckBox = True
        Me.dtpContractEndDate.Size = New System.Drawing.Size(118, 21)
        Me.dtpContractEndDate.TabIndex = 3
        Me.dtpContractEndDate.Visible = False
        '
        'txtWebSite
        '
        Me.txtWebSite.Location = New System.Drawing.Point(134, 1)
        Me.txtWebSite.Margin = New System.Windows.Forms.Padding(5)
        Me.txtWebSite.Name = "txtWebSite"
        Me.txtWebSite.Size = New System.Drawing.Size(216, 21)
        Me.txtWebSite.TabIndex = 1
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(9, 32)
        Me.Label64.Margin = New System.Windows.Forms.Padding(5)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(100, 13)
        Me.Label64.TabIndex = 2
        Me.Label64.Text = "Contract End Date:"
        Me.Label64.Visible = False
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(9, 4)
        Me.Label63.Margin = New System.Windows.Forms.Padding(5)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(54, 13)
        Me.Label63.TabIndex = 0
        Me.Label63.Text = "Web Site:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkMarketingByPost)
        Me.GroupBox1.Controls.Add(Me.chkMarketingByText)
        Me.GroupBox1.Controls.Add(Me.chkMarketingByEmail)
        Me.GroupBox1.Controls.Add(Me.chkMarketingByPhone)
        Me.GroupBox1.Controls.Add(Me.chkMarketingByFax)
        Me.GroupBox1.Location = New System.Drawing.Point(368, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(365, 161)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Marketing Information"
        '
        'chkMarketingByPost
        '
        Me.chkMarketingByPost.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMarketingByPost.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMarketingByPost.Location = New System.Drawing.Point(54, 22)
        Me.chkMarketingByPost.Margin = New System.Windows.Forms.Padding(5)
        Me.chkMarketingByPost.Name = "chkMarketingByPost"
        Me.chkMarketingByPost.Size = New System.Drawing.Size(226, 18)
        Me.chkMarketingByPost.TabIndex = 0
        Me.chkMarketingByPost.Text = "Marketing By Post:"
        '
        'chkMarketingByText
        '
        Me.chkMarketingByText.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMarketingByText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMarketingByText.Location = New System.Drawing.Point(54, 128)
        Me.chkMarketingByText.Margin = New System.Windows.Forms.Padding(5)
        Me.chkMarketingByText.Name = "chkMarketingByText"
        Me.chkMarketingByText.Size = New System.Drawing.Size(226, 17)
        Me.chkMarketingByText.TabIndex = 4
        Me.chkMarketingByText.Text = "Marketing By Text:"
        '
        'chkMarketingByEmail
        '
        Me.chkMarketingByEmail.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMarketingByEmail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMarketingByEmail.Location = New System.Drawing.Point(54, 102)
        Me.chkMarketingByEmail.Margin = New System.Windows.Forms.Padding(5)
        Me.chkMarketingByEmail.Name = "chkMarketingByEmail"
        Me.chkMarketingByEmail.Size = New System.Drawing.Size(226, 18)
        Me.chkMarketingByEmail.TabIndex = 3
        Me.chkMarketingByEmail.Text = "Marketing By Email:"
        '
        'chkMarketingByPhone
        '
        Me.chkMarketingByPhone.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMarketingByPhone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMarketingByPhone.Location = New System.Drawing.Point(54, 73)
        Me.chkMarketingByPhone.Margin = New System.Windows.Forms.Padding(5)
        Me.chkMarketingByPhone.Name = "chkMarketingByPhone"
        Me.chkMarketingByPhone.Size = New System.Drawing.Size(226, 21)
        Me.chkMarketingByPhone.TabIndex = 2
        Me.chkMarketingByPhone.Text = "Marketing By Phone:"
        '
        'chkMarketingByFax
        '
        Me.chkMarketingByFax.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMarketingByFax.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMarketingByFax.Location = New System.Drawing.Point(54, 48)
        Me.chkMarketingByFax.Margin = New System.Windows.Forms.Padding(5)
        Me.chkMarketingByFax.Name = "chkMarketingByFax"
        Me.chkMarketingByFax.Size = New System.Drawing.Size(226, 17)
        Me.chkMarketingByFax.TabIndex = 1
        Me.chkMarketingByFax.Text = "Marketing By Fax:"
        '
        'tpNotes
        '
        Me.tpNotes.BackColor = System.Drawing.Color.Transparent
        Me.tpNotes.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpNotes.Controls.Add(Me.GroupBox3)
        Me.tpNotes.Location = New System.Drawing.Point(4, 22)
        Me.tpNotes.Name = "tpNotes"
        Me.tpNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpNotes.Size = New System.Drawing.Size(746, 594)
        Me.tpNotes.TabIndex = 1
        Me.tpNotes.Text = "Notes"
        Me.tpNotes.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnFind)
        Me.GroupBox3.Controls.Add(Me.btnNote)
        Me.GroupBox3.Controls.Add(Me.txtComment)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(727, 587)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Comment/Note"
        '
        'btnFind
        '
        Me.btnFind.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnFind.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnFind.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnFind.Image = WinResourceFile.find_24x24
        Me.btnFind.Location = New System.Drawing.Point(692, 474)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(26, 25)
        Me.btnFind.TabIndex = 126
        Me.btnFind.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnNote
        '
        Me.btnNote.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnNote.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNote.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNote.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNote.Image = WinResourceFile.history
        Me.btnNote.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNote.Location = New System.Drawing.Point(692, 503)
        Me.btnNote.Name = "btnNote"
        Me.btnNote.Size = New System.Drawing.Size(26, 25)
        Me.btnNote.TabIndex = 125
        Me.btnNote.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(0, 12)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtComment.Size = New System.Drawing.Size(686, 520)
        Me.txtComment.TabIndex = 123
        Me.txtComment.Text = ""
        '
        'TabPage1
        '
        Me.TabPage1.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(746, 594)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Opportunities"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnOppNew)
        Me.GroupBox4.Controls.Add(Me.btnEdit)
        Me.GroupBox4.Controls.Add(Me.btnOpportunitySearch)
        Me.GroupBox4.Controls.Add(Me.dgvOpportunities)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.txtPhoneNo)
        Me.GroupBox4.Controls.Add(Me.txtNotes)
        Me.GroupBox4.Controls.Add(Me.Label53)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(733, 607)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Opportunities"
        '
        'btnOppNew
        '
        Me.btnOppNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOppNew.BackgroundImage = CType(resources.GetObject("btnOppNew.BackgroundImage"), System.Drawing.Image)
        Me.btnOppNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOppNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOppNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOppNew.Image = WinResourceFile.ss_sub_new_row_add
        Me.btnOppNew.Location = New System.Drawing.Point(637, 72)
        Me.btnOppNew.Name = "btnOppNew"
        Me.btnOppNew.Size = New System.Drawing.Size(90, 38)
        Me.btnOppNew.TabIndex = 40
        Me.btnOppNew.Text = "New "
        Me.btnOppNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.BackgroundImage = CType(resources.GetObject("btnEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnEdit.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEdit.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEdit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdit.Image = WinResourceFile.ss_sub_ok
        Me.btnEdit.Location = New System.Drawing.Point(637, 117)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(90, 38)
        Me.btnEdit.TabIndex = 41
        Me.btnEdit.Text = "Select"
        Me.btnEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnOpportunitySearch
        '
        Me.btnOpportunitySearch.BackgroundImage = CType(resources.GetObject("btnOpportunitySearch.BackgroundImage"), System.Drawing.Image)
        Me.btnOpportunitySearch.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnOpportunitySearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOpportunitySearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpportunitySearch.Image = WinResourceFile.find_24x24
        Me.btnOpportunitySearch.Location = New System.Drawing.Point(637, 17)
        Me.btnOpportunitySearch.Name = "btnOpportunitySearch"
        Me.btnOpportunitySearch.Size = New System.Drawing.Size(90, 38)
        Me.btnOpportunitySearch.TabIndex = 39
        Me.btnOpportunitySearch.Text = "Search"
        Me.btnOpportunitySearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'dgvOpportunities
        '
        Me.dgvOpportunities.AllowUserToAddRows = False
        Me.dgvOpportunities.AllowUserToDeleteRows = False
        Me.dgvOpportunities.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvOpportunities.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOpportunities.Location = New System.Drawing.Point(10, 72)
        Me.dgvOpportunities.MultiSelect = False
        Me.dgvOpportunities.Name = "dgvOpportunities"
        Me.dgvOpportunities.RowHeadersWidth = 22
        Me.dgvOpportunities.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvOpportunities.Size = New System.Drawing.Size(613, 463)
        Me.dgvOpportunities.TabIndex = 38
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 13)
        Me.Label8.TabIndex = 37
        Me.Label8.Text = "Phone No:"
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.Location = New System.Drawing.Point(87, 17)
        Me.txtPhoneNo.MaxLength = 8000
        Me.txtPhoneNo.Multiline = True
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.Size = New System.Drawing.Size(158, 22)
        Me.txtPhoneNo.TabIndex = 34
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(87, 45)
        Me.txtNotes.MaxLength = 8000
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(391, 21)
        Me.txtNotes.TabIndex = 35
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(7, 45)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(39, 13)
        Me.Label53.TabIndex = 35
        Me.Label53.Text = "Notes:"
        '
        'tpComHis
        '
        Me.tpComHis.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpComHis.Controls.Add(Me.wmComPlayer)
        Me.tpComHis.Controls.Add(Me.btnPreview)
        Me.tpComHis.Controls.Add(Me.pnlPreview)
        Me.tpComHis.Controls.Add(Me.Label12)
        Me.tpComHis.Controls.Add(Me.dtpComAudioConversationDate)
        Me.tpComHis.Controls.Add(Me.btnComSaveFolder)
        Me.tpComHis.Controls.Add(Me.Label10)
        Me.tpComHis.Controls.Add(Me.txtComDesc)
        Me.tpComHis.Controls.Add(Me.btnComSave)
        Me.tpComHis.Controls.Add(Me.btnComBrowse)
        Me.tpComHis.Controls.Add(Me.Label9)
        Me.tpComHis.Controls.Add(Me.txtComName)
        Me.tpComHis.Controls.Add(Me.GroupBox15)
        Me.tpComHis.Location = New System.Drawing.Point(4, 22)
        Me.tpComHis.Name = "tpComHis"
        Me.tpComHis.Padding = New System.Windows.Forms.Padding(3)
        Me.tpComHis.Size = New System.Drawing.Size(746, 594)
        Me.tpComHis.TabIndex = 3
        Me.tpComHis.Text = "Communication History"
        Me.tpComHis.UseVisualStyleBackColor = True
        '
        'wmComPlayer
        '
        Me.wmComPlayer.Enabled = True
        Me.wmComPlayer.Location = New System.Drawing.Point(400, 489)
        Me.wmComPlayer.Name = "wmComPlayer"
        Me.wmComPlayer.OcxState = CType(resources.GetObject("wmComPlayer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmComPlayer.Size = New System.Drawing.Size(339, 44)
        Me.wmComPlayer.TabIndex = 158
        '
        'btnPreview
        '
        Me.btnPreview.BackgroundImage = CType(resources.GetObject("btnPreview.BackgroundImage"), System.Drawing.Image)
        Me.btnPreview.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnPreview.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPreview.Image = WinResourceFile.view
        Me.btnPreview.Location = New System.Drawing.Point(648, 440)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(90, 38)
        Me.btnPreview.TabIndex = 157
        Me.btnPreview.Text = "View"
        Me.btnPreview.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPreview.UseVisualStyleBackColor = True
        Me.btnPreview.Visible = False
        '
        'pnlPreview
        '
        Me.pnlPreview.Controls.Add(Me.picImagePreview)
        Me.pnlPreview.Location = New System.Drawing.Point(400, 167)
        Me.pnlPreview.Name = "pnlPreview"
        Me.pnlPreview.Size = New System.Drawing.Size(339, 267)
        Me.pnlPreview.TabIndex = 156
        '
        'picImagePreview
        '
        Me.picImagePreview.Location = New System.Drawing.Point(0, 0)
        Me.picImagePreview.Name = "picImagePreview"
        Me.picImagePreview.Size = New System.Drawing.Size(339, 264)
        Me.picImagePreview.TabIndex = 0
        Me.picImagePreview.TabStop = False
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(392, 127)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(75, 26)
        Me.Label12.TabIndex = 155
        Me.Label12.Text = "Conversation Date:"
        '
        'dtpComAudioConversationDate
        '
        Me.dtpComAudioConversationDate.Checked = False
        Me.dtpComAudioConversationDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpComAudioConversationDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpComAudioConversationDate.Location = New System.Drawing.Point(466, 127)
        Me.dtpComAudioConversationDate.Name = "dtpComAudioConversationDate"
        Me.dtpComAudioConversationDate.ShowCheckBox = True
        Me.dtpComAudioConversationDate.Size = New System.Drawing.Size(172, 21)
        Me.dtpComAudioConversationDate.TabIndex = 154
        '
        'btnComSaveFolder
        '
        Me.btnComSaveFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComSaveFolder.BackgroundImage = CType(resources.GetObject("btnComSaveFolder.BackgroundImage"), System.Drawing.Image)
        Me.btnComSaveFolder.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnComSaveFolder.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnComSaveFolder.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComSaveFolder.Image = WinResourceFile.ss_sub_save_folder
        Me.btnComSaveFolder.Location = New System.Drawing.Point(649, 109)
        Me.btnComSaveFolder.Name = "btnComSaveFolder"
        Me.btnComSaveFolder.Size = New System.Drawing.Size(90, 38)
        Me.btnComSaveFolder.TabIndex = 153
        Me.btnComSaveFolder.Text = "Save to folder"
        Me.btnComSaveFolder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnComSaveFolder.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(394, 48)
    End Sub

    Private WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents cboAddressType As System.Windows.Forms.ComboBox
    Friend WithEvents txtPostCode As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblLeadRef As System.Windows.Forms.Label
    Private WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblAnswert As System.Windows.Forms.Label
    Private WithEvents lblDupliSus As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCusCategory As System.Windows.Forms.Label
    Friend WithEvents lblSourceMan As System.Windows.Forms.Label
    Friend WithEvents gbMarketingOptions As System.Windows.Forms.GroupBox
    Friend WithEvents PnlForwardto3rdParties As System.Windows.Forms.Panel
    Friend WithEvents chkForwardInformationToThirdParties As System.Windows.Forms.CheckBox
    Friend WithEvents PnlMarketingAllowed As System.Windows.Forms.Panel
    Friend WithEvents chkMarketingAllowed As System.Windows.Forms.CheckBox
    Friend WithEvents pnlVerifiedCorp As System.Windows.Forms.Panel
    Friend WithEvents ChkVerifiedCorp As System.Windows.Forms.CheckBox
    Private WithEvents lblVerifiedCorp As System.Windows.Forms.Label
    Private WithEvents pnlVerified As System.Windows.Forms.Panel
    Private WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Private WithEvents Label18 As System.Windows.Forms.Label
    Private WithEvents tpContactAndCommunication As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvContactCommunication As System.Windows.Forms.DataGridView
    Friend WithEvents btnNewContact As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents lblName As System.Windows.Forms.Label
    Private WithEvents Label61 As System.Windows.Forms.Label
    Private WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtEmailSearch As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoneSearch As System.Windows.Forms.TextBox
    Friend WithEvents txtDesignationSearch As System.Windows.Forms.TextBox
    Private WithEvents tbAdvanced As System.Windows.Forms.TabPage
    Private WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlJobComp As System.Windows.Forms.Panel
    Friend WithEvents txtJobTitle As System.Windows.Forms.TextBox
    Private WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtPotentialConnections As callarel.IntegerTextBox
    Friend WithEvents lblPotentialConnections As System.Windows.Forms.Label
    Friend WithEvents txtDemographicCategory1 As System.Windows.Forms.TextBox
    Friend WithEvents cmbEmployeeCount As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbIndustry As System.Windows.Forms.ComboBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents cboDemographicCategory1 As System.Windows.Forms.ComboBox
    Private WithEvents Label17 As System.Windows.Forms.Label
    Private WithEvents lblDemographicCategory1 As System.Windows.Forms.Label
    Friend WithEvents dtpRegisteredDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtBudgest As callarel.CurrencyTextBox
    Private WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents pnlWebContract As System.Windows.Forms.Panel
    Friend WithEvents dtpContractEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtWebSite As System.Windows.Forms.TextBox
    Private WithEvents Label64 As System.Windows.Forms.Label
    Private WithEvents Label63 As System.Windows.Forms.Label
    Private WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents chkMarketingByPost As System.Windows.Forms.CheckBox
    Private WithEvents chkMarketingByText As System.Windows.Forms.CheckBox
    Private WithEvents chkMarketingByEmail As System.Windows.Forms.CheckBox
    Private WithEvents chkMarketingByPhone As System.Windows.Forms.CheckBox
    Private WithEvents chkMarketingByFax As System.Windows.Forms.CheckBox
    Private WithEvents tpNotes As System.Windows.Forms.TabPage
    Private WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Private WithEvents btnFind As System.Windows.Forms.Button
    Private WithEvents btnNote As System.Windows.Forms.Button
    Private WithEvents txtComment As System.Windows.Forms.RichTextBox
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Private WithEvents btnOppNew As System.Windows.Forms.Button
    Private WithEvents btnEdit As System.Windows.Forms.Button
    Private WithEvents btnOpportunitySearch As System.Windows.Forms.Button
    Friend WithEvents dgvOpportunities As System.Windows.Forms.DataGridView
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents txtPhoneNo As System.Windows.Forms.TextBox
    Private WithEvents txtNotes As System.Windows.Forms.TextBox
    Private WithEvents Label53 As System.Windows.Forms.Label
    Private WithEvents tpComHis As System.Windows.Forms.TabPage
    Private WithEvents wmComPlayer As AxWMPLib.AxWindowsMediaPlayer
    Private WithEvents btnPreview As System.Windows.Forms.Button
    Private WithEvents pnlPreview As System.Windows.Forms.Panel
    Private WithEvents picImagePreview As System.Windows.Forms.PictureBox
    Private WithEvents Label12 As System.Windows.Forms.Label
    Private WithEvents dtpComAudioConversationDate As System.Windows.Forms.DateTimePicker
    Private WithEvents btnComSaveFolder As System.Windows.Forms.Button
    Private WithEvents Label10 As System.Windows.Forms.Label
End Class
