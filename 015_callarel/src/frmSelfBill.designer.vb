Partial Class frmSelfBill
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelfBill))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtLessThan = New System.Windows.Forms.TextBox
        Me.lblValLessThan = New System.Windows.Forms.Label
        Me.txtGreaterThan = New System.Windows.Forms.TextBox
        Me.lblValGreaterThan = New System.Windows.Forms.Label
        Me.btnClear = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.cmbDealerCategory = New System.Windows.Forms.ComboBox
        Me.txtSelectedDealers = New System.Windows.Forms.TextBox
        Me.btnDealer = New System.Windows.Forms.Button
        Me.btnPrivireSelfBills = New System.Windows.Forms.Button
        Me.chkFreetextOnly = New System.Windows.Forms.CheckBox
        Me.chkIgnoreDate = New System.Windows.Forms.CheckBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.dtpCutOffDate = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.grCommissionStatment = New System.Windows.Forms.GroupBox
        Me.lblCommissionDate = New System.Windows.Forms.Label
        Me.lnkMore = New System.Windows.Forms.LinkLabel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnFineshSend = New System.Windows.Forms.Button
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnDisCard = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.dgvResults = New System.Windows.Forms.DataGridView
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.chkPrintOpitons = New System.Windows.Forms.CheckBox
        Me.dtpBillingDate = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblAdjustmentCommission = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblMsg = New System.Windows.Forms.Label
        Me.chkSelect = New System.Windows.Forms.CheckBox
        Me.lblTotal = New System.Windows.Forms.Label
        Me.lblFreeTextCommission = New System.Windows.Forms.Label
        Me.lblVat = New System.Windows.Forms.Label
        Me.lblSelfBillCommission = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.btnSummary = New System.Windows.Forms.Button
        Me.btnAddFreeText = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.grCommissionStatment.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.txtLessThan)
        Me.Panel1.Controls.Add(Me.lblValLessThan)
        Me.Panel1.Controls.Add(Me.txtGreaterThan)
        Me.Panel1.Controls.Add(Me.lblValGreaterThan)
        Me.Panel1.Controls.Add(Me.btnClear)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label55)
        Me.Panel1.Controls.Add(Me.cmbDealerCategory)
        Me.Panel1.Controls.Add(Me.txtSelectedDealers)
        Me.Panel1.Controls.Add(Me.btnDealer)
        Me.Panel1.Controls.Add(Me.btnPrivireSelfBills)
        Me.Panel1.Controls.Add(Me.chkFreetextOnly)
        Me.Panel1.Controls.Add(Me.chkIgnoreDate)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.dtpCutOffDate)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(885, 117)
        Me.Panel1.TabIndex = 0
        '
        'txtLessThan
        '
        Me.txtLessThan.Location = New System.Drawing.Point(371, 79)
        Me.txtLessThan.Name = "txtLessThan"
        Me.txtLessThan.Size = New System.Drawing.Size(80, 21)
        Me.txtLessThan.TabIndex = 319
        '
        'lblValLessThan
        '
        Me.lblValLessThan.AutoSize = True
        Me.lblValLessThan.Location = New System.Drawing.Point(277, 83)
        Me.lblValLessThan.Name = "lblValLessThan"
        Me.lblValLessThan.Size = New System.Drawing.Size(60, 13)
        Me.lblValLessThan.TabIndex = 318
        Me.lblValLessThan.Text = "Less than :"
        '
        'txtGreaterThan
        '
        Me.txtGreaterThan.Location = New System.Drawing.Point(111, 79)
        Me.txtGreaterThan.Name = "txtGreaterThan"
        Me.txtGreaterThan.Size = New System.Drawing.Size(80, 21)
        Me.txtGreaterThan.TabIndex = 317
        '
        'lblValGreaterThan
        '
        Me.lblValGreaterThan.AutoSize = True
        Me.lblValGreaterThan.Location = New System.Drawing.Point(7, 83)
        Me.lblValGreaterThan.Name = "lblValGreaterThan"
        Me.lblValGreaterThan.Size = New System.Drawing.Size(104, 13)
        Me.lblValGreaterThan.TabIndex = 316
        Me.lblValGreaterThan.Text = "Value greater than :"
        '
        'btnClear
        '
        Me.btnClear.BackgroundImage = CType(resources.GetObject("btnClear.BackgroundImage"), System.Drawing.Image)
        Me.btnClear.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClear.Image = WinResourceFile.ss_sub_cancel_main
        Me.btnClear.Location = New System.Drawing.Point(672, 37)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(32, 30)
        Me.btnClear.TabIndex = 7
        Me.btnClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(277, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 315
        Me.Label1.Text = "Dealer:"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(277, 9)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(90, 13)
        Me.Label55.TabIndex = 314
        Me.Label55.Text = "Dealer Category:"
        '
        'cmbDealerCategory
        '
        Me.cmbDealerCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDealerCategory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmbDealerCategory.Location = New System.Drawing.Point(371, 6)
        Me.cmbDealerCategory.MaxDropDownItems = 100
        Me.cmbDealerCategory.Name = "cmbDealerCategory"
        Me.cmbDealerCategory.Size = New System.Drawing.Size(264, 21)
        Me.cmbDealerCategory.TabIndex = 2
        '
        'txtSelectedDealers
        '
        Me.txtSelectedDealers.BackColor = System.Drawing.SystemColors.Window
        Me.txtSelectedDealers.Location = New System.Drawing.Point(371, 35)
        Me.txtSelectedDealers.Multiline = True
        Me.txtSelectedDealers.Name = "txtSelectedDealers"
        Me.txtSelectedDealers.ReadOnly = True
        Me.txtSelectedDealers.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSelectedDealers.Size = New System.Drawing.Size(264, 35)
        Me.txtSelectedDealers.TabIndex = 5
        '
        'btnDealer
        '
        Me.btnDealer.BackgroundImage = CType(resources.GetObject("btnDealer.BackgroundImage"), System.Drawing.Image)
        Me.btnDealer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDealer.Image = WinResourceFile.businessman_find24x24
        Me.btnDealer.Location = New System.Drawing.Point(639, 37)
        Me.btnDealer.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDealer.Name = "btnDealer"
        Me.btnDealer.Size = New System.Drawing.Size(30, 30)
        Me.btnDealer.TabIndex = 6
        Me.btnDealer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnPrivireSelfBills
        '
        Me.btnPrivireSelfBills.BackgroundImage = CType(resources.GetObject("btnPrivireSelfBills.BackgroundImage"), System.Drawing.Image)
        Me.btnPrivireSelfBills.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPrivireSelfBills.Image = WinResourceFile.ss_sub_preview
        Me.btnPrivireSelfBills.Location = New System.Drawing.Point(720, 6)
        Me.btnPrivireSelfBills.Name = "btnPrivireSelfBills"
        Me.btnPrivireSelfBills.Size = New System.Drawing.Size(90, 38)
        Me.btnPrivireSelfBills.TabIndex = 8
        Me.btnPrivireSelfBills.Text = "Search"
        Me.btnPrivireSelfBills.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrivireSelfBills.UseVisualStyleBackColor = True
        '
        'chkFreetextOnly
        '
        Me.chkFreetextOnly.AutoSize = True
        Me.chkFreetextOnly.Location = New System.Drawing.Point(10, 53)
        Me.chkFreetextOnly.Name = "chkFreetextOnly"
        Me.chkFreetextOnly.Size = New System.Drawing.Size(156, 17)
        Me.chkFreetextOnly.TabIndex = 4
        Me.chkFreetextOnly.Text = "Free Text Commission Only"
        Me.chkFreetextOnly.UseVisualStyleBackColor = True
        '
        'chkIgnoreDate
        '
        Me.chkIgnoreDate.AutoSize = True
        Me.chkIgnoreDate.Location = New System.Drawing.Point(10, 30)
        Me.chkIgnoreDate.Name = "chkIgnoreDate"
        Me.chkIgnoreDate.Size = New System.Drawing.Size(139, 17)
        Me.chkIgnoreDate.TabIndex = 3
        Me.chkIgnoreDate.Text = "Ignore Last Billing Date "
        Me.chkIgnoreDate.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GroupBox2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 107)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(885, 10)
        Me.Panel3.TabIndex = 301
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(885, 1)
        Me.GroupBox2.TabIndex = 233
        Me.GroupBox2.TabStop = False
        '
        'dtpCutOffDate
        '
        Me.dtpCutOffDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpCutOffDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCutOffDate.Location = New System.Drawing.Point(111, 4)
        Me.dtpCutOffDate.Name = "dtpCutOffDate"
        Me.dtpCutOffDate.Size = New System.Drawing.Size(143, 21)
        Me.dtpCutOffDate.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 298
        Me.Label2.Text = "Cut-off Date :"
        '
        'grCommissionStatment
        '
        Me.grCommissionStatment.Controls.Add(Me.lblCommissionDate)
        Me.grCommissionStatment.Controls.Add(Me.lnkMore)
        Me.grCommissionStatment.Location = New System.Drawing.Point(10, 34)
        Me.grCommissionStatment.Name = "grCommissionStatment"
        Me.grCommissionStatment.Size = New System.Drawing.Size(323, 41)
        Me.grCommissionStatment.TabIndex = 306
        Me.grCommissionStatment.TabStop = False
        Me.grCommissionStatment.Text = "Commission Reconciliation Status"
        '
        'lblCommissionDate
        '
        Me.lblCommissionDate.AutoSize = True
        Me.lblCommissionDate.Location = New System.Drawing.Point(6, 17)
        Me.lblCommissionDate.Name = "lblCommissionDate"
        Me.lblCommissionDate.Size = New System.Drawing.Size(144, 13)
        Me.lblCommissionDate.TabIndex = 304
        Me.lblCommissionDate.Text = "Commission reconciled up to "
        '
        'lnkMore
        '
        Me.lnkMore.AutoSize = True
        Me.lnkMore.Location = New System.Drawing.Point(286, 17)
        Me.lnkMore.Name = "lnkMore"
        Me.lnkMore.Size = New System.Drawing.Size(31, 13)
        Me.lnkMore.TabIndex = 305
        Me.lnkMore.TabStop = True
        Me.lnkMore.Text = "More"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.btnFineshSend)
        Me.Panel2.Controls.Add(Me.Panel9)
        Me.Panel2.Controls.Add(Me.btnDisCard)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(10, 535)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(885, 55)
        Me.Panel2.TabIndex = 0
        '
        'btnFineshSend
        '
        Me.btnFineshSend.BackgroundImage = CType(resources.GetObject("btnFineshSend.BackgroundImage"), System.Drawing.Image)
        Me.btnFineshSend.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFineshSend.Image = WinResourceFile.ss_sub_finish_send
        Me.btnFineshSend.Location = New System.Drawing.Point(0, 17)
        Me.btnFineshSend.Name = "btnFineshSend"
        Me.btnFineshSend.Size = New System.Drawing.Size(90, 38)
        Me.btnFineshSend.TabIndex = 14
        Me.btnFineshSend.Text = "Finish && Send"
        Me.btnFineshSend.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFineshSend.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox1)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(885, 10)
        Me.Panel9.TabIndex = 13
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(0, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(885, 1)
        Me.GroupBox1.TabIndex = 233
        Me.GroupBox1.TabStop = False
        '
        'btnDisCard
        '
        Me.btnDisCard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDisCard.BackgroundImage = CType(resources.GetObject("btnDisCard.BackgroundImage"), System.Drawing.Image)
        Me.btnDisCard.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDisCard.Image = WinResourceFile.ss_sub_cancel_main
        Me.btnDisCard.Location = New System.Drawing.Point(699, 17)
        Me.btnDisCard.Name = "btnDisCard"
        Me.btnDisCard.Size = New System.Drawing.Size(90, 38)
        Me.btnDisCard.TabIndex = 15
        Me.btnDisCard.Text = "Cancel"
        Me.btnDisCard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(795, 17)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.Panel7)
        Me.Panel4.Controls.Add(Me.Panel6)
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(10, 127)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(885, 408)
        Me.Panel4.TabIndex = 7
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Transparent
        Me.Panel7.Controls.Add(Me.dgvResults)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(787, 277)
        Me.Panel7.TabIndex = 3
        '
        'dgvResults
        '
        Me.dgvResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvResults.Location = New System.Drawing.Point(0, 0)
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.Size = New System.Drawing.Size(787, 277)
        Me.dgvResults.TabIndex = 9
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.chkPrintOpitons)
        Me.Panel6.Controls.Add(Me.dtpBillingDate)
        Me.Panel6.Controls.Add(Me.Label5)
        Me.Panel6.Controls.Add(Me.lblAdjustmentCommission)
        Me.Panel6.Controls.Add(Me.Label8)
        Me.Panel6.Controls.Add(Me.grCommissionStatment)
        Me.Panel6.Controls.Add(Me.lblMsg)
        Me.Panel6.Controls.Add(Me.chkSelect)
        Me.Panel6.Controls.Add(Me.lblTotal)
        Me.Panel6.Controls.Add(Me.lblFreeTextCommission)
        Me.Panel6.Controls.Add(Me.lblVat)
        Me.Panel6.Controls.Add(Me.lblSelfBillCommission)
        Me.Panel6.Controls.Add(Me.Label7)
        Me.Panel6.Controls.Add(Me.Label6)
        Me.Panel6.Controls.Add(Me.Label4)
        Me.Panel6.Controls.Add(Me.Label3)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(0, 277)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(787, 131)
        Me.Panel6.TabIndex = 2
        '
        'chkPrintOpitons
        '
        Me.chkPrintOpitons.AutoSize = True
        Me.chkPrintOpitons.Checked = True
        Me.chkPrintOpitons.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintOpitons.Location = New System.Drawing.Point(12, 108)
        Me.chkPrintOpitons.Name = "chkPrintOpitons"
        Me.chkPrintOpitons.Size = New System.Drawing.Size(149, 17)
        Me.chkPrintOpitons.TabIndex = 309
        Me.chkPrintOpitons.Text = "Email/Print detailed selfbill"
        Me.chkPrintOpitons.UseVisualStyleBackColor = True
        '
        'dtpBillingDate
        '
        Me.dtpBillingDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpBillingDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBillingDate.Location = New System.Drawing.Point(88, 81)
        Me.dtpBillingDate.Name = "dtpBillingDate"
        Me.dtpBillingDate.Size = New System.Drawing.Size(139, 21)
        Me.dtpBillingDate.TabIndex = 308
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 85)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 13)
        Me.Label5.TabIndex = 307
        Me.Label5.Text = "Billing Date :"
        '
        'lblAdjustmentCommission
        '
        Me.lblAdjustmentCommission.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAdjustmentCommission.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjustmentCommission.Location = New System.Drawing.Point(699, 51)
        Me.lblAdjustmentCommission.Name = "lblAdjustmentCommission"
        Me.lblAdjustmentCommission.Size = New System.Drawing.Size(84, 13)
        Me.lblAdjustmentCommission.TabIndex = 305
        Me.lblAdjustmentCommission.Text = "£0.00"
        Me.lblAdjustmentCommission.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(515, 51)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(190, 13)
        Me.Label8.TabIndex = 304
        Me.Label8.Text = "Total Self Bill Adjustment Commission :"
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblMsg.Location = New System.Drawing.Point(81, 6)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(143, 13)
        Me.lblMsg.TabIndex = 303
        Me.lblMsg.Text = "0 Dealers Listed / 0 Selected"
        '
        'chkSelect
        '
        Me.chkSelect.AutoSize = True
        Me.chkSelect.Location = New System.Drawing.Point(0, 5)
        Me.chkSelect.Name = "chkSelect"
        Me.chkSelect.Size = New System.Drawing.Size(69, 17)
        Me.chkSelect.TabIndex = 13
        Me.chkSelect.Text = "Select All"
        Me.chkSelect.UseVisualStyleBackColor = True
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotal.ForeColor = System.Drawing.Color.Blue
        Me.lblTotal.Location = New System.Drawing.Point(607, 87)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(180, 19)
        Me.lblTotal.TabIndex = 301
        Me.lblTotal.Text = "£0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFreeTextCommission
        '
        Me.lblFreeTextCommission.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFreeTextCommission.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFreeTextCommission.Location = New System.Drawing.Point(661, 30)
        Me.lblFreeTextCommission.Name = "lblFreeTextCommission"
        Me.lblFreeTextCommission.Size = New System.Drawing.Size(122, 13)
        Me.lblFreeTextCommission.TabIndex = 300
        Me.lblFreeTextCommission.Text = "£0.00"
        Me.lblFreeTextCommission.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVat
        '
        Me.lblVat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVat.Location = New System.Drawing.Point(623, 72)
        Me.lblVat.Name = "lblVat"
        Me.lblVat.Size = New System.Drawing.Size(160, 13)
        Me.lblVat.TabIndex = 299
        Me.lblVat.Text = "£0.00"
        Me.lblVat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSelfBillCommission
        '
        Me.lblSelfBillCommission.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelfBillCommission.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelfBillCommission.Location = New System.Drawing.Point(644, 9)
        Me.lblSelfBillCommission.Name = "lblSelfBillCommission"
        Me.lblSelfBillCommission.Size = New System.Drawing.Size(139, 13)
        Me.lblSelfBillCommission.TabIndex = 298
        Me.lblSelfBillCommission.Text = "£0.00"
        Me.lblSelfBillCommission.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(515, 92)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 13)
        Me.Label7.TabIndex = 297
        Me.Label7.Text = "Total Commission :"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(515, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 296
        Me.Label6.Text = "Total VAT :"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(515, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(146, 13)
        Me.Label4.TabIndex = 295
        Me.Label4.Text = "Total Free Text Commission :"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(515, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(132, 13)
        Me.Label3.TabIndex = 294
        Me.Label3.Text = "Total Self Bill Commission :"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.btnSummary)
        Me.Panel5.Controls.Add(Me.btnAddFreeText)
        Me.Panel5.Controls.Add(Me.btnPreview)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(787, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(98, 408)
        Me.Panel5.TabIndex = 0
        '
        'btnSummary
        '
        Me.btnSummary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSummary.BackgroundImage = CType(resources.GetObject("btnSummary.BackgroundImage"), System.Drawing.Image)
        Me.btnSummary.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSummary.Image = WinResourceFile.ss_sub_preview
        Me.btnSummary.Location = New System.Drawing.Point(8, 88)
        Me.btnSummary.Name = "btnSummary"
        Me.btnSummary.Size = New System.Drawing.Size(90, 38)
        Me.btnSummary.TabIndex = 12
        Me.btnSummary.Text = "&Preview Summary"
        Me.btnSummary.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSummary.UseVisualStyleBackColor = True
        '
        'btnAddFreeText
        '
        Me.btnAddFreeText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddFreeText.BackgroundImage = CType(resources.GetObject("btnAddFreeText.BackgroundImage"), System.Drawing.Image)
        Me.btnAddFreeText.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAddFreeText.Image = WinResourceFile.new_note
        Me.btnAddFreeText.Location = New System.Drawing.Point(8, 0)
        Me.btnAddFreeText.Name = "btnAddFreeText"
        Me.btnAddFreeText.Size = New System.Drawing.Size(90, 38)
        Me.btnAddFreeText.TabIndex = 10
        Me.btnAddFreeText.Text = "Add Free Text"
        Me.btnAddFreeText.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAddFreeText.UseVisualStyleBackColor = True
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreview.BackgroundImage = CType(resources.GetObject("btnPreview.BackgroundImage"), System.Drawing.Image)
        Me.btnPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPreview.Image = WinResourceFile.ss_sub_preview
        Me.btnPreview.Location = New System.Drawing.Point(8, 44)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(90, 38)
        Me.btnPreview.TabIndex = 11
        Me.btnPreview.Text = "&Preview Details"
        Me.btnPreview.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'frmSelfBill
        '
        Me.ClientSize = New System.Drawing.Size(905, 600)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmSelfBill"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "self bill"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.grCommissionStatment.ResumeLayout(False)
        Me.grCommissionStatment.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
