Partial Class frmFulfilmentInvoice
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnHistory = New System.Windows.Forms.Button()
        Me.btnNavNext = New System.Windows.Forms.Button()
        Me.btnNavPrevious = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.pnlHeaderMain = New System.Windows.Forms.Panel()
        Me.lblInvoiceStatus = New System.Windows.Forms.Label()
        Me.lblAccountNo = New System.Windows.Forms.Label()
        Me.lblFulfilmentOrderRef = New System.Windows.Forms.Label()
        Me.lblPurchaseRef = New System.Windows.Forms.Label()
        Me.lblInvoiceRef = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lnklFulfilmentOrderRef = New System.Windows.Forms.LinkLabel()
        Me.tblCustomerRef = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblChannel = New System.Windows.Forms.Label()
        Me.lblEmployee = New System.Windows.Forms.Label()
        Me.lnkDealer = New System.Windows.Forms.LinkLabel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.pnlHeaderDetail = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtInvoiceAddress = New System.Windows.Forms.TextBox()
        Me.pnlActions = New System.Windows.Forms.Panel()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnUndo = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlFooterMain = New System.Windows.Forms.Panel()
        Me.pnlTotal = New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblGrossValue = New System.Windows.Forms.Label()
        Me.lblVAT = New System.Windows.Forms.Label()
        Me.lblNetValue = New System.Windows.Forms.Label()
        Me.lblDiscount = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlDetail = New System.Windows.Forms.Panel()
        Me.btnRemoveFreeText = New System.Windows.Forms.Button()
        Me.btnAddFreeText = New System.Windows.Forms.Button()
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
        Me.Code = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Price = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Quantity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Discount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalTax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1.SuspendLayout()
        Me.pnlHeaderMain.SuspendLayout()
        Me.pnlHeaderDetail.SuspendLayout()
        Me.pnlActions.SuspendLayout()
        Me.pnlFooterMain.SuspendLayout()
        Me.pnlTotal.SuspendLayout()
        Me.pnlDetail.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.btnOpen)
        Me.Panel1.Controls.Add(Me.btnPreview)
        Me.Panel1.Controls.Add(Me.btnNew)
        Me.Panel1.Controls.Add(Me.btnHistory)
        Me.Panel1.Controls.Add(Me.btnNavNext)
        Me.Panel1.Controls.Add(Me.btnNavPrevious)
        Me.Panel1.Controls.Add(Me.GroupBox5)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(862, 77)
        Me.Panel1.TabIndex = 243
        '
        'btnOpen
        '
        Me.btnOpen.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOpen.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOpen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpen.Image = WinResourceFile.folder_out3
        Me.btnOpen.Location = New System.Drawing.Point(95, 0)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(90, 38)
        Me.btnOpen.TabIndex = 250
        Me.btnOpen.Text = "Open"
        Me.btnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnPreview
        '
        Me.btnPreview.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPreview.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPreview.Image = WinResourceFile.printer21
        Me.btnPreview.Location = New System.Drawing.Point(772, 0)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(90, 38)
        Me.btnPreview.TabIndex = 249
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Image = WinResourceFile.add1
        Me.btnNew.Location = New System.Drawing.Point(0, 0)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 247
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnHistory
        '
        Me.btnHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHistory.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnHistory.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnHistory.Image = WinResourceFile.notebook
        Me.btnHistory.Location = New System.Drawing.Point(677, 0)
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Size = New System.Drawing.Size(90, 38)
        Me.btnHistory.TabIndex = 246
        Me.btnHistory.Text = "History"
        Me.btnHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnHistory.UseVisualStyleBackColor = True
        '
        'btnNavNext
        '
        Me.btnNavNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNavNext.AutoSize = True
        Me.btnNavNext.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnNavNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNavNext.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavNext.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavNext.Location = New System.Drawing.Point(829, 49)
        Me.btnNavNext.Name = "btnNavNext"
        Me.btnNavNext.Size = New System.Drawing.Size(33, 23)
        Me.btnNavNext.TabIndex = 245
        Me.btnNavNext.Text = ">>"
        Me.btnNavNext.UseVisualStyleBackColor = False
        Me.btnNavNext.Visible = False
        '
        'btnNavPrevious
        '
        Me.btnNavPrevious.AutoSize = True
        Me.btnNavPrevious.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnNavPrevious.BackColor = System.Drawing.Color.Transparent
        Me.btnNavPrevious.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavPrevious.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavPrevious.Location = New System.Drawing.Point(0, 49)
        Me.btnNavPrevious.Name = "btnNavPrevious"
        Me.btnNavPrevious.Size = New System.Drawing.Size(33, 23)
        Me.btnNavPrevious.TabIndex = 244
        Me.btnNavPrevious.Text = "<<"
        Me.btnNavPrevious.UseVisualStyleBackColor = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox5.Location = New System.Drawing.Point(0, 43)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(865, 1)
        Me.GroupBox5.TabIndex = 230
        Me.GroupBox5.TabStop = False
        '
        'pnlHeaderMain
        '
        Me.pnlHeaderMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlHeaderMain.Controls.Add(Me.lblInvoiceStatus)
        Me.pnlHeaderMain.Controls.Add(Me.lblAccountNo)
        Me.pnlHeaderMain.Controls.Add(Me.lblFulfilmentOrderRef)
        Me.pnlHeaderMain.Controls.Add(Me.lblPurchaseRef)
        Me.pnlHeaderMain.Controls.Add(Me.lblInvoiceRef)
        Me.pnlHeaderMain.Controls.Add(Me.Label5)
        Me.pnlHeaderMain.Controls.Add(Me.lnklFulfilmentOrderRef)
        Me.pnlHeaderMain.Controls.Add(Me.tblCustomerRef)
        Me.pnlHeaderMain.Controls.Add(Me.Label6)
        Me.pnlHeaderMain.Controls.Add(Me.Label1)
        Me.pnlHeaderMain.Controls.Add(Me.lblChannel)
        Me.pnlHeaderMain.Controls.Add(Me.lblEmployee)
        Me.pnlHeaderMain.Controls.Add(Me.lnkDealer)
        Me.pnlHeaderMain.Controls.Add(Me.Label16)
        Me.pnlHeaderMain.Controls.Add(Me.Label4)
        Me.pnlHeaderMain.Controls.Add(Me.Label10)
        Me.pnlHeaderMain.Controls.Add(Me.Label8)
        Me.pnlHeaderMain.Controls.Add(Me.dtpDate)
        Me.pnlHeaderMain.Controls.Add(Me.Label2)
        Me.pnlHeaderMain.Controls.Add(Me.Label11)
        Me.pnlHeaderMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderMain.Location = New System.Drawing.Point(10, 87)
        Me.pnlHeaderMain.Name = "pnlHeaderMain"
        Me.pnlHeaderMain.Size = New System.Drawing.Size(862, 139)
        Me.pnlHeaderMain.TabIndex = 244
        '
        'lblInvoiceStatus
        '
        Me.lblInvoiceStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInvoiceStatus.Font = My.MySettings.Default.LabelCompleteFont
        Me.lblInvoiceStatus.ForeColor = My.MySettings.Default.LabelCompleteForeColor
        Me.lblInvoiceStatus.Location = New System.Drawing.Point(575, 110)
        Me.lblInvoiceStatus.Name = "lblInvoiceStatus"
        Me.lblInvoiceStatus.Size = New System.Drawing.Size(284, 25)
        Me.lblInvoiceStatus.TabIndex = 318
        Me.lblInvoiceStatus.Text = "Incomplete Invoice"
        Me.lblInvoiceStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAccountNo
        '
        Me.lblAccountNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccountNo.Location = New System.Drawing.Point(82, 31)
        Me.lblAccountNo.MinimumSize = New System.Drawing.Size(40, 13)
        Me.lblAccountNo.Name = "lblAccountNo"
        Me.lblAccountNo.Size = New System.Drawing.Size(186, 21)
        Me.lblAccountNo.TabIndex = 317
        Me.lblAccountNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFulfilmentOrderRef
        '
        Me.lblFulfilmentOrderRef.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFulfilmentOrderRef.Location = New System.Drawing.Point(663, 57)
        Me.lblFulfilmentOrderRef.MinimumSize = New System.Drawing.Size(40, 13)
        Me.lblFulfilmentOrderRef.Name = "lblFulfilmentOrderRef"
        Me.lblFulfilmentOrderRef.Size = New System.Drawing.Size(196, 21)
        Me.lblFulfilmentOrderRef.TabIndex = 316
        Me.lblFulfilmentOrderRef.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPurchaseRef
        '
        Me.lblPurchaseRef.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurchaseRef.Location = New System.Drawing.Point(82, 109)
        Me.lblPurchaseRef.MinimumSize = New System.Drawing.Size(40, 13)
        Me.lblPurchaseRef.Name = "lblPurchaseRef"
        Me.lblPurchaseRef.Size = New System.Drawing.Size(186, 21)
        Me.lblPurchaseRef.TabIndex = 315
        Me.lblPurchaseRef.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInvoiceRef
        '
        Me.lblInvoiceRef.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvoiceRef.Location = New System.Drawing.Point(82, 83)
        Me.lblInvoiceRef.MinimumSize = New System.Drawing.Size(40, 13)
        Me.lblInvoiceRef.Name = "lblInvoiceRef"
        Me.lblInvoiceRef.Size = New System.Drawing.Size(186, 21)
        Me.lblInvoiceRef.TabIndex = 314
        Me.lblInvoiceRef.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(0, 87)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 13)
        Me.Label5.TabIndex = 311
        Me.Label5.Text = "Invoice Ref.:"
        '
        'lnklFulfilmentOrderRef
        '
        Me.lnklFulfilmentOrderRef.Location = New System.Drawing.Point(663, 57)
        Me.lnklFulfilmentOrderRef.Name = "lnklFulfilmentOrderRef"
        Me.lnklFulfilmentOrderRef.Size = New System.Drawing.Size(196, 21)
        Me.lnklFulfilmentOrderRef.TabIndex = 313
        Me.lnklFulfilmentOrderRef.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tblCustomerRef
        '
        Me.tblCustomerRef.AutoSize = True
        Me.tblCustomerRef.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tblCustomerRef.Location = New System.Drawing.Point(0, 113)
        Me.tblCustomerRef.Name = "tblCustomerRef"
        Me.tblCustomerRef.Size = New System.Drawing.Size(78, 13)
        Me.tblCustomerRef.TabIndex = 312
        Me.tblCustomerRef.Text = "Purchase Ref.:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(549, 61)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(106, 13)
        Me.Label6.TabIndex = 309
        Me.Label6.Text = "Fulfilment Order Ref.:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(549, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 310
        Me.Label1.Text = "Despatch Ref.:"
        Me.Label1.Visible = False
        '
        'lblChannel
        '
        Me.lblChannel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChannel.Location = New System.Drawing.Point(663, 31)
        Me.lblChannel.MinimumSize = New System.Drawing.Size(40, 13)
        Me.lblChannel.Name = "lblChannel"
        Me.lblChannel.Size = New System.Drawing.Size(196, 21)
        Me.lblChannel.TabIndex = 307
        Me.lblChannel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEmployee
        '
        Me.lblEmployee.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmployee.Location = New System.Drawing.Point(663, 5)
        Me.lblEmployee.MinimumSize = New System.Drawing.Size(40, 13)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(196, 21)
        Me.lblEmployee.TabIndex = 306
        Me.lblEmployee.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkDealer
        '
        Me.lnkDealer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkDealer.Location = New System.Drawing.Point(82, 5)
        Me.lnkDealer.Name = "lnkDealer"
        Me.lnkDealer.Size = New System.Drawing.Size(185, 21)
        Me.lnkDealer.TabIndex = 305
        Me.lnkDealer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(0, 35)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(70, 13)
        Me.Label16.TabIndex = 293
        Me.Label16.Text = "Account No.:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(549, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 288
        Me.Label4.Text = "Channel:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(549, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 13)
        Me.Label10.TabIndex = 282
        Me.Label10.Text = "Employee:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(0, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 13)
        Me.Label8.TabIndex = 281
        Me.Label8.Text = "Dealer:"
        '
        'dtpDate
        '
        Me.dtpDate.Checked = False
        Me.dtpDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(80, 57)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(115, 21)
        Me.dtpDate.TabIndex = 280
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 279
        Me.Label2.Text = "Date:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(542, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 13)
        Me.Label11.TabIndex = 289
        Me.Label11.Text = "Status:"
        Me.Label11.Visible = False
        '
        'pnlHeaderDetail
        '
        Me.pnlHeaderDetail.BackColor = System.Drawing.Color.Transparent
        Me.pnlHeaderDetail.Controls.Add(Me.Label13)
        Me.pnlHeaderDetail.Controls.Add(Me.txtNote)
        Me.pnlHeaderDetail.Controls.Add(Me.Label15)
        Me.pnlHeaderDetail.Controls.Add(Me.txtInvoiceAddress)
        Me.pnlHeaderDetail.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderDetail.Location = New System.Drawing.Point(10, 226)
        Me.pnlHeaderDetail.Name = "pnlHeaderDetail"
        Me.pnlHeaderDetail.Size = New System.Drawing.Size(862, 75)
        Me.pnlHeaderDetail.TabIndex = 245
        Me.pnlHeaderDetail.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(506, 5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(33, 13)
        Me.Label13.TabIndex = 284
        Me.Label13.Text = "Note:"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(546, 5)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(315, 63)
        Me.txtNote.TabIndex = 283
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(0, 5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(86, 13)
        Me.Label15.TabIndex = 280
        Me.Label15.Text = "Invoice Address:"
        '
        'txtInvoiceAddress
        '
        Me.txtInvoiceAddress.Location = New System.Drawing.Point(96, 5)
        Me.txtInvoiceAddress.Multiline = True
        Me.txtInvoiceAddress.Name = "txtInvoiceAddress"
        Me.txtInvoiceAddress.ReadOnly = True
        Me.txtInvoiceAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInvoiceAddress.Size = New System.Drawing.Size(315, 63)
        Me.txtInvoiceAddress.TabIndex = 279
        '
        'pnlActions
        '
        Me.pnlActions.BackColor = System.Drawing.Color.Transparent
        Me.pnlActions.Controls.Add(Me.btnPrint)
        Me.pnlActions.Controls.Add(Me.GroupBox1)
        Me.pnlActions.Controls.Add(Me.btnUndo)
        Me.pnlActions.Controls.Add(Me.btnClose)
        Me.pnlActions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlActions.Location = New System.Drawing.Point(10, 569)
        Me.pnlActions.Name = "pnlActions"
        Me.pnlActions.Size = New System.Drawing.Size(862, 54)
        Me.pnlActions.TabIndex = 246
        '
        'btnPrint
        '
        Me.btnPrint.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrint.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPrint.Image = WinResourceFile.printer21
        Me.btnPrint.Location = New System.Drawing.Point(582, 15)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(90, 38)
        Me.btnPrint.TabIndex = 250
        Me.btnPrint.Text = "Print / Send"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(-1, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(865, 1)
        Me.GroupBox1.TabIndex = 241
        Me.GroupBox1.TabStop = False
        '
        'btnUndo
        '
        Me.btnUndo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUndo.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUndo.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUndo.Image = WinResourceFile.undo_24x24
        Me.btnUndo.Location = New System.Drawing.Point(677, 15)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(90, 38)
        Me.btnUndo.TabIndex = 236
        Me.btnUndo.Text = "Undo"
        Me.btnUndo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUndo.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.exit_24x24
        Me.btnClose.Location = New System.Drawing.Point(772, 15)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 237
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'pnlFooterMain
        '
        Me.pnlFooterMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooterMain.Controls.Add(Me.pnlTotal)
        Me.pnlFooterMain.Controls.Add(Me.Label19)
        Me.pnlFooterMain.Controls.Add(Me.Label14)
        Me.pnlFooterMain.Controls.Add(Me.CheckBox1)
        Me.pnlFooterMain.Controls.Add(Me.Label7)
        Me.pnlFooterMain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooterMain.Location = New System.Drawing.Point(10, 483)
        Me.pnlFooterMain.Name = "pnlFooterMain"
        Me.pnlFooterMain.Size = New System.Drawing.Size(862, 86)
        Me.pnlFooterMain.TabIndex = 247
        '
        'pnlTotal
        '
        Me.pnlTotal.Controls.Add(Me.Label23)
        Me.pnlTotal.Controls.Add(Me.lblGrossValue)
        Me.pnlTotal.Controls.Add(Me.lblVAT)
        Me.pnlTotal.Controls.Add(Me.lblNetValue)
        Me.pnlTotal.Controls.Add(Me.lblDiscount)
        Me.pnlTotal.Controls.Add(Me.Label9)
        Me.pnlTotal.Controls.Add(Me.Label3)
        Me.pnlTotal.Controls.Add(Me.Label12)
        Me.pnlTotal.Location = New System.Drawing.Point(509, 8)
        Me.pnlTotal.Name = "pnlTotal"
        Me.pnlTotal.Size = New System.Drawing.Size(300, 78)
        Me.pnlTotal.TabIndex = 291
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(106, 56)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(52, 13)
        Me.Label23.TabIndex = 311
        Me.Label23.Text = "Discount:"
        Me.Label23.Visible = False
        '
        'lblGrossValue
        '
        Me.lblGrossValue.Font = My.MySettings.Default.LabelTotalFont
        Me.lblGrossValue.ForeColor = My.MySettings.Default.LabelTotalForeColor
        Me.lblGrossValue.Location = New System.Drawing.Point(195, 51)
        Me.lblGrossValue.MinimumSize = New System.Drawing.Size(40, 13)
        Me.lblGrossValue.Name = "lblGrossValue"
        Me.lblGrossValue.Size = New System.Drawing.Size(105, 21)
        Me.lblGrossValue.TabIndex = 310
        Me.lblGrossValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVAT
        '
        Me.lblVAT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVAT.Location = New System.Drawing.Point(195, 25)
        Me.lblVAT.MinimumSize = New System.Drawing.Size(40, 13)
        Me.lblVAT.Name = "lblVAT"
        Me.lblVAT.Size = New System.Drawing.Size(105, 21)
        Me.lblVAT.TabIndex = 309
        Me.lblVAT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNetValue
        '
        Me.lblNetValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetValue.Location = New System.Drawing.Point(195, -1)
        Me.lblNetValue.MinimumSize = New System.Drawing.Size(40, 13)
        Me.lblNetValue.Name = "lblNetValue"
        Me.lblNetValue.Size = New System.Drawing.Size(105, 21)
        Me.lblNetValue.TabIndex = 308
        Me.lblNetValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDiscount
        '
        Me.lblDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiscount.Location = New System.Drawing.Point(195, 51)
        Me.lblDiscount.MinimumSize = New System.Drawing.Size(40, 13)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(105, 21)
        Me.lblDiscount.TabIndex = 307
        Me.lblDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDiscount.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(105, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 13)
        Me.Label9.TabIndex = 294
        Me.Label9.Text = "Net Value:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(105, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 13)
        Me.Label3.TabIndex = 293
        Me.Label3.Text = "VAT:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(106, 56)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(67, 13)
        Me.Label12.TabIndex = 289
        Me.Label12.Text = "Gross Value:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(3, 33)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(84, 13)
        Me.Label19.TabIndex = 290
        Me.Label19.Text = "Payment Status:"
        Me.Label19.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(92, 33)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(78, 13)
        Me.Label14.TabIndex = 289
        Me.Label14.Text = "Already Paid"
        Me.Label14.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(95, 14)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 284
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.TabIndex = 283
        Me.Label7.Text = "Apply VAT:"
        Me.Label7.Visible = False
        '
        'pnlDetail
        '
        Me.pnlDetail.BackColor = System.Drawing.Color.Transparent
        Me.pnlDetail.Controls.Add(Me.btnRemoveFreeText)
        Me.pnlDetail.Controls.Add(Me.btnAddFreeText)
        Me.pnlDetail.Controls.Add(Me.dgvDetails)
        Me.pnlDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetail.Location = New System.Drawing.Point(10, 301)
        Me.pnlDetail.Name = "pnlDetail"
        Me.pnlDetail.Size = New System.Drawing.Size(862, 182)
        Me.pnlDetail.TabIndex = 248
        '
        'btnRemoveFreeText
        '
        Me.btnRemoveFreeText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveFreeText.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnRemoveFreeText.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRemoveFreeText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemoveFreeText.Image = WinResourceFile.delete_Rounrd_24x24
        Me.btnRemoveFreeText.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnRemoveFreeText.Location = New System.Drawing.Point(815, 56)
        Me.btnRemoveFreeText.Name = "btnRemoveFreeText"
        Me.btnRemoveFreeText.Size = New System.Drawing.Size(42, 34)
        Me.btnRemoveFreeText.TabIndex = 249
        Me.btnRemoveFreeText.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnRemoveFreeText, "Click here to remove free text")
        '
        'btnAddFreeText
        '
        Me.btnAddFreeText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddFreeText.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnAddFreeText.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAddFreeText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddFreeText.Image = WinResourceFile.add1
        Me.btnAddFreeText.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAddFreeText.Location = New System.Drawing.Point(815, 16)
        Me.btnAddFreeText.Name = "btnAddFreeText"
        Me.btnAddFreeText.Size = New System.Drawing.Size(42, 34)
        Me.btnAddFreeText.TabIndex = 248
        Me.btnAddFreeText.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnAddFreeText, "Click here to add free text")
        '
        'dgvDetails
        '
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDetails.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Code, Me.Description, Me.Price, Me.Quantity, Me.Discount, Me.TotalTax, Me.Total})
        Me.dgvDetails.Location = New System.Drawing.Point(0, 15)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvDetails.Size = New System.Drawing.Size(809, 164)
        Me.dgvDetails.TabIndex = 196
        '
        'Code
        '
        Me.Code.HeaderText = "Code"
        Me.Code.Name = "Code"
        Me.Code.ReadOnly = True
        Me.Code.Width = 125
        '
        'Description
        '
        Me.Description.HeaderText = "Description"
        Me.Description.Name = "Description"
        Me.Description.ReadOnly = True
        Me.Description.Width = 300
        '
        'Price
        '
        Me.Price.HeaderText = "Price"
        Me.Price.Name = "Price"
        Me.Price.Width = 50
        '
        'Quantity
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.Format = "N0"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.Quantity.DefaultCellStyle = DataGridViewCellStyle6
        Me.Quantity.HeaderText = "Quantity"
        Me.Quantity.Name = "Quantity"
        Me.Quantity.Width = 50
        '
        'Discount
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Discount.DefaultCellStyle = DataGridViewCellStyle2
        Me.Discount.HeaderText = "Discount"
        Me.Discount.Name = "Discount"
        Me.Discount.ReadOnly = True
        Me.Discount.Width = 75
        '
        'TotalTax
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.TotalTax.DefaultCellStyle = DataGridViewCellStyle3
        Me.TotalTax.HeaderText = "VAT"
        Me.TotalTax.Name = "TotalTax"
        Me.TotalTax.ReadOnly = True
        Me.TotalTax.Width = 75
        '
        'Total
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Total.DefaultCellStyle = DataGridViewCellStyle4
        Me.Total.HeaderText = "Total"
        Me.Total.Name = "Total"
        Me.Total.ReadOnly = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Product Code"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 125
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 300
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Price"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 50
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.Format = "N0"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn4.HeaderText = "Quantity"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 50
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn5.HeaderText = "Discount"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 75
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn6.HeaderText = "VAT"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 75
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn7.HeaderText = "Total"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 75
        '
        'frmFulfilmentInvoice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(882, 633)
        Me.Controls.Add(Me.pnlDetail)
        Me.Controls.Add(Me.pnlFooterMain)
        Me.Controls.Add(Me.pnlActions)
        Me.Controls.Add(Me.pnlHeaderDetail)
        Me.Controls.Add(Me.pnlHeaderMain)
        Me.Controls.Add(Me.Panel1)
        Me.MinimumSize = New System.Drawing.Size(888, 665)
        Me.Name = "frmFulfilmentInvoice"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "fulfilment invoice"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlHeaderMain.ResumeLayout(False)
        Me.pnlHeaderMain.PerformLayout()
        Me.pnlHeaderDetail.ResumeLayout(False)
        Me.pnlHeaderDetail.PerformLayout()
        Me.pnlActions.ResumeLayout(False)
        Me.pnlFooterMain.ResumeLayout(False)
        Me.pnlFooterMain.PerformLayout()
        Me.pnlTotal.ResumeLayout(False)
        Me.pnlTotal.PerformLayout()
        Me.pnlDetail.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
