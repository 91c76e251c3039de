Partial Class frmRetailNew
    Inherits callarel.frmBase

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Me.pnlVAT.Controls.Add(Me.txtMainVAT)
        Me.pnlVAT.Controls.Add(Me.Label20)
        Me.pnlVAT.Location = New System.Drawing.Point(589, 4)
        Me.pnlVAT.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlVAT.Name = "pnlVAT"
        Me.pnlVAT.Size = New System.Drawing.Size(132, 56)
        Me.pnlVAT.TabIndex = 4
        '
        'txtMainVAT
        '
        Me.txtMainVAT.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtMainVAT.Location = New System.Drawing.Point(49, 16)
        Me.txtMainVAT.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMainVAT.Name = "txtMainVAT"
        Me.txtMainVAT.ReadOnly = True
        Me.txtMainVAT.Size = New System.Drawing.Size(79, 24)
        Me.txtMainVAT.TabIndex = 0
        Me.txtMainVAT.Text = "0.0"
        Me.txtMainVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(5, 21)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(37, 17)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "VAT:"
        '
        'pnlTotal
        '
        Me.pnlTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTotal.Controls.Add(Me.txtMainTotal)
        Me.pnlTotal.Controls.Add(Me.Label10)
        Me.pnlTotal.Location = New System.Drawing.Point(778, 4)
        Me.pnlTotal.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlTotal.Name = "pnlTotal"
        Me.pnlTotal.Size = New System.Drawing.Size(231, 58)
        Me.pnlTotal.TabIndex = 1
        '
        'txtMainTotal
        '
        Me.txtMainTotal.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtMainTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMainTotal.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMainTotal.Location = New System.Drawing.Point(81, 10)
        Me.txtMainTotal.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMainTotal.Multiline = True
        Me.txtMainTotal.Name = "txtMainTotal"
        Me.txtMainTotal.ReadOnly = True
        Me.txtMainTotal.Size = New System.Drawing.Size(143, 35)
        Me.txtMainTotal.TabIndex = 0
        Me.txtMainTotal.Text = "0.0"
        Me.txtMainTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(5, 17)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 23)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "Total:"
        '
        'pnlSaleHeader
        '
        Me.pnlSaleHeader.BackColor = System.Drawing.Color.Transparent
        Me.pnlSaleHeader.Controls.Add(Me.tsMenu)
        Me.pnlSaleHeader.Controls.Add(Me.cpnlCustomer)
        Me.pnlSaleHeader.Controls.Add(Me.Panel8)
        Me.pnlSaleHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSaleHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlSaleHeader.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlSaleHeader.Name = "pnlSaleHeader"
        Me.pnlSaleHeader.Size = New System.Drawing.Size(1012, 192)
        Me.pnlSaleHeader.TabIndex = 2
        '
        'tsMenu
        '
        Me.tsMenu.AutoSize = False
        Me.tsMenu.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tsMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnNext, Me.tsbtnPrevious, Me.tsbtnNew, Me.tsbtnOpen, Me.tsbtnCustomer, Me.tsbtnSalePerson})
        Me.tsMenu.Location = New System.Drawing.Point(0, 0)
        Me.tsMenu.Name = "tsMenu"
        Me.tsMenu.Size = New System.Drawing.Size(1012, 59)
        Me.tsMenu.TabIndex = 0
        Me.tsMenu.TabStop = True
        Me.tsMenu.Text = "ToolStrip1"
        '
        'tsbtnNext
        '
        Me.tsbtnNext.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbtnNext.AutoSize = False
        Me.tsbtnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnNext.Image = WinResourceFile.arrow_right_blue
        Me.tsbtnNext.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbtnNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnNext.Name = "tsbtnNext"
        Me.tsbtnNext.Size = New System.Drawing.Size(50, 50)
        Me.tsbtnNext.Text = "Next"
        Me.tsbtnNext.ToolTipText = "Next"
        '
        'tsbtnPrevious
        '
        Me.tsbtnPrevious.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbtnPrevious.AutoSize = False
        Me.tsbtnPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnPrevious.Image = WinResourceFile.arrow_left_blue
        Me.tsbtnPrevious.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbtnPrevious.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnPrevious.Name = "tsbtnPrevious"
        Me.tsbtnPrevious.Size = New System.Drawing.Size(50, 50)
        Me.tsbtnPrevious.Text = "Previous"
        Me.tsbtnPrevious.ToolTipText = "Previous"
        '
        'tsbtnNew
        '
        Me.tsbtnNew.AutoSize = False
        Me.tsbtnNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnNew.Image = WinResourceFile.ss_sub_new
        Me.tsbtnNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbtnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnNew.Name = "tsbtnNew"
        Me.tsbtnNew.Size = New System.Drawing.Size(50, 50)
        Me.tsbtnNew.Text = "New"
        Me.tsbtnNew.ToolTipText = "New (F5)"
        '
        'tsbtnOpen
        '
        Me.tsbtnOpen.AutoSize = False
        Me.tsbtnOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnOpen.Image = WinResourceFile.ss_sub_open
        Me.tsbtnOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbtnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnOpen.Name = "tsbtnOpen"
        Me.tsbtnOpen.Size = New System.Drawing.Size(50, 50)
        Me.tsbtnOpen.Text = "Open"
        Me.tsbtnOpen.ToolTipText = "Open (F6)"
        '
        'tsbtnCustomer
        '
        Me.tsbtnCustomer.AutoSize = False
        Me.tsbtnCustomer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnCustomer.Image = WinResourceFile.businessman_find
        Me.tsbtnCustomer.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbtnCustomer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnCustomer.Name = "tsbtnCustomer"
        Me.tsbtnCustomer.Size = New System.Drawing.Size(50, 50)
        Me.tsbtnCustomer.Text = "Customer"
        Me.tsbtnCustomer.ToolTipText = "Customer (F7)"
        '
        'tsbtnSalePerson
        '
        Me.tsbtnSalePerson.AutoSize = False
        Me.tsbtnSalePerson.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnSalePerson.Image = WinResourceFile.ss_sub_sales_person
        Me.tsbtnSalePerson.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbtnSalePerson.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnSalePerson.Name = "tsbtnSalePerson"
        Me.tsbtnSalePerson.Size = New System.Drawing.Size(50, 50)
        Me.tsbtnSalePerson.Text = "Sales Person"
        Me.tsbtnSalePerson.ToolTipText = "Sales Person"
        '
        'cpnlCustomer
        '
        Me.cpnlCustomer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpnlCustomer.BackColor = System.Drawing.Color.Transparent
        Me.cpnlCustomer.Controls.Add(Me.pnlFulfillmentSite)
        Me.cpnlCustomer.Controls.Add(Me.pnlCustomer2)
        Me.cpnlCustomer.Controls.Add(Me.pnlCampaign)
        Me.cpnlCustomer.Diameter = 0
        Me.cpnlCustomer.Location = New System.Drawing.Point(8, 65)
        Me.cpnlCustomer.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cpnlCustomer.Name = "cpnlCustomer"
        Me.cpnlCustomer.Size = New System.Drawing.Size(523, 124)
        Me.cpnlCustomer.TabIndex = 0
        '
        'pnlFulfillmentSite
        '
        Me.pnlFulfillmentSite.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFulfillmentSite.Controls.Add(Me.lblFulfillmentSite)
        Me.pnlFulfillmentSite.Controls.Add(Me.cboFulfillmentSite)
        Me.pnlFulfillmentSite.Location = New System.Drawing.Point(1, 92)
        Me.pnlFulfillmentSite.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlFulfillmentSite.Name = "pnlFulfillmentSite"
        Me.pnlFulfillmentSite.Size = New System.Drawing.Size(523, 30)
        Me.pnlFulfillmentSite.TabIndex = 2
        '
        'lblFulfillmentSite
        '
        Me.lblFulfillmentSite.AutoSize = True
        Me.lblFulfillmentSite.Location = New System.Drawing.Point(13, 9)
        Me.lblFulfillmentSite.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFulfillmentSite.Name = "lblFulfillmentSite"
        Me.lblFulfillmentSite.Size = New System.Drawing.Size(96, 17)
        Me.lblFulfillmentSite.TabIndex = 2
        Me.lblFulfillmentSite.Text = "Fulfilment Site:"
        '
        'cboFulfillmentSite
        '
        Me.cboFulfillmentSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFulfillmentSite.FormattingEnabled = True
        Me.cboFulfillmentSite.Location = New System.Drawing.Point(123, 3)
        Me.cboFulfillmentSite.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cboFulfillmentSite.Name = "cboFulfillmentSite"
        Me.cboFulfillmentSite.Size = New System.Drawing.Size(332, 25)
        Me.cboFulfillmentSite.TabIndex = 0
        '
        'pnlCustomer2
        '
        Me.pnlCustomer2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCustomer2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlCustomer2.Controls.Add(Me.lnklblCustomerHistory)
        Me.pnlCustomer2.Controls.Add(Me.txtCustomerRef)
        Me.pnlCustomer2.Controls.Add(Me.Label1)
        Me.pnlCustomer2.Controls.Add(Me.lnklblCustomer)
        Me.pnlCustomer2.Location = New System.Drawing.Point(1, 3)
        Me.pnlCustomer2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlCustomer2.Name = "pnlCustomer2"
        Me.pnlCustomer2.Size = New System.Drawing.Size(523, 52)
        Me.pnlCustomer2.TabIndex = 0
        '
        'txtCustomerRef
        '
        Me.txtCustomerRef.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCustomerRef.Location = New System.Drawing.Point(101, 27)
        Me.txtCustomerRef.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtCustomerRef.Name = "txtCustomerRef"
        Me.txtCustomerRef.ReadOnly = True
        Me.txtCustomerRef.Size = New System.Drawing.Size(220, 17)
        Me.txtCustomerRef.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Customer:"
        '
        'pnlCampaign
        '
        Me.pnlCampaign.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCampaign.Controls.Add(Me.Label2)
        Me.pnlCampaign.Controls.Add(Me.cboCampaignCode)
        Me.pnlCampaign.Location = New System.Drawing.Point(3, 56)
        Me.pnlCampaign.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlCampaign.Name = "pnlCampaign"
        Me.pnlCampaign.Size = New System.Drawing.Size(520, 33)
        Me.pnlCampaign.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 9)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Campaign:"
        '
        'cboCampaignCode
        '
        Me.cboCampaignCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCampaignCode.FormattingEnabled = True
        Me.cboCampaignCode.Location = New System.Drawing.Point(121, 4)
        Me.cboCampaignCode.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cboCampaignCode.Name = "cboCampaignCode"
        Me.cboCampaignCode.Size = New System.Drawing.Size(332, 25)
        Me.cboCampaignCode.TabIndex = 0
        '
        'Panel8
        '
        Me.Panel8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.cpnlSOReference)
        Me.Panel8.Location = New System.Drawing.Point(5, 60)
        Me.Panel8.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(1002, 131)
        Me.Panel8.TabIndex = 1
        '
        'cpnlSOReference
        '
        Me.cpnlSOReference.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cpnlSOReference.Controls.Add(Me.lblSupplierRepondStatus)
        Me.cpnlSOReference.Controls.Add(Me.lblSupRes)
        Me.cpnlSOReference.Controls.Add(Me.lblMarkAsVatExempt)
        Me.cpnlSOReference.Controls.Add(Me.dtpSaleOrderDate)
        Me.cpnlSOReference.Controls.Add(Me.Label21)
        Me.cpnlSOReference.Controls.Add(Me.txtSORef)
        Me.cpnlSOReference.Controls.Add(Me.lblStatus)
        Me.cpnlSOReference.Controls.Add(Me.lblSalesPerson)
        Me.cpnlSOReference.Controls.Add(Me.Label4)
        Me.cpnlSOReference.Controls.Add(Me.Label3)
        Me.cpnlSOReference.Diameter = 0
        Me.cpnlSOReference.Location = New System.Drawing.Point(532, 4)
        Me.cpnlSOReference.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cpnlSOReference.Name = "cpnlSOReference"
        Me.cpnlSOReference.Size = New System.Drawing.Size(472, 127)
        Me.cpnlSOReference.TabIndex = 1
        '
        'lblSupplierRepondStatus
        '
        Me.lblSupplierRepondStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSupplierRepondStatus.AutoSize = True
        Me.lblSupplierRepondStatus.LinkColor = System.Drawing.Color.Red
        Me.lblSupplierRepondStatus.Location = New System.Drawing.Point(161, 98)
        Me.lblSupplierRepondStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSupplierRepondStatus.Name = "lblSupplierRepondStatus"
        Me.lblSupplierRepondStatus.Size = New System.Drawing.Size(0, 17)
        Me.lblSupplierRepondStatus.TabIndex = 111
        '
        'lblSupRes
        '
        Me.lblSupRes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSupRes.Location = New System.Drawing.Point(7, 95)
        Me.lblSupRes.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSupRes.Name = "lblSupRes"
        Me.lblSupRes.Size = New System.Drawing.Size(132, 24)
        Me.lblSupRes.TabIndex = 112
        Me.lblSupRes.Text = "Supplier Response:"
        '
        'lblMarkAsVatExempt
        '
        Me.lblMarkAsVatExempt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarkAsVatExempt.ForeColor = System.Drawing.Color.Red
        Me.lblMarkAsVatExempt.Location = New System.Drawing.Point(269, 93)
        Me.lblMarkAsVatExempt.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMarkAsVatExempt.Name = "lblMarkAsVatExempt"
        Me.lblMarkAsVatExempt.Size = New System.Drawing.Size(195, 27)
        Me.lblMarkAsVatExempt.TabIndex = 8
        Me.lblMarkAsVatExempt.Text = "VAT (TAX) exempt sale"
        Me.lblMarkAsVatExempt.Visible = False
        '
        'dtpSaleOrderDate
        '
        Me.dtpSaleOrderDate.CustomFormat = "dd-MMM-yyyy hh:mm tt"
        Me.dtpSaleOrderDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSaleOrderDate.Location = New System.Drawing.Point(103, 29)
        Me.dtpSaleOrderDate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dtpSaleOrderDate.Name = "dtpSaleOrderDate"
        Me.dtpSaleOrderDate.Size = New System.Drawing.Size(179, 24)
        Me.dtpSaleOrderDate.TabIndex = 1
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(7, 34)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(42, 17)
        Me.Label21.TabIndex = 7
        Me.Label21.Text = "Date:"
        '
        'txtSORef
        '
        Me.txtSORef.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSORef.Location = New System.Drawing.Point(103, 7)
        Me.txtSORef.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtSORef.Name = "txtSORef"
        Me.txtSORef.ReadOnly = True
        Me.txtSORef.Size = New System.Drawing.Size(180, 17)
        Me.txtSORef.TabIndex = 0
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(291, 3)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(173, 27)
        Me.lblStatus.TabIndex = 2
        '
        'lblSalesPerson
        '
        Me.lblSalesPerson.Location = New System.Drawing.Point(100, 58)
        Me.lblSalesPerson.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSalesPerson.Name = "lblSalesPerson"
        Me.lblSalesPerson.Size = New System.Drawing.Size(236, 24)
        Me.lblSalesPerson.TabIndex = 2
        Me.lblSalesPerson.Text = "lblSalePerson"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 58)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Sale Person:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 8)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 17)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Reference:"
        '
        'pnlRight
        '
        Me.pnlRight.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlRight.BackColor = System.Drawing.Color.Transparent
        Me.pnlRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRight.Controls.Add(Me.nbarAdvanced)
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Location = New System.Drawing.Point(1012, 0)
        Me.pnlRight.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(345, 760)
        Me.pnlRight.TabIndex = 1
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Product Category"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 108
        '
        'frmRetailNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.ClientSize = New System.Drawing.Size(1357, 760)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlRight)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmRetailNew"
        Me.Text = "sale order - retail"
        CType(Me.dgvLayaway, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nbarAdvanced, System.ComponentModel.ISupportInitialize).EndInit()
        Me.nbarAdvanced.ResumeLayout(False)
        Me.nvbndEditProduct.ClientArea.ResumeLayout(False)
        Me.nvbndEditProduct.ResumeLayout(False)
        Me.flpEditProduct.ResumeLayout(False)
        Me.flpEditProduct.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.ngrPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ngrPrice.ResumeLayout(False)
        Me.flpPrice.ResumeLayout(False)
        Me.pnlInclusiveVAT.ResumeLayout(False)
        Me.pnlPrice.ResumeLayout(False)
        Me.pnlPrice.PerformLayout()
        Me.pnlDiscount.ResumeLayout(False)
        Me.pnlDiscount.PerformLayout()
        Me.pnlPriceTotal.ResumeLayout(False)
        Me.pnlPriceTotal.PerformLayout()
        Me.pnlPriceFotter.ResumeLayout(False)
        CType(Me.ngrCashBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ngrCashBack.ResumeLayout(False)
        Me.flpCashBack.ResumeLayout(False)
        Me.pnlCashBack.ResumeLayout(False)
        Me.pnlCashBack.PerformLayout()
        Me.pnlPaymentTerms.ResumeLayout(False)
        CType(Me.dgvCBPaymentTerm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCBFotter.ResumeLayout(False)
        CType(Me.ngrCost, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ngrCost.ResumeLayout(False)
        Me.flpCost.ResumeLayout(False)
        Me.pnlCost.ResumeLayout(False)
        Me.pnlCost.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        CType(Me.ngrMRC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ngrMRC.ResumeLayout(False)
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.nvbndDeals.ClientArea.ResumeLayout(False)
        Me.nvbndDeals.ResumeLayout(False)
        Me.pnlDeals.ResumeLayout(False)
        CType(Me.dgvDeals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMore.ResumeLayout(False)
        Me.pnlMore.PerformLayout()
        Me.nvbndNotes.ClientArea.ResumeLayout(False)
        Me.nvbndNotes.ResumeLayout(False)
        Me.flpNotes.ResumeLayout(False)
        CType(Me.ngrpInvoice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ngrpInvoice.ResumeLayout(False)
        Me.gbxNote.ResumeLayout(False)
        Me.gbxNote.PerformLayout()
        CType(Me.nvgrpInternal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.nvgrpInternal.ResumeLayout(False)
        Me.grBoxInternalNote.ResumeLayout(False)
        Me.grBoxInternalNote.PerformLayout()
        CType(Me.nvgrpShort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.nvgrpShort.ResumeLayout(False)
        Me.gbxShortNote.ResumeLayout(False)
        Me.gbxShortNote.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nvgrpwarranty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.nvgrpwarranty.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.nvbndKitFund.ClientArea.ResumeLayout(False)
        Me.nvbndKitFund.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.nvbndPrintOptions.ClientArea.ResumeLayout(False)
        Me.nvbndPrintOptions.ResumeLayout(False)
        Me.flpPrintOptions.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.pnlSelectWelcomeLetter.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        CType(Me.dgvWelcomeLetter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.pnlReceipt.ResumeLayout(False)
        Me.pnlReceipt.PerformLayout()
        Me.pnlInvoice.ResumeLayout(False)
        Me.pnlInvoice.PerformLayout()
        Me.pnlConnection.ResumeLayout(False)
        Me.pnlConnection.PerformLayout()
        Me.pnlCashBackVoucher.ResumeLayout(False)
        Me.pnlCashBackVoucher.PerformLayout()
        Me.pnlInsuranceApplication.ResumeLayout(False)
        Me.pnlInsuranceApplication.PerformLayout()
        Me.pnlETopupVoucher.ResumeLayout(False)
        Me.pnlETopupVoucher.PerformLayout()
        Me.pnlLabel.ResumeLayout(False)
        Me.pnlLabel.PerformLayout()
        Me.pnlPrintWelcomeLetter.ResumeLayout(False)
        Me.pnlPrintWelcomeLetter.PerformLayout()
        Me.pnlEmailInvoice.ResumeLayout(False)
        Me.pnlEmailReceipt.ResumeLayout(False)
        Me.pnlEmailWelcomeLetter.ResumeLayout(False)
        Me.pnlEmailContractAgreement.ResumeLayout(False)
        Me.PnlVoucherPrint.ResumeLayout(False)
        Me.nvbndVoucher.ClientArea.ResumeLayout(False)
        Me.nvbndVoucher.ResumeLayout(False)
        CType(Me.dvgVoucherMePanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.nvbndQuickLinks.ClientArea.ResumeLayout(False)
        Me.nvbndQuickLinks.ResumeLayout(False)
        Me.pnlQuickLinks.ResumeLayout(False)
        CType(Me.dgvQuickLinks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.nvbndLoyalty.ClientArea.ResumeLayout(False)
        Me.nvbndLoyalty.ResumeLayout(False)
        Me.flpLoyalty.ResumeLayout(False)
        Me.pnlLoyaltyNotes.ResumeLayout(False)
        Me.pnlLoyaltyNotes.PerformLayout()
        Me.pnlPromotions.ResumeLayout(False)
        Me.pnlPromotions.PerformLayout()
        CType(Me.dgvPromotions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLoyaltyPromotions.ResumeLayout(False)
        Me.pnlLoyaltyPromotions.PerformLayout()
        CType(Me.dgvLoyaltyPromotions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.nvbndLayaway.ClientArea.ResumeLayout(False)
        Me.nvbndLayaway.ResumeLayout(False)
        Me.flpLayaway.ResumeLayout(False)
        Me.pnlLayaway.ResumeLayout(False)
        Me.pnlReceiveLayaway.ResumeLayout(False)
        Me.pnlLAGrid.ResumeLayout(False)
        CType(Me.dgvLayaway2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLAFotter.ResumeLayout(False)
        Me.nvbndDeliveryOptions.ClientArea.ResumeLayout(False)
        Me.nvbndDeliveryOptions.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.nvbndAddress.ClientArea.ResumeLayout(False)
        Me.nvbndAddress.ResumeLayout(False)
        Me.flpAddress.ResumeLayout(False)
        CType(Me.ngrInvoiceAddress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ngrInvoiceAddress.ResumeLayout(False)
        Me.ngrInvoiceAddress.PerformLayout()
        CType(Me.ngrDeliveryAddress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ngrDeliveryAddress.ResumeLayout(False)
        Me.ngrDeliveryAddress.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.pnlProduct.ResumeLayout(False)
        Me.pnlProduct.PerformLayout()
        Me.tsConnectionButtons.ResumeLayout(False)
        Me.tsConnectionButtons.PerformLayout()
        Me.pnlSaleDetail.ResumeLayout(False)
        CType(Me.dgvProducts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSaleFooter.ResumeLayout(False)
        Me.cpnlFotter.ResumeLayout(False)
        Me.cpnlFotter.PerformLayout()
        Me.flpFotterButtons.ResumeLayout(False)
        Me.flpFotter.ResumeLayout(False)
        Me.pnlGP.ResumeLayout(False)
        Me.pnlGP.PerformLayout()
        Me.pnlTotCashBack.ResumeLayout(False)
        Me.pnlTotCashBack.PerformLayout()
        Me.pnlStaffCommission.ResumeLayout(False)
        Me.pnlStaffCommission.PerformLayout()
        Me.cpnlTotals.ResumeLayout(False)
        Me.flpSummaryInformation.ResumeLayout(False)
        Me.pnlNoProducts.ResumeLayout(False)
        Me.pnlNoProducts.PerformLayout()
        Me.pnlNoItems.ResumeLayout(False)
        Me.pnlNoItems.PerformLayout()
        Me.pnlSumPrice.ResumeLayout(False)
        Me.pnlSumPrice.PerformLayout()
        Me.pnlSumDiscount.ResumeLayout(False)
        Me.pnlSumDiscount.PerformLayout()
        Me.pnlVAT.ResumeLayout(False)
        Me.pnlVAT.PerformLayout()
        Me.pnlTotal.ResumeLayout(False)
        Me.pnlTotal.PerformLayout()
        Me.pnlSaleHeader.ResumeLayout(False)
        Me.tsMenu.ResumeLayout(False)
        Me.tsMenu.PerformLayout()
        Me.cpnlCustomer.ResumeLayout(False)
        Me.pnlFulfillmentSite.ResumeLayout(False)
        Me.pnlFulfillmentSite.PerformLayout()
        Me.pnlCustomer2.ResumeLayout(False)
        Me.pnlCustomer2.PerformLayout()
        Me.pnlCampaign.ResumeLayout(False)
        Me.pnlCampaign.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.cpnlSOReference.ResumeLayout(False)
        Me.cpnlSOReference.PerformLayout()
        Me.pnlRight.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
