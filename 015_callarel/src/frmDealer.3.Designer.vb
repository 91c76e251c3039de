Partial Class frmDealer
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDealer))
        Me.pnlGeneral.Controls.Add(Me.Label20)
        Me.pnlGeneral.Controls.Add(Me.GroupBox2)
        Me.pnlGeneral.Controls.Add(Me.GroupBox1)
        Me.pnlGeneral.Controls.Add(Me.chkActive)
        Me.pnlGeneral.Controls.Add(Me.dtpIntroductionDate)
        Me.pnlGeneral.Controls.Add(Me.Label42)
        Me.pnlGeneral.Controls.Add(Me.Label47)
        Me.pnlGeneral.Controls.Add(Me.cmbAccountManager)
        Me.pnlGeneral.Controls.Add(Me.txtCompanyVatNo)
        Me.pnlGeneral.Controls.Add(Me.lblCompanyVATNo)
        Me.pnlGeneral.Controls.Add(Me.txtAlternateRef)
        Me.pnlGeneral.Controls.Add(Me.lblName)
        Me.pnlGeneral.Controls.Add(Me.lblMedetory)
        Me.pnlGeneral.Controls.Add(Me.txtOrganisationName)
        Me.pnlGeneral.Controls.Add(Me.lblOrganisationName)
        Me.pnlGeneral.Controls.Add(Me.lblCustomerCategory)
        Me.pnlGeneral.Controls.Add(Me.cmbDealerCategory)
        Me.pnlGeneral.Controls.Add(Me.cmbSource)
        Me.pnlGeneral.Controls.Add(Me.lblSource)
        Me.pnlGeneral.Controls.Add(Me.txtReference)
        Me.pnlGeneral.Controls.Add(Me.lblReference)
        Me.pnlGeneral.Controls.Add(Me.Label61)
        Me.pnlGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlGeneral.Location = New System.Drawing.Point(0, 0)
        Me.pnlGeneral.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlGeneral.Name = "pnlGeneral"
        Me.pnlGeneral.Size = New System.Drawing.Size(987, 654)
        Me.pnlGeneral.TabIndex = 0
        '
        'lblDeleted
        '
        Me.lblDeleted.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeleted.ForeColor = System.Drawing.Color.Red
        Me.lblDeleted.Location = New System.Drawing.Point(869, 12)
        Me.lblDeleted.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDeleted.Name = "lblDeleted"
        Me.lblDeleted.Size = New System.Drawing.Size(112, 29)
        Me.lblDeleted.TabIndex = 240
        Me.lblDeleted.Text = "Deleted !"
        Me.lblDeleted.Visible = False
        '
        'Label75
        '
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.ForeColor = System.Drawing.Color.Red
        Me.Label75.Location = New System.Drawing.Point(511, 245)
        Me.Label75.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(15, 22)
        Me.Label75.TabIndex = 171
        Me.Label75.Text = "*"
        '
        'cmbVAT
        '
        Me.cmbVAT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVAT.Location = New System.Drawing.Point(671, 549)
        Me.cmbVAT.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbVAT.Name = "cmbVAT"
        Me.cmbVAT.Size = New System.Drawing.Size(287, 25)
        Me.cmbVAT.TabIndex = 169
        '
        'Label77
        '
        Me.Label77.Location = New System.Drawing.Point(540, 552)
        Me.Label77.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(95, 22)
        Me.Label77.TabIndex = 170
        Me.Label77.Text = "VAT:"
        '
        'cmbCurrency
        '
        Me.cmbCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurrency.Location = New System.Drawing.Point(671, 518)
        Me.cmbCurrency.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbCurrency.Name = "cmbCurrency"
        Me.cmbCurrency.Size = New System.Drawing.Size(287, 25)
        Me.cmbCurrency.TabIndex = 167
        '
        'Label76
        '
        Me.Label76.Location = New System.Drawing.Point(540, 520)
        Me.Label76.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(95, 22)
        Me.Label76.TabIndex = 168
        Me.Label76.Text = "Currency:"
        '
        'chkMergeInvoices
        '
        Me.chkMergeInvoices.BackColor = Global.callarel.My.MySettings.Default.CheckBoxBackColor
        Me.chkMergeInvoices.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMergeInvoices.Location = New System.Drawing.Point(705, 13)
        Me.chkMergeInvoices.Margin = New System.Windows.Forms.Padding(4)
        Me.chkMergeInvoices.Name = "chkMergeInvoices"
        Me.chkMergeInvoices.Size = New System.Drawing.Size(153, 26)
        Me.chkMergeInvoices.TabIndex = 166
        Me.chkMergeInvoices.Text = "Merge Invoices"
        Me.chkMergeInvoices.UseVisualStyleBackColor = False
        '
        'chkSharedAccountManager
        '
        Me.chkSharedAccountManager.FormattingEnabled = True
        Me.chkSharedAccountManager.Location = New System.Drawing.Point(223, 276)
        Me.chkSharedAccountManager.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSharedAccountManager.Name = "chkSharedAccountManager"
        Me.chkSharedAccountManager.Size = New System.Drawing.Size(287, 42)
        Me.chkSharedAccountManager.TabIndex = 165
        Me.chkSharedAccountManager.Visible = False
        '
        'lblSharedAccountManager
        '
        Me.lblSharedAccountManager.Location = New System.Drawing.Point(5, 276)
        Me.lblSharedAccountManager.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSharedAccountManager.Name = "lblSharedAccountManager"
        Me.lblSharedAccountManager.Size = New System.Drawing.Size(207, 22)
        Me.lblSharedAccountManager.TabIndex = 164
        Me.lblSharedAccountManager.Text = "Shared Account Manager:"
        Me.lblSharedAccountManager.Visible = False
        '
        'Label55
        '
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.ForeColor = System.Drawing.Color.Red
        Me.Label55.Location = New System.Drawing.Point(511, 46)
        Me.Label55.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(15, 22)
        Me.Label55.TabIndex = 162
        Me.Label55.Text = "*"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.RdoNormalDealer)
        Me.GroupBox7.Controls.Add(Me.rdoSpecialDealer)
        Me.GroupBox7.Location = New System.Drawing.Point(531, 449)
        Me.GroupBox7.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox7.Size = New System.Drawing.Size(267, 60)
        Me.GroupBox7.TabIndex = 11
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Price Type"
        '
        'RdoNormalDealer
        '
        Me.RdoNormalDealer.AutoSize = True
        Me.RdoNormalDealer.Checked = True
        Me.RdoNormalDealer.Location = New System.Drawing.Point(13, 22)
        Me.RdoNormalDealer.Margin = New System.Windows.Forms.Padding(4)
        Me.RdoNormalDealer.Name = "RdoNormalDealer"
        Me.RdoNormalDealer.Size = New System.Drawing.Size(105, 21)
        Me.RdoNormalDealer.TabIndex = 1
        Me.RdoNormalDealer.TabStop = True
        Me.RdoNormalDealer.Text = "Normal Price"
        Me.RdoNormalDealer.UseVisualStyleBackColor = True
        '
        'rdoSpecialDealer
        '
        Me.rdoSpecialDealer.AutoSize = True
        Me.rdoSpecialDealer.Location = New System.Drawing.Point(140, 22)
        Me.rdoSpecialDealer.Margin = New System.Windows.Forms.Padding(4)
        Me.rdoSpecialDealer.Name = "rdoSpecialDealer"
        Me.rdoSpecialDealer.Size = New System.Drawing.Size(103, 21)
        Me.rdoSpecialDealer.TabIndex = 0
        Me.rdoSpecialDealer.Text = "Special Price"
        Me.rdoSpecialDealer.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Red
        Me.Label20.Location = New System.Drawing.Point(511, 12)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(15, 22)
        Me.Label20.TabIndex = 161
        Me.Label20.Text = "*"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtHouseName)
        Me.GroupBox2.Controls.Add(Me.Label80)
        Me.GroupBox2.Controls.Add(Me.btnAddressValidation)
        Me.GroupBox2.Controls.Add(Me.Label67)
        Me.GroupBox2.Controls.Add(Me.cboPremisesType)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.btnPostCode)
        Me.GroupBox2.Controls.Add(Me.txtAddressLine5)
        Me.GroupBox2.Controls.Add(Me.txtAddressLine4)
        Me.GroupBox2.Controls.Add(Me.txtAddressLine3)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cmbCountry)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtState)
        Me.GroupBox2.Controls.Add(Me.txtCity)
        Me.GroupBox2.Controls.Add(Me.txtPostCode)
        Me.GroupBox2.Controls.Add(Me.txtAddressLine2)
        Me.GroupBox2.Controls.Add(Me.txtAddressLine1)
        Me.GroupBox2.Controls.Add(Me.lblCountryID)
        Me.GroupBox2.Controls.Add(Me.lblPostCode)
        Me.GroupBox2.Controls.Add(Me.lblState)
        Me.GroupBox2.Controls.Add(Me.lblCity)
        Me.GroupBox2.Controls.Add(Me.lblAddress)
        Me.GroupBox2.Controls.Add(Me.Label81)
        Me.GroupBox2.Controls.Add(Me.Label83)
        Me.GroupBox2.Controls.Add(Me.Label82)
        Me.GroupBox2.Location = New System.Drawing.Point(531, 50)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(451, 391)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Trading Address Detail"
        '
        'txtHouseName
        '
        Me.txtHouseName.Location = New System.Drawing.Point(140, 85)
        Me.txtHouseName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtHouseName.MaxLength = 50
        Me.txtHouseName.Name = "txtHouseName"
        Me.txtHouseName.Size = New System.Drawing.Size(287, 24)
        Me.txtHouseName.TabIndex = 238
        '
        'Label80
        '
        Me.Label80.Location = New System.Drawing.Point(9, 88)
        Me.Label80.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(139, 21)
        Me.Label80.TabIndex = 239
        Me.Label80.Text = "Building Name: "
        '
        'Label67
        '
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.ForeColor = System.Drawing.Color.Red
        Me.Label67.Location = New System.Drawing.Point(432, 285)
        Me.Label67.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(15, 22)
        Me.Label67.TabIndex = 236
        Me.Label67.Text = "*"
        '
        'cboPremisesType
        '
        Me.cboPremisesType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPremisesType.Location = New System.Drawing.Point(140, 50)
        Me.cboPremisesType.Margin = New System.Windows.Forms.Padding(4)
        Me.cboPremisesType.Name = "cboPremisesType"
        Me.cboPremisesType.Size = New System.Drawing.Size(287, 25)
        Me.cboPremisesType.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(9, 54)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(139, 21)
        Me.Label3.TabIndex = 235
        Me.Label3.Text = "Premises Type"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(432, 221)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(15, 22)
        Me.Label10.TabIndex = 122
        Me.Label10.Text = "*"
        '
        'btnPostCode
        '
        Me.btnPostCode.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnPostCode.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPostCode.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnPostCode.Image = WinResourceFile.ss_sub_find_16
        Me.btnPostCode.Location = New System.Drawing.Point(309, 16)
        Me.btnPostCode.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPostCode.Name = "btnPostCode"
        Me.btnPostCode.Size = New System.Drawing.Size(33, 29)
        Me.btnPostCode.TabIndex = 1
        '
        'txtAddressLine5
        '
        Me.txtAddressLine5.Location = New System.Drawing.Point(140, 256)
        Me.txtAddressLine5.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAddressLine5.MaxLength = 50
        Me.txtAddressLine5.Name = "txtAddressLine5"
        Me.txtAddressLine5.Size = New System.Drawing.Size(287, 24)
        Me.txtAddressLine5.TabIndex = 7
        '
        'txtAddressLine4
        '
        Me.txtAddressLine4.Location = New System.Drawing.Point(140, 222)
        Me.txtAddressLine4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAddressLine4.MaxLength = 50
        Me.txtAddressLine4.Name = "txtAddressLine4"
        Me.txtAddressLine4.Size = New System.Drawing.Size(245, 24)
        Me.txtAddressLine4.TabIndex = 6
        '
        'txtAddressLine3
        '
        Me.txtAddressLine3.Location = New System.Drawing.Point(140, 188)
        Me.txtAddressLine3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAddressLine3.MaxLength = 50
        Me.txtAddressLine3.Name = "txtAddressLine3"
        Me.txtAddressLine3.Size = New System.Drawing.Size(287, 24)
        Me.txtAddressLine3.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(343, 20)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 22)
        Me.Label4.TabIndex = 121
        Me.Label4.Text = "*"
        '
        'cmbCountry
        '
        Me.cmbCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCountry.Location = New System.Drawing.Point(140, 358)
        Me.cmbCountry.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbCountry.Name = "cmbCountry"
        Me.cmbCountry.Size = New System.Drawing.Size(287, 25)
        Me.cmbCountry.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(432, 154)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(15, 22)
        Me.Label7.TabIndex = 120
        Me.Label7.Text = "*"
        Me.Label7.Visible = False
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(140, 324)
        Me.txtState.Margin = New System.Windows.Forms.Padding(4)
        Me.txtState.MaxLength = 50
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(287, 24)
        Me.txtState.TabIndex = 9
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(140, 289)
        Me.txtCity.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCity.MaxLength = 50
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(287, 24)
        Me.txtCity.TabIndex = 8
        '
        'txtPostCode
        '
        Me.txtPostCode.Location = New System.Drawing.Point(140, 17)
        Me.txtPostCode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPostCode.MaxLength = 20
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(165, 24)
        Me.txtPostCode.TabIndex = 0
        '
        'txtAddressLine2
        '
        Me.txtAddressLine2.Location = New System.Drawing.Point(140, 154)
        Me.txtAddressLine2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAddressLine2.MaxLength = 50
        Me.txtAddressLine2.Name = "txtAddressLine2"
        Me.txtAddressLine2.Size = New System.Drawing.Size(287, 24)
        Me.txtAddressLine2.TabIndex = 4
        '
        'txtAddressLine1
        '
        Me.txtAddressLine1.Location = New System.Drawing.Point(140, 120)
        Me.txtAddressLine1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAddressLine1.MaxLength = 50
        Me.txtAddressLine1.Name = "txtAddressLine1"
        Me.txtAddressLine1.Size = New System.Drawing.Size(287, 24)
        Me.txtAddressLine1.TabIndex = 3
        '
        'lblCountryID
        '
        Me.lblCountryID.Location = New System.Drawing.Point(9, 361)
        Me.lblCountryID.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCountryID.Name = "lblCountryID"
        Me.lblCountryID.Size = New System.Drawing.Size(95, 22)
        Me.lblCountryID.TabIndex = 109
        Me.lblCountryID.Text = "Country:"
        '
        'lblPostCode
        '
        Me.lblPostCode.Location = New System.Drawing.Point(9, 20)
        Me.lblPostCode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPostCode.Name = "lblPostCode"
        Me.lblPostCode.Size = New System.Drawing.Size(139, 21)
        Me.lblPostCode.TabIndex = 108
        Me.lblPostCode.Text = "Post Code:"
        '
        'lblState
        '
        Me.lblState.Location = New System.Drawing.Point(9, 323)
        Me.lblState.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(101, 29)
        Me.lblState.TabIndex = 107
        Me.lblState.Text = "County/State:"
        '
        'lblCity
        '
        Me.lblCity.Location = New System.Drawing.Point(9, 292)
        Me.lblCity.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(139, 21)
        Me.lblCity.TabIndex = 106
        Me.lblCity.Text = "City:"
        '
        'lblAddress
        '
        Me.lblAddress.Location = New System.Drawing.Point(9, 123)
        Me.lblAddress.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(139, 21)
        Me.lblAddress.TabIndex = 105
        Me.lblAddress.Text = "Building Number:"
        '
        'Label81
        '
        Me.Label81.Location = New System.Drawing.Point(9, 158)
        Me.Label81.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(139, 21)
        Me.Label81.TabIndex = 240
        Me.Label81.Text = "Flat/Sub Premise:"
        '
        'Label83
        '
        Me.Label83.Location = New System.Drawing.Point(9, 226)
        Me.Label83.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(139, 21)
        Me.Label83.TabIndex = 242
        Me.Label83.Text = "Street Name:"
        '
        'Label82
        '
        Me.Label82.Location = New System.Drawing.Point(9, 192)
        Me.Label82.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(139, 21)
        Me.Label82.TabIndex = 241
        Me.Label82.Text = "Sub Street Name:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtComunicationType10)
        Me.GroupBox1.Controls.Add(Me.lblComunicationType10)
        Me.GroupBox1.Controls.Add(Me.txtComunicationType1)
        Me.GroupBox1.Controls.Add(Me.lblComunicationType1)
        Me.GroupBox1.Controls.Add(Me.txtComunicationType3)
        Me.GroupBox1.Controls.Add(Me.cmbTitle)
        Me.GroupBox1.Controls.Add(Me.txtComunicationType2)
        Me.GroupBox1.Controls.Add(Me.txtFirstName)
        Me.GroupBox1.Controls.Add(Me.lblComunicationType3)
        Me.GroupBox1.Controls.Add(Me.lblComunicationType2)
        Me.GroupBox1.Controls.Add(Me.lblTitle)
        Me.GroupBox1.Controls.Add(Me.lblFirstName)
        Me.GroupBox1.Controls.Add(Me.txtLastName)
        Me.GroupBox1.Controls.Add(Me.lblLastName)
        Me.GroupBox1.Controls.Add(Me.Label59)
        Me.GroupBox1.Controls.Add(Me.Label60)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 323)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(519, 245)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Main Contact Person"
        '
        'txtComunicationType10
        '
        Me.txtComunicationType10.Location = New System.Drawing.Point(217, 145)
        Me.txtComunicationType10.Margin = New System.Windows.Forms.Padding(4)
        Me.txtComunicationType10.Name = "txtComunicationType10"
        Me.txtComunicationType10.Size = New System.Drawing.Size(279, 24)
        Me.txtComunicationType10.TabIndex = 4
        '
        'lblComunicationType10
        '
        Me.lblComunicationType10.Location = New System.Drawing.Point(5, 148)
        Me.lblComunicationType10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblComunicationType10.Name = "lblComunicationType10"
        Me.lblComunicationType10.Size = New System.Drawing.Size(139, 21)
        Me.lblComunicationType10.TabIndex = 152
        Me.lblComunicationType10.Text = "Fax:"
        '
        'txtComunicationType1
        '
        Me.txtComunicationType1.Location = New System.Drawing.Point(217, 114)
        Me.txtComunicationType1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtComunicationType1.Name = "txtComunicationType1"
        Me.txtComunicationType1.Size = New System.Drawing.Size(279, 24)
        Me.txtComunicationType1.TabIndex = 3
        '
        'lblComunicationType1
        '
        Me.lblComunicationType1.Location = New System.Drawing.Point(5, 118)
        Me.lblComunicationType1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblComunicationType1.Name = "lblComunicationType1"
        Me.lblComunicationType1.Size = New System.Drawing.Size(139, 21)
        Me.lblComunicationType1.TabIndex = 150
        Me.lblComunicationType1.Text = "Phone:"
        '
        'txtComunicationType3
        '
        Me.txtComunicationType3.Location = New System.Drawing.Point(217, 208)
        Me.txtComunicationType3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtComunicationType3.Name = "txtComunicationType3"
        Me.txtComunicationType3.Size = New System.Drawing.Size(279, 24)
        Me.txtComunicationType3.TabIndex = 6
        '
        'cmbTitle
        '
        Me.cmbTitle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTitle.Location = New System.Drawing.Point(217, 20)
        Me.cmbTitle.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbTitle.Name = "cmbTitle"
        Me.cmbTitle.Size = New System.Drawing.Size(280, 25)
        Me.cmbTitle.TabIndex = 0
        '
        'txtComunicationType2
        '
        Me.txtComunicationType2.Location = New System.Drawing.Point(217, 177)
        Me.txtComunicationType2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtComunicationType2.Name = "txtComunicationType2"
        Me.txtComunicationType2.Size = New System.Drawing.Size(279, 24)
        Me.txtComunicationType2.TabIndex = 5
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(217, 51)
        Me.txtFirstName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFirstName.MaxLength = 20
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(280, 24)
        Me.txtFirstName.TabIndex = 1
        '
        'lblComunicationType3
        '
        Me.lblComunicationType3.Location = New System.Drawing.Point(5, 211)
        Me.lblComunicationType3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblComunicationType3.Name = "lblComunicationType3"
        Me.lblComunicationType3.Size = New System.Drawing.Size(139, 21)
        Me.lblComunicationType3.TabIndex = 142
        Me.lblComunicationType3.Text = "Email:"
        '
        'lblComunicationType2
        '
        Me.lblComunicationType2.Location = New System.Drawing.Point(5, 179)
        Me.lblComunicationType2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblComunicationType2.Name = "lblComunicationType2"
        Me.lblComunicationType2.Size = New System.Drawing.Size(139, 21)
        Me.lblComunicationType2.TabIndex = 140
        Me.lblComunicationType2.Text = "Mobile:"
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(5, 22)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(139, 22)
        Me.lblTitle.TabIndex = 149
        Me.lblTitle.Text = "Title:"
        '
        'lblFirstName
        '
        Me.lblFirstName.Location = New System.Drawing.Point(5, 54)
        Me.lblFirstName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(149, 22)
        Me.lblFirstName.TabIndex = 148
        Me.lblFirstName.Text = "First Name:"
        '
        'txtLastName
        '
        Me.txtLastName.Location = New System.Drawing.Point(217, 82)
        Me.txtLastName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLastName.MaxLength = 30
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(280, 24)
        Me.txtLastName.TabIndex = 2
        '
        'lblLastName
        '
        Me.lblLastName.Location = New System.Drawing.Point(5, 85)
        Me.lblLastName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(149, 22)
        Me.lblLastName.TabIndex = 145
        Me.lblLastName.Text = "Last Name:"
        '
        'Label59
        '
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.Red
        Me.Label59.Location = New System.Drawing.Point(496, 51)
        Me.Label59.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(15, 22)
        Me.Label59.TabIndex = 162
        Me.Label59.Text = "*"
        '
        'Label60
        '
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.Red
        Me.Label60.Location = New System.Drawing.Point(496, 82)
        Me.Label60.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(15, 22)
        Me.Label60.TabIndex = 163
        Me.Label60.Text = "*"
        '
        'chkActive
        '
        Me.chkActive.BackColor = Global.callarel.My.MySettings.Default.CheckBoxBackColor
        Me.chkActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkActive.Checked = True
        Me.chkActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActive.Location = New System.Drawing.Point(544, 13)
        Me.chkActive.Margin = New System.Windows.Forms.Padding(4)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(145, 26)
        Me.chkActive.TabIndex = 8
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = False
        '
        'dtpIntroductionDate
        '
        Me.dtpIntroductionDate.Checked = False
        Me.dtpIntroductionDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpIntroductionDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpIntroductionDate.Location = New System.Drawing.Point(223, 209)
        Me.dtpIntroductionDate.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpIntroductionDate.Name = "dtpIntroductionDate"
        Me.dtpIntroductionDate.ShowCheckBox = True
        Me.dtpIntroductionDate.Size = New System.Drawing.Size(137, 24)
        Me.dtpIntroductionDate.TabIndex = 7
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(5, 212)
        Me.Label42.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(160, 22)
        Me.Label42.TabIndex = 152
        Me.Label42.Text = "Introduction Date:"
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(5, 243)
        Me.Label47.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(183, 25)
        Me.Label47.TabIndex = 151
        Me.Label47.Text = "Main Account Manager:"
        '
        'cmbAccountManager
        '
        Me.cmbAccountManager.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccountManager.Location = New System.Drawing.Point(223, 243)
        Me.cmbAccountManager.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbAccountManager.Name = "cmbAccountManager"
        Me.cmbAccountManager.Size = New System.Drawing.Size(287, 25)
        Me.cmbAccountManager.TabIndex = 5
        '
        'txtCompanyVatNo
        '
        Me.txtCompanyVatNo.Location = New System.Drawing.Point(221, 144)
        Me.txtCompanyVatNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompanyVatNo.MaxLength = 50
        Me.txtCompanyVatNo.Name = "txtCompanyVatNo"
        Me.txtCompanyVatNo.Size = New System.Drawing.Size(287, 24)
        Me.txtCompanyVatNo.TabIndex = 4
        '
        'lblCompanyVATNo
        '
        Me.lblCompanyVATNo.Location = New System.Drawing.Point(4, 146)
        Me.lblCompanyVATNo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCompanyVATNo.Name = "lblCompanyVATNo"
        Me.lblCompanyVATNo.Size = New System.Drawing.Size(160, 22)
        Me.lblCompanyVATNo.TabIndex = 141
        Me.lblCompanyVATNo.Text = "Company VAT Number:"
        '
        'txtAlternateRef
        '
        Me.txtAlternateRef.BackColor = System.Drawing.SystemColors.Window
        Me.txtAlternateRef.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlternateRef.Location = New System.Drawing.Point(221, 46)
        Me.txtAlternateRef.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAlternateRef.MaxLength = 50
        Me.txtAlternateRef.Name = "txtAlternateRef"
        Me.txtAlternateRef.Size = New System.Drawing.Size(287, 24)
        Me.txtAlternateRef.TabIndex = 1
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(4, 47)
        Me.lblName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(207, 25)
        Me.lblName.TabIndex = 129
        Me.lblName.Text = "Alternative Dealer Reference:"
        '
        'lblMedetory
        '
        Me.lblMedetory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedetory.ForeColor = System.Drawing.Color.Red
        Me.lblMedetory.Location = New System.Drawing.Point(511, 80)
        Me.lblMedetory.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMedetory.Name = "lblMedetory"
        Me.lblMedetory.Size = New System.Drawing.Size(15, 22)
        Me.lblMedetory.TabIndex = 127
        Me.lblMedetory.Text = "*"
        '
        'txtOrganisationName
        '
        Me.txtOrganisationName.Location = New System.Drawing.Point(221, 78)
        Me.txtOrganisationName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtOrganisationName.MaxLength = 50
        Me.txtOrganisationName.Name = "txtOrganisationName"
        Me.txtOrganisationName.Size = New System.Drawing.Size(287, 24)
        Me.txtOrganisationName.TabIndex = 2
        '
        'lblOrganisationName
        '
        Me.lblOrganisationName.Location = New System.Drawing.Point(4, 81)
        Me.lblOrganisationName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOrganisationName.Name = "lblOrganisationName"
        Me.lblOrganisationName.Size = New System.Drawing.Size(160, 22)
        Me.lblOrganisationName.TabIndex = 125
        Me.lblOrganisationName.Text = "Name:"
        '
        'lblCustomerCategory
        '
        Me.lblCustomerCategory.Location = New System.Drawing.Point(4, 114)
        Me.lblCustomerCategory.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCustomerCategory.Name = "lblCustomerCategory"
        Me.lblCustomerCategory.Size = New System.Drawing.Size(139, 22)
        Me.lblCustomerCategory.TabIndex = 124
        Me.lblCustomerCategory.Text = "Dealer Category:"
        '
        'cmbDealerCategory
        '
        Me.cmbDealerCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDealerCategory.Location = New System.Drawing.Point(221, 111)
        Me.cmbDealerCategory.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbDealerCategory.Name = "cmbDealerCategory"
        Me.cmbDealerCategory.Size = New System.Drawing.Size(287, 25)
        Me.cmbDealerCategory.TabIndex = 3
        '
        'cmbSource
        '
        Me.cmbSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSource.Location = New System.Drawing.Point(223, 177)
        Me.cmbSource.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbSource.Name = "cmbSource"
        Me.cmbSource.Size = New System.Drawing.Size(285, 25)
        Me.cmbSource.TabIndex = 6
        '
        'lblSource
        '
        Me.lblSource.Location = New System.Drawing.Point(5, 179)
        Me.lblSource.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(139, 22)
        Me.lblSource.TabIndex = 118
        Me.lblSource.Text = "Source:"
        '
        'txtReference
        '
        Me.txtReference.BackColor = System.Drawing.SystemColors.Window
        Me.txtReference.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReference.Location = New System.Drawing.Point(221, 13)
        Me.txtReference.Margin = New System.Windows.Forms.Padding(4)
        Me.txtReference.MaxLength = 50
        Me.txtReference.Name = "txtReference"
        Me.txtReference.ReadOnly = True
        Me.txtReference.Size = New System.Drawing.Size(287, 24)
        Me.txtReference.TabIndex = 0
        '
        'lblReference
        '
        Me.lblReference.Location = New System.Drawing.Point(4, 13)
        Me.lblReference.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(139, 22)
        Me.lblReference.TabIndex = 69
        Me.lblReference.Text = "Dealer Reference:"
        '
        'Label61
        '
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.Red
        Me.Label61.Location = New System.Drawing.Point(557, 247)
        Me.Label61.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(15, 22)
        Me.Label61.TabIndex = 163
        Me.Label61.Text = "*"
        '
        'tpBusiness
        '
        Me.tpBusiness.BackgroundImage = CType(resources.GetObject("tpBusiness.BackgroundImage"), System.Drawing.Image)
        Me.tpBusiness.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpBusiness.Controls.Add(Me.Panel6)
        Me.tpBusiness.Location = New System.Drawing.Point(4, 26)
        Me.tpBusiness.Margin = New System.Windows.Forms.Padding(4)
        Me.tpBusiness.Name = "tpBusiness"
        Me.tpBusiness.Size = New System.Drawing.Size(987, 654)
        Me.tpBusiness.TabIndex = 2
        Me.tpBusiness.Text = "Business"
        Me.tpBusiness.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.BackColor = Global.callarel.My.MySettings.Default.PanelBackColor
        Me.Panel6.Controls.Add(Me.lnkDealerSellingPriceBookCategory)
        Me.Panel6.Controls.Add(Me.Label27)
        Me.Panel6.Controls.Add(Me.lnkDealerPriceBookHistory)
        Me.Panel6.Controls.Add(Me.cbCreditCategory)
        Me.Panel6.Controls.Add(Me.Label79)
        Me.Panel6.Controls.Add(Me.Label78)
        Me.Panel6.Controls.Add(Me.rdoNet)
        Me.Panel6.Controls.Add(Me.GroupBox4)
        Me.Panel6.Controls.Add(Me.rdoGross)
        Me.Panel6.Controls.Add(Me.Label58)
        Me.Panel6.Controls.Add(Me.Label56)
        Me.Panel6.Controls.Add(Me.cmbSelfBillPolicy)
        Me.Panel6.Controls.Add(Me.txtCreditRating)
        Me.Panel6.Controls.Add(Me.btnAllowEdit)
        Me.Panel6.Controls.Add(Me.txtCreditLimit)
        Me.Panel6.Controls.Add(Me.cmbCreditTerms)
        Me.Panel6.Controls.Add(Me.GroupBox3)
        Me.Panel6.Controls.Add(Me.Label57)
        Me.Panel6.Controls.Add(Me.Label45)
        Me.Panel6.Controls.Add(Me.lblApprovedBy)
        Me.Panel6.Controls.Add(Me.chkReject)
        Me.Panel6.Controls.Add(Me.chkApproved)
        Me.Panel6.Controls.Add(Me.lblReject)
        Me.Panel6.Controls.Add(Me.Label9)
        Me.Panel6.Controls.Add(Me.Label31)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(987, 654)
        Me.Panel6.TabIndex = 0
        '
        'lnkDealerSellingPriceBookCategory
        '
        Me.lnkDealerSellingPriceBookCategory.Location = New System.Drawing.Point(672, 171)
        Me.lnkDealerSellingPriceBookCategory.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lnkDealerSellingPriceBookCategory.Name = "lnkDealerSellingPriceBookCategory"
        Me.lnkDealerSellingPriceBookCategory.Size = New System.Drawing.Size(268, 17)
        Me.lnkDealerSellingPriceBookCategory.TabIndex = 8
        Me.lnkDealerSellingPriceBookCategory.TabStop = True
        Me.lnkDealerSellingPriceBookCategory.Text = "N/A"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(473, 171)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(203, 22)
        Me.Label27.TabIndex = 311
        Me.Label27.Text = "Selling Price Book Category:"
        '
        'lnkDealerPriceBookHistory
        '
        Me.lnkDealerPriceBookHistory.AutoSize = True
        Me.lnkDealerPriceBookHistory.Location = New System.Drawing.Point(473, 204)
        Me.lnkDealerPriceBookHistory.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lnkDealerPriceBookHistory.Name = "lnkDealerPriceBookHistory"
        Me.lnkDealerPriceBookHistory.Size = New System.Drawing.Size(192, 17)
        Me.lnkDealerPriceBookHistory.TabIndex = 9
        Me.lnkDealerPriceBookHistory.TabStop = True
        Me.lnkDealerPriceBookHistory.Text = "View Dealer Price Book History"
        '
        'cbCreditCategory
        '
        Me.cbCreditCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCreditCategory.FormattingEnabled = True
        Me.cbCreditCategory.Location = New System.Drawing.Point(136, 133)
        Me.cbCreditCategory.Margin = New System.Windows.Forms.Padding(4)
        Me.cbCreditCategory.Name = "cbCreditCategory"
        Me.cbCreditCategory.Size = New System.Drawing.Size(291, 25)
        Me.cbCreditCategory.TabIndex = 4
        '
        'Label79
        '
        Me.Label79.Location = New System.Drawing.Point(-1, 136)
        Me.Label79.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(139, 22)
        Me.Label79.TabIndex = 308
        Me.Label79.Text = "Credit Category:"
        '
        'Label78
        '
        Me.Label78.Location = New System.Drawing.Point(8, 539)
        Me.Label78.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(160, 22)
        Me.Label78.TabIndex = 144
        Me.Label78.Text = "Prepay products sold:"
        Me.Label78.Visible = False
        '
        'rdoNet
        '
        Me.rdoNet.AutoSize = True
        Me.rdoNet.Location = New System.Drawing.Point(209, 560)
        Me.rdoNet.Margin = New System.Windows.Forms.Padding(4)
        Me.rdoNet.Name = "rdoNet"
        Me.rdoNet.Size = New System.Drawing.Size(306, 21)
        Me.rdoNet.TabIndex = 11
        Me.rdoNet.Text = "Net (commission deducted from selling price) "
        Me.rdoNet.UseVisualStyleBackColor = True
        Me.rdoNet.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.tcDealerNetworks)
        Me.GroupBox4.Location = New System.Drawing.Point(4, 230)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Size = New System.Drawing.Size(984, 303)
        Me.GroupBox4.TabIndex = 10
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Dealer Networks"
        '
        'tcDealerNetworks
        '
        Me.tcDealerNetworks.AllowDrop = True
        Me.tcDealerNetworks.Controls.Add(Me.tcVolumeBonus)
        Me.tcDealerNetworks.Controls.Add(Me.tcPriceBook)
        Me.tcDealerNetworks.Location = New System.Drawing.Point(8, 21)
        Me.tcDealerNetworks.Margin = New System.Windows.Forms.Padding(4)
        Me.tcDealerNetworks.Name = "tcDealerNetworks"
        Me.tcDealerNetworks.Padding = New System.Drawing.Point(0, 0)
        Me.tcDealerNetworks.SelectedIndex = 0
        Me.tcDealerNetworks.Size = New System.Drawing.Size(968, 275)
        Me.tcDealerNetworks.TabIndex = 0
        '
        'tcVolumeBonus
        '
        Me.tcVolumeBonus.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tcVolumeBonus.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tcVolumeBonus.Controls.Add(Me.pnlVolumeBonus)
        Me.tcVolumeBonus.Location = New System.Drawing.Point(4, 26)
        Me.tcVolumeBonus.Margin = New System.Windows.Forms.Padding(4)
        Me.tcVolumeBonus.Name = "tcVolumeBonus"
        Me.tcVolumeBonus.Size = New System.Drawing.Size(960, 245)
        Me.tcVolumeBonus.TabIndex = 0
        Me.tcVolumeBonus.Text = "Volume Bonus"
        Me.tcVolumeBonus.UseVisualStyleBackColor = True
        '
        'pnlVolumeBonus
        '
        Me.pnlVolumeBonus.BackColor = Global.callarel.My.MySettings.Default.PanelBackColor
        Me.pnlVolumeBonus.Controls.Add(Me.dgvDealerNetworks)
        Me.pnlVolumeBonus.Controls.Add(Me.btnDelete)
        Me.pnlVolumeBonus.Controls.Add(Me.btnNewDealerNetwrk)
        Me.pnlVolumeBonus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlVolumeBonus.Location = New System.Drawing.Point(0, 0)
    End Sub

End Class
