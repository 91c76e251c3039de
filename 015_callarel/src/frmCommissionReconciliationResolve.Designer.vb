Partial Class frmCommissionReconciliationResolve
    Inherits frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCommissionReconciliationResolve))
        Me.ilDisconnectIcon = New System.Windows.Forms.ImageList(Me.components)
        Me.miniToolStrip = New System.Windows.Forms.ToolStrip
        Me.ToolTip1 = New Calritro.View.Common.ToolTip
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.btnViewConnection = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.tsIgnoreClose = New System.Windows.Forms.ToolStrip
        Me.tssbIgnoreClose = New System.Windows.Forms.ToolStripSplitButton
        Me.tsmiIgnoreClose = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPayExpected = New System.Windows.Forms.ToolStripMenuItem
        Me.tsReviewPaymentDetails = New System.Windows.Forms.ToolStrip
        Me.tssbReviewPaymentDetails = New System.Windows.Forms.ToolStripSplitButton
        Me.tsmiReviewPaymentDetails = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiEnquireWithNetwork = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiAwaitingPayment = New System.Windows.Forms.ToolStripMenuItem
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.btnCopytoClipBoard = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.pnlReconcile = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnEnterPayments = New System.Windows.Forms.Button
        Me.btnAmountAdjust = New System.Windows.Forms.Button
        Me.btnNoPaymentAdded = New System.Windows.Forms.Button
        Me.btnEnquireWithNetwok = New System.Windows.Forms.Button
        Me.btnAwaitingPayment = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnPaymentAccept = New System.Windows.Forms.Button
        Me.btnMatchPayment = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pnlSimple = New System.Windows.Forms.Panel
        Me.lnkDisplayMode = New System.Windows.Forms.LinkLabel
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlConnections = New System.Windows.Forms.Panel
        Me.btnConnectionView = New System.Windows.Forms.Button
        Me.lblCount = New System.Windows.Forms.Label
        Me.lblDisputedAmount = New System.Windows.Forms.Label
        Me.lblde = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lnkSelectNone = New System.Windows.Forms.LinkLabel
        Me.lnkSelectAll = New System.Windows.Forms.LinkLabel
        Me.dgConnection = New System.Windows.Forms.DataGridView
        Me.pnlFilter = New System.Windows.Forms.Panel
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtDisputeValueGreaterThan = New CurrencyTextBox
        Me.txtDisputeValueLessThan = New CurrencyTextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.chkEnableStatement = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.btnSearchStatement = New System.Windows.Forms.Button
        Me.dtpStatementDate = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnNewStatement = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtStatementRef = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.chkOnlyUnrecognizedPayments = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.chkView = New System.Windows.Forms.CheckBox
        Me.lblFilterPeriod = New System.Windows.Forms.Label
        Me.txtTo = New System.Windows.Forms.Label
        Me.dtpPeriodStart = New System.Windows.Forms.DateTimePicker
        Me.cmbview = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.chkPeriod = New System.Windows.Forms.CheckBox
        Me.btnToBegining = New System.Windows.Forms.Button
        Me.txtPhoneNumber = New System.Windows.Forms.TextBox
        Me.cmbServiceProvider = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbNetwork = New System.Windows.Forms.ComboBox
        Me.cmbStatus = New System.Windows.Forms.ComboBox
        Me.cmbDispute = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbType = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.dtpPeriodEnd = New System.Windows.Forms.DateTimePicker
        Me.btnPevious = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnToEnd = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.pnlFooter.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.tsIgnoreClose.SuspendLayout()
        Me.tsReviewPaymentDetails.SuspendLayout()
        Me.pnlReconcile.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.pnlSimple.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlConnections.SuspendLayout()
        CType(Me.dgConnection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'ilDisconnectIcon
        '
        Me.ilDisconnectIcon.ImageStream = CType(resources.GetObject("ilDisconnectIcon.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilDisconnectIcon.TransparentColor = System.Drawing.Color.Transparent
        Me.ilDisconnectIcon.Images.SetKeyName(0, "dis_01.gif")
        Me.ilDisconnectIcon.Images.SetKeyName(1, "con_01.gif")
        Me.ilDisconnectIcon.Images.SetKeyName(2, "ss_sub_disconnect_not_clawback.gif")
        Me.ilDisconnectIcon.Images.SetKeyName(3, "ss_sub_delete.png")
        Me.ilDisconnectIcon.Images.SetKeyName(4, "ss_sub_reconciliation_unrecognise_payment.png")
        '
        'miniToolStrip
        '
        Me.miniToolStrip.AutoSize = False
        Me.miniToolStrip.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.miniToolStrip.CanOverflow = False
        Me.miniToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.miniToolStrip.GripMargin = New System.Windows.Forms.Padding(0)
        Me.miniToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.miniToolStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.miniToolStrip.Location = New System.Drawing.Point(1, 2)
        Me.miniToolStrip.Name = "miniToolStrip"
        Me.miniToolStrip.Padding = New System.Windows.Forms.Padding(0)
        Me.miniToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.miniToolStrip.Size = New System.Drawing.Size(127, 42)
        Me.miniToolStrip.Stretch = True
        Me.miniToolStrip.TabIndex = 16
        '
        'pnlFooter
        '
        Me.pnlFooter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.ToolStripContainer1)
        Me.pnlFooter.Controls.Add(Me.btnViewConnection)
        Me.pnlFooter.Controls.Add(Me.GroupBox6)
        Me.pnlFooter.Controls.Add(Me.Label21)
        Me.pnlFooter.Controls.Add(Me.Label23)
        Me.pnlFooter.Controls.Add(Me.btnCopytoClipBoard)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Controls.Add(Me.GroupBox2)
        Me.pnlFooter.Controls.Add(Me.Label22)
        Me.pnlFooter.Controls.Add(Me.Label12)
        Me.pnlFooter.Controls.Add(Me.Label19)
        Me.pnlFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFooter.Location = New System.Drawing.Point(0, 575)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(994, 46)
        Me.pnlFooter.TabIndex = 7
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.BottomToolStripPanel
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(150, 42)
        '
        'ToolStripContainer1.LeftToolStripPanel
        '
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(597, 12)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(150, 42)
        Me.ToolStripContainer1.TabIndex = 326
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanelVisible = False
        '
        'btnViewConnection
        '
        Me.btnViewConnection.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnViewConnection.BackColor = System.Drawing.Color.Transparent
        Me.btnViewConnection.BackgroundImage = CType(resources.GetObject("btnViewConnection.BackgroundImage"), System.Drawing.Image)
        Me.btnViewConnection.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnViewConnection.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnViewConnection.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnViewConnection.Image = WinResourceFile.ss_m_icon_ConnectionView24
        Me.btnViewConnection.Location = New System.Drawing.Point(11, 4)
        Me.btnViewConnection.Name = "btnViewConnection"
        Me.btnViewConnection.Size = New System.Drawing.Size(104, 38)
        Me.btnViewConnection.TabIndex = 328
        Me.btnViewConnection.Text = "Connection View"
        Me.btnViewConnection.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnViewConnection.UseVisualStyleBackColor = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.tsIgnoreClose)
        Me.GroupBox6.Controls.Add(Me.tsReviewPaymentDetails)
        Me.GroupBox6.Location = New System.Drawing.Point(462, 13)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(11, 28)
        Me.GroupBox6.TabIndex = 326
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "A.Resolve connection dispute by "
        Me.GroupBox6.Visible = False
        '
        'tsIgnoreClose
        '
        Me.tsIgnoreClose.AutoSize = False
        Me.tsIgnoreClose.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.tsIgnoreClose.Dock = System.Windows.Forms.DockStyle.None
        Me.tsIgnoreClose.GripMargin = New System.Windows.Forms.Padding(0)
        Me.tsIgnoreClose.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsIgnoreClose.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssbIgnoreClose})
        Me.tsIgnoreClose.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.tsIgnoreClose.Location = New System.Drawing.Point(190, 15)
        Me.tsIgnoreClose.Name = "tsIgnoreClose"
        Me.tsIgnoreClose.Padding = New System.Windows.Forms.Padding(0)
        Me.tsIgnoreClose.Size = New System.Drawing.Size(112, 41)
        Me.tsIgnoreClose.Stretch = True
        Me.tsIgnoreClose.TabIndex = 16
        '
        'tssbIgnoreClose
        '
        Me.tssbIgnoreClose.AutoSize = False
        Me.tssbIgnoreClose.BackgroundImage = CType(resources.GetObject("tssbIgnoreClose.BackgroundImage"), System.Drawing.Image)
        Me.tssbIgnoreClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.tssbIgnoreClose.DropDownButtonWidth = 10
        Me.tssbIgnoreClose.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiIgnoreClose, Me.tsmiPayExpected})
        Me.tssbIgnoreClose.Image = CType(resources.GetObject("tssbIgnoreClose.Image"), System.Drawing.Image)
        Me.tssbIgnoreClose.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tssbIgnoreClose.Name = "tssbIgnoreClose"
        Me.tssbIgnoreClose.Size = New System.Drawing.Size(110, 38)
        Me.tssbIgnoreClose.Text = "Ignore/Close "
        '
        'tsmiIgnoreClose
        '
        Me.tsmiIgnoreClose.BackColor = System.Drawing.Color.Transparent
        Me.tsmiIgnoreClose.Image = CType(resources.GetObject("tsmiIgnoreClose.Image"), System.Drawing.Image)
        Me.tsmiIgnoreClose.Name = "tsmiIgnoreClose"
        Me.tsmiIgnoreClose.Size = New System.Drawing.Size(146, 22)
        Me.tsmiIgnoreClose.Text = "Ignore/Close"
        '
        'tsmiPayExpected
        '
        Me.tsmiPayExpected.Image = CType(resources.GetObject("tsmiPayExpected.Image"), System.Drawing.Image)
        Me.tsmiPayExpected.Name = "tsmiPayExpected"
        Me.tsmiPayExpected.Size = New System.Drawing.Size(146, 22)
        Me.tsmiPayExpected.Text = "Pay expected "
        '
        'tsReviewPaymentDetails
        '
        Me.tsReviewPaymentDetails.AutoSize = False
        Me.tsReviewPaymentDetails.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.tsReviewPaymentDetails.Dock = System.Windows.Forms.DockStyle.None
        Me.tsReviewPaymentDetails.GripMargin = New System.Windows.Forms.Padding(0)
        Me.tsReviewPaymentDetails.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsReviewPaymentDetails.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssbReviewPaymentDetails})
        Me.tsReviewPaymentDetails.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.tsReviewPaymentDetails.Location = New System.Drawing.Point(10, 15)
        Me.tsReviewPaymentDetails.Name = "tsReviewPaymentDetails"
        Me.tsReviewPaymentDetails.Padding = New System.Windows.Forms.Padding(0)
        Me.tsReviewPaymentDetails.Size = New System.Drawing.Size(171, 41)
        Me.tsReviewPaymentDetails.Stretch = True
        Me.tsReviewPaymentDetails.TabIndex = 15
        '
        'tssbReviewPaymentDetails
        '
        Me.tssbReviewPaymentDetails.AutoSize = False
        Me.tssbReviewPaymentDetails.BackgroundImage = CType(resources.GetObject("tssbReviewPaymentDetails.BackgroundImage"), System.Drawing.Image)
        Me.tssbReviewPaymentDetails.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.tssbReviewPaymentDetails.DropDownButtonWidth = 10
        Me.tssbReviewPaymentDetails.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiReviewPaymentDetails, Me.tsmiEnquireWithNetwork, Me.tsmiAwaitingPayment})
        Me.tssbReviewPaymentDetails.Image = CType(resources.GetObject("tssbReviewPaymentDetails.Image"), System.Drawing.Image)
        Me.tssbReviewPaymentDetails.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tssbReviewPaymentDetails.Name = "tssbReviewPaymentDetails"
        Me.tssbReviewPaymentDetails.Size = New System.Drawing.Size(170, 38)
        Me.tssbReviewPaymentDetails.Text = "Review payment details"
        '
        'tsmiReviewPaymentDetails
        '
        Me.tsmiReviewPaymentDetails.BackColor = System.Drawing.Color.Transparent
        Me.tsmiReviewPaymentDetails.Image = CType(resources.GetObject("tsmiReviewPaymentDetails.Image"), System.Drawing.Image)
        Me.tsmiReviewPaymentDetails.Name = "tsmiReviewPaymentDetails"
        Me.tsmiReviewPaymentDetails.Size = New System.Drawing.Size(198, 22)
        Me.tsmiReviewPaymentDetails.Text = "Review payment details"
        '
        'tsmiEnquireWithNetwork
        '
        Me.tsmiEnquireWithNetwork.Image = CType(resources.GetObject("tsmiEnquireWithNetwork.Image"), System.Drawing.Image)
        Me.tsmiEnquireWithNetwork.Name = "tsmiEnquireWithNetwork"
        Me.tsmiEnquireWithNetwork.Size = New System.Drawing.Size(198, 22)
        Me.tsmiEnquireWithNetwork.Text = "Enquire with network"
        '
        'tsmiAwaitingPayment
        '
        Me.tsmiAwaitingPayment.BackColor = System.Drawing.Color.Transparent
        Me.tsmiAwaitingPayment.Image = CType(resources.GetObject("tsmiAwaitingPayment.Image"), System.Drawing.Image)
        Me.tsmiAwaitingPayment.Name = "tsmiAwaitingPayment"
        Me.tsmiAwaitingPayment.Size = New System.Drawing.Size(198, 22)
        Me.tsmiAwaitingPayment.Text = "Awaiting payment"
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(419, 22)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(25, 16)
        Me.Label21.TabIndex = 8
        Me.Label21.Text = "Resolve Unrecognized Payments by"
        Me.Label21.Visible = False
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(499, 27)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(11, 10)
        Me.Label23.TabIndex = 9
        Me.Label23.Visible = False
        '
        'btnCopytoClipBoard
        '
        Me.btnCopytoClipBoard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCopytoClipBoard.BackgroundImage = CType(resources.GetObject("btnCopytoClipBoard.BackgroundImage"), System.Drawing.Image)
        Me.btnCopytoClipBoard.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCopytoClipBoard.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCopytoClipBoard.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCopytoClipBoard.Image = WinResourceFile.ss_sub_save_folder
        Me.btnCopytoClipBoard.Location = New System.Drawing.Point(121, 4)
        Me.btnCopytoClipBoard.Name = "btnCopytoClipBoard"
        Me.btnCopytoClipBoard.Size = New System.Drawing.Size(134, 38)
        Me.btnCopytoClipBoard.TabIndex = 14
        Me.btnCopytoClipBoard.Text = "Copy to Clipboard"
        Me.btnCopytoClipBoard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(894, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(533, 17)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(16, 23)
        Me.GroupBox2.TabIndex = 325
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "A. Investigate"
        Me.GroupBox2.Visible = False
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(380, 26)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(10, 11)
        Me.Label22.TabIndex = 9
        Me.Label22.Visible = False
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(296, 23)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(11, 14)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Resolve connection disputes by"
        Me.Label12.Visible = False
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(334, 25)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(25, 10)
        Me.Label19.TabIndex = 5
        Me.Label19.Text = "4. Reconcile"
        Me.Label19.Visible = False
        '
        'pnlReconcile
        '
        Me.pnlReconcile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlReconcile.BackColor = System.Drawing.Color.Transparent
        Me.pnlReconcile.Controls.Add(Me.GroupBox3)
        Me.pnlReconcile.Controls.Add(Me.GroupBox4)
        Me.pnlReconcile.Controls.Add(Me.GroupBox1)
        Me.pnlReconcile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlReconcile.Location = New System.Drawing.Point(0, 494)
        Me.pnlReconcile.Name = "pnlReconcile"
        Me.pnlReconcile.Size = New System.Drawing.Size(994, 79)
        Me.pnlReconcile.TabIndex = 6
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.btnEnterPayments)
        Me.GroupBox3.Controls.Add(Me.btnAmountAdjust)
        Me.GroupBox3.Controls.Add(Me.btnNoPaymentAdded)
        Me.GroupBox3.Controls.Add(Me.btnEnquireWithNetwok)
        Me.GroupBox3.Controls.Add(Me.btnAwaitingPayment)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(677, 59)
        Me.GroupBox3.TabIndex = 326
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Resolve connection disputes by"
        '
        'btnEnterPayments
        '
        Me.btnEnterPayments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEnterPayments.BackgroundImage = CType(resources.GetObject("btnEnterPayments.BackgroundImage"), System.Drawing.Image)
        Me.btnEnterPayments.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEnterPayments.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEnterPayments.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnterPayments.Image = CType(resources.GetObject("btnEnterPayments.Image"), System.Drawing.Image)
        Me.btnEnterPayments.Location = New System.Drawing.Point(7, 16)
        Me.btnEnterPayments.Name = "btnEnterPayments"
        Me.btnEnterPayments.Size = New System.Drawing.Size(127, 37)
        Me.btnEnterPayments.TabIndex = 2
        Me.btnEnterPayments.Text = "Review Payment Details"
        Me.btnEnterPayments.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnAmountAdjust
        '
        Me.btnAmountAdjust.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAmountAdjust.BackgroundImage = CType(resources.GetObject("btnAmountAdjust.BackgroundImage"), System.Drawing.Image)
        Me.btnAmountAdjust.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAmountAdjust.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAmountAdjust.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAmountAdjust.Image = CType(resources.GetObject("btnAmountAdjust.Image"), System.Drawing.Image)
        Me.btnAmountAdjust.Location = New System.Drawing.Point(537, 16)
        Me.btnAmountAdjust.Name = "btnAmountAdjust"
        Me.btnAmountAdjust.Size = New System.Drawing.Size(133, 37)
        Me.btnAmountAdjust.TabIndex = 1
        Me.btnAmountAdjust.Text = "Pay Expected"
        Me.btnAmountAdjust.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnNoPaymentAdded
        '
        Me.btnNoPaymentAdded.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNoPaymentAdded.BackgroundImage = CType(resources.GetObject("btnNoPaymentAdded.BackgroundImage"), System.Drawing.Image)
        Me.btnNoPaymentAdded.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNoPaymentAdded.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNoPaymentAdded.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNoPaymentAdded.Image = CType(resources.GetObject("btnNoPaymentAdded.Image"), System.Drawing.Image)
        Me.btnNoPaymentAdded.Location = New System.Drawing.Point(404, 16)
        Me.btnNoPaymentAdded.Name = "btnNoPaymentAdded"
        Me.btnNoPaymentAdded.Size = New System.Drawing.Size(127, 37)
        Me.btnNoPaymentAdded.TabIndex = 1
        Me.btnNoPaymentAdded.Text = "Ignore/Close"
        Me.btnNoPaymentAdded.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnEnquireWithNetwok
        '
        Me.btnEnquireWithNetwok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEnquireWithNetwok.BackgroundImage = CType(resources.GetObject("btnEnquireWithNetwok.BackgroundImage"), System.Drawing.Image)
        Me.btnEnquireWithNetwok.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEnquireWithNetwok.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEnquireWithNetwok.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnquireWithNetwok.Image = CType(resources.GetObject("btnEnquireWithNetwok.Image"), System.Drawing.Image)
        Me.btnEnquireWithNetwok.Location = New System.Drawing.Point(139, 16)
        Me.btnEnquireWithNetwok.Name = "btnEnquireWithNetwok"
        Me.btnEnquireWithNetwok.Size = New System.Drawing.Size(127, 37)
        Me.btnEnquireWithNetwok.TabIndex = 1
        Me.btnEnquireWithNetwok.Text = "Enquire with Network"
        Me.btnEnquireWithNetwok.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEnquireWithNetwok.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnAwaitingPayment
        '
        Me.btnAwaitingPayment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAwaitingPayment.BackgroundImage = CType(resources.GetObject("btnAwaitingPayment.BackgroundImage"), System.Drawing.Image)
        Me.btnAwaitingPayment.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAwaitingPayment.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAwaitingPayment.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAwaitingPayment.Image = CType(resources.GetObject("btnAwaitingPayment.Image"), System.Drawing.Image)
        Me.btnAwaitingPayment.Location = New System.Drawing.Point(271, 16)
        Me.btnAwaitingPayment.Name = "btnAwaitingPayment"
        Me.btnAwaitingPayment.Size = New System.Drawing.Size(127, 37)
        Me.btnAwaitingPayment.TabIndex = 1
        Me.btnAwaitingPayment.Text = "Awaiting Payment"
        Me.btnAwaitingPayment.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.btnPaymentAccept)
        Me.GroupBox4.Controls.Add(Me.btnMatchPayment)
        Me.GroupBox4.Location = New System.Drawing.Point(708, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(274, 59)
        Me.GroupBox4.TabIndex = 327
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Resolve Unrecognized Payments by"
        '
        'btnPaymentAccept
        '
        Me.btnPaymentAccept.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPaymentAccept.BackgroundImage = CType(resources.GetObject("btnPaymentAccept.BackgroundImage"), System.Drawing.Image)
        Me.btnPaymentAccept.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPaymentAccept.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPaymentAccept.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaymentAccept.Image = CType(resources.GetObject("btnPaymentAccept.Image"), System.Drawing.Image)
        Me.btnPaymentAccept.Location = New System.Drawing.Point(7, 16)
        Me.btnPaymentAccept.Name = "btnPaymentAccept"
        Me.btnPaymentAccept.Size = New System.Drawing.Size(127, 37)
        Me.btnPaymentAccept.TabIndex = 1
        Me.btnPaymentAccept.Text = "Accept Unrecognized Payments"
        Me.btnPaymentAccept.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnMatchPayment
        '
        Me.btnMatchPayment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMatchPayment.BackgroundImage = CType(resources.GetObject("btnMatchPayment.BackgroundImage"), System.Drawing.Image)
        Me.btnMatchPayment.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnMatchPayment.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnMatchPayment.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMatchPayment.Image = CType(resources.GetObject("btnMatchPayment.Image"), System.Drawing.Image)
        Me.btnMatchPayment.Location = New System.Drawing.Point(140, 16)
        Me.btnMatchPayment.Name = "btnMatchPayment"
        Me.btnMatchPayment.Size = New System.Drawing.Size(127, 37)
        Me.btnMatchPayment.TabIndex = 1
        Me.btnMatchPayment.Text = "Match with Connection"
        Me.btnMatchPayment.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(12, 75)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(968, 1)
        Me.GroupBox1.TabIndex = 324
        Me.GroupBox1.TabStop = False
        '
        'pnlSimple
        '
        Me.pnlSimple.BackColor = System.Drawing.Color.Transparent
        Me.pnlSimple.Controls.Add(Me.lnkDisplayMode)
        Me.pnlSimple.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSimple.Location = New System.Drawing.Point(0, 0)
        Me.pnlSimple.Name = "pnlSimple"
        Me.pnlSimple.Size = New System.Drawing.Size(994, 26)
        Me.pnlSimple.TabIndex = 330
        '
        'lnkDisplayMode
        '
        Me.lnkDisplayMode.AutoSize = True
        Me.lnkDisplayMode.Location = New System.Drawing.Point(11, 9)
        Me.lnkDisplayMode.Name = "lnkDisplayMode"
        Me.lnkDisplayMode.Size = New System.Drawing.Size(28, 13)
        Me.lnkDisplayMode.TabIndex = 224
        Me.lnkDisplayMode.TabStop = True
        Me.lnkDisplayMode.Text = "Hide"
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.pnlConnections)
        Me.pnlMain.Controls.Add(Me.pnlFilter)
        Me.pnlMain.Location = New System.Drawing.Point(0, 25)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(994, 467)
        Me.pnlMain.TabIndex = 21
        '
        'pnlConnections
        '
        Me.pnlConnections.BackColor = System.Drawing.Color.Transparent
        Me.pnlConnections.Controls.Add(Me.btnConnectionView)
        Me.pnlConnections.Controls.Add(Me.lblCount)
        Me.pnlConnections.Controls.Add(Me.lblDisputedAmount)
        Me.pnlConnections.Controls.Add(Me.lblde)
        Me.pnlConnections.Controls.Add(Me.Label18)
        Me.pnlConnections.Controls.Add(Me.lnkSelectNone)
        Me.pnlConnections.Controls.Add(Me.lnkSelectAll)
        Me.pnlConnections.Controls.Add(Me.dgConnection)
        Me.pnlConnections.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlConnections.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlConnections.Location = New System.Drawing.Point(0, 236)
        Me.pnlConnections.Name = "pnlConnections"
        Me.pnlConnections.Size = New System.Drawing.Size(994, 231)
        Me.pnlConnections.TabIndex = 5
        '
        'btnConnectionView
        '
        Me.btnConnectionView.BackgroundImage = CType(resources.GetObject("btnConnectionView.BackgroundImage"), System.Drawing.Image)
        Me.btnConnectionView.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnConnectionView.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnConnectionView.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConnectionView.Image = WinResourceFile.ss_m_icon_ConnectionView16
        Me.btnConnectionView.Location = New System.Drawing.Point(189, 2)
        Me.btnConnectionView.Name = "btnConnectionView"
        Me.btnConnectionView.Size = New System.Drawing.Size(32, 23)
        Me.btnConnectionView.TabIndex = 11
        Me.btnConnectionView.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblCount
        '
        Me.lblCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(462, 209)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(0, 13)
        Me.lblCount.TabIndex = 10
        '
        'lblDisputedAmount
        '
        Me.lblDisputedAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDisputedAmount.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisputedAmount.Location = New System.Drawing.Point(865, 208)
        Me.lblDisputedAmount.Name = "lblDisputedAmount"
        Me.lblDisputedAmount.Size = New System.Drawing.Size(117, 22)
        Me.lblDisputedAmount.TabIndex = 9
        Me.lblDisputedAmount.Text = "0.00"
        Me.lblDisputedAmount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblde
        '
        Me.lblde.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblde.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblde.Location = New System.Drawing.Point(740, 210)
        Me.lblde.Name = "lblde"
        Me.lblde.Size = New System.Drawing.Size(152, 19)
        Me.lblde.TabIndex = 6
        Me.lblde.Text = "Disputed Amount :"
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(8, 6)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(175, 18)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "3. Select Disputes to Resolve"
        '
        'lnkSelectNone
        '
        Me.lnkSelectNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkSelectNone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSelectNone.Location = New System.Drawing.Point(65, 212)
        Me.lnkSelectNone.Name = "lnkSelectNone"
        Me.lnkSelectNone.Size = New System.Drawing.Size(72, 17)
        Me.lnkSelectNone.TabIndex = 2
        Me.lnkSelectNone.TabStop = True
        Me.lnkSelectNone.Text = "Select None"
        '
        'lnkSelectAll
        '
        Me.lnkSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkSelectAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSelectAll.Location = New System.Drawing.Point(8, 212)
        Me.lnkSelectAll.Name = "lnkSelectAll"
        Me.lnkSelectAll.Size = New System.Drawing.Size(56, 17)
        Me.lnkSelectAll.TabIndex = 1
        Me.lnkSelectAll.TabStop = True
        Me.lnkSelectAll.Text = "Select All"
        '
        'dgConnection
        '
        Me.dgConnection.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgConnection.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgConnection.Location = New System.Drawing.Point(11, 27)
        Me.dgConnection.Name = "dgConnection"
        Me.dgConnection.Size = New System.Drawing.Size(971, 178)
        Me.dgConnection.TabIndex = 8
        '
        'pnlFilter
        '
        Me.pnlFilter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFilter.Controls.Add(Me.GroupBox5)
        Me.pnlFilter.Controls.Add(Me.txtDisputeValueGreaterThan)
        Me.pnlFilter.Controls.Add(Me.txtDisputeValueLessThan)
        Me.pnlFilter.Controls.Add(Me.Label14)
        Me.pnlFilter.Controls.Add(Me.Label15)
        Me.pnlFilter.Controls.Add(Me.chkEnableStatement)
        Me.pnlFilter.Controls.Add(Me.Label11)
        Me.pnlFilter.Controls.Add(Me.btnSearchStatement)
        Me.pnlFilter.Controls.Add(Me.dtpStatementDate)
        Me.pnlFilter.Controls.Add(Me.Label2)
        Me.pnlFilter.Controls.Add(Me.btnNewStatement)
        Me.pnlFilter.Controls.Add(Me.Label1)
        Me.pnlFilter.Controls.Add(Me.txtStatementRef)
        Me.pnlFilter.Controls.Add(Me.Label3)
        Me.pnlFilter.Controls.Add(Me.txtNote)
        Me.pnlFilter.Controls.Add(Me.chkOnlyUnrecognizedPayments)
        Me.pnlFilter.Controls.Add(Me.Label13)
        Me.pnlFilter.Controls.Add(Me.chkView)
        Me.pnlFilter.Controls.Add(Me.lblFilterPeriod)
        Me.pnlFilter.Controls.Add(Me.txtTo)
        Me.pnlFilter.Controls.Add(Me.dtpPeriodStart)
        Me.pnlFilter.Controls.Add(Me.cmbview)
        Me.pnlFilter.Controls.Add(Me.Label17)
        Me.pnlFilter.Controls.Add(Me.chkPeriod)
        Me.pnlFilter.Controls.Add(Me.btnToBegining)
        Me.pnlFilter.Controls.Add(Me.txtPhoneNumber)
        Me.pnlFilter.Controls.Add(Me.cmbServiceProvider)
        Me.pnlFilter.Controls.Add(Me.Label4)
        Me.pnlFilter.Controls.Add(Me.Label5)
        Me.pnlFilter.Controls.Add(Me.Label6)
        Me.pnlFilter.Controls.Add(Me.Label7)
        Me.pnlFilter.Controls.Add(Me.Label8)
        Me.pnlFilter.Controls.Add(Me.cmbNetwork)
        Me.pnlFilter.Controls.Add(Me.cmbStatus)
        Me.pnlFilter.Controls.Add(Me.cmbDispute)
        Me.pnlFilter.Controls.Add(Me.Label9)
        Me.pnlFilter.Controls.Add(Me.cmbType)
        Me.pnlFilter.Controls.Add(Me.Label10)
        Me.pnlFilter.Controls.Add(Me.dtpPeriodEnd)
        Me.pnlFilter.Controls.Add(Me.btnPevious)
        Me.pnlFilter.Controls.Add(Me.btnNext)
        Me.pnlFilter.Controls.Add(Me.btnToEnd)
        Me.pnlFilter.Controls.Add(Me.btnApply)
        Me.pnlFilter.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFilter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFilter.Location = New System.Drawing.Point(0, 0)
        Me.pnlFilter.Name = "pnlFilter"
        Me.pnlFilter.Size = New System.Drawing.Size(994, 236)
        Me.pnlFilter.TabIndex = 4
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox5.Location = New System.Drawing.Point(13, 5)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(971, 1)
        Me.GroupBox5.TabIndex = 344
        Me.GroupBox5.TabStop = False
        '
        'txtDisputeValueGreaterThan
        '
        Me.txtDisputeValueGreaterThan.AcceptsReturn = True
        Me.txtDisputeValueGreaterThan.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtDisputeValueGreaterThan.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisputeValueGreaterThan.Location = New System.Drawing.Point(411, 149)
        Me.txtDisputeValueGreaterThan.MaxLength = 10
        Me.txtDisputeValueGreaterThan.Name = "txtDisputeValueGreaterThan"
        Me.txtDisputeValueGreaterThan.Size = New System.Drawing.Size(73, 21)
        Me.txtDisputeValueGreaterThan.TabIndex = 343
        Me.txtDisputeValueGreaterThan.Text = "0.0"
        Me.txtDisputeValueGreaterThan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDisputeValueLessThan
        '
        Me.txtDisputeValueLessThan.AcceptsReturn = True
        Me.txtDisputeValueLessThan.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtDisputeValueLessThan.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisputeValueLessThan.Location = New System.Drawing.Point(506, 149)
        Me.txtDisputeValueLessThan.MaxLength = 10
        Me.txtDisputeValueLessThan.Name = "txtDisputeValueLessThan"
        Me.txtDisputeValueLessThan.Size = New System.Drawing.Size(73, 21)
        Me.txtDisputeValueLessThan.TabIndex = 342
        Me.txtDisputeValueLessThan.Text = "0.0"
        Me.txtDisputeValueLessThan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(485, 152)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(22, 23)
        Me.Label14.TabIndex = 341
        Me.Label14.Text = "<"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(308, 152)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(101, 21)
        Me.Label15.TabIndex = 340
        Me.Label15.Text = "Dispute Value       >"
        '
        'chkEnableStatement
        '
        Me.chkEnableStatement.Location = New System.Drawing.Point(215, 16)
        Me.chkEnableStatement.Name = "chkEnableStatement"
        Me.chkEnableStatement.Size = New System.Drawing.Size(39, 19)
        Me.chkEnableStatement.TabIndex = 339
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(11, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(243, 19)
        Me.Label11.TabIndex = 338
        Me.Label11.Text = "1. Filter by Commission Statement"
        '
        'btnSearchStatement
        '
        Me.btnSearchStatement.BackgroundImage = CType(resources.GetObject("btnSearchStatement.BackgroundImage"), System.Drawing.Image)
        Me.btnSearchStatement.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearchStatement.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearchStatement.Image = CType(resources.GetObject("btnSearchStatement.Image"), System.Drawing.Image)
        Me.btnSearchStatement.Location = New System.Drawing.Point(263, 37)
        Me.btnSearchStatement.Name = "btnSearchStatement"
        Me.btnSearchStatement.Size = New System.Drawing.Size(32, 23)
        Me.btnSearchStatement.TabIndex = 337
        Me.btnSearchStatement.Tag = ""
        Me.btnSearchStatement.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearchStatement.UseVisualStyleBackColor = True
        '
        'dtpStatementDate
        '
        Me.dtpStatementDate.CustomFormat = "dd MMM yyyy"
        Me.dtpStatementDate.Enabled = False
        Me.dtpStatementDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpStatementDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStatementDate.Location = New System.Drawing.Point(151, 64)
        Me.dtpStatementDate.Name = "dtpStatementDate"
        Me.dtpStatementDate.Size = New System.Drawing.Size(144, 21)
        Me.dtpStatementDate.TabIndex = 335
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(27, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(119, 18)
        Me.Label2.TabIndex = 332
        Me.Label2.Text = "Statement Reference :"
        '
        'btnNewStatement
        '
        Me.btnNewStatement.BackgroundImage = CType(resources.GetObject("btnNewStatement.BackgroundImage"), System.Drawing.Image)
        Me.btnNewStatement.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewStatement.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewStatement.Image = CType(resources.GetObject("btnNewStatement.Image"), System.Drawing.Image)
        Me.btnNewStatement.Location = New System.Drawing.Point(301, 37)
        Me.btnNewStatement.Name = "btnNewStatement"
        Me.btnNewStatement.Size = New System.Drawing.Size(4, 23)
        Me.btnNewStatement.TabIndex = 336
        Me.btnNewStatement.Tag = "New"
        Me.btnNewStatement.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNewStatement.UseVisualStyleBackColor = True
        Me.btnNewStatement.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(27, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 18)
        Me.Label1.TabIndex = 330
        Me.Label1.Text = "Statement Date :"
        '
        'txtStatementRef
        '
        Me.txtStatementRef.Enabled = False
        Me.txtStatementRef.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatementRef.Location = New System.Drawing.Point(151, 38)
        Me.txtStatementRef.Name = "txtStatementRef"
        Me.txtStatementRef.Size = New System.Drawing.Size(109, 21)
        Me.txtStatementRef.TabIndex = 333
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(309, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 18)
        Me.Label3.TabIndex = 331
        Me.Label3.Text = "Note :"
        '
        'txtNote
        '
        Me.txtNote.Enabled = False
        Me.txtNote.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNote.Location = New System.Drawing.Point(397, 39)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(587, 44)
        Me.txtNote.TabIndex = 334
        '
        'chkOnlyUnrecognizedPayments
        '
        Me.chkOnlyUnrecognizedPayments.Location = New System.Drawing.Point(189, 173)
        Me.chkOnlyUnrecognizedPayments.Name = "chkOnlyUnrecognizedPayments"
        Me.chkOnlyUnrecognizedPayments.Size = New System.Drawing.Size(25, 20)
        Me.chkOnlyUnrecognizedPayments.TabIndex = 328
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(25, 174)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(158, 19)
        Me.Label13.TabIndex = 327
        Me.Label13.Text = "Only Unrecognized Payments :"
        '
        'chkView
        '
        Me.chkView.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkView.Location = New System.Drawing.Point(595, 123)
        Me.chkView.Name = "chkView"
        Me.chkView.Size = New System.Drawing.Size(106, 19)
        Me.chkView.TabIndex = 20
        Me.chkView.Text = "View :"
        Me.chkView.UseVisualStyleBackColor = True
        '
        'lblFilterPeriod
        '
        Me.lblFilterPeriod.AutoSize = True
        Me.lblFilterPeriod.Location = New System.Drawing.Point(840, 59)
        Me.lblFilterPeriod.Name = "lblFilterPeriod"
        Me.lblFilterPeriod.Size = New System.Drawing.Size(0, 13)
        Me.lblFilterPeriod.TabIndex = 19
        '
        'txtTo
        '
        Me.txtTo.Location = New System.Drawing.Point(840, 101)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(19, 16)
        Me.txtTo.TabIndex = 15
        Me.txtTo.Text = "To"
        '
        'dtpPeriodStart
        '
        Me.dtpPeriodStart.CustomFormat = "dd/MMM/yyyy"
        Me.dtpPeriodStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPeriodStart.Location = New System.Drawing.Point(714, 100)
        Me.dtpPeriodStart.Name = "dtpPeriodStart"
        Me.dtpPeriodStart.Size = New System.Drawing.Size(124, 21)
        Me.dtpPeriodStart.TabIndex = 14
        '
        'cmbview
        '
        Me.cmbview.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbview.Location = New System.Drawing.Point(714, 124)
        Me.cmbview.Name = "cmbview"
        Me.cmbview.Size = New System.Drawing.Size(124, 21)
        Me.cmbview.TabIndex = 13
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(9, 83)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(135, 17)
        Me.Label17.TabIndex = 11
        Me.Label17.Text = "2. Filter Disputes"
        '
        'chkPeriod
        '
        Me.chkPeriod.Checked = True
        Me.chkPeriod.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPeriod.Location = New System.Drawing.Point(688, 95)
        Me.chkPeriod.Name = "chkPeriod"
        Me.chkPeriod.Size = New System.Drawing.Size(24, 26)
        Me.chkPeriod.TabIndex = 10
        '
        'btnToBegining
        '
        Me.btnToBegining.BackgroundImage = CType(resources.GetObject("btnToBegining.BackgroundImage"), System.Drawing.Image)
        Me.btnToBegining.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnToBegining.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnToBegining.Image = WinResourceFile.ss_sub_fast_backward
        Me.btnToBegining.Location = New System.Drawing.Point(862, 124)
        Me.btnToBegining.Name = "btnToBegining"
        Me.btnToBegining.Size = New System.Drawing.Size(28, 26)
        Me.btnToBegining.TabIndex = 9
        Me.btnToBegining.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtPhoneNumber
        '
        Me.txtPhoneNumber.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhoneNumber.Location = New System.Drawing.Point(309, 197)
        Me.txtPhoneNumber.Name = "txtPhoneNumber"
        Me.txtPhoneNumber.Size = New System.Drawing.Size(270, 21)
        Me.txtPhoneNumber.TabIndex = 2
        '
        'cmbServiceProvider
        '
        Me.cmbServiceProvider.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServiceProvider.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbServiceProvider.Location = New System.Drawing.Point(149, 100)
        Me.cmbServiceProvider.Name = "cmbServiceProvider"
        Me.cmbServiceProvider.Size = New System.Drawing.Size(144, 21)
        Me.cmbServiceProvider.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(25, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 18)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Service Provider :"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(25, 124)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 18)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Network :"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(25, 149)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 17)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Status :"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(309, 124)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 17)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Dispute :"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(25, 198)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(272, 20)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Search Phone Number/IMEI/Connection Reference :"
        '
        'cmbNetwork
        '
        Me.cmbNetwork.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNetwork.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNetwork.Location = New System.Drawing.Point(149, 124)
        Me.cmbNetwork.Name = "cmbNetwork"
        Me.cmbNetwork.Size = New System.Drawing.Size(144, 21)
        Me.cmbNetwork.TabIndex = 1
        '
        'cmbStatus
        '
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStatus.Location = New System.Drawing.Point(149, 149)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(144, 21)
        Me.cmbStatus.TabIndex = 1
        '
        'cmbDispute
        '
        Me.cmbDispute.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDispute.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDispute.Location = New System.Drawing.Point(397, 124)
        Me.cmbDispute.Name = "cmbDispute"
        Me.cmbDispute.Size = New System.Drawing.Size(181, 21)
        Me.cmbDispute.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(309, 100)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 18)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Type :"
        '
        'cmbType
        '
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbType.Location = New System.Drawing.Point(397, 100)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(180, 21)
        Me.cmbType.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(594, 100)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(94, 22)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Connection Date :"
        '
        'dtpPeriodEnd
        '
        Me.dtpPeriodEnd.CustomFormat = "dd/MMM/yyyy"
        Me.dtpPeriodEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPeriodEnd.Location = New System.Drawing.Point(862, 99)
        Me.dtpPeriodEnd.Name = "dtpPeriodEnd"
        Me.dtpPeriodEnd.Size = New System.Drawing.Size(124, 21)
        Me.dtpPeriodEnd.TabIndex = 8
        '
        'btnPevious
        '
        Me.btnPevious.BackgroundImage = CType(resources.GetObject("btnPevious.BackgroundImage"), System.Drawing.Image)
        Me.btnPevious.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPevious.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPevious.Image = WinResourceFile.ss_sub_backward
        Me.btnPevious.Location = New System.Drawing.Point(894, 124)
        Me.btnPevious.Name = "btnPevious"
        Me.btnPevious.Size = New System.Drawing.Size(28, 26)
        Me.btnPevious.TabIndex = 9
        Me.btnPevious.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnNext
        '
        Me.btnNext.BackgroundImage = CType(resources.GetObject("btnNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNext.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNext.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNext.Image = WinResourceFile.ss_sub_forward
        Me.btnNext.Location = New System.Drawing.Point(926, 124)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(28, 26)
        Me.btnNext.TabIndex = 9
        Me.btnNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnToEnd
        '
        Me.btnToEnd.BackgroundImage = CType(resources.GetObject("btnToEnd.BackgroundImage"), System.Drawing.Image)
        Me.btnToEnd.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnToEnd.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnToEnd.Image = WinResourceFile.ss_sub_fast_forward
        Me.btnToEnd.Location = New System.Drawing.Point(958, 124)
        Me.btnToEnd.Name = "btnToEnd"
        Me.btnToEnd.Size = New System.Drawing.Size(28, 26)
        Me.btnToEnd.TabIndex = 9
        Me.btnToEnd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnApply
        '
        Me.btnApply.BackgroundImage = CType(resources.GetObject("btnApply.BackgroundImage"), System.Drawing.Image)
        Me.btnApply.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnApply.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnApply.Image = WinResourceFile.find_24x24
        Me.btnApply.Location = New System.Drawing.Point(595, 180)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(90, 38)
        Me.btnApply.TabIndex = 9
        Me.btnApply.Text = "Search"
        Me.btnApply.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmCommissionReconciliationResolve
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(994, 622)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlReconcile)
        Me.Controls.Add(Me.pnlSimple)
        Me.Controls.Add(Me.pnlMain)
        Me.MinimumSize = New System.Drawing.Size(964, 557)
        Me.Name = "frmCommissionReconciliationResolve"
        Me.Text = "commission reconciliation - resolve disputes"
        Me.pnlFooter.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.tsIgnoreClose.ResumeLayout(False)
        Me.tsIgnoreClose.PerformLayout()
        Me.tsReviewPaymentDetails.ResumeLayout(False)
        Me.tsReviewPaymentDetails.PerformLayout()
        Me.pnlReconcile.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.pnlSimple.ResumeLayout(False)
        Me.pnlSimple.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlConnections.ResumeLayout(False)
        Me.pnlConnections.PerformLayout()
        CType(Me.dgConnection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFilter.ResumeLayout(False)
        Me.pnlFilter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
