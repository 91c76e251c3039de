Partial Class frmDealerReturnReceiveNew
    Inherits frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDealerReturnReceiveNew))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.pnlActions = New System.Windows.Forms.Panel
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.btnCancelGRN = New System.Windows.Forms.Button
        Me.btnRejectReturn = New System.Windows.Forms.Button
        Me.btnUndoRejectReturn = New System.Windows.Forms.Button
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.BtnClose = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnComplete = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnPrintItemList = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btnHistory = New System.Windows.Forms.Button
        Me.btnNavNext = New System.Windows.Forms.Button
        Me.btnNavPrevious = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.pnlHeaderDetail = New System.Windows.Forms.Panel
        Me.lblEmployee = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.pnlHeaderMain = New System.Windows.Forms.Panel
        Me.lblSite = New System.Windows.Forms.TextBox
        Me.lblDealer = New System.Windows.Forms.TextBox
        Me.lblGRAnumber = New System.Windows.Forms.TextBox
        Me.lblRONumber = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpReceivedDate = New System.Windows.Forms.DateTimePicker
        Me.dtpAuthorizationIssued = New System.Windows.Forms.DateTimePicker
        Me.lblStatus = New System.Windows.Forms.Label
        Me.cmbCourier = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtCourier = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.cmbDespatchMethod = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtReference = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.pnlDetails = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.dgvDealerReturnReceive = New System.Windows.Forms.DataGridView
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.btnReceiveAll = New System.Windows.Forms.Button
        Me.btnIncreaseQty = New System.Windows.Forms.Button
        Me.btnDecreaseQty = New System.Windows.Forms.Button
        Me.btnProductdelivery = New System.Windows.Forms.Button
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.chkShowAllProducts = New System.Windows.Forms.CheckBox
        Me.pnlCurrency = New System.Windows.Forms.Panel
        Me.grCurrency = New System.Windows.Forms.GroupBox
        Me.rdoCurrecyCustomer = New System.Windows.Forms.RadioButton
        Me.rdoCurrecyBase = New System.Windows.Forms.RadioButton
        Me.btnCurrencyEdit = New System.Windows.Forms.Button
        Me.lblCurrencyMsg = New System.Windows.Forms.Label
        Me.pnlFooterMain = New System.Windows.Forms.Panel
        Me.pnlBinBulk = New System.Windows.Forms.Panel
        Me.optBulkArea = New System.Windows.Forms.RadioButton
        Me.optBinLocation = New System.Windows.Forms.RadioButton
        Me.cmbBinLocation = New System.Windows.Forms.ComboBox
        Me.cmbBulkArea = New System.Windows.Forms.ComboBox
        Me.lblTax = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblReceivedProducts = New System.Windows.Forms.Label
        Me.lblDelivaryCost = New System.Windows.Forms.Label
        Me.lblReceivedValue = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbLocation = New System.Windows.Forms.ComboBox
        Me.txtScanItem = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.pnlActions.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlHeaderDetail.SuspendLayout()
        Me.pnlHeaderMain.SuspendLayout()
        Me.pnlDetails.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.dgvDealerReturnReceive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.pnlCurrency.SuspendLayout()
        Me.grCurrency.SuspendLayout()
        Me.pnlFooterMain.SuspendLayout()
        Me.pnlBinBulk.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlActions
        '
        Me.pnlActions.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlActions.Controls.Add(Me.pnlBottom)
        Me.pnlActions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlActions.Location = New System.Drawing.Point(10, 625)
        Me.pnlActions.Name = "pnlActions"
        Me.pnlActions.Size = New System.Drawing.Size(850, 52)
        Me.pnlActions.TabIndex = 276
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlBottom.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnlBottom.Controls.Add(Me.Panel9)
        Me.pnlBottom.Controls.Add(Me.BtnClose)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.btnSave)
        Me.pnlBottom.Controls.Add(Me.btnComplete)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBottom.Location = New System.Drawing.Point(0, 0)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(850, 52)
        Me.pnlBottom.TabIndex = 0
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.btnCancelGRN)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnRejectReturn)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnUndoRejectReturn)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(-3, 14)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(300, 55)
        Me.FlowLayoutPanel1.TabIndex = 238
        '
        'btnCancelGRN
        '
        Me.btnCancelGRN.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelGRN.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancelGRN.BackgroundImage = CType(resources.GetObject("btnCancelGRN.BackgroundImage"), System.Drawing.Image)
        Me.btnCancelGRN.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancelGRN.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancelGRN.Image = WinResourceFile.document_stop1
        Me.btnCancelGRN.Location = New System.Drawing.Point(3, 0)
        Me.btnCancelGRN.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.btnCancelGRN.Name = "btnCancelGRN"
        Me.btnCancelGRN.Size = New System.Drawing.Size(90, 38)
        Me.btnCancelGRN.TabIndex = 236
        Me.btnCancelGRN.Text = "Cancel GRN"
        Me.btnCancelGRN.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancelGRN.UseVisualStyleBackColor = True
        Me.btnCancelGRN.Visible = False
        '
        'btnRejectReturn
        '
        Me.btnRejectReturn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRejectReturn.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnRejectReturn.BackgroundImage = CType(resources.GetObject("btnRejectReturn.BackgroundImage"), System.Drawing.Image)
        Me.btnRejectReturn.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRejectReturn.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRejectReturn.Image = WinResourceFile.DeaerReturnReceiveReject
        Me.btnRejectReturn.Location = New System.Drawing.Point(99, 0)
        Me.btnRejectReturn.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.btnRejectReturn.Name = "btnRejectReturn"
        Me.btnRejectReturn.Size = New System.Drawing.Size(90, 38)
        Me.btnRejectReturn.TabIndex = 237
        Me.btnRejectReturn.Text = "Reject"
        Me.btnRejectReturn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnRejectReturn.UseVisualStyleBackColor = True
        '
        'btnUndoRejectReturn
        '
        Me.btnUndoRejectReturn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUndoRejectReturn.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnUndoRejectReturn.BackgroundImage = CType(resources.GetObject("btnUndoRejectReturn.BackgroundImage"), System.Drawing.Image)
        Me.btnUndoRejectReturn.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUndoRejectReturn.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUndoRejectReturn.Image = WinResourceFile.DealerReturnReceiveUndoReject
        Me.btnUndoRejectReturn.Location = New System.Drawing.Point(195, 0)
        Me.btnUndoRejectReturn.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.btnUndoRejectReturn.Name = "btnUndoRejectReturn"
        Me.btnUndoRejectReturn.Size = New System.Drawing.Size(90, 38)
        Me.btnUndoRejectReturn.TabIndex = 238
        Me.btnUndoRejectReturn.Text = "Undo Reject"
        Me.btnUndoRejectReturn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUndoRejectReturn.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox1)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(850, 10)
        Me.Panel9.TabIndex = 237
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(0, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(850, 1)
        Me.GroupBox1.TabIndex = 233
        Me.GroupBox1.TabStop = False
        '
        'BtnClose
        '
        Me.BtnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnClose.BackgroundImage = CType(resources.GetObject("BtnClose.BackgroundImage"), System.Drawing.Image)
        Me.BtnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.BtnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.BtnClose.Image = WinResourceFile.ss_sub_close
        Me.BtnClose.Location = New System.Drawing.Point(760, 13)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(90, 38)
        Me.BtnClose.TabIndex = 2
        Me.BtnClose.Text = "Close"
        Me.BtnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.Enabled = False
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_cancel_main
        Me.btnCancel.Location = New System.Drawing.Point(665, 13)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(570, 13)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 191
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnComplete
        '
        Me.btnComplete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComplete.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnComplete.BackgroundImage = CType(resources.GetObject("btnComplete.BackgroundImage"), System.Drawing.Image)
        Me.btnComplete.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnComplete.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnComplete.Image = WinResourceFile.ss_sub_complete
        Me.btnComplete.Location = New System.Drawing.Point(474, 13)
        Me.btnComplete.Name = "btnComplete"
        Me.btnComplete.Size = New System.Drawing.Size(90, 38)
        Me.btnComplete.TabIndex = 0
        Me.btnComplete.Text = "Complete"
        Me.btnComplete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnComplete.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel1.Controls.Add(Me.btnPrintItemList)
        Me.Panel1.Controls.Add(Me.GroupBox5)
        Me.Panel1.Controls.Add(Me.btnHistory)
        Me.Panel1.Controls.Add(Me.btnNavNext)
        Me.Panel1.Controls.Add(Me.btnNavPrevious)
        Me.Panel1.Controls.Add(Me.btnNew)
        Me.Panel1.Controls.Add(Me.btnOpen)
        Me.Panel1.Controls.Add(Me.btnPrint)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel1.Size = New System.Drawing.Size(850, 81)
        Me.Panel1.TabIndex = 277
        '
        'btnPrintItemList
        '
        Me.btnPrintItemList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintItemList.BackgroundImage = CType(resources.GetObject("btnPrintItemList.BackgroundImage"), System.Drawing.Image)
        Me.btnPrintItemList.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrintItemList.Enabled = False
        Me.btnPrintItemList.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPrintItemList.Image = WinResourceFile.ss_m_icon_Sale_Reprint
        Me.btnPrintItemList.Location = New System.Drawing.Point(759, 0)
        Me.btnPrintItemList.Name = "btnPrintItemList"
        Me.btnPrintItemList.Size = New System.Drawing.Size(90, 38)
        Me.btnPrintItemList.TabIndex = 292
        Me.btnPrintItemList.TabStop = False
        Me.btnPrintItemList.Text = "Print Item List"
        Me.btnPrintItemList.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrintItemList.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox5.Location = New System.Drawing.Point(-33, 47)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(917, 1)
        Me.GroupBox5.TabIndex = 291
        Me.GroupBox5.TabStop = False
        '
        'btnHistory
        '
        Me.btnHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHistory.BackgroundImage = CType(resources.GetObject("btnHistory.BackgroundImage"), System.Drawing.Image)
        Me.btnHistory.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnHistory.Enabled = False
        Me.btnHistory.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnHistory.Image = WinResourceFile.notebook
        Me.btnHistory.Location = New System.Drawing.Point(569, 0)
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Size = New System.Drawing.Size(90, 38)
        Me.btnHistory.TabIndex = 3
        Me.btnHistory.TabStop = False
        Me.btnHistory.Text = "History"
        Me.btnHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnHistory.UseVisualStyleBackColor = True
        Me.btnHistory.Visible = False
        '
        'btnNavNext
        '
        Me.btnNavNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNavNext.AutoSize = True
        Me.btnNavNext.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnNavNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNavNext.BackgroundImage = CType(resources.GetObject("btnNavNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNavNext.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavNext.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavNext.Location = New System.Drawing.Point(816, 52)
        Me.btnNavNext.Name = "btnNavNext"
        Me.btnNavNext.Size = New System.Drawing.Size(33, 23)
        Me.btnNavNext.TabIndex = 245
        Me.btnNavNext.Text = ">>"
        Me.btnNavNext.UseVisualStyleBackColor = False
        '
        'btnNavPrevious
        '
        Me.btnNavPrevious.AutoSize = True
        Me.btnNavPrevious.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnNavPrevious.BackColor = System.Drawing.Color.Transparent
        Me.btnNavPrevious.BackgroundImage = CType(resources.GetObject("btnNavPrevious.BackgroundImage"), System.Drawing.Image)
        Me.btnNavPrevious.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavPrevious.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavPrevious.Location = New System.Drawing.Point(0, 52)
        Me.btnNavPrevious.Name = "btnNavPrevious"
        Me.btnNavPrevious.Size = New System.Drawing.Size(33, 23)
        Me.btnNavPrevious.TabIndex = 244
        Me.btnNavPrevious.Text = "<<"
        Me.btnNavPrevious.UseVisualStyleBackColor = False
        '
        'btnNew
        '
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Image = WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(0, 0)
        Me.btnNew.Margin = New System.Windows.Forms.Padding(10)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 1
        Me.btnNew.TabStop = False
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnOpen
        '
        Me.btnOpen.BackgroundImage = CType(resources.GetObject("btnOpen.BackgroundImage"), System.Drawing.Image)
        Me.btnOpen.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOpen.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOpen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpen.Image = WinResourceFile.folder_out3
        Me.btnOpen.Location = New System.Drawing.Point(95, 0)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(90, 38)
        Me.btnOpen.TabIndex = 2
        Me.btnOpen.TabStop = False
        Me.btnOpen.Text = "Open"
        Me.btnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.BackgroundImage = CType(resources.GetObject("btnPrint.BackgroundImage"), System.Drawing.Image)
        Me.btnPrint.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrint.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPrint.Image = WinResourceFile.ss_sub_print
        Me.btnPrint.Location = New System.Drawing.Point(664, 0)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.btnPrint.Size = New System.Drawing.Size(90, 38)
        Me.btnPrint.TabIndex = 4
        Me.btnPrint.TabStop = False
        Me.btnPrint.Text = "Preview"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Location = New System.Drawing.Point(2, 36)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(848, 10)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        '
        'pnlHeaderDetail
        '
        Me.pnlHeaderDetail.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlHeaderDetail.Controls.Add(Me.lblEmployee)
        Me.pnlHeaderDetail.Controls.Add(Me.txtNote)
        Me.pnlHeaderDetail.Controls.Add(Me.Label13)
        Me.pnlHeaderDetail.Controls.Add(Me.Label21)
        Me.pnlHeaderDetail.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderDetail.Location = New System.Drawing.Point(10, 91)
        Me.pnlHeaderDetail.Name = "pnlHeaderDetail"
        Me.pnlHeaderDetail.Padding = New System.Windows.Forms.Padding(10, 10, 0, 0)
        Me.pnlHeaderDetail.Size = New System.Drawing.Size(850, 91)
        Me.pnlHeaderDetail.TabIndex = 278
        Me.pnlHeaderDetail.Visible = False
        '
        'lblEmployee
        '
        Me.lblEmployee.AutoSize = True
        Me.lblEmployee.Location = New System.Drawing.Point(125, 10)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(0, 13)
        Me.lblEmployee.TabIndex = 244
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.Location = New System.Drawing.Point(118, 28)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(376, 46)
        Me.txtNote.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(2, 28)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(33, 13)
        Me.Label13.TabIndex = 202
        Me.Label13.Text = "Note:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(2, 10)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(56, 13)
        Me.Label21.TabIndex = 234
        Me.Label21.Text = "Employee:"
        '
        'pnlHeaderMain
        '
        Me.pnlHeaderMain.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlHeaderMain.Controls.Add(Me.lblSite)
        Me.pnlHeaderMain.Controls.Add(Me.lblDealer)
        Me.pnlHeaderMain.Controls.Add(Me.lblGRAnumber)
        Me.pnlHeaderMain.Controls.Add(Me.lblRONumber)
        Me.pnlHeaderMain.Controls.Add(Me.Label1)
        Me.pnlHeaderMain.Controls.Add(Me.dtpReceivedDate)
        Me.pnlHeaderMain.Controls.Add(Me.dtpAuthorizationIssued)
        Me.pnlHeaderMain.Controls.Add(Me.lblStatus)
        Me.pnlHeaderMain.Controls.Add(Me.cmbCourier)
        Me.pnlHeaderMain.Controls.Add(Me.Label17)
        Me.pnlHeaderMain.Controls.Add(Me.Label19)
        Me.pnlHeaderMain.Controls.Add(Me.txtCourier)
        Me.pnlHeaderMain.Controls.Add(Me.Label20)
        Me.pnlHeaderMain.Controls.Add(Me.cmbDespatchMethod)
        Me.pnlHeaderMain.Controls.Add(Me.Label8)
        Me.pnlHeaderMain.Controls.Add(Me.Label22)
        Me.pnlHeaderMain.Controls.Add(Me.Label10)
        Me.pnlHeaderMain.Controls.Add(Me.Label23)
        Me.pnlHeaderMain.Controls.Add(Me.txtReference)
        Me.pnlHeaderMain.Controls.Add(Me.Label12)
        Me.pnlHeaderMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderMain.Location = New System.Drawing.Point(10, 182)
        Me.pnlHeaderMain.Name = "pnlHeaderMain"
        Me.pnlHeaderMain.Size = New System.Drawing.Size(850, 137)
        Me.pnlHeaderMain.TabIndex = 279
        '
        'lblSite
        '
        Me.lblSite.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSite.Location = New System.Drawing.Point(638, 60)
        Me.lblSite.Name = "lblSite"
        Me.lblSite.ReadOnly = True
        Me.lblSite.Size = New System.Drawing.Size(210, 21)
        Me.lblSite.TabIndex = 297
        '
        'lblDealer
        '
        Me.lblDealer.Location = New System.Drawing.Point(128, 112)
        Me.lblDealer.Name = "lblDealer"
        Me.lblDealer.ReadOnly = True
        Me.lblDealer.Size = New System.Drawing.Size(346, 21)
        Me.lblDealer.TabIndex = 296
        '
        'lblGRAnumber
        '
        Me.lblGRAnumber.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGRAnumber.Location = New System.Drawing.Point(128, 31)
        Me.lblGRAnumber.Name = "lblGRAnumber"
        Me.lblGRAnumber.ReadOnly = True
        Me.lblGRAnumber.Size = New System.Drawing.Size(115, 21)
        Me.lblGRAnumber.TabIndex = 295
        '
        'lblRONumber
        '
        Me.lblRONumber.Location = New System.Drawing.Point(128, 5)
        Me.lblRONumber.Name = "lblRONumber"
        Me.lblRONumber.ReadOnly = True
        Me.lblRONumber.Size = New System.Drawing.Size(115, 21)
        Me.lblRONumber.TabIndex = 294
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 287
        Me.Label1.Text = "RO No.:"
        '
        'dtpReceivedDate
        '
        Me.dtpReceivedDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpReceivedDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpReceivedDate.Location = New System.Drawing.Point(128, 85)
        Me.dtpReceivedDate.Name = "dtpReceivedDate"
        Me.dtpReceivedDate.Size = New System.Drawing.Size(116, 21)
        Me.dtpReceivedDate.TabIndex = 0
        '
        'dtpAuthorizationIssued
        '
        Me.dtpAuthorizationIssued.CalendarForeColor = System.Drawing.SystemColors.ButtonFace
        Me.dtpAuthorizationIssued.CustomFormat = "dd/MMM/yyyy"
        Me.dtpAuthorizationIssued.Enabled = False
        Me.dtpAuthorizationIssued.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAuthorizationIssued.Location = New System.Drawing.Point(128, 58)
        Me.dtpAuthorizationIssued.Name = "dtpAuthorizationIssued"
        Me.dtpAuthorizationIssued.Size = New System.Drawing.Size(116, 21)
        Me.dtpAuthorizationIssued.TabIndex = 285
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.Font = My.MySettings.Default.LabelCompleteFont
        Me.lblStatus.ForeColor = My.MySettings.Default.LabelCompleteForeColor
        Me.lblStatus.Location = New System.Drawing.Point(629, 85)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(219, 25)
        Me.lblStatus.TabIndex = 284
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbCourier
        '
        Me.cmbCourier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCourier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCourier.Enabled = False
        Me.cmbCourier.ForeColor = System.Drawing.Color.Black
        Me.cmbCourier.FormattingEnabled = True
        Me.cmbCourier.Location = New System.Drawing.Point(638, 34)
        Me.cmbCourier.Name = "cmbCourier"
        Me.cmbCourier.Size = New System.Drawing.Size(211, 21)
        Me.cmbCourier.TabIndex = 263
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(2, 37)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 13)
        Me.Label17.TabIndex = 203
        Me.Label17.Text = "GRA No.:"
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(171, 177)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(60, 13)
        Me.Label19.TabIndex = 201
        Me.Label19.Text = "Reference:"
        Me.Label19.Visible = False
        '
        'txtCourier
        '
        Me.txtCourier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCourier.BackColor = System.Drawing.SystemColors.Window
        Me.txtCourier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCourier.Location = New System.Drawing.Point(638, 34)
        Me.txtCourier.Name = "txtCourier"
        Me.txtCourier.ReadOnly = True
        Me.txtCourier.Size = New System.Drawing.Size(211, 20)
        Me.txtCourier.TabIndex = 262
        Me.txtCourier.Text = "City Link"
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(495, 63)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(69, 13)
        Me.Label20.TabIndex = 241
        Me.Label20.Text = "Received At:"
        '
        'cmbDespatchMethod
        '
        Me.cmbDespatchMethod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDespatchMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDespatchMethod.Enabled = False
        Me.cmbDespatchMethod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbDespatchMethod.ForeColor = System.Drawing.Color.Black
        Me.cmbDespatchMethod.FormattingEnabled = True
        Me.cmbDespatchMethod.Items.AddRange(New Object() {"Supplier Collection", "Dealer Delivery"})
        Me.cmbDespatchMethod.Location = New System.Drawing.Point(638, 8)
        Me.cmbDespatchMethod.Name = "cmbDespatchMethod"
        Me.cmbDespatchMethod.Size = New System.Drawing.Size(211, 21)
        Me.cmbDespatchMethod.TabIndex = 260
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(495, 37)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 13)
        Me.Label8.TabIndex = 210
        Me.Label8.Text = "Courier:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(3, 89)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(82, 13)
        Me.Label22.TabIndex = 205
        Me.Label22.Text = "Received Date:"
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(495, 11)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(95, 13)
        Me.Label10.TabIndex = 209
        Me.Label10.Text = "Despatch Method:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(3, 115)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(41, 13)
        Me.Label23.TabIndex = 235
        Me.Label23.Text = "Dealer:"
        '
        'txtReference
        '
        Me.txtReference.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReference.BackColor = System.Drawing.SystemColors.Window
        Me.txtReference.Enabled = False
        Me.txtReference.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReference.Location = New System.Drawing.Point(299, 176)
        Me.txtReference.Name = "txtReference"
        Me.txtReference.ReadOnly = True
        Me.txtReference.Size = New System.Drawing.Size(211, 20)
        Me.txtReference.TabIndex = 244
        Me.txtReference.Text = "GRN/DR/HO-5di-1000006"
        Me.txtReference.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(3, 62)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(93, 13)
        Me.Label12.TabIndex = 207
        Me.Label12.Text = "GRA Issued Date:"
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlDetails.Controls.Add(Me.Panel4)
        Me.pnlDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetails.Location = New System.Drawing.Point(10, 319)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(850, 306)
        Me.pnlDetails.TabIndex = 280
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Panel8)
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Controls.Add(Me.pnlCurrency)
        Me.Panel4.Controls.Add(Me.pnlFooterMain)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(850, 306)
        Me.Panel4.TabIndex = 292
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Panel6)
        Me.Panel8.Controls.Add(Me.Panel7)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(0, 88)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(850, 139)
        Me.Panel8.TabIndex = 295
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.dgvDealerReturnReceive)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(801, 139)
        Me.Panel6.TabIndex = 294
        '
        'dgvDealerReturnReceive
        '
        Me.dgvDealerReturnReceive.AllowUserToAddRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDealerReturnReceive.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvDealerReturnReceive.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDealerReturnReceive.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDealerReturnReceive.Location = New System.Drawing.Point(0, 0)
        Me.dgvDealerReturnReceive.Name = "dgvDealerReturnReceive"
        Me.dgvDealerReturnReceive.RowHeadersWidth = 22
        Me.dgvDealerReturnReceive.Size = New System.Drawing.Size(801, 139)
        Me.dgvDealerReturnReceive.TabIndex = 255
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.btnReceiveAll)
        Me.Panel7.Controls.Add(Me.btnIncreaseQty)
        Me.Panel7.Controls.Add(Me.btnDecreaseQty)
        Me.Panel7.Controls.Add(Me.btnProductdelivery)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel7.Location = New System.Drawing.Point(801, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(49, 139)
        Me.Panel7.TabIndex = 293
        '
        'btnReceiveAll
        '
        Me.btnReceiveAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReceiveAll.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnReceiveAll.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnReceiveAll.Enabled = False
        Me.btnReceiveAll.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnReceiveAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReceiveAll.Image = WinResourceFile.ss_sub_receive_product
        Me.btnReceiveAll.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnReceiveAll.Location = New System.Drawing.Point(7, 118)
        Me.btnReceiveAll.Name = "btnReceiveAll"
        Me.btnReceiveAll.Size = New System.Drawing.Size(42, 34)
        Me.btnReceiveAll.TabIndex = 4
        Me.btnReceiveAll.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnIncreaseQty
        '
        Me.btnIncreaseQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnIncreaseQty.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnIncreaseQty.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnIncreaseQty.Enabled = False
        Me.btnIncreaseQty.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnIncreaseQty.Image = WinResourceFile.ss_sub_add
        Me.btnIncreaseQty.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnIncreaseQty.Location = New System.Drawing.Point(7, 0)
        Me.btnIncreaseQty.Name = "btnIncreaseQty"
        Me.btnIncreaseQty.Size = New System.Drawing.Size(42, 34)
        Me.btnIncreaseQty.TabIndex = 1
        Me.btnIncreaseQty.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnDecreaseQty
        '
        Me.btnDecreaseQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDecreaseQty.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnDecreaseQty.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDecreaseQty.Enabled = False
        Me.btnDecreaseQty.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDecreaseQty.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDecreaseQty.Image = WinResourceFile.ss_sub_minus
        Me.btnDecreaseQty.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnDecreaseQty.Location = New System.Drawing.Point(7, 39)
        Me.btnDecreaseQty.Name = "btnDecreaseQty"
        Me.btnDecreaseQty.Size = New System.Drawing.Size(42, 34)
        Me.btnDecreaseQty.TabIndex = 2
        Me.btnDecreaseQty.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnProductdelivery
        '
        Me.btnProductdelivery.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProductdelivery.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnProductdelivery.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnProductdelivery.Enabled = False
        Me.btnProductdelivery.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnProductdelivery.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProductdelivery.Image = WinResourceFile.ss_sub_grn_add
        Me.btnProductdelivery.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnProductdelivery.Location = New System.Drawing.Point(7, 78)
        Me.btnProductdelivery.Name = "btnProductdelivery"
        Me.btnProductdelivery.Size = New System.Drawing.Size(42, 34)
        Me.btnProductdelivery.TabIndex = 3
        Me.btnProductdelivery.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.chkShowAllProducts)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 59)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(850, 29)
        Me.Panel5.TabIndex = 294
        '
        'chkShowAllProducts
        '
        Me.chkShowAllProducts.Location = New System.Drawing.Point(3, 3)
        Me.chkShowAllProducts.Name = "chkShowAllProducts"
        Me.chkShowAllProducts.Size = New System.Drawing.Size(232, 22)
        Me.chkShowAllProducts.TabIndex = 291
        Me.chkShowAllProducts.Text = "Display all products in dealer return"
        Me.chkShowAllProducts.UseVisualStyleBackColor = True
        '
        'pnlCurrency
        '
        Me.pnlCurrency.Controls.Add(Me.grCurrency)
        Me.pnlCurrency.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCurrency.Location = New System.Drawing.Point(0, 0)
        Me.pnlCurrency.Name = "pnlCurrency"
        Me.pnlCurrency.Size = New System.Drawing.Size(850, 59)
        Me.pnlCurrency.TabIndex = 293
        Me.pnlCurrency.Visible = False
        '
        'grCurrency
        '
        Me.grCurrency.Controls.Add(Me.rdoCurrecyCustomer)
        Me.grCurrency.Controls.Add(Me.rdoCurrecyBase)
        Me.grCurrency.Controls.Add(Me.btnCurrencyEdit)
        Me.grCurrency.Controls.Add(Me.lblCurrencyMsg)
        Me.grCurrency.Location = New System.Drawing.Point(2, 1)
        Me.grCurrency.Name = "grCurrency"
        Me.grCurrency.Size = New System.Drawing.Size(377, 57)
        Me.grCurrency.TabIndex = 298
        Me.grCurrency.TabStop = False
        Me.grCurrency.Text = "Currency"
        Me.grCurrency.Visible = False
        '
        'rdoCurrecyCustomer
        '
        Me.rdoCurrecyCustomer.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_click
        Me.rdoCurrecyCustomer.Checked = True
        Me.rdoCurrecyCustomer.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.rdoCurrecyCustomer.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.rdoCurrecyCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rdoCurrecyCustomer.Location = New System.Drawing.Point(69, 16)
        Me.rdoCurrecyCustomer.Name = "rdoCurrecyCustomer"
        Me.rdoCurrecyCustomer.Size = New System.Drawing.Size(56, 37)
        Me.rdoCurrecyCustomer.TabIndex = 9
        Me.rdoCurrecyCustomer.TabStop = True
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
        Me.rdoCurrecyBase.Location = New System.Drawing.Point(8, 16)
        Me.rdoCurrecyBase.Name = "rdoCurrecyBase"
        Me.rdoCurrecyBase.Size = New System.Drawing.Size(56, 37)
        Me.rdoCurrecyBase.TabIndex = 8
        Me.rdoCurrecyBase.Text = "(£) GBP"
        Me.rdoCurrecyBase.UseVisualStyleBackColor = True
        '
        'btnCurrencyEdit
        '
        Me.btnCurrencyEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCurrencyEdit.BackgroundImage = CType(resources.GetObject("btnCurrencyEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnCurrencyEdit.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCurrencyEdit.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCurrencyEdit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCurrencyEdit.Image = WinResourceFile.ss_sub_edit
        Me.btnCurrencyEdit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCurrencyEdit.Location = New System.Drawing.Point(329, 14)
        Me.btnCurrencyEdit.Name = "btnCurrencyEdit"
        Me.btnCurrencyEdit.Size = New System.Drawing.Size(42, 37)
        Me.btnCurrencyEdit.TabIndex = 7
        Me.btnCurrencyEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'lblCurrencyMsg
        '
        Me.lblCurrencyMsg.Location = New System.Drawing.Point(142, 18)
        Me.lblCurrencyMsg.Name = "lblCurrencyMsg"
        Me.lblCurrencyMsg.Size = New System.Drawing.Size(183, 29)
        Me.lblCurrencyMsg.TabIndex = 6
        Me.lblCurrencyMsg.Text = "Excange rate: 1 EUR = 0.7537 GBP" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Effective Date: 22/jul/2009)"
        Me.lblCurrencyMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlFooterMain
        '
        Me.pnlFooterMain.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlFooterMain.Controls.Add(Me.pnlBinBulk)
        Me.pnlFooterMain.Controls.Add(Me.lblTax)
        Me.pnlFooterMain.Controls.Add(Me.Label4)
        Me.pnlFooterMain.Controls.Add(Me.lblReceivedProducts)
        Me.pnlFooterMain.Controls.Add(Me.lblDelivaryCost)
        Me.pnlFooterMain.Controls.Add(Me.lblReceivedValue)
        Me.pnlFooterMain.Controls.Add(Me.Label2)
        Me.pnlFooterMain.Controls.Add(Me.cmbLocation)
        Me.pnlFooterMain.Controls.Add(Me.txtScanItem)
        Me.pnlFooterMain.Controls.Add(Me.GroupBox2)
        Me.pnlFooterMain.Controls.Add(Me.Label26)
        Me.pnlFooterMain.Controls.Add(Me.Label3)
        Me.pnlFooterMain.Controls.Add(Me.Label11)
        Me.pnlFooterMain.Controls.Add(Me.Label16)
        Me.pnlFooterMain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooterMain.Location = New System.Drawing.Point(0, 227)
        Me.pnlFooterMain.Name = "pnlFooterMain"
        Me.pnlFooterMain.Size = New System.Drawing.Size(850, 79)
        Me.pnlFooterMain.TabIndex = 0
        '
        'pnlBinBulk
        '
        Me.pnlBinBulk.Controls.Add(Me.optBulkArea)
        Me.pnlBinBulk.Controls.Add(Me.optBinLocation)
        Me.pnlBinBulk.Controls.Add(Me.cmbBinLocation)
        Me.pnlBinBulk.Controls.Add(Me.cmbBulkArea)
        Me.pnlBinBulk.Location = New System.Drawing.Point(256, 19)
        Me.pnlBinBulk.Name = "pnlBinBulk"
        Me.pnlBinBulk.Size = New System.Drawing.Size(264, 59)
        Me.pnlBinBulk.TabIndex = 297
        '
        'optBulkArea
        '
        Me.optBulkArea.AutoSize = True
        Me.optBulkArea.Location = New System.Drawing.Point(7, 35)
        Me.optBulkArea.Name = "optBulkArea"
        Me.optBulkArea.Size = New System.Drawing.Size(74, 17)
        Me.optBulkArea.TabIndex = 87
        Me.optBulkArea.TabStop = True
        Me.optBulkArea.Text = "Bulk Area:"
        Me.optBulkArea.UseVisualStyleBackColor = True
        '
        'optBinLocation
        '
        Me.optBinLocation.AutoSize = True
        Me.optBinLocation.Location = New System.Drawing.Point(7, 9)
        Me.optBinLocation.Name = "optBinLocation"
        Me.optBinLocation.Size = New System.Drawing.Size(86, 17)
        Me.optBinLocation.TabIndex = 86
        Me.optBinLocation.TabStop = True
        Me.optBinLocation.Text = "Bin Location:"
        Me.optBinLocation.UseVisualStyleBackColor = True
        '
        'cmbBinLocation
        '
        Me.cmbBinLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBinLocation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBinLocation.Location = New System.Drawing.Point(99, 5)
        Me.cmbBinLocation.Name = "cmbBinLocation"
        Me.cmbBinLocation.Size = New System.Drawing.Size(149, 21)
        Me.cmbBinLocation.TabIndex = 84
        '
        'cmbBulkArea
        '
        Me.cmbBulkArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBulkArea.Enabled = False
        Me.cmbBulkArea.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBulkArea.Location = New System.Drawing.Point(99, 32)
        Me.cmbBulkArea.Name = "cmbBulkArea"
        Me.cmbBulkArea.Size = New System.Drawing.Size(149, 21)
        Me.cmbBulkArea.TabIndex = 85
        '
        'lblTax
        '
        Me.lblTax.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTax.Location = New System.Drawing.Point(638, 45)
        Me.lblTax.Name = "lblTax"
        Me.lblTax.Size = New System.Drawing.Size(163, 13)
        Me.lblTax.TabIndex = 296
        Me.lblTax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(547, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 13)
        Me.Label4.TabIndex = 295
        Me.Label4.Text = "Tax:"
        '
        'lblReceivedProducts
        '
        Me.lblReceivedProducts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblReceivedProducts.Location = New System.Drawing.Point(693, 25)
        Me.lblReceivedProducts.Name = "lblReceivedProducts"
        Me.lblReceivedProducts.Size = New System.Drawing.Size(108, 13)
        Me.lblReceivedProducts.TabIndex = 294
        Me.lblReceivedProducts.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDelivaryCost
        '
        Me.lblDelivaryCost.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDelivaryCost.Location = New System.Drawing.Point(651, 7)
        Me.lblDelivaryCost.Name = "lblDelivaryCost"
        Me.lblDelivaryCost.Size = New System.Drawing.Size(147, 18)
        Me.lblDelivaryCost.TabIndex = 293
        Me.lblDelivaryCost.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblReceivedValue
        '
        Me.lblReceivedValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblReceivedValue.Font = My.MySettings.Default.LabelTotalFont
        Me.lblReceivedValue.ForeColor = My.MySettings.Default.LabelTotalForeColor
        Me.lblReceivedValue.Location = New System.Drawing.Point(633, 60)
        Me.lblReceivedValue.Name = "lblReceivedValue"
        Me.lblReceivedValue.Size = New System.Drawing.Size(168, 19)
        Me.lblReceivedValue.TabIndex = 292
        Me.lblReceivedValue.Text = "0.00"
        Me.lblReceivedValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(-1, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 256
        Me.Label2.Text = "Location:"
        '
        'cmbLocation
        '
        Me.cmbLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation.FormattingEnabled = True
        Me.cmbLocation.Items.AddRange(New Object() {"Default Warehouse Location", "Display Location", "Retail Shop Window"})
        Me.cmbLocation.Location = New System.Drawing.Point(2, 17)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(243, 21)
        Me.cmbLocation.TabIndex = 1
        '
        'txtScanItem
        '
        Me.txtScanItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScanItem.Location = New System.Drawing.Point(0, 55)
        Me.txtScanItem.Name = "txtScanItem"
        Me.txtScanItem.Size = New System.Drawing.Size(248, 21)
        Me.txtScanItem.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(459, 117)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(247, 7)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(-1, 39)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(251, 13)
        Me.Label26.TabIndex = 200
        Me.Label26.Text = "Scan Trackable Number or Product Barcode"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(547, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 228
        Me.Label3.Text = "Delivery Cost:"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(547, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(101, 13)
        Me.Label11.TabIndex = 211
        Me.Label11.Text = "Received Products:"
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(547, 62)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(86, 13)
        Me.Label16.TabIndex = 212
        Me.Label16.Text = "Received Value:"
        '
        'frmDealerReturnReceiveNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(870, 687)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.pnlHeaderMain)
        Me.Controls.Add(Me.pnlHeaderDetail)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlActions)
        Me.Name = "frmDealerReturnReceiveNew"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "frmDealerreturnReceiveNew"
        Me.pnlActions.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlHeaderDetail.ResumeLayout(False)
        Me.pnlHeaderDetail.PerformLayout()
        Me.pnlHeaderMain.ResumeLayout(False)
        Me.pnlHeaderMain.PerformLayout()
        Me.pnlDetails.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.dgvDealerReturnReceive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.pnlCurrency.ResumeLayout(False)
        Me.grCurrency.ResumeLayout(False)
        Me.pnlFooterMain.ResumeLayout(False)
        Me.pnlFooterMain.PerformLayout()
        Me.pnlBinBulk.ResumeLayout(False)
        Me.pnlBinBulk.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
