Partial Class frmDealerPayments
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDealerPayments))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.dgvResults = New System.Windows.Forms.DataGridView
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.btnPreview = New System.Windows.Forms.Button
        Me.btnPayUsingOtherMethods = New System.Windows.Forms.Button
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.tsPrintList = New System.Windows.Forms.ToolStrip
        Me.tssPrintList = New System.Windows.Forms.ToolStripSplitButton
        Me.tsmiPrintList = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPrintPaymentList = New System.Windows.Forms.ToolStripMenuItem
        Me.chkPrintInCurtomerCurrency = New System.Windows.Forms.CheckBox
        Me.btnSendAccountStatement = New System.Windows.Forms.Button
        Me.btnPrintStatment = New System.Windows.Forms.Button
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkSelect = New System.Windows.Forms.CheckBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.btnPostBACSpayments = New System.Windows.Forms.Button
        Me.lblMsg = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.dtpPaymentDate = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnMadePayments = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnPrevDealerPayments = New System.Windows.Forms.Button
        Me.dtpCutOffDate = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.dgvBACSpayments = New System.Windows.Forms.DataGridView
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.Button5 = New System.Windows.Forms.Button
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.lnkLblShowHide = New System.Windows.Forms.LinkLabel
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.chkSelectBACS = New System.Windows.Forms.CheckBox
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ToolTip1 = New Calritro.View.Common.ToolTip
        Me.Panel1.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.tsPrintList.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel11.SuspendLayout()
        CType(Me.dgvBACSpayments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Panel7)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.Panel6)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(748, 454)
        Me.Panel1.TabIndex = 0
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.dgvResults)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(0, 93)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(649, 249)
        Me.Panel7.TabIndex = 5
        '
        'dgvResults
        '
        Me.dgvResults.AllowUserToAddRows = False
        Me.dgvResults.AllowUserToDeleteRows = False
        Me.dgvResults.AllowUserToResizeColumns = False
        Me.dgvResults.AllowUserToResizeRows = False
        Me.dgvResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvResults.Location = New System.Drawing.Point(0, 0)
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.RowHeadersWidth = 22
        Me.dgvResults.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvResults.Size = New System.Drawing.Size(649, 249)
        Me.dgvResults.TabIndex = 1
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.btnPreview)
        Me.Panel5.Controls.Add(Me.btnPayUsingOtherMethods)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(649, 93)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(99, 249)
        Me.Panel5.TabIndex = 4
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreview.BackgroundImage = CType(resources.GetObject("btnPreview.BackgroundImage"), System.Drawing.Image)
        Me.btnPreview.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPreview.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPreview.Image = WinResourceFile._06_act_setup
        Me.btnPreview.Location = New System.Drawing.Point(9, 44)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(90, 38)
        Me.btnPreview.TabIndex = 304
        Me.btnPreview.Text = "&Preview Statement"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPreview.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'btnPayUsingOtherMethods
        '
        Me.btnPayUsingOtherMethods.BackgroundImage = CType(resources.GetObject("btnPayUsingOtherMethods.BackgroundImage"), System.Drawing.Image)
        Me.btnPayUsingOtherMethods.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPayUsingOtherMethods.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPayUsingOtherMethods.Image = WinResourceFile.wallet_closed_24x24
        Me.btnPayUsingOtherMethods.Location = New System.Drawing.Point(9, 0)
        Me.btnPayUsingOtherMethods.Name = "btnPayUsingOtherMethods"
        Me.btnPayUsingOtherMethods.Size = New System.Drawing.Size(90, 38)
        Me.btnPayUsingOtherMethods.TabIndex = 303
        Me.btnPayUsingOtherMethods.Text = "Pay Manually"
        Me.btnPayUsingOtherMethods.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPayUsingOtherMethods.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.tsPrintList)
        Me.Panel6.Controls.Add(Me.chkPrintInCurtomerCurrency)
        Me.Panel6.Controls.Add(Me.btnSendAccountStatement)
        Me.Panel6.Controls.Add(Me.btnPrintStatment)
        Me.Panel6.Controls.Add(Me.Panel12)
        Me.Panel6.Controls.Add(Me.chkSelect)
        Me.Panel6.Controls.Add(Me.Button7)
        Me.Panel6.Controls.Add(Me.btnPostBACSpayments)
        Me.Panel6.Controls.Add(Me.lblMsg)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(0, 342)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(748, 112)
        Me.Panel6.TabIndex = 3
        '
        'tsPrintList
        '
        Me.tsPrintList.AutoSize = False
        Me.tsPrintList.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.tsPrintList.Dock = System.Windows.Forms.DockStyle.None
        Me.tsPrintList.GripMargin = New System.Windows.Forms.Padding(0)
        Me.tsPrintList.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsPrintList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssPrintList})
        Me.tsPrintList.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsPrintList.Location = New System.Drawing.Point(1, 74)
        Me.tsPrintList.Name = "tsPrintList"
        Me.tsPrintList.Padding = New System.Windows.Forms.Padding(0)
        Me.tsPrintList.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.tsPrintList.Size = New System.Drawing.Size(113, 36)
        Me.tsPrintList.Stretch = True
        Me.tsPrintList.TabIndex = 2
        '
        'tssPrintList
        '
        Me.tssPrintList.AutoSize = False
        Me.tssPrintList.BackgroundImage = CType(resources.GetObject("tssPrintList.BackgroundImage"), System.Drawing.Image)
        Me.tssPrintList.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.tssPrintList.DropDownButtonWidth = 10
        Me.tssPrintList.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPrintList, Me.tsmiPrintPaymentList})
        Me.tssPrintList.Image = WinResourceFile.ss_sub_print
        Me.tssPrintList.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tssPrintList.Name = "tssPrintList"
        Me.tssPrintList.Size = New System.Drawing.Size(110, 38)
        Me.tssPrintList.Text = "Print List"
        '
        'tsmiPrintList
        '
        Me.tsmiPrintList.BackColor = System.Drawing.Color.Transparent
        Me.tsmiPrintList.Image = WinResourceFile.ss_sub_print
        Me.tsmiPrintList.Name = "tsmiPrintList"
        Me.tsmiPrintList.Size = New System.Drawing.Size(170, 22)
        Me.tsmiPrintList.Text = "Print List"
        '
        'tsmiPrintPaymentList
        '
        Me.tsmiPrintPaymentList.Image = WinResourceFile.ss_sub_print
        Me.tsmiPrintPaymentList.Name = "tsmiPrintPaymentList"
        Me.tsmiPrintPaymentList.Size = New System.Drawing.Size(170, 22)
        Me.tsmiPrintPaymentList.Text = "Print Payment List"
        '
        'chkPrintInCurtomerCurrency
        '
        Me.chkPrintInCurtomerCurrency.AutoSize = True
        Me.chkPrintInCurtomerCurrency.Location = New System.Drawing.Point(0, 42)
        Me.chkPrintInCurtomerCurrency.Name = "chkPrintInCurtomerCurrency"
        Me.chkPrintInCurtomerCurrency.Size = New System.Drawing.Size(158, 17)
        Me.chkPrintInCurtomerCurrency.TabIndex = 313
        Me.chkPrintInCurtomerCurrency.Text = "Print in customers’ currency"
        Me.chkPrintInCurtomerCurrency.UseVisualStyleBackColor = True
        '
        'btnSendAccountStatement
        '
        Me.btnSendAccountStatement.BackgroundImage = CType(resources.GetObject("btnSendAccountStatement.BackgroundImage"), System.Drawing.Image)
        Me.btnSendAccountStatement.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSendAccountStatement.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSendAccountStatement.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSendAccountStatement.Image = WinResourceFile.printer_ok
        Me.btnSendAccountStatement.Location = New System.Drawing.Point(235, 72)
        Me.btnSendAccountStatement.Name = "btnSendAccountStatement"
        Me.btnSendAccountStatement.Size = New System.Drawing.Size(113, 38)
        Me.btnSendAccountStatement.TabIndex = 312
        Me.btnSendAccountStatement.Text = "Send Acc. Statement"
        Me.btnSendAccountStatement.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnSendAccountStatement, "Send or print statement based on client preferences")
        Me.btnSendAccountStatement.UseVisualStyleBackColor = True
        '
        'btnPrintStatment
        '
        Me.btnPrintStatment.BackgroundImage = CType(resources.GetObject("btnPrintStatment.BackgroundImage"), System.Drawing.Image)
        Me.btnPrintStatment.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrintStatment.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPrintStatment.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintStatment.Image = WinResourceFile.printer_ok
        Me.btnPrintStatment.Location = New System.Drawing.Point(117, 72)
        Me.btnPrintStatment.Name = "btnPrintStatment"
        Me.btnPrintStatment.Size = New System.Drawing.Size(113, 38)
        Me.btnPrintStatment.TabIndex = 311
        Me.btnPrintStatment.Text = "Print Acc. Statement"
        Me.btnPrintStatment.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrintStatment.UseVisualStyleBackColor = True
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.Transparent
        Me.Panel12.Controls.Add(Me.GroupBox3)
        Me.Panel12.Location = New System.Drawing.Point(0, 62)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(1460, 10)
        Me.Panel12.TabIndex = 310
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Black
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(1460, 1)
        Me.GroupBox3.TabIndex = 233
        Me.GroupBox3.TabStop = False
        '
        'chkSelect
        '
        Me.chkSelect.AutoSize = True
        Me.chkSelect.Location = New System.Drawing.Point(0, 24)
        Me.chkSelect.Name = "chkSelect"
        Me.chkSelect.Size = New System.Drawing.Size(170, 17)
        Me.chkSelect.TabIndex = 302
        Me.chkSelect.Text = "Select All (With Bank Account)"
        Me.chkSelect.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button7.BackgroundImage = CType(resources.GetObject("Button7.BackgroundImage"), System.Drawing.Image)
        Me.Button7.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.Button7.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button7.Image = WinResourceFile.ss_sub_close
        Me.Button7.Location = New System.Drawing.Point(658, 72)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(90, 38)
        Me.Button7.TabIndex = 309
        Me.Button7.Text = "Close"
        Me.Button7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button7.UseVisualStyleBackColor = True
        '
        'btnPostBACSpayments
        '
        Me.btnPostBACSpayments.AllowDrop = True
        Me.btnPostBACSpayments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPostBACSpayments.BackgroundImage = CType(resources.GetObject("btnPostBACSpayments.BackgroundImage"), System.Drawing.Image)
        Me.btnPostBACSpayments.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPostBACSpayments.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPostBACSpayments.Image = WinResourceFile.document_out_24x24
        Me.btnPostBACSpayments.Location = New System.Drawing.Point(562, 72)
        Me.btnPostBACSpayments.Name = "btnPostBACSpayments"
        Me.btnPostBACSpayments.Size = New System.Drawing.Size(90, 38)
        Me.btnPostBACSpayments.TabIndex = 308
        Me.btnPostBACSpayments.Text = "Post BACS Payments"
        Me.btnPostBACSpayments.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPostBACSpayments.UseVisualStyleBackColor = True
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblMsg.Location = New System.Drawing.Point(-3, 8)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(143, 13)
        Me.lblMsg.TabIndex = 303
        Me.lblMsg.Text = "0 Dealers Listed / 0 Selected"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.dtpPaymentDate)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.btnMadePayments)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.btnPrevDealerPayments)
        Me.Panel3.Controls.Add(Me.dtpCutOffDate)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(748, 93)
        Me.Panel3.TabIndex = 1
        '
        'dtpPaymentDate
        '
        Me.dtpPaymentDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpPaymentDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPaymentDate.Location = New System.Drawing.Point(86, 43)
        Me.dtpPaymentDate.Name = "dtpPaymentDate"
        Me.dtpPaymentDate.Size = New System.Drawing.Size(143, 21)
        Me.dtpPaymentDate.TabIndex = 304
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(-2, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 303
        Me.Label1.Text = "Payment Date :"
        '
        'btnMadePayments
        '
        Me.btnMadePayments.BackgroundImage = CType(resources.GetObject("btnMadePayments.BackgroundImage"), System.Drawing.Image)
        Me.btnMadePayments.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnMadePayments.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnMadePayments.Image = WinResourceFile.ss_sub_received_dealer
        Me.btnMadePayments.Location = New System.Drawing.Point(235, 43)
        Me.btnMadePayments.Name = "btnMadePayments"
        Me.btnMadePayments.Size = New System.Drawing.Size(90, 38)
        Me.btnMadePayments.TabIndex = 302
        Me.btnMadePayments.Tag = ""
        Me.btnMadePayments.Text = "Received Payments"
        Me.btnMadePayments.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMadePayments.UseVisualStyleBackColor = True
        Me.btnMadePayments.Visible = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.GroupBox2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 83)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(748, 10)
        Me.Panel4.TabIndex = 301
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(748, 1)
        Me.GroupBox2.TabIndex = 233
        Me.GroupBox2.TabStop = False
        '
        'btnPrevDealerPayments
        '
        Me.btnPrevDealerPayments.BackgroundImage = CType(resources.GetObject("btnPrevDealerPayments.BackgroundImage"), System.Drawing.Image)
        Me.btnPrevDealerPayments.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrevDealerPayments.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPrevDealerPayments.Image = WinResourceFile.ss_sub_pending_payment
        Me.btnPrevDealerPayments.Location = New System.Drawing.Point(235, 0)
        Me.btnPrevDealerPayments.Name = "btnPrevDealerPayments"
        Me.btnPrevDealerPayments.Size = New System.Drawing.Size(90, 38)
        Me.btnPrevDealerPayments.TabIndex = 300
        Me.btnPrevDealerPayments.Text = "Pending Payments"
        Me.btnPrevDealerPayments.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrevDealerPayments.UseVisualStyleBackColor = True
        '
        'dtpCutOffDate
        '
        Me.dtpCutOffDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpCutOffDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCutOffDate.Location = New System.Drawing.Point(86, 3)
        Me.dtpCutOffDate.Name = "dtpCutOffDate"
        Me.dtpCutOffDate.Size = New System.Drawing.Size(143, 21)
        Me.dtpCutOffDate.TabIndex = 299
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(-2, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 298
        Me.Label2.Text = "Cut-off Date :"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Black
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(1600, 1)
        Me.GroupBox4.TabIndex = 233
        Me.GroupBox4.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.Panel11)
        Me.Panel2.Controls.Add(Me.Panel9)
        Me.Panel2.Controls.Add(Me.Panel10)
        Me.Panel2.Controls.Add(Me.Panel8)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(10, 10)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(748, 454)
        Me.Panel2.TabIndex = 2
        Me.Panel2.Visible = False
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.dgvBACSpayments)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.Location = New System.Drawing.Point(0, 23)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(640, 355)
        Me.Panel11.TabIndex = 309
        '
        'dgvBACSpayments
        '
        Me.dgvBACSpayments.AllowUserToAddRows = False
        Me.dgvBACSpayments.AllowUserToDeleteRows = False
        Me.dgvBACSpayments.AllowUserToResizeColumns = False
        Me.dgvBACSpayments.AllowUserToResizeRows = False
        Me.dgvBACSpayments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBACSpayments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvBACSpayments.Location = New System.Drawing.Point(0, 0)
        Me.dgvBACSpayments.Name = "dgvBACSpayments"
        Me.dgvBACSpayments.RowHeadersWidth = 22
        Me.dgvBACSpayments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvBACSpayments.Size = New System.Drawing.Size(640, 355)
        Me.dgvBACSpayments.TabIndex = 2
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Button5)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel9.Location = New System.Drawing.Point(640, 23)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(108, 355)
        Me.Panel9.TabIndex = 307
        '
        'Button5
        '
        Me.Button5.BackgroundImage = CType(resources.GetObject("Button5.BackgroundImage"), System.Drawing.Image)
        Me.Button5.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.Button5.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(14, 0)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(93, 38)
        Me.Button5.TabIndex = 305
        Me.Button5.Text = "Preview Remittance Advice"
        Me.Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Button3)
        Me.Panel10.Controls.Add(Me.Button2)
        Me.Panel10.Controls.Add(Me.Button1)
        Me.Panel10.Controls.Add(Me.lnkLblShowHide)
        Me.Panel10.Controls.Add(Me.Panel13)
        Me.Panel10.Controls.Add(Me.chkSelectBACS)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel10.Location = New System.Drawing.Point(0, 378)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(748, 76)
        Me.Panel10.TabIndex = 2
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.BackgroundImage = CType(resources.GetObject("Button3.BackgroundImage"), System.Drawing.Image)
        Me.Button3.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.Button3.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button3.Image = WinResourceFile.exit_24x24
        Me.Button3.Location = New System.Drawing.Point(658, 35)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(90, 38)
        Me.Button3.TabIndex = 314
        Me.Button3.Text = "Close"
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.Button2.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button2.Image = WinResourceFile.ss_sub_copy
        Me.Button2.Location = New System.Drawing.Point(551, 35)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(101, 38)
        Me.Button2.TabIndex = 313
        Me.Button2.Text = "Export BACS payment(s) to CSV"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.Button1.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button1.Image = WinResourceFile.ss_sub_print
        Me.Button1.Location = New System.Drawing.Point(452, 35)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 38)
        Me.Button1.TabIndex = 312
        Me.Button1.Text = "Print Remittance"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lnkLblShowHide
        '
        Me.lnkLblShowHide.AutoSize = True
        Me.lnkLblShowHide.BackColor = System.Drawing.Color.Transparent
        Me.lnkLblShowHide.Location = New System.Drawing.Point(-2, 63)
        Me.lnkLblShowHide.Name = "lnkLblShowHide"
        Me.lnkLblShowHide.Size = New System.Drawing.Size(45, 13)
        Me.lnkLblShowHide.TabIndex = 304
        Me.lnkLblShowHide.TabStop = True
        Me.lnkLblShowHide.Text = "<<Back"
        '
        'Panel13
        '
        Me.Panel13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel13.BackColor = System.Drawing.Color.Transparent
        Me.Panel13.Controls.Add(Me.GroupBox4)
        Me.Panel13.Location = New System.Drawing.Point(1, 22)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(958, 10)
        Me.Panel13.TabIndex = 311
        '
        'chkSelectBACS
        '
        Me.chkSelectBACS.AutoSize = True
        Me.chkSelectBACS.Location = New System.Drawing.Point(0, 4)
        Me.chkSelectBACS.Name = "chkSelectBACS"
        Me.chkSelectBACS.Size = New System.Drawing.Size(69, 17)
        Me.chkSelectBACS.TabIndex = 307
        Me.chkSelectBACS.Text = "Select All"
        Me.chkSelectBACS.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.GroupBox1)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(748, 23)
        Me.Panel8.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(0, 15)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1235, 1)
        Me.GroupBox1.TabIndex = 234
        Me.GroupBox1.TabStop = False
        '
        'frmDealerPayments
        '
        Me.ClientSize = New System.Drawing.Size(768, 474)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.MinimumSize = New System.Drawing.Size(776, 508)
        Me.Name = "frmDealerPayments"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "dealer payments"
        Me.Panel1.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.tsPrintList.ResumeLayout(False)
        Me.tsPrintList.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        CType(Me.dgvBACSpayments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
