Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports Calritro.View.UserControls
Imports Calritro.View.Presenter
Imports Calritro.View
Imports Calritro.View.Customer
Imports Calritro.View.StaffCommission
Imports Calritro.View.Common
Imports Spire.Pdf.Graphics

Partial Public Class frmDealer
    Inherits frmBase

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDealer))
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label85)
        Me.GroupBox11.Controls.Add(Me.Label86)
        Me.GroupBox11.Controls.Add(Me.Label87)
        Me.GroupBox11.Controls.Add(Me.txtNameSearch)
        Me.GroupBox11.Controls.Add(Me.txtEmailSearch)
        Me.GroupBox11.Controls.Add(Me.txtPhoneSearch)
        Me.GroupBox11.Controls.Add(Me.txtDesignationSearch)
        Me.GroupBox11.Location = New System.Drawing.Point(-3, 5)
        Me.GroupBox11.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox11.Size = New System.Drawing.Size(989, 573)
        Me.GroupBox11.TabIndex = 29
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Contact and Communication"
        '
        'chkActiveContacts
        '
        Me.chkActiveContacts.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkActiveContacts.Checked = True
        Me.chkActiveContacts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActiveContacts.Location = New System.Drawing.Point(860, 31)
        Me.chkActiveContacts.Margin = New System.Windows.Forms.Padding(4)
        Me.chkActiveContacts.Name = "chkActiveContacts"
        Me.chkActiveContacts.Size = New System.Drawing.Size(120, 26)
        Me.chkActiveContacts.TabIndex = 59
        Me.chkActiveContacts.Text = "Active Only"
        Me.chkActiveContacts.UseVisualStyleBackColor = False
        '
        'btnSelectContact
        '
        Me.btnSelectContact.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectContact.BackgroundImage = CType(resources.GetObject("btnSelectContact.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectContact.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelectContact.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelectContact.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectContact.Image = WinResourceFile.ss_sub_ok
        Me.btnSelectContact.Location = New System.Drawing.Point(860, 220)
        Me.btnSelectContact.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSelectContact.Name = "btnSelectContact"
        Me.btnSelectContact.Size = New System.Drawing.Size(120, 50)
        Me.btnSelectContact.TabIndex = 58
        Me.btnSelectContact.Text = "Select"
        Me.btnSelectContact.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(11, 71)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(48, 17)
        Me.Label28.TabIndex = 57
        Me.Label28.Text = "Name:"
        '
        'dgvContactCommunication
        '
        Me.dgvContactCommunication.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvContactCommunication.Location = New System.Drawing.Point(13, 105)
        Me.dgvContactCommunication.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvContactCommunication.Name = "dgvContactCommunication"
        Me.dgvContactCommunication.Size = New System.Drawing.Size(839, 460)
        Me.dgvContactCommunication.TabIndex = 56
        '
        'btnNewContact
        '
        Me.btnNewContact.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewContact.BackgroundImage = CType(resources.GetObject("btnNewContact.BackgroundImage"), System.Drawing.Image)
        Me.btnNewContact.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewContact.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewContact.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewContact.Image = WinResourceFile.ss_sub_new_row_add
        Me.btnNewContact.Location = New System.Drawing.Point(860, 162)
        Me.btnNewContact.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNewContact.Name = "btnNewContact"
        Me.btnNewContact.Size = New System.Drawing.Size(120, 50)
        Me.btnNewContact.TabIndex = 54
        Me.btnNewContact.Text = "New "
        Me.btnNewContact.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Button2
        '
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.Button2.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Image = WinResourceFile.find_24x24
        Me.Button2.Location = New System.Drawing.Point(860, 105)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(120, 50)
        Me.Button2.TabIndex = 53
        Me.Button2.Text = "Search"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(415, 71)
        Me.Label85.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(44, 17)
        Me.Label85.TabIndex = 52
        Me.Label85.Text = "Email:"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(415, 37)
        Me.Label86.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(52, 17)
        Me.Label86.TabIndex = 51
        Me.Label86.Text = "Phone:"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(11, 37)
        Me.Label87.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(84, 17)
        Me.Label87.TabIndex = 50
        Me.Label87.Text = "Designation:"
        '
        'txtNameSearch
        '
        Me.txtNameSearch.Location = New System.Drawing.Point(108, 65)
        Me.txtNameSearch.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNameSearch.Name = "txtNameSearch"
        Me.txtNameSearch.Size = New System.Drawing.Size(261, 24)
        Me.txtNameSearch.TabIndex = 47
        '
        'txtEmailSearch
        '
        Me.txtEmailSearch.Location = New System.Drawing.Point(477, 65)
        Me.txtEmailSearch.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEmailSearch.Name = "txtEmailSearch"
        Me.txtEmailSearch.Size = New System.Drawing.Size(261, 24)
        Me.txtEmailSearch.TabIndex = 46
        '
        'txtPhoneSearch
        '
        Me.txtPhoneSearch.Location = New System.Drawing.Point(477, 31)
        Me.txtPhoneSearch.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPhoneSearch.Name = "txtPhoneSearch"
        Me.txtPhoneSearch.Size = New System.Drawing.Size(261, 24)
        Me.txtPhoneSearch.TabIndex = 49
        '
        'txtDesignationSearch
        '
        Me.txtDesignationSearch.Location = New System.Drawing.Point(108, 31)
        Me.txtDesignationSearch.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDesignationSearch.Name = "txtDesignationSearch"
        Me.txtDesignationSearch.Size = New System.Drawing.Size(261, 24)
        Me.txtDesignationSearch.TabIndex = 48
        '
        'tpBank
        '
        Me.tpBank.BackgroundImage = CType(resources.GetObject("tpBank.BackgroundImage"), System.Drawing.Image)
        Me.tpBank.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpBank.Controls.Add(Me.Panel3)
        Me.tpBank.Location = New System.Drawing.Point(4, 26)
        Me.tpBank.Margin = New System.Windows.Forms.Padding(4)
        Me.tpBank.Name = "tpBank"
        Me.tpBank.Size = New System.Drawing.Size(987, 654)
        Me.tpBank.TabIndex = 3
        Me.tpBank.Text = "Bank"
        Me.tpBank.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel3.Controls.Add(Me.txtBBMNumber)
        Me.Panel3.Controls.Add(Me.Label34)
        Me.Panel3.Controls.Add(Me.GroupBox5)
        Me.Panel3.Controls.Add(Me.btnBank)
        Me.Panel3.Controls.Add(Me.txtAccountAge)
        Me.Panel3.Controls.Add(Me.txtBankPhoneNumber)
        Me.Panel3.Controls.Add(Me.txtBankAccountNumber)
        Me.Panel3.Controls.Add(Me.txtBranchName)
        Me.Panel3.Controls.Add(Me.txtBankName)
        Me.Panel3.Controls.Add(Me.txtBankAccountHolder)
        Me.Panel3.Controls.Add(Me.txtBankSortCode)
        Me.Panel3.Controls.Add(Me.Label23)
        Me.Panel3.Controls.Add(Me.Label22)
        Me.Panel3.Controls.Add(Me.Label21)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(987, 654)
        Me.Panel3.TabIndex = 0
        '
        'txtBBMNumber
        '
        Me.txtBBMNumber.BackColor = System.Drawing.SystemColors.Window
        Me.txtBBMNumber.Location = New System.Drawing.Point(687, 112)
        Me.txtBBMNumber.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBBMNumber.MaxLength = 20
        Me.txtBBMNumber.Name = "txtBBMNumber"
        Me.txtBBMNumber.Size = New System.Drawing.Size(255, 24)
        Me.txtBBMNumber.TabIndex = 8
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(547, 116)
        Me.Label34.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(139, 21)
        Me.Label34.TabIndex = 125
        Me.Label34.Text = "BBM Number:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txt_BankNote)
        Me.GroupBox5.Controls.Add(Me.lbl_Bank_Note)
        Me.GroupBox5.Controls.Add(Me.txtBankAddress5)
        Me.GroupBox5.Controls.Add(Me.txtBankAddress4)
        Me.GroupBox5.Controls.Add(Me.txtBankAddress3)
        Me.GroupBox5.Controls.Add(Me.cmbBankCountry)
        Me.GroupBox5.Controls.Add(Me.txtBankState)
        Me.GroupBox5.Controls.Add(Me.txtBankCity)
        Me.GroupBox5.Controls.Add(Me.txtBankPostCode)
        Me.GroupBox5.Controls.Add(Me.txtBankAddress2)
        Me.GroupBox5.Controls.Add(Me.txtBankAddress1)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Location = New System.Drawing.Point(4, 152)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox5.Size = New System.Drawing.Size(939, 387)
        Me.GroupBox5.TabIndex = 9
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Bank Address Details"
        '
        'txt_BankNote
        '
        Me.txt_BankNote.Location = New System.Drawing.Point(683, 43)
        Me.txt_BankNote.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_BankNote.Multiline = True
        Me.txt_BankNote.Name = "txt_BankNote"
        Me.txt_BankNote.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_BankNote.Size = New System.Drawing.Size(247, 141)
        Me.txt_BankNote.TabIndex = 24
        '
        'lbl_Bank_Note
        '
        Me.lbl_Bank_Note.AutoSize = True
        Me.lbl_Bank_Note.Location = New System.Drawing.Point(547, 43)
        Me.lbl_Bank_Note.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Bank_Note.Name = "lbl_Bank_Note"
        Me.lbl_Bank_Note.Size = New System.Drawing.Size(137, 17)
        Me.lbl_Bank_Note.TabIndex = 23
        Me.lbl_Bank_Note.Text = "Bank Account Notes:"
        '
        'txtBankAddress5
        '
        Me.txtBankAddress5.BackColor = System.Drawing.SystemColors.Window
        Me.txtBankAddress5.Location = New System.Drawing.Point(143, 204)
        Me.txtBankAddress5.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBankAddress5.MaxLength = 50
        Me.txtBankAddress5.Name = "txtBankAddress5"
        Me.txtBankAddress5.Size = New System.Drawing.Size(368, 24)
        Me.txtBankAddress5.TabIndex = 5
        '
        'txtBankAddress4
        '
        Me.txtBankAddress4.BackColor = System.Drawing.SystemColors.Window
        Me.txtBankAddress4.Location = New System.Drawing.Point(143, 170)
        Me.txtBankAddress4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBankAddress4.MaxLength = 50
        Me.txtBankAddress4.Name = "txtBankAddress4"
        Me.txtBankAddress4.Size = New System.Drawing.Size(368, 24)
        Me.txtBankAddress4.TabIndex = 4
        '
        'txtBankAddress3
        '
        Me.txtBankAddress3.BackColor = System.Drawing.SystemColors.Window
        Me.txtBankAddress3.Location = New System.Drawing.Point(143, 136)
        Me.txtBankAddress3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBankAddress3.MaxLength = 50
        Me.txtBankAddress3.Name = "txtBankAddress3"
        Me.txtBankAddress3.Size = New System.Drawing.Size(368, 24)
        Me.txtBankAddress3.TabIndex = 3
        '
        'cmbBankCountry
        '
        Me.cmbBankCountry.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBankCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBankCountry.Location = New System.Drawing.Point(143, 306)
        Me.cmbBankCountry.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbBankCountry.Name = "cmbBankCountry"
        Me.cmbBankCountry.Size = New System.Drawing.Size(368, 25)
        Me.cmbBankCountry.TabIndex = 8
        '
        'txtBankState
        '
        Me.txtBankState.BackColor = System.Drawing.SystemColors.Window
        Me.txtBankState.Location = New System.Drawing.Point(143, 272)
        Me.txtBankState.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBankState.MaxLength = 50
        Me.txtBankState.Name = "txtBankState"
        Me.txtBankState.Size = New System.Drawing.Size(368, 24)
        Me.txtBankState.TabIndex = 7
        '
        'txtBankCity
        '
        Me.txtBankCity.BackColor = System.Drawing.SystemColors.Window
        Me.txtBankCity.Location = New System.Drawing.Point(143, 238)
        Me.txtBankCity.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBankCity.MaxLength = 50
        Me.txtBankCity.Name = "txtBankCity"
        Me.txtBankCity.Size = New System.Drawing.Size(368, 24)
        Me.txtBankCity.TabIndex = 6
        '
        'txtBankPostCode
        '
        Me.txtBankPostCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtBankPostCode.Location = New System.Drawing.Point(143, 34)
        Me.txtBankPostCode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBankPostCode.MaxLength = 20
        Me.txtBankPostCode.Name = "txtBankPostCode"
        Me.txtBankPostCode.Size = New System.Drawing.Size(263, 24)
        Me.txtBankPostCode.TabIndex = 0
        '
        'txtBankAddress2
        '
        Me.txtBankAddress2.BackColor = System.Drawing.SystemColors.Window
        Me.txtBankAddress2.Location = New System.Drawing.Point(143, 102)
        Me.txtBankAddress2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBankAddress2.MaxLength = 50
        Me.txtBankAddress2.Name = "txtBankAddress2"
        Me.txtBankAddress2.Size = New System.Drawing.Size(368, 24)
        Me.txtBankAddress2.TabIndex = 2
        '
        'txtBankAddress1
        '
        Me.txtBankAddress1.BackColor = System.Drawing.SystemColors.Window
        Me.txtBankAddress1.Location = New System.Drawing.Point(143, 68)
        Me.txtBankAddress1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBankAddress1.MaxLength = 50
        Me.txtBankAddress1.Name = "txtBankAddress1"
        Me.txtBankAddress1.Size = New System.Drawing.Size(368, 24)
        Me.txtBankAddress1.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(7, 309)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(139, 21)
        Me.Label15.TabIndex = 22
        Me.Label15.Text = "Country:"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(7, 37)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(139, 21)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "Post Code:"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(7, 275)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(139, 21)
        Me.Label17.TabIndex = 20
        Me.Label17.Text = "County/State:"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(7, 241)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(139, 21)
        Me.Label18.TabIndex = 19
        Me.Label18.Text = "City/Town:"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(7, 71)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(139, 21)
        Me.Label19.TabIndex = 18
        Me.Label19.Text = "Address:"
        '
        'btnBank
        '
        Me.btnBank.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnBank.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnBank.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnBank.Image = WinResourceFile.ss_sub_browse_16
        Me.btnBank.Location = New System.Drawing.Point(948, 8)
        Me.btnBank.Margin = New System.Windows.Forms.Padding(4)
        Me.btnBank.Name = "btnBank"
        Me.btnBank.Size = New System.Drawing.Size(33, 29)
        Me.btnBank.TabIndex = 5
        '
        'txtAccountAge
        '
        Me.txtAccountAge.BackColor = System.Drawing.SystemColors.Window
        Me.txtAccountAge.Location = New System.Drawing.Point(687, 78)
        Me.txtAccountAge.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAccountAge.MaxLength = 5
        Me.txtAccountAge.Name = "txtAccountAge"
        Me.txtAccountAge.Size = New System.Drawing.Size(255, 24)
        Me.txtAccountAge.TabIndex = 7
        '
        'txtBankPhoneNumber
        '
        Me.txtBankPhoneNumber.BackColor = System.Drawing.SystemColors.Window
        Me.txtBankPhoneNumber.Location = New System.Drawing.Point(687, 44)
        Me.txtBankPhoneNumber.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBankPhoneNumber.MaxLength = 50
        Me.txtBankPhoneNumber.Name = "txtBankPhoneNumber"
        Me.txtBankPhoneNumber.Size = New System.Drawing.Size(255, 24)
        Me.txtBankPhoneNumber.TabIndex = 6
        '
        'txtBankAccountNumber
        '
        Me.txtBankAccountNumber.BackColor = System.Drawing.SystemColors.Window
        Me.txtBankAccountNumber.Location = New System.Drawing.Point(687, 10)
        Me.txtBankAccountNumber.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBankAccountNumber.MaxLength = 50
        Me.txtBankAccountNumber.Name = "txtBankAccountNumber"
        Me.txtBankAccountNumber.Size = New System.Drawing.Size(255, 24)
        Me.txtBankAccountNumber.TabIndex = 4
        '
        'txtBranchName
        '
        Me.txtBranchName.BackColor = System.Drawing.SystemColors.Window
        Me.txtBranchName.Location = New System.Drawing.Point(143, 112)
        Me.txtBranchName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBranchName.MaxLength = 50
        Me.txtBranchName.Name = "txtBranchName"
        Me.txtBranchName.Size = New System.Drawing.Size(368, 24)
        Me.txtBranchName.TabIndex = 3
        '
        'txtBankName
        '
        Me.txtBankName.BackColor = System.Drawing.SystemColors.Window
        Me.txtBankName.Location = New System.Drawing.Point(143, 78)
        Me.txtBankName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBankName.MaxLength = 50
        Me.txtBankName.Name = "txtBankName"
        Me.txtBankName.Size = New System.Drawing.Size(368, 24)
        Me.txtBankName.TabIndex = 2
        '
        'txtBankAccountHolder
        '
        Me.txtBankAccountHolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtBankAccountHolder.Location = New System.Drawing.Point(143, 44)
        Me.txtBankAccountHolder.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBankAccountHolder.MaxLength = 50
        Me.txtBankAccountHolder.Name = "txtBankAccountHolder"
        Me.txtBankAccountHolder.Size = New System.Drawing.Size(368, 24)
        Me.txtBankAccountHolder.TabIndex = 1
        '
        'txtBankSortCode
        '
        Me.txtBankSortCode.Location = New System.Drawing.Point(143, 10)
        Me.txtBankSortCode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBankSortCode.MaxLength = 50
        Me.txtBankSortCode.Name = "txtBankSortCode"
        Me.txtBankSortCode.Size = New System.Drawing.Size(263, 24)
        Me.txtBankSortCode.TabIndex = 0
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(547, 82)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(139, 21)
        Me.Label23.TabIndex = 122
        Me.Label23.Text = "Account Age:"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(547, 48)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(139, 21)
        Me.Label22.TabIndex = 121
        Me.Label22.Text = "Phone Number:"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(3, 115)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(139, 21)
        Me.Label21.TabIndex = 120
        Me.Label21.Text = "Branch Name:"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(3, 81)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(139, 21)
        Me.Label14.TabIndex = 119
        Me.Label14.Text = "Bank Name:"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(3, 48)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(139, 21)
        Me.Label13.TabIndex = 118
        Me.Label13.Text = "Account Holder:"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(547, 14)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(133, 29)
        Me.Label12.TabIndex = 117
        Me.Label12.Text = "Account Number:"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(3, 13)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(139, 21)
        Me.Label11.TabIndex = 116
        Me.Label11.Text = "Sort Code:"
        '
        'tpDocumentation
        '
        Me.tpDocumentation.BackgroundImage = CType(resources.GetObject("tpDocumentation.BackgroundImage"), System.Drawing.Image)
        Me.tpDocumentation.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpDocumentation.Controls.Add(Me.picProofPreview)
        Me.tpDocumentation.Controls.Add(Me.dgvProof)
        Me.tpDocumentation.Controls.Add(Me.Panel15)
        Me.tpDocumentation.Location = New System.Drawing.Point(4, 26)
        Me.tpDocumentation.Margin = New System.Windows.Forms.Padding(4)
        Me.tpDocumentation.Name = "tpDocumentation"
        Me.tpDocumentation.Padding = New System.Windows.Forms.Padding(4)
        Me.tpDocumentation.Size = New System.Drawing.Size(987, 654)
        Me.tpDocumentation.TabIndex = 4
        Me.tpDocumentation.Text = "Documents"
        Me.tpDocumentation.UseVisualStyleBackColor = True
        '
        'picProofPreview
        '
        Me.picProofPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picProofPreview.Location = New System.Drawing.Point(436, 135)
        Me.picProofPreview.Margin = New System.Windows.Forms.Padding(4)
        Me.picProofPreview.Name = "picProofPreview"
        Me.picProofPreview.Size = New System.Drawing.Size(408, 285)
        Me.picProofPreview.TabIndex = 108
        Me.picProofPreview.TabStop = False
        '
        'dgvProof
        '
        Me.dgvProof.Location = New System.Drawing.Point(17, 135)
        Me.dgvProof.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvProof.Name = "dgvProof"
        Me.dgvProof.RowHeadersWidth = 22
        Me.dgvProof.Size = New System.Drawing.Size(332, 420)
        Me.dgvProof.TabIndex = 0
        '
        'Panel15
        '
        Me.Panel15.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel15.Controls.Add(Me.Label26)
        Me.Panel15.Controls.Add(Me.txtProofName)
        Me.Panel15.Controls.Add(Me.cmbProofType)
        Me.Panel15.Controls.Add(Me.dtpProofValidTill)
        Me.Panel15.Controls.Add(Me.Label84)
        Me.Panel15.Controls.Add(Me.Label25)
        Me.Panel15.Controls.Add(Me.cmbProofCategory)
        Me.Panel15.Controls.Add(Me.Label68)
        Me.Panel15.Controls.Add(Me.btnSaveToFolder)
        Me.Panel15.Controls.Add(Me.btnProofSelect)
        Me.Panel15.Controls.Add(Me.btnProofSaveAdd)
        Me.Panel15.Controls.Add(Me.btnProofViewFullSize)
        Me.Panel15.Controls.Add(Me.btnProofDelete)
        Me.Panel15.Controls.Add(Me.btnProofBrowse)
        Me.Panel15.Controls.Add(Me.btnProofAcquire)
        Me.Panel15.Controls.Add(Me.Label71)
        Me.Panel15.Controls.Add(Me.GroupBox10)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel15.Location = New System.Drawing.Point(4, 4)
        Me.Panel15.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(979, 646)
        Me.Panel15.TabIndex = 119
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(428, 466)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(48, 17)
        Me.Label26.TabIndex = 150
        Me.Label26.Text = "Notes:"
        '
        'txtProofName
        '
        Me.txtProofName.Location = New System.Drawing.Point(432, 486)
        Me.txtProofName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtProofName.MaxLength = 2000
        Me.txtProofName.Multiline = True
        Me.txtProofName.Name = "txtProofName"
        Me.txtProofName.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtProofName.Size = New System.Drawing.Size(408, 71)
        Me.txtProofName.TabIndex = 149
        '
        'cmbProofType
        '
        Me.cmbProofType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProofType.DropDownWidth = 170
        Me.cmbProofType.Location = New System.Drawing.Point(549, 29)
        Me.cmbProofType.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbProofType.Name = "cmbProofType"
        Me.cmbProofType.Size = New System.Drawing.Size(291, 25)
        Me.cmbProofType.TabIndex = 2
        '
        'dtpProofValidTill
        '
        Me.dtpProofValidTill.CalendarForeColor = System.Drawing.Color.CornflowerBlue
        Me.dtpProofValidTill.Checked = False
        Me.dtpProofValidTill.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpProofValidTill.Location = New System.Drawing.Point(537, 428)
        Me.dtpProofValidTill.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpProofValidTill.Name = "dtpProofValidTill"
        Me.dtpProofValidTill.ShowCheckBox = True
        Me.dtpProofValidTill.Size = New System.Drawing.Size(140, 24)
        Me.dtpProofValidTill.TabIndex = 143
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(428, 433)
        Me.Label84.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(95, 17)
        Me.Label84.TabIndex = 142
        Me.Label84.Text = "Proof Valid Till:"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(428, 37)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(44, 17)
        Me.Label25.TabIndex = 109
        Me.Label25.Text = "Type:"
        '
        'cmbProofCategory
        '
        Me.cmbProofCategory.BackColor = System.Drawing.Color.White
        Me.cmbProofCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProofCategory.Location = New System.Drawing.Point(549, 68)
        Me.cmbProofCategory.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbProofCategory.Name = "cmbProofCategory"
        Me.cmbProofCategory.Size = New System.Drawing.Size(291, 25)
        Me.cmbProofCategory.TabIndex = 123
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.ForeColor = System.Drawing.Color.Red
        Me.Label68.Location = New System.Drawing.Point(1, 558)
        Me.Label68.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(398, 17)
        Me.Label68.TabIndex = 115
        Me.Label68.Text = "Warning: Credit card details should not be stored in the system."
        '
        'btnSaveToFolder
        '
        Me.btnSaveToFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveToFolder.BackgroundImage = CType(resources.GetObject("btnSaveToFolder.BackgroundImage"), System.Drawing.Image)
        Me.btnSaveToFolder.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSaveToFolder.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSaveToFolder.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveToFolder.Image = WinResourceFile.ss_sub_save_folder
        Me.btnSaveToFolder.Location = New System.Drawing.Point(855, 298)
        Me.btnSaveToFolder.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSaveToFolder.Name = "btnSaveToFolder"
        Me.btnSaveToFolder.Size = New System.Drawing.Size(120, 50)
        Me.btnSaveToFolder.TabIndex = 5
        Me.btnSaveToFolder.Text = "Save to folder"
        Me.btnSaveToFolder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnProofSelect
        '
        Me.btnProofSelect.BackgroundImage = CType(resources.GetObject("btnProofSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnProofSelect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnProofSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnProofSelect.Image = WinResourceFile.ss_sub_ok
        Me.btnProofSelect.Location = New System.Drawing.Point(353, 131)
        Me.btnProofSelect.Margin = New System.Windows.Forms.Padding(4)
        Me.btnProofSelect.Name = "btnProofSelect"
        Me.btnProofSelect.Size = New System.Drawing.Size(56, 50)
        Me.btnProofSelect.TabIndex = 0
        Me.btnProofSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofSelect.UseVisualStyleBackColor = True
        '
        'btnProofSaveAdd
        '
        Me.btnProofSaveAdd.BackgroundImage = CType(resources.GetObject("btnProofSaveAdd.BackgroundImage"), System.Drawing.Image)
        Me.btnProofSaveAdd.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnProofSaveAdd.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnProofSaveAdd.Image = WinResourceFile.ss_sub_save_add
        Me.btnProofSaveAdd.Location = New System.Drawing.Point(852, 353)
        Me.btnProofSaveAdd.Margin = New System.Windows.Forms.Padding(4)
        Me.btnProofSaveAdd.Name = "btnProofSaveAdd"
        Me.btnProofSaveAdd.Size = New System.Drawing.Size(120, 50)
        Me.btnProofSaveAdd.TabIndex = 6
        Me.btnProofSaveAdd.Text = "Save / Add"
        Me.btnProofSaveAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofSaveAdd.UseVisualStyleBackColor = True
        '
        'btnProofViewFullSize
        '
        Me.btnProofViewFullSize.BackgroundImage = CType(resources.GetObject("btnProofViewFullSize.BackgroundImage"), System.Drawing.Image)
        Me.btnProofViewFullSize.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnProofViewFullSize.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnProofViewFullSize.Image = WinResourceFile.ss_sub_view_fullsize
        Me.btnProofViewFullSize.Location = New System.Drawing.Point(852, 242)
        Me.btnProofViewFullSize.Margin = New System.Windows.Forms.Padding(4)
        Me.btnProofViewFullSize.Name = "btnProofViewFullSize"
        Me.btnProofViewFullSize.Size = New System.Drawing.Size(120, 50)
        Me.btnProofViewFullSize.TabIndex = 4
        Me.btnProofViewFullSize.Text = "View Full Size"
        Me.btnProofViewFullSize.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofViewFullSize.UseVisualStyleBackColor = True
        '
        'btnProofDelete
        '
        Me.btnProofDelete.BackgroundImage = CType(resources.GetObject("btnProofDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnProofDelete.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnProofDelete.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnProofDelete.Image = WinResourceFile.ss_sub_delete
        Me.btnProofDelete.Location = New System.Drawing.Point(353, 186)
        Me.btnProofDelete.Margin = New System.Windows.Forms.Padding(4)
        Me.btnProofDelete.Name = "btnProofDelete"
        Me.btnProofDelete.Size = New System.Drawing.Size(56, 50)
        Me.btnProofDelete.TabIndex = 1
        Me.btnProofDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofDelete.UseVisualStyleBackColor = True
        '
        'btnProofBrowse
        '
        Me.btnProofBrowse.BackgroundImage = CType(resources.GetObject("btnProofBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnProofBrowse.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnProofBrowse.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnProofBrowse.Image = WinResourceFile.ss_sub_browse
        Me.btnProofBrowse.Location = New System.Drawing.Point(852, 186)
        Me.btnProofBrowse.Margin = New System.Windows.Forms.Padding(4)
        Me.btnProofBrowse.Name = "btnProofBrowse"
        Me.btnProofBrowse.Size = New System.Drawing.Size(120, 50)
        Me.btnProofBrowse.TabIndex = 3
        Me.btnProofBrowse.Text = "Browse"
        Me.btnProofBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofBrowse.UseVisualStyleBackColor = True
        '
        'btnProofAcquire
        '
        Me.btnProofAcquire.BackgroundImage = CType(resources.GetObject("btnProofAcquire.BackgroundImage"), System.Drawing.Image)
        Me.btnProofAcquire.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnProofAcquire.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnProofAcquire.Image = WinResourceFile.ss_sub_acquire
        Me.btnProofAcquire.Location = New System.Drawing.Point(852, 131)
        Me.btnProofAcquire.Margin = New System.Windows.Forms.Padding(4)
        Me.btnProofAcquire.Name = "btnProofAcquire"
        Me.btnProofAcquire.Size = New System.Drawing.Size(120, 50)
        Me.btnProofAcquire.TabIndex = 2
        Me.btnProofAcquire.Text = "Acquire"
        Me.btnProofAcquire.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofAcquire.UseVisualStyleBackColor = True
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(428, 73)
        Me.Label71.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(107, 17)
        Me.Label71.TabIndex = 124
        Me.Label71.Text = "Proof Category:"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label69)
        Me.GroupBox10.Controls.Add(Me.btnProofFilter)
        Me.GroupBox10.Controls.Add(Me.txtProofNameFilter)
        Me.GroupBox10.Controls.Add(Me.Label70)
        Me.GroupBox10.Controls.Add(Me.cmbProofCategoryFilter)
        Me.GroupBox10.Location = New System.Drawing.Point(5, 0)
        Me.GroupBox10.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox10.Size = New System.Drawing.Size(415, 558)
        Me.GroupBox10.TabIndex = 125
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Search"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(7, 37)
        Me.Label69.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(76, 17)
        Me.Label69.TabIndex = 106
        Me.Label69.Text = "Search for:"
        '
        'btnProofFilter
        '
        Me.btnProofFilter.BackgroundImage = CType(resources.GetObject("btnProofFilter.BackgroundImage"), System.Drawing.Image)
        Me.btnProofFilter.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnProofFilter.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnProofFilter.Image = WinResourceFile.ss_sub_find_16
        Me.btnProofFilter.Location = New System.Drawing.Point(316, 68)
        Me.btnProofFilter.Margin = New System.Windows.Forms.Padding(4)
        Me.btnProofFilter.Name = "btnProofFilter"
        Me.btnProofFilter.Size = New System.Drawing.Size(33, 29)
        Me.btnProofFilter.TabIndex = 123
        '
        'txtProofNameFilter
        '
        Me.txtProofNameFilter.AcceptsTab = True
        Me.txtProofNameFilter.Location = New System.Drawing.Point(121, 31)
        Me.txtProofNameFilter.Margin = New System.Windows.Forms.Padding(4)
        Me.txtProofNameFilter.Name = "txtProofNameFilter"
        Me.txtProofNameFilter.Size = New System.Drawing.Size(179, 24)
        Me.txtProofNameFilter.TabIndex = 107
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(7, 72)
        Me.Label70.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(107, 17)
        Me.Label70.TabIndex = 122
        Me.Label70.Text = "Proof Category:"
        '
        'cmbProofCategoryFilter
        '
        Me.cmbProofCategoryFilter.BackColor = System.Drawing.Color.White
        Me.cmbProofCategoryFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProofCategoryFilter.DropDownWidth = 150
        Me.cmbProofCategoryFilter.Location = New System.Drawing.Point(121, 68)
        Me.cmbProofCategoryFilter.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbProofCategoryFilter.Name = "cmbProofCategoryFilter"
        Me.cmbProofCategoryFilter.Size = New System.Drawing.Size(179, 25)
        Me.cmbProofCategoryFilter.TabIndex = 121
        '
        'TabPage1
        '
        Me.TabPage1.BackgroundImage = CType(resources.GetObject("TabPage1.BackgroundImage"), System.Drawing.Image)
        Me.TabPage1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TabPage1.Controls.Add(Me.btnFind)
        Me.TabPage1.Controls.Add(Me.txtComment)
        Me.TabPage1.Controls.Add(Me.btnAddTimeStamp)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(987, 654)
        Me.TabPage1.TabIndex = 10
        Me.TabPage1.Text = "Notes"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnFind
        '
        Me.btnFind.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnFind.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnFind.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnFind.Image = WinResourceFile.find_24x24
        Me.btnFind.Location = New System.Drawing.Point(945, 467)
        Me.btnFind.Margin = New System.Windows.Forms.Padding(4)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(35, 33)
        Me.btnFind.TabIndex = 3
        Me.btnFind.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(4, 4)
        Me.txtComment.Margin = New System.Windows.Forms.Padding(4)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(932, 535)
        Me.txtComment.TabIndex = 2
        Me.txtComment.Text = ""
        '
        'btnAddTimeStamp
        '
        Me.btnAddTimeStamp.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnAddTimeStamp.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAddTimeStamp.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAddTimeStamp.Image = WinResourceFile.history
        Me.btnAddTimeStamp.Location = New System.Drawing.Point(945, 507)
        Me.btnAddTimeStamp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAddTimeStamp.Name = "btnAddTimeStamp"
        Me.btnAddTimeStamp.Size = New System.Drawing.Size(35, 33)
        Me.btnAddTimeStamp.TabIndex = 1
        Me.btnAddTimeStamp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'tpAccounts
        '
        Me.tpAccounts.BackColor = My.MySettings.Default.PanelBackColor
        Me.tpAccounts.BackgroundImage = CType(resources.GetObject("tpAccounts.BackgroundImage"), System.Drawing.Image)
        Me.tpAccounts.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpAccounts.Controls.Add(Me.ToolStrip1)
        Me.tpAccounts.Controls.Add(Me.GroupBox9)
        Me.tpAccounts.Controls.Add(Me.btnPrint)
        Me.tpAccounts.Controls.Add(Me.GroupBox8)
        Me.tpAccounts.Controls.Add(Me.btnHistory)
        Me.tpAccounts.Controls.Add(Me.Panel1)
        Me.tpAccounts.Location = New System.Drawing.Point(4, 26)
        Me.tpAccounts.Margin = New System.Windows.Forms.Padding(4)
        Me.tpAccounts.Name = "tpAccounts"
        Me.tpAccounts.Padding = New System.Windows.Forms.Padding(4)
        Me.tpAccounts.Size = New System.Drawing.Size(987, 654)
        Me.tpAccounts.TabIndex = 11
        Me.tpAccounts.Text = "Accounts"
        Me.tpAccounts.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.ToolStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPrint})
        Me.ToolStrip1.Location = New System.Drawing.Point(856, 251)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(93, 38)
        Me.ToolStrip1.TabIndex = 236
        Me.ToolStrip1.Text = "ToolStrip2"
        '
        'tsbPrint
        '
        Me.tsbPrint.AutoSize = False
        Me.tsbPrint.AutoToolTip = False
        Me.tsbPrint.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.tsbPrint.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.tsbPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsView, Me.tsPrint, Me.tsEmail})
    End Sub
End Class
