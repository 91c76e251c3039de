Partial Public Class frmDealer
    Inherits frmBase

#Region "Initialize Designer Variables"
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDealer))
        '
        'pnlVolumeBonus
        '
        Me.pnlVolumeBonus.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlVolumeBonus.Name = "pnlVolumeBonus"
        Me.pnlVolumeBonus.Size = New System.Drawing.Size(960, 245)
        Me.pnlVolumeBonus.TabIndex = 3
        '
        'dgvDealerNetworks
        '
        Me.dgvDealerNetworks.AllowUserToAddRows = False
        Me.dgvDealerNetworks.AllowUserToDeleteRows = False
        Me.dgvDealerNetworks.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.dgvDealerNetworks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDealerNetworks.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IsApproved, Me.NetworkID, Me.ConnectionTypeID, Me.AcceleratorID, Me.NetworkDealerCode, Me.bNetDealer})
        Me.dgvDealerNetworks.Dock = System.Windows.Forms.DockStyle.Left
        Me.dgvDealerNetworks.Location = New System.Drawing.Point(0, 0)
        Me.dgvDealerNetworks.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvDealerNetworks.Name = "dgvDealerNetworks"
        Me.dgvDealerNetworks.RowHeadersWidth = 22
        Me.dgvDealerNetworks.Size = New System.Drawing.Size(823, 245)
        Me.dgvDealerNetworks.TabIndex = 0
        '
        'IsApproved
        '
        Me.IsApproved.HeaderText = "Approved"
        Me.IsApproved.Name = "IsApproved"
        '
        'NetworkID
        '
        Me.NetworkID.HeaderText = "Network"
        Me.NetworkID.Name = "NetworkID"
        '
        'ConnectionTypeID
        '
        Me.ConnectionTypeID.HeaderText = "Connection Type"
        Me.ConnectionTypeID.Name = "ConnectionTypeID"
        '
        'AcceleratorID
        '
        Me.AcceleratorID.HeaderText = "Agreed Accelerator"
        Me.AcceleratorID.Name = "AcceleratorID"
        '
        'NetworkDealerCode
        '
        Me.NetworkDealerCode.HeaderText = "Network Dealer Code"
        Me.NetworkDealerCode.MaxInputLength = 8
        Me.NetworkDealerCode.Name = "NetworkDealerCode"
        '
        'bNetDealer
        '
        Me.bNetDealer.HeaderText = "Net Dealer"
        Me.bNetDealer.Name = "bNetDealer"
        Me.bNetDealer.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.bNetDealer.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnDelete.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDelete.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDelete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Image = WinResourceFile.ss_sub_delete
        Me.btnDelete.Location = New System.Drawing.Point(834, 61)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(120, 50)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnNewDealerNetwrk
        '
        Me.btnNewDealerNetwrk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewDealerNetwrk.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnNewDealerNetwrk.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewDealerNetwrk.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewDealerNetwrk.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewDealerNetwrk.Image = WinResourceFile.ss_sub_new_row_add
        Me.btnNewDealerNetwrk.Location = New System.Drawing.Point(834, 4)
        Me.btnNewDealerNetwrk.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNewDealerNetwrk.Name = "btnNewDealerNetwrk"
        Me.btnNewDealerNetwrk.Size = New System.Drawing.Size(120, 50)
        Me.btnNewDealerNetwrk.TabIndex = 1
        Me.btnNewDealerNetwrk.Text = "New "
        Me.btnNewDealerNetwrk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'tcPriceBook
        '
        Me.tcPriceBook.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tcPriceBook.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tcPriceBook.Controls.Add(Me.pnlPriceBook)
        Me.tcPriceBook.Location = New System.Drawing.Point(4, 26)
        Me.tcPriceBook.Margin = New System.Windows.Forms.Padding(4)
        Me.tcPriceBook.Name = "tcPriceBook"
        Me.tcPriceBook.Size = New System.Drawing.Size(960, 245)
        Me.tcPriceBook.TabIndex = 1
        Me.tcPriceBook.Text = "Price Book"
        Me.tcPriceBook.UseVisualStyleBackColor = True
        '
        'pnlPriceBook
        '
        Me.pnlPriceBook.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlPriceBook.Controls.Add(Me.dgvDealerPriceBook)
        Me.pnlPriceBook.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPriceBook.Location = New System.Drawing.Point(0, 0)
        Me.pnlPriceBook.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlPriceBook.Name = "pnlPriceBook"
        Me.pnlPriceBook.Size = New System.Drawing.Size(960, 245)
        Me.pnlPriceBook.TabIndex = 0
        '
        'dgvDealerPriceBook
        '
        Me.dgvDealerPriceBook.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDealerPriceBook.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDealerPriceBook.Location = New System.Drawing.Point(0, 0)
        Me.dgvDealerPriceBook.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvDealerPriceBook.Name = "dgvDealerPriceBook"
        Me.dgvDealerPriceBook.Size = New System.Drawing.Size(960, 245)
        Me.dgvDealerPriceBook.TabIndex = 3
        '
        'rdoGross
        '
        Me.rdoGross.AutoSize = True
        Me.rdoGross.Checked = True
        Me.rdoGross.Location = New System.Drawing.Point(209, 536)
        Me.rdoGross.Margin = New System.Windows.Forms.Padding(4)
        Me.rdoGross.Name = "rdoGross"
        Me.rdoGross.Size = New System.Drawing.Size(216, 21)
        Me.rdoGross.TabIndex = 10
        Me.rdoGross.TabStop = True
        Me.rdoGross.Text = "Gross (commission is self billed)"
        Me.rdoGross.UseVisualStyleBackColor = True
        Me.rdoGross.Visible = False
        '
        'Label58
        '
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.Red
        Me.Label58.Location = New System.Drawing.Point(432, 195)
        Me.Label58.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(15, 22)
        Me.Label58.TabIndex = 306
        Me.Label58.Text = "*"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(0, 201)
        Me.Label56.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(91, 17)
        Me.Label56.TabIndex = 160
        Me.Label56.Text = "Self Bill Policy:"
        '
        'cmbSelfBillPolicy
        '
        Me.cmbSelfBillPolicy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelfBillPolicy.Location = New System.Drawing.Point(136, 200)
        Me.cmbSelfBillPolicy.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbSelfBillPolicy.Name = "cmbSelfBillPolicy"
        Me.cmbSelfBillPolicy.Size = New System.Drawing.Size(291, 25)
        Me.cmbSelfBillPolicy.TabIndex = 6
        '
        'txtCreditRating
        '
        Me.txtCreditRating.Location = New System.Drawing.Point(137, 101)
        Me.txtCreditRating.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCreditRating.MaxLength = 20
        Me.txtCreditRating.Name = "txtCreditRating"
        Me.txtCreditRating.Size = New System.Drawing.Size(291, 24)
        Me.txtCreditRating.TabIndex = 3
        '
        'txtCreditLimit
        '
        Me.txtCreditLimit.AcceptsReturn = True
        Me.txtCreditLimit.Amount = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtCreditLimit.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtCreditLimit.Location = New System.Drawing.Point(137, 68)
        Me.txtCreditLimit.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCreditLimit.MaxLength = 10
        Me.txtCreditLimit.Name = "txtCreditLimit"
        Me.txtCreditLimit.Size = New System.Drawing.Size(181, 24)
        Me.txtCreditLimit.TabIndex = 1
        Me.txtCreditLimit.Text = "0.00"
        Me.txtCreditLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbCreditTerms
        '
        Me.cmbCreditTerms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCreditTerms.FormattingEnabled = True
        Me.cmbCreditTerms.Location = New System.Drawing.Point(136, 166)
        Me.cmbCreditTerms.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbCreditTerms.Name = "cmbCreditTerms"
        Me.cmbCreditTerms.Size = New System.Drawing.Size(291, 25)
        Me.cmbCreditTerms.TabIndex = 5
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkLevel2Pasword)
        Me.GroupBox3.Controls.Add(Me.chkLevel1Pasword)
        Me.GroupBox3.Controls.Add(Me.txtLevel2Password)
        Me.GroupBox3.Controls.Add(Me.txtLevel1Password)
        Me.GroupBox3.Controls.Add(Me.txtUserName)
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.Location = New System.Drawing.Point(477, 4)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Size = New System.Drawing.Size(499, 160)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Security Details"
        '
        'chkLevel2Pasword
        '
        Me.chkLevel2Pasword.AutoSize = True
        Me.chkLevel2Pasword.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkLevel2Pasword.Location = New System.Drawing.Point(12, 102)
        Me.chkLevel2Pasword.Margin = New System.Windows.Forms.Padding(4)
        Me.chkLevel2Pasword.Name = "chkLevel2Pasword"
        Me.chkLevel2Pasword.Size = New System.Drawing.Size(140, 21)
        Me.chkLevel2Pasword.TabIndex = 3
        Me.chkLevel2Pasword.Text = "Level 2 Password:"
        Me.chkLevel2Pasword.UseVisualStyleBackColor = False
        '
        'chkLevel1Pasword
        '
        Me.chkLevel1Pasword.AutoSize = True
        Me.chkLevel1Pasword.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkLevel1Pasword.Location = New System.Drawing.Point(12, 71)
        Me.chkLevel1Pasword.Margin = New System.Windows.Forms.Padding(4)
        Me.chkLevel1Pasword.Name = "chkLevel1Pasword"
        Me.chkLevel1Pasword.Size = New System.Drawing.Size(140, 21)
        Me.chkLevel1Pasword.TabIndex = 1
        Me.chkLevel1Pasword.Text = "Level 1 Password:"
        Me.chkLevel1Pasword.UseVisualStyleBackColor = False
        '
        'txtLevel2Password
        '
        Me.txtLevel2Password.BackColor = System.Drawing.SystemColors.Window
        Me.txtLevel2Password.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLevel2Password.Location = New System.Drawing.Point(199, 99)
        Me.txtLevel2Password.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLevel2Password.MaxLength = 50
        Me.txtLevel2Password.Name = "txtLevel2Password"
        Me.txtLevel2Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtLevel2Password.Size = New System.Drawing.Size(287, 24)
        Me.txtLevel2Password.TabIndex = 4
        '
        'txtLevel1Password
        '
        Me.txtLevel1Password.BackColor = System.Drawing.SystemColors.Window
        Me.txtLevel1Password.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLevel1Password.Location = New System.Drawing.Point(199, 65)
        Me.txtLevel1Password.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLevel1Password.MaxLength = 50
        Me.txtLevel1Password.Name = "txtLevel1Password"
        Me.txtLevel1Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtLevel1Password.Size = New System.Drawing.Size(287, 24)
        Me.txtLevel1Password.TabIndex = 2
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(199, 31)
        Me.txtUserName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(287, 24)
        Me.txtUserName.TabIndex = 0
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(8, 35)
        Me.Label36.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(160, 22)
        Me.Label36.TabIndex = 144
        Me.Label36.Text = "Username:"
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(0, 105)
        Me.Label57.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(139, 22)
        Me.Label57.TabIndex = 154
        Me.Label57.Text = "Credit Rating:"
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(0, 170)
        Me.Label45.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(139, 22)
        Me.Label45.TabIndex = 150
        Me.Label45.Text = "Payment Terms:"
        '
        'lblApprovedBy
        '
        Me.lblApprovedBy.Location = New System.Drawing.Point(0, 41)
        Me.lblApprovedBy.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblApprovedBy.Name = "lblApprovedBy"
        Me.lblApprovedBy.Size = New System.Drawing.Size(469, 20)
        Me.lblApprovedBy.TabIndex = 148
        Me.lblApprovedBy.Text = "Approved by Admin on 09/21/2006"
        Me.lblApprovedBy.Visible = False
        '
        'chkReject
        '
        Me.chkReject.AutoSize = True
        Me.chkReject.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkReject.Location = New System.Drawing.Point(408, 16)
        Me.chkReject.Margin = New System.Windows.Forms.Padding(4)
        Me.chkReject.Name = "chkReject"
        Me.chkReject.Size = New System.Drawing.Size(18, 17)
        Me.chkReject.TabIndex = 0
        Me.chkReject.UseVisualStyleBackColor = False
        '
        'chkApproved
        '
        Me.chkApproved.AutoSize = True
        Me.chkApproved.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkApproved.Location = New System.Drawing.Point(137, 16)
        Me.chkApproved.Margin = New System.Windows.Forms.Padding(4)
        Me.chkApproved.Name = "chkApproved"
        Me.chkApproved.Size = New System.Drawing.Size(18, 17)
        Me.chkApproved.TabIndex = 0
        Me.chkApproved.UseVisualStyleBackColor = False
        '
        'lblReject
        '
        Me.lblReject.Location = New System.Drawing.Point(291, 13)
        Me.lblReject.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblReject.Name = "lblReject"
        Me.lblReject.Size = New System.Drawing.Size(105, 21)
        Me.lblReject.TabIndex = 146
        Me.lblReject.Text = "Reject Dealer:"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(0, 13)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(124, 22)
        Me.Label9.TabIndex = 146
        Me.Label9.Text = "Approved Dealer:"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(0, 71)
        Me.Label31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(139, 22)
        Me.Label31.TabIndex = 143
        Me.Label31.Text = "Credit Limit:"
        '
        'tpSites
        '
        Me.tpSites.BackgroundImage = CType(resources.GetObject("tpSites.BackgroundImage"), System.Drawing.Image)
        Me.tpSites.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpSites.Controls.Add(Me.Panel13)
        Me.tpSites.Location = New System.Drawing.Point(4, 26)
        Me.tpSites.Margin = New System.Windows.Forms.Padding(4)
        Me.tpSites.Name = "tpSites"
        Me.tpSites.Size = New System.Drawing.Size(987, 654)
        Me.tpSites.TabIndex = 9
        Me.tpSites.Text = "Address"
        Me.tpSites.UseVisualStyleBackColor = True
        '
        'Panel13
        '
        Me.Panel13.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel13.Controls.Add(Me.chkbActive)
        Me.Panel13.Controls.Add(Me.btnAddressSearch)
        Me.Panel13.Controls.Add(Me.lblSearch)
        Me.Panel13.Controls.Add(Me.txtAddressSearch)
        Me.Panel13.Controls.Add(Me.dgvAddress)
        Me.Panel13.Controls.Add(Me.btnNewAddress)
        Me.Panel13.Controls.Add(Me.btnSelectAddress)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel13.Location = New System.Drawing.Point(0, 0)
        Me.Panel13.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(987, 654)
        Me.Panel13.TabIndex = 24
        '
        'chkbActive
        '
        Me.chkbActive.AutoSize = True
        Me.chkbActive.Checked = True
        Me.chkbActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkbActive.Location = New System.Drawing.Point(392, 554)
        Me.chkbActive.Margin = New System.Windows.Forms.Padding(4)
        Me.chkbActive.Name = "chkbActive"
        Me.chkbActive.Size = New System.Drawing.Size(67, 21)
        Me.chkbActive.TabIndex = 34
        Me.chkbActive.Text = "Active"
        Me.chkbActive.UseVisualStyleBackColor = True
        '
        'lblSearch
        '
        Me.lblSearch.AutoSize = True
        Me.lblSearch.Location = New System.Drawing.Point(4, 556)
        Me.lblSearch.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(55, 17)
        Me.lblSearch.TabIndex = 32
        Me.lblSearch.Text = "Search:"
        '
        'txtAddressSearch
        '
        Me.txtAddressSearch.Location = New System.Drawing.Point(71, 552)
        Me.txtAddressSearch.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAddressSearch.Name = "txtAddressSearch"
        Me.txtAddressSearch.Size = New System.Drawing.Size(308, 24)
        Me.txtAddressSearch.TabIndex = 31
        '
        'dgvAddress
        '
        Me.dgvAddress.AllowUserToAddRows = False
        Me.dgvAddress.AllowUserToDeleteRows = False
        Me.dgvAddress.AllowUserToResizeColumns = False
        Me.dgvAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvAddress.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAddress.Location = New System.Drawing.Point(5, 4)
        Me.dgvAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvAddress.MultiSelect = False
        Me.dgvAddress.Name = "dgvAddress"
        Me.dgvAddress.RowHeadersWidth = 22
        Me.dgvAddress.Size = New System.Drawing.Size(855, 540)
        Me.dgvAddress.TabIndex = 0
        '
        'btnNewAddress
        '
        Me.btnNewAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewAddress.BackgroundImage = CType(resources.GetObject("btnNewAddress.BackgroundImage"), System.Drawing.Image)
        Me.btnNewAddress.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewAddress.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewAddress.Image = WinResourceFile.ss_sub_new_row_add
        Me.btnNewAddress.Location = New System.Drawing.Point(864, 4)
        Me.btnNewAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNewAddress.Name = "btnNewAddress"
        Me.btnNewAddress.Size = New System.Drawing.Size(120, 50)
        Me.btnNewAddress.TabIndex = 1
        Me.btnNewAddress.Text = "New "
        Me.btnNewAddress.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSelectAddress
        '
        Me.btnSelectAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectAddress.BackgroundImage = CType(resources.GetObject("btnSelectAddress.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectAddress.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelectAddress.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelectAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectAddress.Image = WinResourceFile.ss_sub_ok
        Me.btnSelectAddress.Location = New System.Drawing.Point(864, 60)
        Me.btnSelectAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSelectAddress.Name = "btnSelectAddress"
        Me.btnSelectAddress.Size = New System.Drawing.Size(120, 50)
        Me.btnSelectAddress.TabIndex = 2
        Me.btnSelectAddress.Text = "Select"
        Me.btnSelectAddress.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'tpAdvanced
        '
        Me.tpAdvanced.BackgroundImage = CType(resources.GetObject("tpAdvanced.BackgroundImage"), System.Drawing.Image)
        Me.tpAdvanced.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpAdvanced.Controls.Add(Me.pnlBusiness)
        Me.tpAdvanced.Location = New System.Drawing.Point(4, 26)
        Me.tpAdvanced.Margin = New System.Windows.Forms.Padding(4)
        Me.tpAdvanced.Name = "tpAdvanced"
        Me.tpAdvanced.Size = New System.Drawing.Size(987, 654)
        Me.tpAdvanced.TabIndex = 6
        Me.tpAdvanced.Text = "Advanced"
        Me.tpAdvanced.UseVisualStyleBackColor = True
        '
        'pnlBusiness
        '
        Me.pnlBusiness.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlBusiness.Controls.Add(Me.grpSalestarlogindetails)
        Me.pnlBusiness.Controls.Add(Me.chkSalestarDealer)
        Me.pnlBusiness.Controls.Add(Me.txtSendAddress)
        Me.pnlBusiness.Controls.Add(Me.cmbOrderConfirmEmail)
        Me.pnlBusiness.Controls.Add(Me.cmbDispatchConfirmEmail)
        Me.pnlBusiness.Controls.Add(Me.Label33)
        Me.pnlBusiness.Controls.Add(Me.Label5)
        Me.pnlBusiness.Controls.Add(Me.txtCompanyRegNo)
        Me.pnlBusiness.Controls.Add(Me.lblCompanyRegNo)
        Me.pnlBusiness.Controls.Add(Me.cmbReceiveFormat)
        Me.pnlBusiness.Controls.Add(Me.Label53)
        Me.pnlBusiness.Controls.Add(Me.cmbReceiveMethod)
        Me.pnlBusiness.Controls.Add(Me.Label52)
        Me.pnlBusiness.Controls.Add(Me.Label51)
        Me.pnlBusiness.Controls.Add(Me.cmbSendFormat)
        Me.pnlBusiness.Controls.Add(Me.Label50)
        Me.pnlBusiness.Controls.Add(Me.cmbSendMethod)
        Me.pnlBusiness.Controls.Add(Me.Label49)
        Me.pnlBusiness.Controls.Add(Me.cmbAreaCode)
        Me.pnlBusiness.Controls.Add(Me.lblDemographicCategory1)
        Me.pnlBusiness.Controls.Add(Me.btnLogo)
        Me.pnlBusiness.Controls.Add(Me.pbLogo)
        Me.pnlBusiness.Controls.Add(Me.Label44)
        Me.pnlBusiness.Controls.Add(Me.cmbDeliveryAddress)
        Me.pnlBusiness.Controls.Add(Me.Label40)
        Me.pnlBusiness.Controls.Add(Me.cmbAlternativeAddress)
        Me.pnlBusiness.Controls.Add(Me.Label41)
        Me.pnlBusiness.Controls.Add(Me.cmbInvoiceAddress)
        Me.pnlBusiness.Controls.Add(Me.Label39)
        Me.pnlBusiness.Controls.Add(Me.cmbMailingAddress)
        Me.pnlBusiness.Controls.Add(Me.Label38)
        Me.pnlBusiness.Controls.Add(Me.txtWebSite)
        Me.pnlBusiness.Controls.Add(Me.lblWebSite)
        Me.pnlBusiness.Controls.Add(Me.cmbEmployeeCount)
        Me.pnlBusiness.Controls.Add(Me.cmbTurnover)
        Me.pnlBusiness.Controls.Add(Me.lblEmployeeCount)
        Me.pnlBusiness.Controls.Add(Me.lblTurnover)
        Me.pnlBusiness.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBusiness.Location = New System.Drawing.Point(0, 0)
        Me.pnlBusiness.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlBusiness.Name = "pnlBusiness"
        Me.pnlBusiness.Size = New System.Drawing.Size(987, 654)
        Me.pnlBusiness.TabIndex = 2
        '
        'grpSalestarlogindetails
        '
        Me.grpSalestarlogindetails.Controls.Add(Me.btnCheckConnectivity)
        Me.grpSalestarlogindetails.Controls.Add(Me.txtPassword)
        Me.grpSalestarlogindetails.Controls.Add(Me.txtLoginName)
        Me.grpSalestarlogindetails.Controls.Add(Me.txtDealerCode)
        Me.grpSalestarlogindetails.Controls.Add(Me.txtServerURL)
        Me.grpSalestarlogindetails.Controls.Add(Me.Label74)
        Me.grpSalestarlogindetails.Controls.Add(Me.Label73)
        Me.grpSalestarlogindetails.Controls.Add(Me.Label72)
        Me.grpSalestarlogindetails.Controls.Add(Me.Label24)
        Me.grpSalestarlogindetails.Location = New System.Drawing.Point(8, 469)
        Me.grpSalestarlogindetails.Margin = New System.Windows.Forms.Padding(4)
        Me.grpSalestarlogindetails.Name = "grpSalestarlogindetails"
        Me.grpSalestarlogindetails.Padding = New System.Windows.Forms.Padding(4)
        Me.grpSalestarlogindetails.Size = New System.Drawing.Size(972, 99)
        Me.grpSalestarlogindetails.TabIndex = 161
        Me.grpSalestarlogindetails.TabStop = False
        Me.grpSalestarlogindetails.Text = "Salestar login details"
        '
        'btnCheckConnectivity
        '
        Me.btnCheckConnectivity.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnCheckConnectivity.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCheckConnectivity.FlatAppearance.BorderSize = 0
        Me.btnCheckConnectivity.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCheckConnectivity.Image = WinResourceFile.ss_sub_apply
        Me.btnCheckConnectivity.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCheckConnectivity.Location = New System.Drawing.Point(824, 37)
        Me.btnCheckConnectivity.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCheckConnectivity.Name = "btnCheckConnectivity"
        Me.btnCheckConnectivity.Size = New System.Drawing.Size(133, 50)
        Me.btnCheckConnectivity.TabIndex = 8
        Me.btnCheckConnectivity.Text = "Check Connectivity"
        Me.btnCheckConnectivity.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(544, 58)
        Me.txtPassword.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(256, 24)
        Me.txtPassword.TabIndex = 7
        '
        'txtLoginName
        '
        Me.txtLoginName.Location = New System.Drawing.Point(545, 22)
        Me.txtLoginName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLoginName.Name = "txtLoginName"
        Me.txtLoginName.Size = New System.Drawing.Size(255, 24)
        Me.txtLoginName.TabIndex = 6
        '
        'txtDealerCode
        '
        Me.txtDealerCode.Location = New System.Drawing.Point(111, 58)
        Me.txtDealerCode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDealerCode.Name = "txtDealerCode"
        Me.txtDealerCode.Size = New System.Drawing.Size(284, 24)
        Me.txtDealerCode.TabIndex = 5
        '
        'txtServerURL
        '
        Me.txtServerURL.Location = New System.Drawing.Point(111, 22)
        Me.txtServerURL.Margin = New System.Windows.Forms.Padding(4)
        Me.txtServerURL.Name = "txtServerURL"
        Me.txtServerURL.Size = New System.Drawing.Size(284, 24)
        Me.txtServerURL.TabIndex = 4
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(440, 26)
        Me.Label74.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(85, 17)
        Me.Label74.TabIndex = 3
        Me.Label74.Text = "Login Name:"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(440, 61)
        Me.Label73.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(71, 17)
        Me.Label73.TabIndex = 2
        Me.Label73.Text = "Password:"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(8, 61)
        Me.Label72.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(87, 17)
        Me.Label72.TabIndex = 1
        Me.Label72.Text = "Dealer Code:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(8, 26)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(82, 17)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Server URL:"
        '
        'chkSalestarDealer
        '
        Me.chkSalestarDealer.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkSalestarDealer.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSalestarDealer.Location = New System.Drawing.Point(-1, 443)
        Me.chkSalestarDealer.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSalestarDealer.Name = "chkSalestarDealer"
        Me.chkSalestarDealer.Size = New System.Drawing.Size(145, 21)
        Me.chkSalestarDealer.TabIndex = 160
        Me.chkSalestarDealer.Text = "Salestar Dealer"
        Me.chkSalestarDealer.UseVisualStyleBackColor = False
        '
        'txtSendAddress
        '
        Me.txtSendAddress.Location = New System.Drawing.Point(692, 235)
        Me.txtSendAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSendAddress.Name = "txtSendAddress"
        Me.txtSendAddress.Size = New System.Drawing.Size(287, 25)
        Me.txtSendAddress.TabIndex = 11
        '
        'cmbOrderConfirmEmail
        '
        Me.cmbOrderConfirmEmail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrderConfirmEmail.Location = New System.Drawing.Point(208, 371)
        Me.cmbOrderConfirmEmail.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbOrderConfirmEmail.Name = "cmbOrderConfirmEmail"
        Me.cmbOrderConfirmEmail.Size = New System.Drawing.Size(287, 25)
        Me.cmbOrderConfirmEmail.TabIndex = 7
        '
        'cmbDispatchConfirmEmail
        '
        Me.cmbDispatchConfirmEmail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDispatchConfirmEmail.Location = New System.Drawing.Point(208, 405)
        Me.cmbDispatchConfirmEmail.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbDispatchConfirmEmail.Name = "cmbDispatchConfirmEmail"
        Me.cmbDispatchConfirmEmail.Size = New System.Drawing.Size(287, 25)
        Me.cmbDispatchConfirmEmail.TabIndex = 8
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(0, 408)
        Me.Label33.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(236, 25)
        Me.Label33.TabIndex = 159
        Me.Label33.Text = "Despatch Confirmation Email:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(0, 374)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(195, 22)
        Me.Label5.TabIndex = 157
        Me.Label5.Text = "Order Confirmation  Email:"
        '
        'txtCompanyRegNo
        '
        Me.txtCompanyRegNo.Location = New System.Drawing.Point(208, 303)
        Me.txtCompanyRegNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompanyRegNo.MaxLength = 50
        Me.txtCompanyRegNo.Name = "txtCompanyRegNo"
        Me.txtCompanyRegNo.Size = New System.Drawing.Size(287, 24)
        Me.txtCompanyRegNo.TabIndex = 5
        '
        'lblCompanyRegNo
        '
        Me.lblCompanyRegNo.Location = New System.Drawing.Point(0, 306)
        Me.lblCompanyRegNo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCompanyRegNo.Name = "lblCompanyRegNo"
        Me.lblCompanyRegNo.Size = New System.Drawing.Size(160, 22)
        Me.lblCompanyRegNo.TabIndex = 154
        Me.lblCompanyRegNo.Text = "Reg. Number:"
        '
        'cmbReceiveFormat
        '
        Me.cmbReceiveFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReceiveFormat.Location = New System.Drawing.Point(692, 303)
        Me.cmbReceiveFormat.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbReceiveFormat.Name = "cmbReceiveFormat"
        Me.cmbReceiveFormat.Size = New System.Drawing.Size(287, 25)
        Me.cmbReceiveFormat.TabIndex = 13
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(557, 311)
        Me.Label53.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(172, 25)
        Me.Label53.TabIndex = 145
        Me.Label53.Text = "Receive Format:"
        '
        'cmbReceiveMethod
        '
        Me.cmbReceiveMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReceiveMethod.Location = New System.Drawing.Point(692, 269)
        Me.cmbReceiveMethod.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbReceiveMethod.Name = "cmbReceiveMethod"
        Me.cmbReceiveMethod.Size = New System.Drawing.Size(287, 25)
        Me.cmbReceiveMethod.TabIndex = 12
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(557, 276)
        Me.Label52.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(160, 22)
        Me.Label52.TabIndex = 143
        Me.Label52.Text = "Receive Method:"
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(557, 241)
        Me.Label51.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(192, 22)
        Me.Label51.TabIndex = 141
        Me.Label51.Text = "Send Address:"
        '
        'cmbSendFormat
        '
        Me.cmbSendFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSendFormat.Location = New System.Drawing.Point(692, 201)
        Me.cmbSendFormat.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbSendFormat.Name = "cmbSendFormat"
        Me.cmbSendFormat.Size = New System.Drawing.Size(287, 25)
        Me.cmbSendFormat.TabIndex = 10
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(557, 205)
        Me.Label50.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(160, 22)
        Me.Label50.TabIndex = 139
        Me.Label50.Text = "Send Format:"
        '
        'cmbSendMethod
        '
        Me.cmbSendMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSendMethod.Location = New System.Drawing.Point(692, 167)
        Me.cmbSendMethod.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbSendMethod.Name = "cmbSendMethod"
        Me.cmbSendMethod.Size = New System.Drawing.Size(287, 25)
        Me.cmbSendMethod.TabIndex = 9
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(557, 170)
        Me.Label49.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(160, 22)
        Me.Label49.TabIndex = 137
        Me.Label49.Text = "Send Method:"
        '
        'cmbAreaCode
        '
        Me.cmbAreaCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAreaCode.Location = New System.Drawing.Point(692, 405)
        Me.cmbAreaCode.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbAreaCode.Name = "cmbAreaCode"
        Me.cmbAreaCode.Size = New System.Drawing.Size(287, 25)
        Me.cmbAreaCode.TabIndex = 16
        '
        'lblDemographicCategory1
        '
        Me.lblDemographicCategory1.Location = New System.Drawing.Point(557, 415)
        Me.lblDemographicCategory1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDemographicCategory1.Name = "lblDemographicCategory1"
        Me.lblDemographicCategory1.Size = New System.Drawing.Size(169, 22)
        Me.lblDemographicCategory1.TabIndex = 134
        Me.lblDemographicCategory1.Text = "Area Code:"
        '
        'btnLogo
        '
        Me.btnLogo.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnLogo.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnLogo.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnLogo.Image = WinResourceFile.ss_sub_browse
        Me.btnLogo.Location = New System.Drawing.Point(407, 7)
        Me.btnLogo.Margin = New System.Windows.Forms.Padding(4)
        Me.btnLogo.Name = "btnLogo"
        Me.btnLogo.Size = New System.Drawing.Size(120, 50)
        Me.btnLogo.TabIndex = 0
        Me.btnLogo.Text = "Browse"
        Me.btnLogo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pbLogo
        '
        Me.pbLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbLogo.Location = New System.Drawing.Point(208, 7)
        Me.pbLogo.Margin = New System.Windows.Forms.Padding(4)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(191, 154)
        Me.pbLogo.TabIndex = 129
        Me.pbLogo.TabStop = False
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(0, 13)
        Me.Label44.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(160, 22)
        Me.Label44.TabIndex = 128
        Me.Label44.Text = "Logo:"
        '
        'cmbDeliveryAddress
        '
        Me.cmbDeliveryAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDeliveryAddress.Location = New System.Drawing.Point(208, 235)
        Me.cmbDeliveryAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbDeliveryAddress.Name = "cmbDeliveryAddress"
        Me.cmbDeliveryAddress.Size = New System.Drawing.Size(287, 25)
        Me.cmbDeliveryAddress.TabIndex = 3
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(0, 238)
        Me.Label40.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(160, 22)
        Me.Label40.TabIndex = 122
        Me.Label40.Text = "Delivery Address:"
        '
        'cmbAlternativeAddress
        '
        Me.cmbAlternativeAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAlternativeAddress.Location = New System.Drawing.Point(208, 269)
        Me.cmbAlternativeAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbAlternativeAddress.Name = "cmbAlternativeAddress"
        Me.cmbAlternativeAddress.Size = New System.Drawing.Size(287, 25)
        Me.cmbAlternativeAddress.TabIndex = 4
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(0, 272)
        Me.Label41.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(160, 22)
        Me.Label41.TabIndex = 120
        Me.Label41.Text = "Alternative Address:"
        '
        'cmbInvoiceAddress
        '
        Me.cmbInvoiceAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInvoiceAddress.Location = New System.Drawing.Point(208, 201)
        Me.cmbInvoiceAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbInvoiceAddress.Name = "cmbInvoiceAddress"
        Me.cmbInvoiceAddress.Size = New System.Drawing.Size(287, 25)
        Me.cmbInvoiceAddress.TabIndex = 2
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(0, 204)
        Me.Label39.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(160, 22)
        Me.Label39.TabIndex = 118
        Me.Label39.Text = "Invoice Address:"
        '
        'cmbMailingAddress
        '
        Me.cmbMailingAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMailingAddress.Location = New System.Drawing.Point(208, 167)
        Me.cmbMailingAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbMailingAddress.Name = "cmbMailingAddress"
        Me.cmbMailingAddress.Size = New System.Drawing.Size(287, 25)
        Me.cmbMailingAddress.TabIndex = 1
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(0, 170)
        Me.Label38.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(160, 22)
        Me.Label38.TabIndex = 116
        Me.Label38.Text = "Mailing Address:"
        '
        'txtWebSite
        '
        Me.txtWebSite.Location = New System.Drawing.Point(208, 337)
        Me.txtWebSite.Margin = New System.Windows.Forms.Padding(4)
        Me.txtWebSite.Name = "txtWebSite"
        Me.txtWebSite.Size = New System.Drawing.Size(287, 24)
        Me.txtWebSite.TabIndex = 6
        '
        'lblWebSite
        '
        Me.lblWebSite.Location = New System.Drawing.Point(0, 340)
        Me.lblWebSite.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWebSite.Name = "lblWebSite"
        Me.lblWebSite.Size = New System.Drawing.Size(160, 22)
        Me.lblWebSite.TabIndex = 50
        Me.lblWebSite.Text = "Web Site:"
        '
        'cmbEmployeeCount
        '
        Me.cmbEmployeeCount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmployeeCount.Location = New System.Drawing.Point(692, 371)
        Me.cmbEmployeeCount.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbEmployeeCount.Name = "cmbEmployeeCount"
        Me.cmbEmployeeCount.Size = New System.Drawing.Size(287, 25)
        Me.cmbEmployeeCount.TabIndex = 15
        '
        'cmbTurnover
        '
        Me.cmbTurnover.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTurnover.Location = New System.Drawing.Point(692, 337)
        Me.cmbTurnover.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbTurnover.Name = "cmbTurnover"
        Me.cmbTurnover.Size = New System.Drawing.Size(287, 25)
        Me.cmbTurnover.TabIndex = 14
        '
        'lblEmployeeCount
        '
        Me.lblEmployeeCount.Location = New System.Drawing.Point(557, 379)
        Me.lblEmployeeCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEmployeeCount.Name = "lblEmployeeCount"
        Me.lblEmployeeCount.Size = New System.Drawing.Size(121, 24)
        Me.lblEmployeeCount.TabIndex = 5
        Me.lblEmployeeCount.Text = "Employee Count:"
        '
        'lblTurnover
        '
        Me.lblTurnover.Location = New System.Drawing.Point(557, 347)
        Me.lblTurnover.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTurnover.Name = "lblTurnover"
        Me.lblTurnover.Size = New System.Drawing.Size(160, 22)
        Me.lblTurnover.TabIndex = 4
        Me.lblTurnover.Text = "Turnover: "
        '
        'tpContact
        '
        Me.tpContact.BackgroundImage = CType(resources.GetObject("tpContact.BackgroundImage"), System.Drawing.Image)
        Me.tpContact.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpContact.Controls.Add(Me.GroupBox11)
        Me.tpContact.Location = New System.Drawing.Point(4, 26)
        Me.tpContact.Margin = New System.Windows.Forms.Padding(4)
        Me.tpContact.Name = "tpContact"
        Me.tpContact.Size = New System.Drawing.Size(987, 654)
        Me.tpContact.TabIndex = 7
        Me.tpContact.Text = "Contacts & Communication"
        Me.tpContact.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox11.Controls.Add(Me.chkActiveContacts)
        Me.GroupBox11.Controls.Add(Me.btnSelectContact)
        Me.GroupBox11.Controls.Add(Me.Label28)
        Me.GroupBox11.Controls.Add(Me.dgvContactCommunication)
        Me.GroupBox11.Controls.Add(Me.btnNewContact)
        Me.GroupBox11.Controls.Add(Me.Button2)
    End Sub
#End Region

End Class
