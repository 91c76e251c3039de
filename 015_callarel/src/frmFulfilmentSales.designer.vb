Partial Class frmFulfilmentSales
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFulfilmentSales))
        Me.dtpImportDate = New System.Windows.Forms.DateTimePicker
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.tstSalePerson = New System.Windows.Forms.ToolStripTextBox
        Me.tsbChangeEmployee = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblCustomerSaleOrderRef = New System.Windows.Forms.TextBox
        Me.lnklblDealer = New System.Windows.Forms.LinkLabel
        Me.lnkShowHide = New System.Windows.Forms.LinkLabel
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblFlag = New System.Windows.Forms.Label
        Me.btnDealer = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnFile = New System.Windows.Forms.Button
        Me.txtCustomerName = New System.Windows.Forms.TextBox
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.txtFilePath = New System.Windows.Forms.TextBox
        Me.lblFile = New System.Windows.Forms.Label
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnSaleOrder = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnComplet = New System.Windows.Forms.Button
        Me.btnPayment = New System.Windows.Forms.Button
        Me.btnAuthorisation = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.pnlAddress = New System.Windows.Forms.Panel
        Me.cmbInvoiceAddress = New System.Windows.Forms.ComboBox
        Me.btnCustomerEdit = New System.Windows.Forms.Button
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtMobile = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.txtInvoiceAddress = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.dgvHeader = New System.Windows.Forms.DataGridView
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.lblGP = New System.Windows.Forms.Label
        Me.txtHdTotal = New callarel.CurrencyTextBox
        Me.txtCustomerOutstanding = New callarel.CurrencyTextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.btnEditItem = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.dgvDetails = New System.Windows.Forms.DataGridView
        Me.Panel2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.pnlAddress.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgvHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dtpImportDate
        '
        Me.dtpImportDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpImportDate.CustomFormat = "dd/MMM/yyyy "
        Me.dtpImportDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpImportDate.Location = New System.Drawing.Point(767, 0)
        Me.dtpImportDate.Name = "dtpImportDate"
        Me.dtpImportDate.Size = New System.Drawing.Size(129, 21)
        Me.dtpImportDate.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.dtpImportDate)
        Me.Panel2.Controls.Add(Me.ToolStrip1)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(10, 10)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(896, 105)
        Me.Panel2.TabIndex = 14
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.tstSalePerson, Me.tsbChangeEmployee, Me.ToolStripSeparator3, Me.ToolStripSeparator4, Me.ToolStripLabel4})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(896, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(72, 22)
        Me.ToolStripLabel2.Text = "Sales person:"
        '
        'tstSalePerson
        '
        Me.tstSalePerson.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tstSalePerson.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tstSalePerson.Name = "tstSalePerson"
        Me.tstSalePerson.ReadOnly = True
        Me.tstSalePerson.Size = New System.Drawing.Size(200, 25)
        '
        'tsbChangeEmployee
        '
        Me.tsbChangeEmployee.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.tsbChangeEmployee.Image = CType(resources.GetObject("tsbChangeEmployee.Image"), System.Drawing.Image)
        Me.tsbChangeEmployee.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbChangeEmployee.Name = "tsbChangeEmployee"
        Me.tsbChangeEmployee.Size = New System.Drawing.Size(68, 22)
        Me.tsbChangeEmployee.Text = "Change"
        Me.tsbChangeEmployee.ToolTipText = "Change sale person"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel4.AutoSize = False
        Me.ToolStripLabel4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(175, 22)
        Me.ToolStripLabel4.Text = "Date:                                                            ."
        Me.ToolStripLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblCustomerSaleOrderRef)
        Me.Panel1.Controls.Add(Me.lnklblDealer)
        Me.Panel1.Controls.Add(Me.lnkShowHide)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.lblFlag)
        Me.Panel1.Controls.Add(Me.btnDealer)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.btnFile)
        Me.Panel1.Controls.Add(Me.txtCustomerName)
        Me.Panel1.Controls.Add(Me.btnNew)
        Me.Panel1.Controls.Add(Me.btnOpen)
        Me.Panel1.Controls.Add(Me.txtFilePath)
        Me.Panel1.Controls.Add(Me.lblFile)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(896, 80)
        Me.Panel1.TabIndex = 1
        '
        'lblCustomerSaleOrderRef
        '
        Me.lblCustomerSaleOrderRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCustomerSaleOrderRef.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblCustomerSaleOrderRef.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomerSaleOrderRef.Location = New System.Drawing.Point(745, 5)
        Me.lblCustomerSaleOrderRef.Name = "lblCustomerSaleOrderRef"
        Me.lblCustomerSaleOrderRef.ReadOnly = True
        Me.lblCustomerSaleOrderRef.Size = New System.Drawing.Size(148, 24)
        Me.lblCustomerSaleOrderRef.TabIndex = 6
        Me.lblCustomerSaleOrderRef.TabStop = False
        '
        'lnklblDealer
        '
        Me.lnklblDealer.AutoSize = True
        Me.lnklblDealer.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lnklblDealer.Location = New System.Drawing.Point(263, 13)
        Me.lnklblDealer.MaximumSize = New System.Drawing.Size(258, 13)
        Me.lnklblDealer.Name = "lnklblDealer"
        Me.lnklblDealer.Size = New System.Drawing.Size(73, 13)
        Me.lnklblDealer.TabIndex = 3
        Me.lnklblDealer.TabStop = True
        Me.lnklblDealer.Text = "Please Select "
        '
        'lnkShowHide
        '
        Me.lnkShowHide.AutoSize = True
        Me.lnkShowHide.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkShowHide.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkShowHide.Location = New System.Drawing.Point(-3, 58)
        Me.lnkShowHide.Name = "lnkShowHide"
        Me.lnkShowHide.Size = New System.Drawing.Size(121, 13)
        Me.lnkShowHide.TabIndex = 7
        Me.lnkShowHide.TabStop = True
        Me.lnkShowHide.Text = "Show  Advanced >>"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(658, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Order Reference:"
        '
        'lblFlag
        '
        Me.lblFlag.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFlag.AutoSize = True
        Me.lblFlag.Font = My.MySettings.Default.LabelCompleteFont
        Me.lblFlag.ForeColor = My.MySettings.Default.LabelCompleteForeColor
        Me.lblFlag.Location = New System.Drawing.Point(741, 53)
        Me.lblFlag.Name = "lblFlag"
        Me.lblFlag.Size = New System.Drawing.Size(152, 19)
        Me.lblFlag.TabIndex = 10
        Me.lblFlag.Text = "Incomplete Order"
        Me.lblFlag.Visible = False
        '
        'btnDealer
        '
        Me.btnDealer.BackgroundImage = CType(resources.GetObject("btnDealer.BackgroundImage"), System.Drawing.Image)
        Me.btnDealer.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDealer.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDealer.Image = WinResourceFile.businessman_find24x24
        Me.btnDealer.Location = New System.Drawing.Point(536, 3)
        Me.btnDealer.Name = "btnDealer"
        Me.btnDealer.Size = New System.Drawing.Size(90, 38)
        Me.btnDealer.TabIndex = 5
        Me.btnDealer.Text = "Select Dealer"
        Me.btnDealer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(203, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Dealer:"
        '
        'btnFile
        '
        Me.btnFile.BackgroundImage = CType(resources.GetObject("btnFile.BackgroundImage"), System.Drawing.Image)
        Me.btnFile.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnFile.Enabled = False
        Me.btnFile.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnFile.Image = WinResourceFile.ss_sub_browse
        Me.btnFile.Location = New System.Drawing.Point(536, 42)
        Me.btnFile.Name = "btnFile"
        Me.btnFile.Size = New System.Drawing.Size(90, 38)
        Me.btnFile.TabIndex = 9
        Me.btnFile.Text = "Browse"
        Me.btnFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFile.UseVisualStyleBackColor = True
        Me.btnFile.Visible = False
        '
        'txtCustomerName
        '
        Me.txtCustomerName.Location = New System.Drawing.Point(257, 10)
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.ReadOnly = True
        Me.txtCustomerName.Size = New System.Drawing.Size(274, 21)
        Me.txtCustomerName.TabIndex = 4
        '
        'btnNew
        '
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Image = WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(0, 3)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 0
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnOpen
        '
        Me.btnOpen.BackgroundImage = CType(resources.GetObject("btnOpen.BackgroundImage"), System.Drawing.Image)
        Me.btnOpen.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOpen.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOpen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpen.Image = WinResourceFile.ss_sub_open
        Me.btnOpen.Location = New System.Drawing.Point(96, 3)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(90, 38)
        Me.btnOpen.TabIndex = 1
        Me.btnOpen.Text = "Open"
        Me.btnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtFilePath
        '
        Me.txtFilePath.Location = New System.Drawing.Point(256, 51)
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.ReadOnly = True
        Me.txtFilePath.Size = New System.Drawing.Size(274, 21)
        Me.txtFilePath.TabIndex = 8
        Me.txtFilePath.Visible = False
        '
        'lblFile
        '
        Me.lblFile.AutoSize = True
        Me.lblFile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFile.Location = New System.Drawing.Point(203, 55)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(27, 13)
        Me.lblFile.TabIndex = 6
        Me.lblFile.Text = "File:"
        Me.lblFile.Visible = False
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(82, 22)
        Me.ToolStripLabel1.Text = "Sales person:"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel3.AutoSize = False
        Me.ToolStripLabel3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(220, 22)
        Me.ToolStripLabel3.Text = "Import Date:                                                                     ."
        Me.ToolStripLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.btnSaleOrder)
        Me.Panel3.Controls.Add(Me.btnSave)
        Me.Panel3.Controls.Add(Me.Panel9)
        Me.Panel3.Controls.Add(Me.btnCancel)
        Me.Panel3.Controls.Add(Me.btnComplet)
        Me.Panel3.Controls.Add(Me.btnPayment)
        Me.Panel3.Controls.Add(Me.btnAuthorisation)
        Me.Panel3.Controls.Add(Me.btnClose)
        Me.Panel3.Controls.Add(Me.btnPrint)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(10, 533)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(896, 55)
        Me.Panel3.TabIndex = 3
        '
        'btnSaleOrder
        '
        Me.btnSaleOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaleOrder.BackgroundImage = CType(resources.GetObject("btnSaleOrder.BackgroundImage"), System.Drawing.Image)
        Me.btnSaleOrder.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSaleOrder.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSaleOrder.Image = WinResourceFile.ss_sub_open
        Me.btnSaleOrder.Location = New System.Drawing.Point(422, 17)
        Me.btnSaleOrder.Name = "btnSaleOrder"
        Me.btnSaleOrder.Size = New System.Drawing.Size(90, 38)
        Me.btnSaleOrder.TabIndex = 2
        Me.btnSaleOrder.Text = "Open Sale Order"
        Me.btnSaleOrder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSaleOrder.UseVisualStyleBackColor = True
        Me.btnSaleOrder.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(614, 17)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save Order"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox1)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(896, 10)
        Me.Panel9.TabIndex = 12
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(0, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(896, 1)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.undo_24x24
        Me.btnCancel.Location = New System.Drawing.Point(710, 17)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel "
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnComplet
        '
        Me.btnComplet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComplet.BackColor = System.Drawing.Color.Transparent
        Me.btnComplet.BackgroundImage = CType(resources.GetObject("btnComplet.BackgroundImage"), System.Drawing.Image)
        Me.btnComplet.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnComplet.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnComplet.Image = WinResourceFile.ss_sub_complete
        Me.btnComplet.Location = New System.Drawing.Point(518, 17)
        Me.btnComplet.Name = "btnComplet"
        Me.btnComplet.Size = New System.Drawing.Size(90, 38)
        Me.btnComplet.TabIndex = 3
        Me.btnComplet.Text = "Complete Order "
        Me.btnComplet.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnComplet.UseVisualStyleBackColor = False
        '
        'btnPayment
        '
        Me.btnPayment.BackColor = System.Drawing.Color.Transparent
        Me.btnPayment.BackgroundImage = CType(resources.GetObject("btnPayment.BackgroundImage"), System.Drawing.Image)
        Me.btnPayment.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPayment.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPayment.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPayment.Image = WinResourceFile.wallet_closed_24x24
        Me.btnPayment.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPayment.Location = New System.Drawing.Point(0, 17)
        Me.btnPayment.Name = "btnPayment"
        Me.btnPayment.Size = New System.Drawing.Size(90, 38)
        Me.btnPayment.TabIndex = 0
        Me.btnPayment.Text = "Payments"
        Me.btnPayment.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPayment.UseVisualStyleBackColor = False
        '
        'btnAuthorisation
        '
        Me.btnAuthorisation.BackgroundImage = CType(resources.GetObject("btnAuthorisation.BackgroundImage"), System.Drawing.Image)
        Me.btnAuthorisation.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAuthorisation.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAuthorisation.Image = WinResourceFile.notebook
        Me.btnAuthorisation.Location = New System.Drawing.Point(192, 17)
        Me.btnAuthorisation.Name = "btnAuthorisation"
        Me.btnAuthorisation.Size = New System.Drawing.Size(90, 38)
        Me.btnAuthorisation.TabIndex = 1
        Me.btnAuthorisation.Text = "Authorisation"
        Me.btnAuthorisation.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAuthorisation.UseVisualStyleBackColor = True
        Me.btnAuthorisation.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(806, 17)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.BackgroundImage = CType(resources.GetObject("btnPrint.BackgroundImage"), System.Drawing.Image)
        Me.btnPrint.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrint.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPrint.Image = WinResourceFile.ss_sub_print
        Me.btnPrint.Location = New System.Drawing.Point(96, 17)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(90, 38)
        Me.btnPrint.TabIndex = 0
        Me.btnPrint.Text = "Print"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrint.UseVisualStyleBackColor = True
        Me.btnPrint.Visible = False
        '
        'pnlAddress
        '
        Me.pnlAddress.BackColor = System.Drawing.Color.Transparent
        Me.pnlAddress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlAddress.Controls.Add(Me.cmbInvoiceAddress)
        Me.pnlAddress.Controls.Add(Me.btnCustomerEdit)
        Me.pnlAddress.Controls.Add(Me.Label22)
        Me.pnlAddress.Controls.Add(Me.txtEmail)
        Me.pnlAddress.Controls.Add(Me.Label23)
        Me.pnlAddress.Controls.Add(Me.txtMobile)
        Me.pnlAddress.Controls.Add(Me.Label24)
        Me.pnlAddress.Controls.Add(Me.txtPhone)
        Me.pnlAddress.Controls.Add(Me.txtInvoiceAddress)
        Me.pnlAddress.Controls.Add(Me.Label20)
        Me.pnlAddress.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAddress.Location = New System.Drawing.Point(10, 115)
        Me.pnlAddress.Name = "pnlAddress"
        Me.pnlAddress.Size = New System.Drawing.Size(896, 96)
        Me.pnlAddress.TabIndex = 0
        Me.pnlAddress.Visible = False
        '
        'cmbInvoiceAddress
        '
        Me.cmbInvoiceAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInvoiceAddress.Location = New System.Drawing.Point(7, 14)
        Me.cmbInvoiceAddress.Name = "cmbInvoiceAddress"
        Me.cmbInvoiceAddress.Size = New System.Drawing.Size(342, 21)
        Me.cmbInvoiceAddress.TabIndex = 0
        '
        'btnCustomerEdit
        '
        Me.btnCustomerEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCustomerEdit.BackgroundImage = CType(resources.GetObject("btnCustomerEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnCustomerEdit.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCustomerEdit.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCustomerEdit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCustomerEdit.Image = WinResourceFile.ss_sub_edit
        Me.btnCustomerEdit.Location = New System.Drawing.Point(801, 41)
        Me.btnCustomerEdit.Name = "btnCustomerEdit"
        Me.btnCustomerEdit.Size = New System.Drawing.Size(90, 38)
        Me.btnCustomerEdit.TabIndex = 8
        Me.btnCustomerEdit.Text = "Edit"
        Me.btnCustomerEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(643, 13)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(44, 24)
        Me.Label22.TabIndex = 3
        Me.Label22.Text = "Email:"
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmail.Location = New System.Drawing.Point(713, 13)
        Me.txtEmail.Multiline = True
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.ReadOnly = True
        Me.txtEmail.Size = New System.Drawing.Size(178, 20)
        Me.txtEmail.TabIndex = 4
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(394, 36)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(44, 24)
        Me.Label23.TabIndex = 6
        Me.Label23.Text = "Mobile:"
        '
        'txtMobile
        '
        Me.txtMobile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMobile.Location = New System.Drawing.Point(444, 36)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.ReadOnly = True
        Me.txtMobile.Size = New System.Drawing.Size(178, 21)
        Me.txtMobile.TabIndex = 7
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(394, 10)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(44, 24)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Phone:"
        '
        'txtPhone
        '
        Me.txtPhone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPhone.Location = New System.Drawing.Point(444, 10)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.ReadOnly = True
        Me.txtPhone.Size = New System.Drawing.Size(178, 21)
        Me.txtPhone.TabIndex = 2
        '
        'txtInvoiceAddress
        '
        Me.txtInvoiceAddress.Location = New System.Drawing.Point(7, 41)
        Me.txtInvoiceAddress.Multiline = True
        Me.txtInvoiceAddress.Name = "txtInvoiceAddress"
        Me.txtInvoiceAddress.ReadOnly = True
        Me.txtInvoiceAddress.Size = New System.Drawing.Size(342, 47)
        Me.txtInvoiceAddress.TabIndex = 5
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(-2, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(196, 19)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "Invoice Address:"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.dgvHeader)
        Me.GroupBox3.Controls.Add(Me.Panel4)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(10, 211)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(896, 188)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Sale Orders"
        '
        'dgvHeader
        '
        Me.dgvHeader.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvHeader.Location = New System.Drawing.Point(3, 17)
        Me.dgvHeader.Name = "dgvHeader"
        Me.dgvHeader.RowHeadersWidth = 22
        Me.dgvHeader.Size = New System.Drawing.Size(890, 119)
        Me.dgvHeader.TabIndex = 1
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lblGP)
        Me.Panel4.Controls.Add(Me.txtHdTotal)
        Me.Panel4.Controls.Add(Me.txtCustomerOutstanding)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel4.Location = New System.Drawing.Point(3, 136)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(890, 49)
        Me.Panel4.TabIndex = 0
        '
        'lblGP
        '
        Me.lblGP.AutoSize = True
        Me.lblGP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGP.ForeColor = System.Drawing.Color.Blue
        Me.lblGP.Location = New System.Drawing.Point(-3, 16)
        Me.lblGP.Name = "lblGP"
        Me.lblGP.Size = New System.Drawing.Size(39, 13)
        Me.lblGP.TabIndex = 0
        Me.lblGP.Text = "GP: 0"
        Me.lblGP.Visible = False
        '
        'txtHdTotal
        '
        Me.txtHdTotal.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtHdTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHdTotal.Location = New System.Drawing.Point(817, 9)
        Me.txtHdTotal.Name = "txtHdTotal"
        Me.txtHdTotal.ReadOnly = True
        Me.txtHdTotal.Size = New System.Drawing.Size(73, 21)
        Me.txtHdTotal.TabIndex = 4
        Me.txtHdTotal.Text = "0.0"
        Me.txtHdTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCustomerOutstanding
        '
        Me.txtCustomerOutstanding.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCustomerOutstanding.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCustomerOutstanding.Location = New System.Drawing.Point(576, 9)
        Me.txtCustomerOutstanding.Name = "txtCustomerOutstanding"
        Me.txtCustomerOutstanding.ReadOnly = True
        Me.txtCustomerOutstanding.Size = New System.Drawing.Size(73, 21)
        Me.txtCustomerOutstanding.TabIndex = 2
        Me.txtCustomerOutstanding.Text = "0.0"
        Me.txtCustomerOutstanding.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(454, 15)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(99, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Available to spend:"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(718, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Total order value:"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.btnEditItem)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(857, 399)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(49, 134)
        Me.Panel5.TabIndex = 2
        '
        'btnEditItem
        '
        Me.btnEditItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditItem.BackgroundImage = CType(resources.GetObject("btnEditItem.BackgroundImage"), System.Drawing.Image)
        Me.btnEditItem.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEditItem.Enabled = False
        Me.btnEditItem.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEditItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditItem.Image = WinResourceFile.btn_price_edit
        Me.btnEditItem.Location = New System.Drawing.Point(7, 16)
        Me.btnEditItem.Name = "btnEditItem"
        Me.btnEditItem.Size = New System.Drawing.Size(42, 34)
        Me.btnEditItem.TabIndex = 0
        Me.btnEditItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.dgvDetails)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(10, 399)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(847, 134)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Products Details"
        '
        'dgvDetails
        '
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetails.Location = New System.Drawing.Point(3, 17)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.RowHeadersWidth = 22
        Me.dgvDetails.Size = New System.Drawing.Size(841, 114)
        Me.dgvDetails.TabIndex = 0
        '
        'frmFulfilmentSales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(916, 598)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.pnlAddress)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(898, 570)
        Me.Name = "frmFulfilmentSales"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "fulfilment sales"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.pnlAddress.ResumeLayout(False)
        Me.pnlAddress.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.dgvHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
