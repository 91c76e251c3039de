Partial Class frmDealer
    Inherits frmBase


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDealer))
        Me.tsbPrint.Image = WinResourceFile.view
        Me.tsbPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrint.Name = "tsbPrint"
        Me.tsbPrint.Size = New System.Drawing.Size(90, 35)
        Me.tsbPrint.Text = "View"
        Me.tsView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsSummary, Me.tsDetails})
        Me.tsView.Image = WinResourceFile.view
        Me.tsView.Name = "tsView"
        Me.tsView.Size = New System.Drawing.Size(121, 26)
        Me.tsView.Text = "View"
        '
        'tsSummary
        '
        Me.tsSummary.Name = "tsSummary"
        Me.tsSummary.Size = New System.Drawing.Size(146, 26)
        Me.tsSummary.Text = "Summary"
        '
        'tsDetails
        '
        Me.tsDetails.Name = "tsDetails"
        Me.tsDetails.Size = New System.Drawing.Size(146, 26)
        Me.tsDetails.Text = "Details"
        '
        'tsPrint
        '
        Me.tsPrint.Image = WinResourceFile.printer21
        Me.tsPrint.Name = "tsPrint"
        Me.tsPrint.Size = New System.Drawing.Size(121, 26)
        Me.tsPrint.Text = "Print"
        '
        'tsEmail
        '
        Me.tsEmail.Image = WinResourceFile.ani_button_doc_deactive
        Me.tsEmail.Name = "tsEmail"
        Me.tsEmail.Size = New System.Drawing.Size(121, 26)
        Me.tsEmail.Text = "Email"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.grCurrency)
        Me.GroupBox9.Controls.Add(Me.optAll)
        Me.GroupBox9.Controls.Add(Me.chkUnAllocated)
        Me.GroupBox9.Controls.Add(Me.optPLedgerOnly)
        Me.GroupBox9.Controls.Add(Me.optSLedgerOnly)
        Me.GroupBox9.Controls.Add(Me.btnSelectionSearch)
        Me.GroupBox9.Controls.Add(Me.Label32)
        Me.GroupBox9.Controls.Add(Me.Label35)
        Me.GroupBox9.Controls.Add(Me.dtpTo)
        Me.GroupBox9.Controls.Add(Me.dtpFrom)
        Me.GroupBox9.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox9.Location = New System.Drawing.Point(4, 92)
        Me.GroupBox9.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox9.Size = New System.Drawing.Size(979, 98)
        Me.GroupBox9.TabIndex = 207
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Search"
        '
        'grCurrency
        '
        Me.grCurrency.Controls.Add(Me.rdoCurrecyCustomer)
        Me.grCurrency.Controls.Add(Me.rdoCurrecyBase)
        Me.grCurrency.Location = New System.Drawing.Point(668, 7)
        Me.grCurrency.Margin = New System.Windows.Forms.Padding(4)
        Me.grCurrency.Name = "grCurrency"
        Me.grCurrency.Padding = New System.Windows.Forms.Padding(4)
        Me.grCurrency.Size = New System.Drawing.Size(173, 75)
        Me.grCurrency.TabIndex = 296
        Me.grCurrency.TabStop = False
        Me.grCurrency.Text = "Currency"
        Me.grCurrency.Visible = False
        '
        'rdoCurrecyCustomer
        '
        Me.rdoCurrecyCustomer.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_click
        Me.rdoCurrecyCustomer.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.rdoCurrecyCustomer.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.rdoCurrecyCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rdoCurrecyCustomer.Location = New System.Drawing.Point(91, 18)
        Me.rdoCurrecyCustomer.Margin = New System.Windows.Forms.Padding(4)
        Me.rdoCurrecyCustomer.Name = "rdoCurrecyCustomer"
        Me.rdoCurrecyCustomer.Size = New System.Drawing.Size(75, 48)
        Me.rdoCurrecyCustomer.TabIndex = 9
        Me.rdoCurrecyCustomer.Text = "(£) GBP"
        Me.rdoCurrecyCustomer.UseVisualStyleBackColor = True
        '
        'rdoCurrecyBase
        '
        Me.rdoCurrecyBase.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_click
        Me.rdoCurrecyBase.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.rdoCurrecyBase.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.rdoCurrecyBase.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rdoCurrecyBase.Location = New System.Drawing.Point(8, 18)
        Me.rdoCurrecyBase.Margin = New System.Windows.Forms.Padding(4)
        Me.rdoCurrecyBase.Name = "rdoCurrecyBase"
        Me.rdoCurrecyBase.Size = New System.Drawing.Size(75, 48)
        Me.rdoCurrecyBase.TabIndex = 8
        Me.rdoCurrecyBase.Text = "(£) GBP"
        Me.rdoCurrecyBase.UseVisualStyleBackColor = True
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.Checked = True
        Me.optAll.Location = New System.Drawing.Point(240, 67)
        Me.optAll.Margin = New System.Windows.Forms.Padding(4)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(41, 21)
        Me.optAll.TabIndex = 53
        Me.optAll.TabStop = True
        Me.optAll.Text = "All"
        Me.optAll.UseVisualStyleBackColor = True
        '
        'chkUnAllocated
        '
        Me.chkUnAllocated.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUnAllocated.Checked = True
        Me.chkUnAllocated.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUnAllocated.Location = New System.Drawing.Point(17, 67)
        Me.chkUnAllocated.Margin = New System.Windows.Forms.Padding(4)
        Me.chkUnAllocated.Name = "chkUnAllocated"
        Me.chkUnAllocated.Size = New System.Drawing.Size(155, 25)
        Me.chkUnAllocated.TabIndex = 50
        Me.chkUnAllocated.Text = "Only Unallocated "
        Me.chkUnAllocated.UseVisualStyleBackColor = True
        '
        'optPLedgerOnly
        '
        Me.optPLedgerOnly.AutoSize = True
        Me.optPLedgerOnly.Location = New System.Drawing.Point(487, 67)
        Me.optPLedgerOnly.Margin = New System.Windows.Forms.Padding(4)
        Me.optPLedgerOnly.Name = "optPLedgerOnly"
        Me.optPLedgerOnly.Size = New System.Drawing.Size(163, 21)
        Me.optPLedgerOnly.TabIndex = 51
        Me.optPLedgerOnly.Text = "Purchase Ledger Only"
        Me.optPLedgerOnly.UseVisualStyleBackColor = True
        '
        'optSLedgerOnly
        '
        Me.optSLedgerOnly.AutoSize = True
        Me.optSLedgerOnly.Location = New System.Drawing.Point(313, 67)
        Me.optSLedgerOnly.Margin = New System.Windows.Forms.Padding(4)
        Me.optSLedgerOnly.Name = "optSLedgerOnly"
        Me.optSLedgerOnly.Size = New System.Drawing.Size(141, 21)
        Me.optSLedgerOnly.TabIndex = 52
        Me.optSLedgerOnly.Text = "Sales  Ledger Only"
        Me.optSLedgerOnly.UseVisualStyleBackColor = True
        '
        'btnSelectionSearch
        '
        Me.btnSelectionSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectionSearch.BackgroundImage = CType(resources.GetObject("btnSelectionSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectionSearch.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelectionSearch.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnSelectionSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSelectionSearch.Location = New System.Drawing.Point(855, 26)
        Me.btnSelectionSearch.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSelectionSearch.Name = "btnSelectionSearch"
        Me.btnSelectionSearch.Size = New System.Drawing.Size(120, 50)
        Me.btnSelectionSearch.TabIndex = 47
        Me.btnSelectionSearch.Text = "Search"
        Me.btnSelectionSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSelectionSearch.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(17, 34)
        Me.Label32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(78, 17)
        Me.Label32.TabIndex = 45
        Me.Label32.Text = "From Date:"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(341, 29)
        Me.Label35.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(62, 17)
        Me.Label35.TabIndex = 46
        Me.Label35.Text = "To Date:"
        '
        'dtpTo
        '
        Me.dtpTo.Checked = False
        Me.dtpTo.CustomFormat = "dd MMM yyyy"
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTo.Location = New System.Drawing.Point(433, 24)
        Me.dtpTo.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.ShowCheckBox = True
        Me.dtpTo.Size = New System.Drawing.Size(133, 24)
        Me.dtpTo.TabIndex = 49
        '
        'dtpFrom
        '
        Me.dtpFrom.Checked = False
        Me.dtpFrom.CustomFormat = "dd MMM yyyy"
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFrom.Location = New System.Drawing.Point(171, 24)
        Me.dtpFrom.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.ShowCheckBox = True
        Me.dtpFrom.Size = New System.Drawing.Size(133, 24)
        Me.dtpFrom.TabIndex = 48
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.BackgroundImage = CType(resources.GetObject("btnPrint.BackgroundImage"), System.Drawing.Image)
        Me.btnPrint.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrint.Enabled = False
        Me.btnPrint.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnPrint.Image = WinResourceFile.printer21
        Me.btnPrint.Location = New System.Drawing.Point(857, 309)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(120, 50)
        Me.btnPrint.TabIndex = 206
        Me.btnPrint.Text = "Print Self Bill"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrint.UseVisualStyleBackColor = True
        Me.btnPrint.Visible = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label37)
        Me.GroupBox8.Controls.Add(Me.txtPurchesLedgerBalance)
        Me.GroupBox8.Controls.Add(Me.Label62)
        Me.GroupBox8.Controls.Add(Me.txtSalesLedgerBalance)
        Me.GroupBox8.Controls.Add(Me.txtAccountBalance)
        Me.GroupBox8.Controls.Add(Me.Label63)
        Me.GroupBox8.Controls.Add(Me.lnkAccount)
        Me.GroupBox8.Controls.Add(Me.txtCreditLimt)
        Me.GroupBox8.Controls.Add(Me.Label43)
        Me.GroupBox8.Controls.Add(Me.Label46)
        Me.GroupBox8.Controls.Add(Me.txtAccountCode)
        Me.GroupBox8.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox8.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox8.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox8.Size = New System.Drawing.Size(979, 88)
        Me.GroupBox8.TabIndex = 204
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Accounts Status"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(313, 59)
        Me.Label37.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(176, 17)
        Me.Label37.TabIndex = 309
        Me.Label37.Text = "Purchase Ledger Balance:"
        '
        'txtPurchesLedgerBalance
        '
        Me.txtPurchesLedgerBalance.Amount = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtPurchesLedgerBalance.BackColor = Global.callarel.My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtPurchesLedgerBalance.Location = New System.Drawing.Point(505, 51)
        Me.txtPurchesLedgerBalance.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPurchesLedgerBalance.Name = "txtPurchesLedgerBalance"
        Me.txtPurchesLedgerBalance.ReadOnly = True
        Me.txtPurchesLedgerBalance.Size = New System.Drawing.Size(132, 24)
        Me.txtPurchesLedgerBalance.TabIndex = 310
        Me.txtPurchesLedgerBalance.Text = "0.00"
        Me.txtPurchesLedgerBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(313, 20)
        Me.Label62.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(151, 17)
        Me.Label62.TabIndex = 307
        Me.Label62.Text = "Sales Ledger Balance:"
        '
        'txtSalesLedgerBalance
        '
        Me.txtSalesLedgerBalance.Amount = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtSalesLedgerBalance.BackColor = Global.callarel.My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtSalesLedgerBalance.Location = New System.Drawing.Point(505, 16)
        Me.txtSalesLedgerBalance.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSalesLedgerBalance.Name = "txtSalesLedgerBalance"
        Me.txtSalesLedgerBalance.ReadOnly = True
        Me.txtSalesLedgerBalance.Size = New System.Drawing.Size(132, 24)
        Me.txtSalesLedgerBalance.TabIndex = 308
        Me.txtSalesLedgerBalance.Text = "0.00"
        Me.txtSalesLedgerBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAccountBalance
        '
        Me.txtAccountBalance.Amount = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtAccountBalance.BackColor = Global.callarel.My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtAccountBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccountBalance.Location = New System.Drawing.Point(839, 50)
        Me.txtAccountBalance.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAccountBalance.Name = "txtAccountBalance"
        Me.txtAccountBalance.ReadOnly = True
        Me.txtAccountBalance.Size = New System.Drawing.Size(132, 23)
        Me.txtAccountBalance.TabIndex = 306
        Me.txtAccountBalance.Text = "0.00"
        Me.txtAccountBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(687, 55)
        Me.Label63.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(134, 17)
        Me.Label63.TabIndex = 305
        Me.Label63.Text = "Account Balance:"
        '
        'lnkAccount
        '
        Me.lnkAccount.AutoSize = True
        Me.lnkAccount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkAccount.Location = New System.Drawing.Point(812, 14)
        Me.lnkAccount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lnkAccount.Name = "lnkAccount"
        Me.lnkAccount.Size = New System.Drawing.Size(145, 17)
        Me.lnkAccount.TabIndex = 61
        Me.lnkAccount.TabStop = True
        Me.lnkAccount.Text = "Account Settlement"
        '
        'txtCreditLimt
        '
        Me.txtCreditLimt.Amount = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtCreditLimt.BackColor = Global.callarel.My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtCreditLimt.Location = New System.Drawing.Point(155, 14)
        Me.txtCreditLimt.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCreditLimt.Name = "txtCreditLimt"
        Me.txtCreditLimt.ReadOnly = True
        Me.txtCreditLimt.Size = New System.Drawing.Size(132, 24)
        Me.txtCreditLimt.TabIndex = 301
        Me.txtCreditLimt.Text = "0.00"
        Me.txtCreditLimt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label43.Location = New System.Drawing.Point(8, 20)
        Me.Label43.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(81, 17)
        Me.Label43.TabIndex = 299
        Me.Label43.Text = "Credit Limit:"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Location = New System.Drawing.Point(8, 85)
        Me.Label46.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(100, 17)
        Me.Label46.TabIndex = 303
        Me.Label46.Text = "Account Code:"
        '
        'txtAccountCode
        '
        Me.txtAccountCode.BackColor = Global.callarel.My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtAccountCode.Location = New System.Drawing.Point(155, 88)
        Me.txtAccountCode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAccountCode.Name = "txtAccountCode"
        Me.txtAccountCode.ReadOnly = True
        Me.txtAccountCode.Size = New System.Drawing.Size(176, 24)
        Me.txtAccountCode.TabIndex = 304
        '
        'btnHistory
        '
        Me.btnHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHistory.BackgroundImage = CType(resources.GetObject("btnHistory.BackgroundImage"), System.Drawing.Image)
        Me.btnHistory.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnHistory.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnHistory.Image = WinResourceFile.ss_sub_history
        Me.btnHistory.Location = New System.Drawing.Point(856, 197)
        Me.btnHistory.Margin = New System.Windows.Forms.Padding(4)
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Size = New System.Drawing.Size(120, 50)
        Me.btnHistory.TabIndex = 203
        Me.btnHistory.Text = "History"
        Me.btnHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnHistory.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dgvAccDetail)
        Me.Panel1.Location = New System.Drawing.Point(8, 163)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(841, 377)
        Me.Panel1.TabIndex = 0
        '
        'dgvAccDetail
        '
        Me.dgvAccDetail.AllowUserToAddRows = False
        Me.dgvAccDetail.AllowUserToDeleteRows = False
        Me.dgvAccDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvAccDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAccDetail.Location = New System.Drawing.Point(0, 34)
        Me.dgvAccDetail.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvAccDetail.Name = "dgvAccDetail"
        Me.dgvAccDetail.Size = New System.Drawing.Size(841, 343)
        Me.dgvAccDetail.TabIndex = 1
        '
        'tpOrderHistory
        '
        Me.tpOrderHistory.BackgroundImage = CType(resources.GetObject("tpOrderHistory.BackgroundImage"), System.Drawing.Image)
        Me.tpOrderHistory.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpOrderHistory.Controls.Add(Me.btnDespatch)
        Me.tpOrderHistory.Controls.Add(Me.txtGP)
        Me.tpOrderHistory.Controls.Add(Me.Label66)
        Me.tpOrderHistory.Controls.Add(Me.Label65)
        Me.tpOrderHistory.Controls.Add(Me.Panel4)
        Me.tpOrderHistory.Controls.Add(Me.dgvOrderHistory)
        Me.tpOrderHistory.Controls.Add(Me.txtTotalSales1)
        Me.tpOrderHistory.Location = New System.Drawing.Point(4, 26)
        Me.tpOrderHistory.Margin = New System.Windows.Forms.Padding(4)
        Me.tpOrderHistory.Name = "tpOrderHistory"
        Me.tpOrderHistory.Padding = New System.Windows.Forms.Padding(4)
        Me.tpOrderHistory.Size = New System.Drawing.Size(987, 654)
        Me.tpOrderHistory.TabIndex = 12
        Me.tpOrderHistory.Text = "Order History"
        Me.tpOrderHistory.UseVisualStyleBackColor = True
        '
        'btnDespatch
        '
        Me.btnDespatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDespatch.BackColor = System.Drawing.Color.Transparent
        Me.btnDespatch.BackgroundImage = CType(resources.GetObject("btnDespatch.BackgroundImage"), System.Drawing.Image)
        Me.btnDespatch.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDespatch.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnDespatch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDespatch.Image = WinResourceFile.ss_m_icon_Despatch
        Me.btnDespatch.Location = New System.Drawing.Point(860, 131)
        Me.btnDespatch.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDespatch.Name = "btnDespatch"
        Me.btnDespatch.Size = New System.Drawing.Size(120, 50)
        Me.btnDespatch.TabIndex = 238
        Me.btnDespatch.Text = "Despatch"
        Me.btnDespatch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDespatch.UseVisualStyleBackColor = False
        '
        'txtGP
        '
        Me.txtGP.Location = New System.Drawing.Point(516, 95)
        Me.txtGP.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGP.MaxLength = 20
        Me.txtGP.Name = "txtGP"
        Me.txtGP.ReadOnly = True
        Me.txtGP.Size = New System.Drawing.Size(133, 24)
        Me.txtGP.TabIndex = 309
        Me.txtGP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(385, 99)
        Me.Label66.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(129, 22)
        Me.Label66.TabIndex = 308
        Me.Label66.Text = "Total GP:"
        '
        'Label65
        '
        Me.Label65.Location = New System.Drawing.Point(24, 99)
        Me.Label65.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(137, 22)
        Me.Label65.TabIndex = 306
        Me.Label65.Text = "Total Sales:"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label64)
        Me.Panel4.Controls.Add(Me.CboStatus)
        Me.Panel4.Controls.Add(Me.btnOrderHistory)
        Me.Panel4.Controls.Add(Me.dtpOHistoryEnd)
        Me.Panel4.Controls.Add(Me.dtpOHistoryStart)
        Me.Panel4.Controls.Add(Me.Label48)
        Me.Panel4.Controls.Add(Me.Label54)
        Me.Panel4.Location = New System.Drawing.Point(8, 4)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(977, 84)
        Me.Panel4.TabIndex = 3
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(16, 47)
        Me.Label64.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(52, 17)
        Me.Label64.TabIndex = 63
        Me.Label64.Text = "Status:"
        '
        'CboStatus
        '
        Me.CboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboStatus.Location = New System.Drawing.Point(163, 43)
        Me.CboStatus.Margin = New System.Windows.Forms.Padding(4)
        Me.CboStatus.MaxDropDownItems = 100
        Me.CboStatus.Name = "CboStatus"
        Me.CboStatus.Size = New System.Drawing.Size(233, 25)
        Me.CboStatus.TabIndex = 62
        '
        'btnOrderHistory
        '
        Me.btnOrderHistory.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnOrderHistory.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOrderHistory.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnOrderHistory.Image = WinResourceFile.ss_sub_find
        Me.btnOrderHistory.Location = New System.Drawing.Point(852, 4)
        Me.btnOrderHistory.Margin = New System.Windows.Forms.Padding(4)
        Me.btnOrderHistory.Name = "btnOrderHistory"
        Me.btnOrderHistory.Size = New System.Drawing.Size(120, 50)
        Me.btnOrderHistory.TabIndex = 61
        Me.btnOrderHistory.Text = "Search"
        Me.btnOrderHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOrderHistory.UseVisualStyleBackColor = True
        '
        'dtpOHistoryEnd
        '
        Me.dtpOHistoryEnd.Checked = False
        Me.dtpOHistoryEnd.CustomFormat = "dd/MMM/yyyy"
        Me.dtpOHistoryEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOHistoryEnd.Location = New System.Drawing.Point(508, 8)
        Me.dtpOHistoryEnd.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpOHistoryEnd.Name = "dtpOHistoryEnd"
        Me.dtpOHistoryEnd.ShowCheckBox = True
        Me.dtpOHistoryEnd.Size = New System.Drawing.Size(133, 24)
        Me.dtpOHistoryEnd.TabIndex = 60
        '
        'dtpOHistoryStart
        '
        Me.dtpOHistoryStart.Checked = False
        Me.dtpOHistoryStart.CustomFormat = "dd/MMM/yyyy"
        Me.dtpOHistoryStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOHistoryStart.Location = New System.Drawing.Point(163, 8)
        Me.dtpOHistoryStart.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpOHistoryStart.Name = "dtpOHistoryStart"
        Me.dtpOHistoryStart.ShowCheckBox = True
        Me.dtpOHistoryStart.Size = New System.Drawing.Size(133, 24)
        Me.dtpOHistoryStart.TabIndex = 59
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(377, 13)
        Me.Label48.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(62, 17)
        Me.Label48.TabIndex = 58
        Me.Label48.Text = "To Date:"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(16, 13)
        Me.Label54.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(78, 17)
        Me.Label54.TabIndex = 57
        Me.Label54.Text = "From Date:"
        '
        'dgvOrderHistory
        '
        Me.dgvOrderHistory.AllowUserToAddRows = False
        Me.dgvOrderHistory.AllowUserToDeleteRows = False
        Me.dgvOrderHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvOrderHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOrderHistory.Location = New System.Drawing.Point(8, 131)
        Me.dgvOrderHistory.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvOrderHistory.Name = "dgvOrderHistory"
        Me.dgvOrderHistory.Size = New System.Drawing.Size(844, 422)
        Me.dgvOrderHistory.TabIndex = 2
        '
        'txtTotalSales1
        '
        Me.txtTotalSales1.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTotalSales1.Location = New System.Drawing.Point(171, 94)
        Me.txtTotalSales1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTotalSales1.Name = "txtTotalSales1"
        Me.txtTotalSales1.ReadOnly = True
        Me.txtTotalSales1.Size = New System.Drawing.Size(132, 24)
        Me.txtTotalSales1.TabIndex = 310
        Me.txtTotalSales1.Text = "0.0"
        Me.txtTotalSales1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tpCRM
        '
        Me.tpCRM.Controls.Add(Me.wbCrm)
        Me.tpCRM.Location = New System.Drawing.Point(4, 26)
        Me.tpCRM.Margin = New System.Windows.Forms.Padding(4)
        Me.tpCRM.Name = "tpCRM"
        Me.tpCRM.Padding = New System.Windows.Forms.Padding(4)
        Me.tpCRM.Size = New System.Drawing.Size(987, 654)
        Me.tpCRM.TabIndex = 13
        Me.tpCRM.Text = "CRM"
        Me.tpCRM.UseVisualStyleBackColor = True
        '
        'wbCrm
        '
        Me.wbCrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbCrm.Location = New System.Drawing.Point(4, 4)
        Me.wbCrm.Margin = New System.Windows.Forms.Padding(4)
        Me.wbCrm.MinimumSize = New System.Drawing.Size(27, 26)
        Me.wbCrm.Name = "wbCrm"
        Me.wbCrm.Size = New System.Drawing.Size(979, 646)
        Me.wbCrm.TabIndex = 0
        '
        'frmDealer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1021, 710)
        Me.Controls.Add(Me.pnlFunction)
        Me.Controls.Add(Me.tcCustomer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDealer"
        Me.Padding = New System.Windows.Forms.Padding(13)
        Me.Text = "dealer"
        Me.pnlFunction.ResumeLayout(False)
        Me.pnlFunction.PerformLayout()
        Me.tsSales.ResumeLayout(False)
        Me.tsSales.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.plAccMsg.ResumeLayout(False)
        Me.plAccMsg.PerformLayout()
        Me.tsDealerStop.ResumeLayout(False)
        Me.tsDealerStop.PerformLayout()
        Me.tcCustomer.ResumeLayout(False)
        Me.tpGeneral.ResumeLayout(False)
        Me.pnlGeneral.ResumeLayout(False)
        Me.pnlGeneral.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tpBusiness.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.tcDealerNetworks.ResumeLayout(False)
        Me.tcVolumeBonus.ResumeLayout(False)
        Me.pnlVolumeBonus.ResumeLayout(False)
        CType(Me.dgvDealerNetworks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcPriceBook.ResumeLayout(False)
        Me.pnlPriceBook.ResumeLayout(False)
        CType(Me.dgvDealerPriceBook, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.tpSites.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        CType(Me.dgvAddress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAdvanced.ResumeLayout(False)
        Me.pnlBusiness.ResumeLayout(False)
        Me.pnlBusiness.PerformLayout()
        Me.grpSalestarlogindetails.ResumeLayout(False)
        Me.grpSalestarlogindetails.PerformLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpContact.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.dgvContactCommunication, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpBank.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.tpDocumentation.ResumeLayout(False)
        CType(Me.picProofPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvProof, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.tpAccounts.ResumeLayout(False)
        Me.tpAccounts.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.grCurrency.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvAccDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpOrderHistory.ResumeLayout(False)
        Me.tpOrderHistory.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.dgvOrderHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCRM.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
