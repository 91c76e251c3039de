Partial Class frmRetailNew
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRetailNew))
        Me.btnCancelLayaway1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnCancelLayaway1.Name = "btnCancelLayaway1"
        Me.btnCancelLayaway1.Size = New System.Drawing.Size(120, 56)
        Me.btnCancelLayaway1.TabIndex = 1
        Me.btnCancelLayaway1.Text = "Cancel Layaway"
        Me.btnCancelLayaway1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancelLayaway1.Visible = False
        '
        'btnApplyLayaway
        '
        Me.btnApplyLayaway.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnApplyLayaway.BackgroundImage = CType(resources.GetObject("btnApplyLayaway.BackgroundImage"), System.Drawing.Image)
        Me.btnApplyLayaway.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnApplyLayaway.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyLayaway.Image = WinResourceFile.ss_sub_ok
        Me.btnApplyLayaway.Location = New System.Drawing.Point(183, 21)
        Me.btnApplyLayaway.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnApplyLayaway.Name = "btnApplyLayaway"
        Me.btnApplyLayaway.Size = New System.Drawing.Size(120, 56)
        Me.btnApplyLayaway.TabIndex = 0
        Me.btnApplyLayaway.Text = "Ok"
        Me.btnApplyLayaway.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnApplyLayaway.Visible = False
        '
        'nvbndDeliveryOptions
        '
        Me.nvbndDeliveryOptions.ClientArea.Controls.Add(Me.FlowLayoutPanel1)
        Me.nvbndDeliveryOptions.ClientArea.Location = New System.Drawing.Point(0, 0)
        Me.nvbndDeliveryOptions.ClientArea.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.nvbndDeliveryOptions.ClientArea.Name = "ClientArea"
        Me.nvbndDeliveryOptions.ClientArea.Size = New System.Drawing.Size(341, 691)
        Me.nvbndDeliveryOptions.ClientArea.TabIndex = 0
        Me.nvbndDeliveryOptions.LargeImage = WinResourceFile.ss_sub_despatch_collection_
        Me.nvbndDeliveryOptions.Location = New System.Drawing.Point(1, 27)
        Me.nvbndDeliveryOptions.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nvbndDeliveryOptions.Name = "nvbndDeliveryOptions"
        Me.nvbndDeliveryOptions.Size = New System.Drawing.Size(341, 691)
        Me.nvbndDeliveryOptions.SmallImage = WinResourceFile.ss_sub_despatch_collection_
        Me.nvbndDeliveryOptions.TabIndex = 15
        Me.nvbndDeliveryOptions.Text = "Delivery Options"
        Me.ToolTipForControls.SetToolTip(Me.nvbndDeliveryOptions, "Delivery Options")
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel1.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.FlowLayoutPanel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel4)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(341, 691)
        Me.FlowLayoutPanel1.TabIndex = 1
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.txtDespatchRef)
        Me.Panel4.Controls.Add(Me.txtTrackingNo)
        Me.Panel4.Controls.Add(Me.Label24)
        Me.Panel4.Controls.Add(Me.dtpDespatchDate)
        Me.Panel4.Controls.Add(Me.Label23)
        Me.Panel4.Controls.Add(Me.Label22)
        Me.Panel4.Controls.Add(Me.lblDelMethod)
        Me.Panel4.Controls.Add(Me.cmbDeliveryMethod)
        Me.Panel4.Location = New System.Drawing.Point(4, 4)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(323, 413)
        Me.Panel4.TabIndex = 6
        '
        'txtDespatchRef
        '
        Me.txtDespatchRef.AutoSize = True
        Me.txtDespatchRef.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDespatchRef.Location = New System.Drawing.Point(128, 102)
        Me.txtDespatchRef.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.txtDespatchRef.Name = "txtDespatchRef"
        Me.txtDespatchRef.Size = New System.Drawing.Size(0, 20)
        Me.txtDespatchRef.TabIndex = 128
        Me.ToolTipForControls.SetToolTip(Me.txtDespatchRef, "(F7)")
        '
        'txtTrackingNo
        '
        Me.txtTrackingNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTrackingNo.Location = New System.Drawing.Point(129, 171)
        Me.txtTrackingNo.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtTrackingNo.Name = "txtTrackingNo"
        Me.txtTrackingNo.ReadOnly = True
        Me.txtTrackingNo.Size = New System.Drawing.Size(180, 17)
        Me.txtTrackingNo.TabIndex = 127
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(8, 170)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(86, 17)
        Me.Label24.TabIndex = 126
        Me.Label24.Text = "Tracking No:"
        '
        'dtpDespatchDate
        '
        Me.dtpDespatchDate.CustomFormat = "dd-MMM-yyyy hh:mm tt"
        Me.dtpDespatchDate.Enabled = False
        Me.dtpDespatchDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDespatchDate.Location = New System.Drawing.Point(129, 133)
        Me.dtpDespatchDate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dtpDespatchDate.Name = "dtpDespatchDate"
        Me.dtpDespatchDate.Size = New System.Drawing.Size(179, 24)
        Me.dtpDespatchDate.TabIndex = 124
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(8, 140)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(104, 17)
        Me.Label23.TabIndex = 125
        Me.Label23.Text = "Despatch Date:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(8, 106)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(95, 17)
        Me.Label22.TabIndex = 122
        Me.Label22.Text = "Despatch Ref:"
        '
        'lblDelMethod
        '
        Me.lblDelMethod.Location = New System.Drawing.Point(8, 27)
        Me.lblDelMethod.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDelMethod.Name = "lblDelMethod"
        Me.lblDelMethod.Size = New System.Drawing.Size(153, 22)
        Me.lblDelMethod.TabIndex = 120
        Me.lblDelMethod.Text = "Delivery method:"
        '
        'cmbDeliveryMethod
        '
        Me.cmbDeliveryMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDeliveryMethod.FormattingEnabled = True
        Me.cmbDeliveryMethod.Location = New System.Drawing.Point(8, 55)
        Me.cmbDeliveryMethod.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbDeliveryMethod.Name = "cmbDeliveryMethod"
        Me.cmbDeliveryMethod.Size = New System.Drawing.Size(304, 25)
        Me.cmbDeliveryMethod.TabIndex = 119
        '
        'nvbndAddress
        '
        Me.nvbndAddress.BackColor = System.Drawing.SystemColors.Control
        Me.nvbndAddress.ClientArea.Controls.Add(Me.flpAddress)
        Me.nvbndAddress.ClientArea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nvbndAddress.ClientArea.Location = New System.Drawing.Point(0, 0)
        Me.nvbndAddress.ClientArea.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.nvbndAddress.ClientArea.Name = "ClientArea"
        Me.nvbndAddress.ClientArea.Size = New System.Drawing.Size(341, 691)
        Me.nvbndAddress.ClientArea.TabIndex = 0
        Me.nvbndAddress.LargeImage = WinResourceFile.addressImport_32
        Me.nvbndAddress.Location = New System.Drawing.Point(1, 27)
        Me.nvbndAddress.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nvbndAddress.Name = "nvbndAddress"
        Me.nvbndAddress.Size = New System.Drawing.Size(341, 691)
        Me.nvbndAddress.SmallImage = WinResourceFile.addressImport_32
        Me.nvbndAddress.TabIndex = 4
        Me.nvbndAddress.Text = "Address"
        Me.ToolTipForControls.SetToolTip(Me.nvbndAddress, "Address")
        '
        'flpAddress
        '
        Me.flpAddress.AutoScroll = True
        Me.flpAddress.BackColor = System.Drawing.Color.Transparent
        Me.flpAddress.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.flpAddress.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.flpAddress.Controls.Add(Me.ngrInvoiceAddress)
        Me.flpAddress.Controls.Add(Me.ngrDeliveryAddress)
        Me.flpAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpAddress.Location = New System.Drawing.Point(0, 0)
        Me.flpAddress.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.flpAddress.Name = "flpAddress"
        Me.flpAddress.Size = New System.Drawing.Size(341, 691)
        Me.flpAddress.TabIndex = 0
        '
        'ngrInvoiceAddress
        '
        Me.ngrInvoiceAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ngrInvoiceAddress.Caption = "Invoice"
        Me.ngrInvoiceAddress.Controls.Add(Me.txtInvoiceAddress)
        Me.ngrInvoiceAddress.Controls.Add(Me.cmbInvoiceAddress)
        Me.ngrInvoiceAddress.ExpandedHeight = 306
        Me.ngrInvoiceAddress.HeaderContextMenuStrip = Nothing
        Me.ngrInvoiceAddress.Location = New System.Drawing.Point(4, 4)
        Me.ngrInvoiceAddress.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ngrInvoiceAddress.Name = "ngrInvoiceAddress"
        Me.ngrInvoiceAddress.Padding = New System.Windows.Forms.Padding(1, 22, 1, 1)
        Me.ngrInvoiceAddress.Size = New System.Drawing.Size(309, 400)
        Me.ngrInvoiceAddress.TabIndex = 0
        Me.ngrInvoiceAddress.Text = "Invoice"
        '
        'txtInvoiceAddress
        '
        Me.txtInvoiceAddress.BackColor = System.Drawing.SystemColors.Control
        Me.txtInvoiceAddress.Location = New System.Drawing.Point(7, 65)
        Me.txtInvoiceAddress.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtInvoiceAddress.Multiline = True
        Me.txtInvoiceAddress.Name = "txtInvoiceAddress"
        Me.txtInvoiceAddress.ReadOnly = True
        Me.txtInvoiceAddress.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtInvoiceAddress.Size = New System.Drawing.Size(295, 428)
        Me.txtInvoiceAddress.TabIndex = 1
        '
        'cmbInvoiceAddress
        '
        Me.cmbInvoiceAddress.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbInvoiceAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInvoiceAddress.Location = New System.Drawing.Point(5, 34)
        Me.cmbInvoiceAddress.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbInvoiceAddress.Name = "cmbInvoiceAddress"
        Me.cmbInvoiceAddress.Size = New System.Drawing.Size(261, 25)
        Me.cmbInvoiceAddress.TabIndex = 0
        '
        'ngrDeliveryAddress
        '
        Me.ngrDeliveryAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ngrDeliveryAddress.Caption = "Delivery"
        Me.ngrDeliveryAddress.Controls.Add(Me.txtDeliveryAddress)
        Me.ngrDeliveryAddress.Controls.Add(Me.cmbDeliveryAddress)
        Me.ngrDeliveryAddress.Expanded = False
        Me.ngrDeliveryAddress.ExpandedHeight = 280
        Me.ngrDeliveryAddress.HeaderContextMenuStrip = Nothing
        Me.ngrDeliveryAddress.Location = New System.Drawing.Point(4, 412)
        Me.ngrDeliveryAddress.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ngrDeliveryAddress.Name = "ngrDeliveryAddress"
        Me.ngrDeliveryAddress.Padding = New System.Windows.Forms.Padding(1, 22, 1, 1)
        Me.ngrDeliveryAddress.Size = New System.Drawing.Size(309, 26)
        Me.ngrDeliveryAddress.TabIndex = 0
        Me.ngrDeliveryAddress.Text = "Delivery"
        '
        'txtDeliveryAddress
        '
        Me.txtDeliveryAddress.BackColor = System.Drawing.SystemColors.Control
        Me.txtDeliveryAddress.Location = New System.Drawing.Point(7, 61)
        Me.txtDeliveryAddress.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtDeliveryAddress.Multiline = True
        Me.txtDeliveryAddress.Name = "txtDeliveryAddress"
        Me.txtDeliveryAddress.ReadOnly = True
        Me.txtDeliveryAddress.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDeliveryAddress.Size = New System.Drawing.Size(296, 388)
        Me.txtDeliveryAddress.TabIndex = 1
        '
        'cmbDeliveryAddress
        '
        Me.cmbDeliveryAddress.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDeliveryAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDeliveryAddress.Location = New System.Drawing.Point(5, 31)
        Me.cmbDeliveryAddress.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbDeliveryAddress.Name = "cmbDeliveryAddress"
        Me.cmbDeliveryAddress.Size = New System.Drawing.Size(261, 25)
        Me.cmbDeliveryAddress.TabIndex = 0
        '
        'btnProductBrowse
        '
        Me.btnProductBrowse.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.btnProductBrowse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProductBrowse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProductBrowse.Image = WinResourceFile.ss_sub_select_product
        Me.btnProductBrowse.Location = New System.Drawing.Point(273, 15)
        Me.btnProductBrowse.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnProductBrowse.Name = "btnProductBrowse"
        Me.btnProductBrowse.Size = New System.Drawing.Size(120, 56)
        Me.btnProductBrowse.TabIndex = 1
        Me.btnProductBrowse.Text = "Product Search"
        Me.btnProductBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTipForControls.SetToolTip(Me.btnProductBrowse, "(F8)")
        '
        'btnReceiveBuyback
        '
        Me.btnReceiveBuyback.BackgroundImage = CType(resources.GetObject("btnReceiveBuyback.BackgroundImage"), System.Drawing.Image)
        Me.btnReceiveBuyback.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnReceiveBuyback.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReceiveBuyback.Image = WinResourceFile.ss_sub_exchange
        Me.btnReceiveBuyback.Location = New System.Drawing.Point(563, 15)
        Me.btnReceiveBuyback.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnReceiveBuyback.Name = "btnReceiveBuyback"
        Me.btnReceiveBuyback.Size = New System.Drawing.Size(120, 56)
        Me.btnReceiveBuyback.TabIndex = 3
        Me.btnReceiveBuyback.Text = "Receive Buyback"
        Me.btnReceiveBuyback.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTipForControls.SetToolTip(Me.btnReceiveBuyback, "(F10)")
        '
        'btnComplete
        '
        Me.btnComplete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComplete.BackgroundImage = CType(resources.GetObject("btnComplete.BackgroundImage"), System.Drawing.Image)
        Me.btnComplete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnComplete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComplete.Image = WinResourceFile.check_out2
        Me.btnComplete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnComplete.Location = New System.Drawing.Point(0, 3)
        Me.btnComplete.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.btnComplete.Name = "btnComplete"
        Me.btnComplete.Size = New System.Drawing.Size(124, 56)
        Me.btnComplete.TabIndex = 0
        Me.btnComplete.Text = "Checkout"
        Me.btnComplete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTipForControls.SetToolTip(Me.btnComplete, "(F12)")
        '
        'lnklblCustomerHistory
        '
        Me.lnklblCustomerHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnklblCustomerHistory.AutoSize = True
        Me.lnklblCustomerHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnklblCustomerHistory.Location = New System.Drawing.Point(383, 4)
        Me.lnklblCustomerHistory.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lnklblCustomerHistory.Name = "lnklblCustomerHistory"
        Me.lnklblCustomerHistory.Size = New System.Drawing.Size(125, 18)
        Me.lnklblCustomerHistory.TabIndex = 2
        Me.lnklblCustomerHistory.TabStop = True
        Me.lnklblCustomerHistory.Text = "Customer History"
        Me.lnklblCustomerHistory.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTipForControls.SetToolTip(Me.lnklblCustomerHistory, "(F7)")
        '
        'lnklblCustomer
        '
        Me.lnklblCustomer.AutoSize = True
        Me.lnklblCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnklblCustomer.Location = New System.Drawing.Point(99, 3)
        Me.lnklblCustomer.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lnklblCustomer.Name = "lnklblCustomer"
        Me.lnklblCustomer.Size = New System.Drawing.Size(56, 20)
        Me.lnklblCustomer.TabIndex = 0
        Me.lnklblCustomer.TabStop = True
        Me.lnklblCustomer.Text = "Select"
        Me.ToolTipForControls.SetToolTip(Me.lnklblCustomer, "(F7)")
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.pnlSaleFooter)
        Me.Panel1.Controls.Add(Me.pnlSaleHeader)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1012, 760)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.pnlProduct)
        Me.Panel2.Controls.Add(Me.pnlSaleDetail)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 192)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1012, 437)
        Me.Panel2.TabIndex = 0
        '
        'pnlProduct
        '
        Me.pnlProduct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlProduct.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlProduct.Controls.Add(Me.chkNetworkConfirmation)
        Me.pnlProduct.Controls.Add(Me.tsConnectionButtons)
        Me.pnlProduct.Controls.Add(Me.btnProductBrowse)
        Me.pnlProduct.Controls.Add(Me.btnReceiveBuyback)
        Me.pnlProduct.Controls.Add(Me.txtProductScan)
        Me.pnlProduct.Controls.Add(Me.Label5)
        Me.pnlProduct.Diameter = 0
        Me.pnlProduct.Location = New System.Drawing.Point(8, 5)
        Me.pnlProduct.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlProduct.Name = "pnlProduct"
        Me.pnlProduct.Size = New System.Drawing.Size(999, 77)
        Me.pnlProduct.TabIndex = 0
        '
        'chkNetworkConfirmation
        '
        Me.chkNetworkConfirmation.AutoSize = True
        Me.chkNetworkConfirmation.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNetworkConfirmation.Location = New System.Drawing.Point(884, 39)
        Me.chkNetworkConfirmation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkNetworkConfirmation.Name = "chkNetworkConfirmation"
        Me.chkNetworkConfirmation.Size = New System.Drawing.Size(222, 21)
        Me.chkNetworkConfirmation.TabIndex = 118
        Me.chkNetworkConfirmation.Text = "Network Confirmation Received"
        Me.chkNetworkConfirmation.UseVisualStyleBackColor = True
        Me.chkNetworkConfirmation.Visible = False
        '
        'tsConnectionButtons
        '
        Me.tsConnectionButtons.BackColor = System.Drawing.Color.Transparent
        Me.tsConnectionButtons.Dock = System.Windows.Forms.DockStyle.None
        Me.tsConnectionButtons.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsConnectionButtons.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnConnection})
        Me.tsConnectionButtons.Location = New System.Drawing.Point(401, 12)
        Me.tsConnectionButtons.Name = "tsConnectionButtons"
        Me.tsConnectionButtons.Size = New System.Drawing.Size(102, 46)
        Me.tsConnectionButtons.TabIndex = 2
        Me.tsConnectionButtons.TabStop = True
        '
        'tsbtnConnection
        '
        Me.tsbtnConnection.AutoSize = False
        Me.tsbtnConnection.AutoToolTip = False
        Me.tsbtnConnection.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.tsbtnConnection.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tsbtnConnection.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tsbtnConnection.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsMenuBtnAddConnection, Me.tsMenuBtnEditConnection, Me.tsMenuBtnDeleteConnection})
        Me.tsbtnConnection.Image = WinResourceFile.ss_sub_connection
        Me.tsbtnConnection.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbtnConnection.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnConnection.Name = "tsbtnConnection"
        Me.tsbtnConnection.Size = New System.Drawing.Size(90, 43)
        Me.tsbtnConnection.Text = "Connection"
        Me.tsbtnConnection.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.tsbtnConnection.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tsbtnConnection.ToolTipText = "(F9)"
        '
        'tsMenuBtnAddConnection
        '
        Me.tsMenuBtnAddConnection.BackColor = System.Drawing.Color.Transparent
        Me.tsMenuBtnAddConnection.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tsMenuBtnAddConnection.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tsMenuBtnAddConnection.Image = WinResourceFile.ss_sub_connection_wizard
        Me.tsMenuBtnAddConnection.Name = "tsMenuBtnAddConnection"
        Me.tsMenuBtnAddConnection.Size = New System.Drawing.Size(126, 26)
        Me.tsMenuBtnAddConnection.Text = "Add"
        '
        'tsMenuBtnEditConnection
        '
        Me.tsMenuBtnEditConnection.AutoSize = False
        Me.tsMenuBtnEditConnection.BackColor = System.Drawing.Color.Transparent
        Me.tsMenuBtnEditConnection.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tsMenuBtnEditConnection.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tsMenuBtnEditConnection.Image = WinResourceFile.ss_sub_edit_connection
        Me.tsMenuBtnEditConnection.Name = "tsMenuBtnEditConnection"
        Me.tsMenuBtnEditConnection.Size = New System.Drawing.Size(152, 22)
        Me.tsMenuBtnEditConnection.Text = "Edit"
        '
        'tsMenuBtnDeleteConnection
        '
        Me.tsMenuBtnDeleteConnection.AutoSize = False
        Me.tsMenuBtnDeleteConnection.BackColor = System.Drawing.Color.Transparent
        Me.tsMenuBtnDeleteConnection.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tsMenuBtnDeleteConnection.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tsMenuBtnDeleteConnection.Image = WinResourceFile.ss_sub_delete_connection
        Me.tsMenuBtnDeleteConnection.Name = "tsMenuBtnDeleteConnection"
        Me.tsMenuBtnDeleteConnection.Size = New System.Drawing.Size(152, 22)
        Me.tsMenuBtnDeleteConnection.Text = "Delete"
        '
        'txtProductScan
        '
        Me.txtProductScan.Location = New System.Drawing.Point(13, 34)
        Me.txtProductScan.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtProductScan.Name = "txtProductScan"
        Me.txtProductScan.Size = New System.Drawing.Size(237, 24)
        Me.txtProductScan.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 12)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(205, 17)
        Me.Label5.TabIndex = 117
        Me.Label5.Text = "Scan IMEI / Barcode / Serial No.:"
        '
        'pnlSaleDetail
        '
        Me.pnlSaleDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSaleDetail.BackColor = System.Drawing.Color.Transparent
        Me.pnlSaleDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSaleDetail.Controls.Add(Me.dgvProducts)
        Me.pnlSaleDetail.Location = New System.Drawing.Point(8, 88)
        Me.pnlSaleDetail.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlSaleDetail.Name = "pnlSaleDetail"
        Me.pnlSaleDetail.Size = New System.Drawing.Size(999, 342)
        Me.pnlSaleDetail.TabIndex = 1
        '
        'dgvProducts
        '
        Me.dgvProducts.AllowUserToAddRows = False
        Me.dgvProducts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvProducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvProducts.Location = New System.Drawing.Point(0, 0)
        Me.dgvProducts.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgvProducts.Name = "dgvProducts"
        Me.dgvProducts.Size = New System.Drawing.Size(997, 340)
        Me.dgvProducts.TabIndex = 0
        '
        'pnlSaleFooter
        '
        Me.pnlSaleFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlSaleFooter.Controls.Add(Me.cpnlFotter)
        Me.pnlSaleFooter.Controls.Add(Me.cpnlTotals)
        Me.pnlSaleFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSaleFooter.Location = New System.Drawing.Point(0, 629)
        Me.pnlSaleFooter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlSaleFooter.Name = "pnlSaleFooter"
        Me.pnlSaleFooter.Size = New System.Drawing.Size(1012, 131)
        Me.pnlSaleFooter.TabIndex = 1
        '
        'cpnlFotter
        '
        Me.cpnlFotter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpnlFotter.Controls.Add(Me.flpFotterButtons)
        Me.cpnlFotter.Controls.Add(Me.flpFotter)
        Me.cpnlFotter.Diameter = 0
        Me.cpnlFotter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cpnlFotter.Location = New System.Drawing.Point(0, 69)
        Me.cpnlFotter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cpnlFotter.Name = "cpnlFotter"
        Me.cpnlFotter.Size = New System.Drawing.Size(1012, 62)
        Me.cpnlFotter.TabIndex = 1
        '
        'flpFotterButtons
        '
        Me.flpFotterButtons.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flpFotterButtons.AutoSize = True
        Me.flpFotterButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpFotterButtons.Controls.Add(Me.btnClose)
        Me.flpFotterButtons.Controls.Add(Me.btnCancel)
        Me.flpFotterButtons.Controls.Add(Me.btnComplete)
        Me.flpFotterButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.flpFotterButtons.Location = New System.Drawing.Point(639, 0)
        Me.flpFotterButtons.Margin = New System.Windows.Forms.Padding(0)
        Me.flpFotterButtons.Name = "flpFotterButtons"
        Me.flpFotterButtons.Size = New System.Drawing.Size(370, 59)
        Me.flpFotterButtons.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(250, 3)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(120, 56)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_cancel
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(127, 3)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnCancel.Size = New System.Drawing.Size(120, 56)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'flpFotter
        '
        Me.flpFotter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flpFotter.Controls.Add(Me.pnlGP)
        Me.flpFotter.Controls.Add(Me.pnlTotCashBack)
        Me.flpFotter.Controls.Add(Me.pnlStaffCommission)
        Me.flpFotter.Location = New System.Drawing.Point(1, -1)
        Me.flpFotter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.flpFotter.Name = "flpFotter"
        Me.flpFotter.Size = New System.Drawing.Size(636, 61)
        Me.flpFotter.TabIndex = 0
        '
        'pnlGP
        '
        Me.pnlGP.Controls.Add(Me.lblGP)
        Me.pnlGP.Controls.Add(Me.Label11)
        Me.pnlGP.Location = New System.Drawing.Point(4, 4)
        Me.pnlGP.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlGP.Name = "pnlGP"
        Me.pnlGP.Size = New System.Drawing.Size(173, 54)
        Me.pnlGP.TabIndex = 0
        '
        'lblGP
        '
        Me.lblGP.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGP.ForeColor = System.Drawing.Color.Blue
        Me.lblGP.Location = New System.Drawing.Point(39, 22)
        Me.lblGP.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGP.Name = "lblGP"
        Me.lblGP.Size = New System.Drawing.Size(128, 17)
        Me.lblGP.TabIndex = 0
        Me.lblGP.Text = "lblGP"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(0, 22)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 17)
        Me.Label11.TabIndex = 67
        Me.Label11.Text = "GP:"
        '
        'pnlTotCashBack
        '
        Me.pnlTotCashBack.Controls.Add(Me.lblTotCashBack)
        Me.pnlTotCashBack.Controls.Add(Me.Label12)
        Me.pnlTotCashBack.Location = New System.Drawing.Point(185, 4)
        Me.pnlTotCashBack.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlTotCashBack.Name = "pnlTotCashBack"
        Me.pnlTotCashBack.Size = New System.Drawing.Size(172, 54)
        Me.pnlTotCashBack.TabIndex = 1
        '
        'lblTotCashBack
        '
        Me.lblTotCashBack.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotCashBack.Location = New System.Drawing.Point(93, 22)
        Me.lblTotCashBack.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotCashBack.Name = "lblTotCashBack"
        Me.lblTotCashBack.Size = New System.Drawing.Size(72, 17)
        Me.lblTotCashBack.TabIndex = 0
        Me.lblTotCashBack.Text = "lblTotCashBack"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(4, 22)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(79, 17)
        Me.Label12.TabIndex = 71
        Me.Label12.Text = "Cash Back:"
        '
        'pnlStaffCommission
        '
        Me.pnlStaffCommission.Controls.Add(Me.lnkStaffCommission)
        Me.pnlStaffCommission.Location = New System.Drawing.Point(365, 4)
        Me.pnlStaffCommission.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlStaffCommission.Name = "pnlStaffCommission"
        Me.pnlStaffCommission.Size = New System.Drawing.Size(216, 54)
        Me.pnlStaffCommission.TabIndex = 2
        '
        'lnkStaffCommission
        '
        Me.lnkStaffCommission.AutoSize = True
        Me.lnkStaffCommission.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkStaffCommission.Location = New System.Drawing.Point(11, 21)
        Me.lnkStaffCommission.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lnkStaffCommission.Name = "lnkStaffCommission"
        Me.lnkStaffCommission.Size = New System.Drawing.Size(138, 18)
        Me.lnkStaffCommission.TabIndex = 54
        Me.lnkStaffCommission.TabStop = True
        Me.lnkStaffCommission.Text = "Staff Commission"
        '
        'cpnlTotals
        '
        Me.cpnlTotals.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpnlTotals.Controls.Add(Me.flpSummaryInformation)
        Me.cpnlTotals.Controls.Add(Me.pnlTotal)
        Me.cpnlTotals.Diameter = 0
        Me.cpnlTotals.Dock = System.Windows.Forms.DockStyle.Top
        Me.cpnlTotals.Location = New System.Drawing.Point(0, 0)
        Me.cpnlTotals.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cpnlTotals.Name = "cpnlTotals"
        Me.cpnlTotals.Size = New System.Drawing.Size(1012, 67)
        Me.cpnlTotals.TabIndex = 0
        '
        'flpSummaryInformation
        '
        Me.flpSummaryInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flpSummaryInformation.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpSummaryInformation.Controls.Add(Me.pnlNoProducts)
        Me.flpSummaryInformation.Controls.Add(Me.pnlNoItems)
        Me.flpSummaryInformation.Controls.Add(Me.pnlSumPrice)
        Me.flpSummaryInformation.Controls.Add(Me.pnlSumDiscount)
        Me.flpSummaryInformation.Controls.Add(Me.pnlVAT)
        Me.flpSummaryInformation.Location = New System.Drawing.Point(-1, 0)
        Me.flpSummaryInformation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.flpSummaryInformation.Name = "flpSummaryInformation"
        Me.flpSummaryInformation.Size = New System.Drawing.Size(776, 65)
        Me.flpSummaryInformation.TabIndex = 0
        '
        'pnlNoProducts
        '
        Me.pnlNoProducts.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlNoProducts.Controls.Add(Me.Label6)
        Me.pnlNoProducts.Controls.Add(Me.txtNoProducts)
        Me.pnlNoProducts.Location = New System.Drawing.Point(4, 4)
        Me.pnlNoProducts.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlNoProducts.Name = "pnlNoProducts"
        Me.pnlNoProducts.Size = New System.Drawing.Size(132, 56)
        Me.pnlNoProducts.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(0, 21)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 17)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Products:"
        '
        'txtNoProducts
        '
        Me.txtNoProducts.Location = New System.Drawing.Point(76, 16)
        Me.txtNoProducts.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtNoProducts.Name = "txtNoProducts"
        Me.txtNoProducts.ReadOnly = True
        Me.txtNoProducts.Size = New System.Drawing.Size(52, 24)
        Me.txtNoProducts.TabIndex = 0
        '
        'pnlNoItems
        '
        Me.pnlNoItems.Controls.Add(Me.txtNoItems)
        Me.pnlNoItems.Controls.Add(Me.Label7)
        Me.pnlNoItems.Location = New System.Drawing.Point(144, 4)
        Me.pnlNoItems.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlNoItems.Name = "pnlNoItems"
        Me.pnlNoItems.Size = New System.Drawing.Size(117, 56)
        Me.pnlNoItems.TabIndex = 1
        '
        'txtNoItems
        '
        Me.txtNoItems.Location = New System.Drawing.Point(61, 16)
        Me.txtNoItems.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtNoItems.Name = "txtNoItems"
        Me.txtNoItems.ReadOnly = True
        Me.txtNoItems.Size = New System.Drawing.Size(52, 24)
        Me.txtNoItems.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 21)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 17)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Items:"
        '
        'pnlSumPrice
        '
        Me.pnlSumPrice.Controls.Add(Me.txtMainPrice)
        Me.pnlSumPrice.Controls.Add(Me.Label8)
        Me.pnlSumPrice.Location = New System.Drawing.Point(269, 4)
        Me.pnlSumPrice.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlSumPrice.Name = "pnlSumPrice"
        Me.pnlSumPrice.Size = New System.Drawing.Size(140, 56)
        Me.pnlSumPrice.TabIndex = 2
        '
        'txtMainPrice
        '
        Me.txtMainPrice.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtMainPrice.Location = New System.Drawing.Point(57, 16)
        Me.txtMainPrice.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMainPrice.Name = "txtMainPrice"
        Me.txtMainPrice.ReadOnly = True
        Me.txtMainPrice.Size = New System.Drawing.Size(79, 24)
        Me.txtMainPrice.TabIndex = 0
        Me.txtMainPrice.Text = "0.0"
        Me.txtMainPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(5, 21)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 17)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Price:"
        '
        'pnlSumDiscount
        '
        Me.pnlSumDiscount.Controls.Add(Me.txtMainDiscount)
        Me.pnlSumDiscount.Controls.Add(Me.Label9)
        Me.pnlSumDiscount.Location = New System.Drawing.Point(417, 4)
        Me.pnlSumDiscount.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlSumDiscount.Name = "pnlSumDiscount"
        Me.pnlSumDiscount.Size = New System.Drawing.Size(164, 56)
        Me.pnlSumDiscount.TabIndex = 3
        '
        'txtMainDiscount
        '
        Me.txtMainDiscount.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtMainDiscount.Location = New System.Drawing.Point(81, 16)
        Me.txtMainDiscount.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMainDiscount.Name = "txtMainDiscount"
        Me.txtMainDiscount.ReadOnly = True
        Me.txtMainDiscount.Size = New System.Drawing.Size(79, 24)
        Me.txtMainDiscount.TabIndex = 0
        Me.txtMainDiscount.Text = "0.0"
        Me.txtMainDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 21)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 17)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Discount:"
    End Sub

End Class
