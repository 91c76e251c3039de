Partial Class frmSupplierDespatch
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSupplierDespatch))
        Me.dtpCollectionDateTime = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnConnectionMap = New System.Windows.Forms.Button()
        Me.btnProductsAdvanced = New System.Windows.Forms.Button()
        Me.pnlActions = New System.Windows.Forms.Panel()
        Me.btnComplete = New System.Windows.Forms.Button()
        Me.btnUndo = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pnlStatusButtons = New System.Windows.Forms.Panel()
        Me.btnStatusDeliver = New System.Windows.Forms.Button()
        Me.btnStatusCollect = New System.Windows.Forms.Button()
        Me.btnStatusCancel = New System.Windows.Forms.Button()
        Me.btnStatusFinalise = New System.Windows.Forms.Button()
        Me.pnlFooterMain = New System.Windows.Forms.Panel()
        Me.txtTotalTax = New CurrencyTextBox()
        Me.lblTotalValue = New System.Windows.Forms.Label()
        Me.btnProductsSimple = New System.Windows.Forms.Button()
        Me.txtScanItem = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnHistory = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.lblDespatchStatus = New System.Windows.Forms.Label()
        Me.btnNavNext = New System.Windows.Forms.Button()
        Me.btnNavPrevious = New System.Windows.Forms.Button()
        Me.pnlHeaderMain = New System.Windows.Forms.Panel()
        Me.txtPostalDeliveryRef = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblEmployee = New System.Windows.Forms.Label()
        Me.cmbCourier = New System.Windows.Forms.ComboBox()
        Me.lblSupplierAuthCode = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblAuthorizedBy = New System.Windows.Forms.Label()
        Me.lblAuthorizedDate = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblSRNReference = New System.Windows.Forms.Label()
        Me.lblSupplier = New System.Windows.Forms.Label()
        Me.lblDespatchReference = New System.Windows.Forms.Label()
        Me.txtTrackingNos = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.dtpDespatchDate = New System.Windows.Forms.DateTimePicker()
        Me.pnlHeaderDetail = New System.Windows.Forms.Panel()
        Me.chkDeliveryReceived = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlDetails = New System.Windows.Forms.Panel()
        Me.lblCompleteStatus = New System.Windows.Forms.Label()
        Me.btnDecreaseQty = New System.Windows.Forms.Button()
        Me.btnIncreaseQty = New System.Windows.Forms.Button()
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
        Me.pnlStatusDisplay = New System.Windows.Forms.Panel()
        Me.chkStatusDelivered = New System.Windows.Forms.CheckBox()
        Me.chkStatusCollected = New System.Windows.Forms.CheckBox()
        Me.pnlActions.SuspendLayout()
        Me.pnlStatusButtons.SuspendLayout()
        Me.pnlFooterMain.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlHeaderMain.SuspendLayout()
        Me.pnlHeaderDetail.SuspendLayout()
        Me.pnlDetails.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlStatusDisplay.SuspendLayout()
        Me.SuspendLayout()
        '
        'dtpCollectionDateTime
        '
        Me.dtpCollectionDateTime.Checked = False
        Me.dtpCollectionDateTime.CustomFormat = "dd/MMM/yyyy  hh:mm tt"
        Me.dtpCollectionDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCollectionDateTime.Location = New System.Drawing.Point(123, 7)
        Me.dtpCollectionDateTime.Name = "dtpCollectionDateTime"
        Me.dtpCollectionDateTime.Size = New System.Drawing.Size(211, 21)
        Me.dtpCollectionDateTime.TabIndex = 258
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(0, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 13)
        Me.Label5.TabIndex = 257
        Me.Label5.Text = "Collection Date, Time:"
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(509, 63)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(67, 13)
        Me.Label17.TabIndex = 239
        Me.Label17.Text = "Tracking No:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(0, 63)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(89, 13)
        Me.Label15.TabIndex = 238
        Me.Label15.Text = "Delivery Method:"
        '
        'btnConnectionMap
        '
        Me.btnConnectionMap.BackgroundImage = CType(resources.GetObject("btnConnectionMap.BackgroundImage"), System.Drawing.Image)
        Me.btnConnectionMap.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnConnectionMap.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnConnectionMap.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConnectionMap.Location = New System.Drawing.Point(349, 22)
        Me.btnConnectionMap.Name = "btnConnectionMap"
        Me.btnConnectionMap.Size = New System.Drawing.Size(90, 38)
        Me.btnConnectionMap.TabIndex = 251
        Me.btnConnectionMap.Text = "Map Items to Connections"
        Me.btnConnectionMap.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnConnectionMap.UseVisualStyleBackColor = True
        Me.btnConnectionMap.Visible = False
        '
        'btnProductsAdvanced
        '
        Me.btnProductsAdvanced.BackgroundImage = CType(resources.GetObject("btnProductsAdvanced.BackgroundImage"), System.Drawing.Image)
        Me.btnProductsAdvanced.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnProductsAdvanced.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnProductsAdvanced.Image = WinResourceFile.ss_sub_advance
        Me.btnProductsAdvanced.Location = New System.Drawing.Point(254, 22)
        Me.btnProductsAdvanced.Name = "btnProductsAdvanced"
        Me.btnProductsAdvanced.Size = New System.Drawing.Size(90, 38)
        Me.btnProductsAdvanced.TabIndex = 225
        Me.btnProductsAdvanced.Text = "Advanced Options"
        Me.btnProductsAdvanced.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProductsAdvanced.UseVisualStyleBackColor = True
        '
        'pnlActions
        '
        Me.pnlActions.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlActions.Controls.Add(Me.btnComplete)
        Me.pnlActions.Controls.Add(Me.btnUndo)
        Me.pnlActions.Controls.Add(Me.btnClose)
        Me.pnlActions.Controls.Add(Me.GroupBox1)
        Me.pnlActions.Controls.Add(Me.pnlStatusButtons)
        Me.pnlActions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlActions.Location = New System.Drawing.Point(10, 556)
        Me.pnlActions.Name = "pnlActions"
        Me.pnlActions.Size = New System.Drawing.Size(862, 52)
        Me.pnlActions.TabIndex = 240
        '
        'btnComplete
        '
        Me.btnComplete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComplete.BackgroundImage = CType(resources.GetObject("btnComplete.BackgroundImage"), System.Drawing.Image)
        Me.btnComplete.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnComplete.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnComplete.Image = WinResourceFile.ss_sub_complete
        Me.btnComplete.Location = New System.Drawing.Point(581, 13)
        Me.btnComplete.Name = "btnComplete"
        Me.btnComplete.Size = New System.Drawing.Size(90, 38)
        Me.btnComplete.TabIndex = 290
        Me.btnComplete.Tag = "3"
        Me.btnComplete.Text = "Complete "
        Me.btnComplete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnComplete.UseVisualStyleBackColor = True
        '
        'btnUndo
        '
        Me.btnUndo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUndo.BackgroundImage = CType(resources.GetObject("btnUndo.BackgroundImage"), System.Drawing.Image)
        Me.btnUndo.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUndo.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUndo.Image = WinResourceFile.undo_24x24
        Me.btnUndo.Location = New System.Drawing.Point(676, 13)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(90, 38)
        Me.btnUndo.TabIndex = 291
        Me.btnUndo.Text = "Cancel"
        Me.btnUndo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUndo.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.exit_24x24
        Me.btnClose.Location = New System.Drawing.Point(771, 13)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 292
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(-29, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(920, 1)
        Me.GroupBox1.TabIndex = 289
        Me.GroupBox1.TabStop = False
        '
        'pnlStatusButtons
        '
        Me.pnlStatusButtons.Controls.Add(Me.btnStatusDeliver)
        Me.pnlStatusButtons.Controls.Add(Me.btnStatusCollect)
        Me.pnlStatusButtons.Controls.Add(Me.btnStatusCancel)
        Me.pnlStatusButtons.Controls.Add(Me.btnStatusFinalise)
        Me.pnlStatusButtons.Location = New System.Drawing.Point(1, 13)
        Me.pnlStatusButtons.Name = "pnlStatusButtons"
        Me.pnlStatusButtons.Size = New System.Drawing.Size(579, 38)
        Me.pnlStatusButtons.TabIndex = 233
        '
        'btnStatusDeliver
        '
        Me.btnStatusDeliver.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnStatusDeliver.BackgroundImage = CType(resources.GetObject("btnStatusDeliver.BackgroundImage"), System.Drawing.Image)
        Me.btnStatusDeliver.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnStatusDeliver.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnStatusDeliver.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnStatusDeliver.Image = WinResourceFile.document_out
        Me.btnStatusDeliver.Location = New System.Drawing.Point(285, 0)
        Me.btnStatusDeliver.Name = "btnStatusDeliver"
        Me.btnStatusDeliver.Size = New System.Drawing.Size(94, 38)
        Me.btnStatusDeliver.TabIndex = 238
        Me.btnStatusDeliver.Text = "Deliver Despatch"
        Me.btnStatusDeliver.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnStatusDeliver.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnStatusDeliver.UseVisualStyleBackColor = True
        Me.btnStatusDeliver.Visible = False
        '
        'btnStatusCollect
        '
        Me.btnStatusCollect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnStatusCollect.BackgroundImage = CType(resources.GetObject("btnStatusCollect.BackgroundImage"), System.Drawing.Image)
        Me.btnStatusCollect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnStatusCollect.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnStatusCollect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnStatusCollect.Image = WinResourceFile.document_out
        Me.btnStatusCollect.Location = New System.Drawing.Point(191, 0)
        Me.btnStatusCollect.Name = "btnStatusCollect"
        Me.btnStatusCollect.Size = New System.Drawing.Size(94, 38)
        Me.btnStatusCollect.TabIndex = 237
        Me.btnStatusCollect.Text = "Collect Despatch"
        Me.btnStatusCollect.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnStatusCollect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnStatusCollect.UseVisualStyleBackColor = True
        Me.btnStatusCollect.Visible = False
        '
        'btnStatusCancel
        '
        Me.btnStatusCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnStatusCancel.BackgroundImage = CType(resources.GetObject("btnStatusCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnStatusCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnStatusCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnStatusCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnStatusCancel.Image = WinResourceFile.document_stop
        Me.btnStatusCancel.Location = New System.Drawing.Point(97, 0)
        Me.btnStatusCancel.Name = "btnStatusCancel"
        Me.btnStatusCancel.Size = New System.Drawing.Size(94, 38)
        Me.btnStatusCancel.TabIndex = 236
        Me.btnStatusCancel.Text = "Cancel Despatch"
        Me.btnStatusCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnStatusCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnStatusCancel.UseVisualStyleBackColor = True
        Me.btnStatusCancel.Visible = False
        '
        'btnStatusFinalise
        '
        Me.btnStatusFinalise.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnStatusFinalise.BackgroundImage = CType(resources.GetObject("btnStatusFinalise.BackgroundImage"), System.Drawing.Image)
        Me.btnStatusFinalise.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnStatusFinalise.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnStatusFinalise.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnStatusFinalise.Image = WinResourceFile.document_lock
        Me.btnStatusFinalise.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStatusFinalise.Location = New System.Drawing.Point(0, 0)
        Me.btnStatusFinalise.Name = "btnStatusFinalise"
        Me.btnStatusFinalise.Size = New System.Drawing.Size(97, 38)
        Me.btnStatusFinalise.TabIndex = 235
        Me.btnStatusFinalise.Text = "Finalise Despatch"
        Me.btnStatusFinalise.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnStatusFinalise.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnStatusFinalise.UseVisualStyleBackColor = True
        Me.btnStatusFinalise.Visible = False
        '
        'pnlFooterMain
        '
        Me.pnlFooterMain.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlFooterMain.Controls.Add(Me.txtTotalTax)
        Me.pnlFooterMain.Controls.Add(Me.lblTotalValue)
        Me.pnlFooterMain.Controls.Add(Me.btnProductsSimple)
        Me.pnlFooterMain.Controls.Add(Me.btnConnectionMap)
        Me.pnlFooterMain.Controls.Add(Me.txtScanItem)
        Me.pnlFooterMain.Controls.Add(Me.btnProductsAdvanced)
        Me.pnlFooterMain.Controls.Add(Me.GroupBox4)
        Me.pnlFooterMain.Controls.Add(Me.Label26)
        Me.pnlFooterMain.Controls.Add(Me.Label16)
        Me.pnlFooterMain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooterMain.Location = New System.Drawing.Point(10, 487)
        Me.pnlFooterMain.Name = "pnlFooterMain"
        Me.pnlFooterMain.Size = New System.Drawing.Size(862, 69)
        Me.pnlFooterMain.TabIndex = 241
        '
        'txtTotalTax
        '
        Me.txtTotalTax.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTotalTax.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtTotalTax.Location = New System.Drawing.Point(766, 31)
        Me.txtTotalTax.Name = "txtTotalTax"
        Me.txtTotalTax.ReadOnly = True
        Me.txtTotalTax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotalTax.Size = New System.Drawing.Size(48, 21)
        Me.txtTotalTax.TabIndex = 298
        Me.txtTotalTax.TabStop = False
        Me.txtTotalTax.Text = "0.0"
        Me.txtTotalTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalTax.Visible = False
        '
        'lblTotalValue
        '
        Me.lblTotalValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalValue.AutoSize = True
        Me.lblTotalValue.Font = My.MySettings.Default.LabelTotalFont
        Me.lblTotalValue.ForeColor = My.MySettings.Default.LabelTotalForeColor
        Me.lblTotalValue.Location = New System.Drawing.Point(724, 9)
        Me.lblTotalValue.MinimumSize = New System.Drawing.Size(95, 17)
        Me.lblTotalValue.Name = "lblTotalValue"
        Me.lblTotalValue.Size = New System.Drawing.Size(95, 19)
        Me.lblTotalValue.TabIndex = 297
        Me.lblTotalValue.Text = "0.00"
        Me.lblTotalValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnProductsSimple
        '
        Me.btnProductsSimple.BackgroundImage = CType(resources.GetObject("btnProductsSimple.BackgroundImage"), System.Drawing.Image)
        Me.btnProductsSimple.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnProductsSimple.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnProductsSimple.Image = WinResourceFile.ss_sub_despatch
        Me.btnProductsSimple.Location = New System.Drawing.Point(159, 22)
        Me.btnProductsSimple.Name = "btnProductsSimple"
        Me.btnProductsSimple.Size = New System.Drawing.Size(90, 38)
        Me.btnProductsSimple.TabIndex = 253
        Me.btnProductsSimple.Text = "Despatch Products"
        Me.btnProductsSimple.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProductsSimple.UseVisualStyleBackColor = True
        '
        'txtScanItem
        '
        Me.txtScanItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScanItem.Location = New System.Drawing.Point(1, 30)
        Me.txtScanItem.Name = "txtScanItem"
        Me.txtScanItem.Size = New System.Drawing.Size(154, 21)
        Me.txtScanItem.TabIndex = 199
        '
        'GroupBox4
        '
        Me.GroupBox4.Location = New System.Drawing.Point(459, 117)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(247, 7)
        Me.GroupBox4.TabIndex = 231
        Me.GroupBox4.TabStop = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(0, 14)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(65, 13)
        Me.Label26.TabIndex = 200
        Me.Label26.Text = "Scan Item"
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(628, 14)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(97, 13)
        Me.Label16.TabIndex = 212
        Me.Label16.Text = "Despatched Value:"
        '
        'Panel1
        '
        Me.Panel1.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.btnHistory)
        Me.Panel1.Controls.Add(Me.btnPrint)
        Me.Panel1.Controls.Add(Me.btnNew)
        Me.Panel1.Controls.Add(Me.btnOpen)
        Me.Panel1.Controls.Add(Me.lblDespatchStatus)
        Me.Panel1.Controls.Add(Me.btnNavNext)
        Me.Panel1.Controls.Add(Me.btnNavPrevious)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(862, 48)
        Me.Panel1.TabIndex = 242
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Location = New System.Drawing.Point(-29, 43)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(920, 1)
        Me.GroupBox2.TabIndex = 288
        Me.GroupBox2.TabStop = False
        '
        'btnHistory
        '
        Me.btnHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHistory.BackgroundImage = CType(resources.GetObject("btnHistory.BackgroundImage"), System.Drawing.Image)
        Me.btnHistory.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnHistory.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnHistory.Image = WinResourceFile.ss_sub_history
        Me.btnHistory.Location = New System.Drawing.Point(677, 0)
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Size = New System.Drawing.Size(90, 38)
        Me.btnHistory.TabIndex = 286
        Me.btnHistory.Text = "History"
        Me.btnHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnHistory.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.BackgroundImage = CType(resources.GetObject("btnPrint.BackgroundImage"), System.Drawing.Image)
        Me.btnPrint.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrint.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPrint.Image = WinResourceFile.ss_sub_preview
        Me.btnPrint.Location = New System.Drawing.Point(772, 0)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(90, 38)
        Me.btnPrint.TabIndex = 287
        Me.btnPrint.Text = "Preview"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Image = WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(1, 0)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 284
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
        Me.btnOpen.Location = New System.Drawing.Point(96, 0)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(90, 38)
        Me.btnOpen.TabIndex = 285
        Me.btnOpen.Text = "Open"
        Me.btnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblDespatchStatus
        '
        Me.lblDespatchStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDespatchStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDespatchStatus.Location = New System.Drawing.Point(315, -2)
        Me.lblDespatchStatus.Name = "lblDespatchStatus"
        Me.lblDespatchStatus.Size = New System.Drawing.Size(221, 25)
        Me.lblDespatchStatus.TabIndex = 283
        Me.lblDespatchStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDespatchStatus.Visible = False
        '
        'btnNavNext
        '
        Me.btnNavNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNavNext.AutoSize = True
        Me.btnNavNext.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnNavNext.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavNext.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavNext.Location = New System.Drawing.Point(829, 49)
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
        Me.btnNavPrevious.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavPrevious.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavPrevious.Location = New System.Drawing.Point(0, 49)
        Me.btnNavPrevious.Name = "btnNavPrevious"
        Me.btnNavPrevious.Size = New System.Drawing.Size(33, 23)
        Me.btnNavPrevious.TabIndex = 244
        Me.btnNavPrevious.Text = "<<"
        Me.btnNavPrevious.UseVisualStyleBackColor = False
        '
        'pnlHeaderMain
        '
        Me.pnlHeaderMain.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlHeaderMain.Controls.Add(Me.txtPostalDeliveryRef)
        Me.pnlHeaderMain.Controls.Add(Me.Label1)
        Me.pnlHeaderMain.Controls.Add(Me.lblEmployee)
        Me.pnlHeaderMain.Controls.Add(Me.cmbCourier)
        Me.pnlHeaderMain.Controls.Add(Me.lblSupplierAuthCode)
        Me.pnlHeaderMain.Controls.Add(Me.Label18)
        Me.pnlHeaderMain.Controls.Add(Me.lblAuthorizedBy)
        Me.pnlHeaderMain.Controls.Add(Me.lblAuthorizedDate)
        Me.pnlHeaderMain.Controls.Add(Me.Label14)
        Me.pnlHeaderMain.Controls.Add(Me.Label4)
        Me.pnlHeaderMain.Controls.Add(Me.Label10)
        Me.pnlHeaderMain.Controls.Add(Me.lblSRNReference)
        Me.pnlHeaderMain.Controls.Add(Me.lblSupplier)
        Me.pnlHeaderMain.Controls.Add(Me.lblDespatchReference)
        Me.pnlHeaderMain.Controls.Add(Me.txtTrackingNos)
        Me.pnlHeaderMain.Controls.Add(Me.Label3)
        Me.pnlHeaderMain.Controls.Add(Me.Label12)
        Me.pnlHeaderMain.Controls.Add(Me.Label20)
        Me.pnlHeaderMain.Controls.Add(Me.Label15)
        Me.pnlHeaderMain.Controls.Add(Me.Label21)
        Me.pnlHeaderMain.Controls.Add(Me.dtpDespatchDate)
        Me.pnlHeaderMain.Controls.Add(Me.Label17)
        Me.pnlHeaderMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderMain.Location = New System.Drawing.Point(10, 58)
        Me.pnlHeaderMain.Name = "pnlHeaderMain"
        Me.pnlHeaderMain.Size = New System.Drawing.Size(862, 161)
        Me.pnlHeaderMain.TabIndex = 244
        '
        'txtPostalDeliveryRef
        '
        Me.txtPostalDeliveryRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPostalDeliveryRef.BackColor = System.Drawing.SystemColors.Window
        Me.txtPostalDeliveryRef.Location = New System.Drawing.Point(647, 111)
        Me.txtPostalDeliveryRef.MaxLength = 50
        Me.txtPostalDeliveryRef.Name = "txtPostalDeliveryRef"
        Me.txtPostalDeliveryRef.Size = New System.Drawing.Size(214, 21)
        Me.txtPostalDeliveryRef.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(509, 115)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(135, 13)
        Me.Label1.TabIndex = 308
        Me.Label1.Text = "Postal Delivery Reference:"
        '
        'lblEmployee
        '
        Me.lblEmployee.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEmployee.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmployee.Location = New System.Drawing.Point(644, 85)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(214, 21)
        Me.lblEmployee.TabIndex = 267
        Me.lblEmployee.Tag = "clear"
        Me.lblEmployee.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbCourier
        '
        Me.cmbCourier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCourier.FormattingEnabled = True
        Me.cmbCourier.Location = New System.Drawing.Point(145, 59)
        Me.cmbCourier.Name = "cmbCourier"
        Me.cmbCourier.Size = New System.Drawing.Size(211, 21)
        Me.cmbCourier.TabIndex = 1
        '
        'lblSupplierAuthCode
        '
        Me.lblSupplierAuthCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupplierAuthCode.Location = New System.Drawing.Point(145, 85)
        Me.lblSupplierAuthCode.Name = "lblSupplierAuthCode"
        Me.lblSupplierAuthCode.Size = New System.Drawing.Size(214, 21)
        Me.lblSupplierAuthCode.TabIndex = 304
        Me.lblSupplierAuthCode.Tag = "clear"
        Me.lblSupplierAuthCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(509, 89)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(105, 13)
        Me.Label18.TabIndex = 236
        Me.Label18.Text = "Despatch Employee:"
        '
        'lblAuthorizedBy
        '
        Me.lblAuthorizedBy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuthorizedBy.Location = New System.Drawing.Point(145, 111)
        Me.lblAuthorizedBy.Name = "lblAuthorizedBy"
        Me.lblAuthorizedBy.Size = New System.Drawing.Size(214, 21)
        Me.lblAuthorizedBy.TabIndex = 303
        Me.lblAuthorizedBy.Tag = "clear"
        Me.lblAuthorizedBy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAuthorizedDate
        '
        Me.lblAuthorizedDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuthorizedDate.Location = New System.Drawing.Point(145, 137)
        Me.lblAuthorizedDate.Name = "lblAuthorizedDate"
        Me.lblAuthorizedDate.Size = New System.Drawing.Size(214, 21)
        Me.lblAuthorizedDate.TabIndex = 302
        Me.lblAuthorizedDate.Tag = "clear"
        Me.lblAuthorizedDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(0, 141)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(86, 13)
        Me.Label14.TabIndex = 301
        Me.Label14.Text = "Authorised Date:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 13)
        Me.Label4.TabIndex = 300
        Me.Label4.Text = "Authorised By:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(0, 89)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(140, 13)
        Me.Label10.TabIndex = 299
        Me.Label10.Text = "Supplier Authorisation Code:"
        '
        'lblSRNReference
        '
        Me.lblSRNReference.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSRNReference.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSRNReference.Location = New System.Drawing.Point(644, 33)
        Me.lblSRNReference.Name = "lblSRNReference"
        Me.lblSRNReference.Size = New System.Drawing.Size(214, 21)
        Me.lblSRNReference.TabIndex = 260
        Me.lblSRNReference.Tag = "clear"
        Me.lblSRNReference.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSupplier
        '
        Me.lblSupplier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSupplier.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupplier.Location = New System.Drawing.Point(644, 7)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(214, 21)
        Me.lblSupplier.TabIndex = 259
        Me.lblSupplier.Tag = "clear"
        Me.lblSupplier.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDespatchReference
        '
        Me.lblDespatchReference.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDespatchReference.Location = New System.Drawing.Point(145, 7)
        Me.lblDespatchReference.Name = "lblDespatchReference"
        Me.lblDespatchReference.Size = New System.Drawing.Size(214, 21)
        Me.lblDespatchReference.TabIndex = 258
        Me.lblDespatchReference.Tag = "clear"
        Me.lblDespatchReference.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTrackingNos
        '
        Me.txtTrackingNos.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTrackingNos.BackColor = System.Drawing.SystemColors.Window
        Me.txtTrackingNos.Location = New System.Drawing.Point(647, 59)
        Me.txtTrackingNos.Name = "txtTrackingNos"
        Me.txtTrackingNos.Size = New System.Drawing.Size(214, 21)
        Me.txtTrackingNos.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(509, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 13)
        Me.Label3.TabIndex = 203
        Me.Label3.Text = "SRN Reference:"
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(509, 11)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(49, 13)
        Me.Label12.TabIndex = 201
        Me.Label12.Text = "Supplier:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(0, 37)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(82, 13)
        Me.Label20.TabIndex = 205
        Me.Label20.Text = "Despatch Date:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(0, 11)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(76, 13)
        Me.Label21.TabIndex = 235
        Me.Label21.Text = "Despatch Ref:"
        '
        'dtpDespatchDate
        '
        Me.dtpDespatchDate.Checked = False
        Me.dtpDespatchDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDespatchDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDespatchDate.Location = New System.Drawing.Point(145, 33)
        Me.dtpDespatchDate.Name = "dtpDespatchDate"
        Me.dtpDespatchDate.Size = New System.Drawing.Size(107, 21)
        Me.dtpDespatchDate.TabIndex = 0
        '
        'pnlHeaderDetail
        '
        Me.pnlHeaderDetail.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlHeaderDetail.Controls.Add(Me.dtpCollectionDateTime)
        Me.pnlHeaderDetail.Controls.Add(Me.Label5)
        Me.pnlHeaderDetail.Controls.Add(Me.chkDeliveryReceived)
        Me.pnlHeaderDetail.Controls.Add(Me.Label7)
        Me.pnlHeaderDetail.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderDetail.Location = New System.Drawing.Point(10, 219)
        Me.pnlHeaderDetail.Name = "pnlHeaderDetail"
        Me.pnlHeaderDetail.Size = New System.Drawing.Size(862, 82)
        Me.pnlHeaderDetail.TabIndex = 245
        Me.pnlHeaderDetail.Visible = False
        '
        'chkDeliveryReceived
        '
        Me.chkDeliveryReceived.AutoSize = True
        Me.chkDeliveryReceived.Location = New System.Drawing.Point(123, 33)
        Me.chkDeliveryReceived.Name = "chkDeliveryReceived"
        Me.chkDeliveryReceived.Size = New System.Drawing.Size(15, 14)
        Me.chkDeliveryReceived.TabIndex = 260
        Me.chkDeliveryReceived.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(0, 34)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 13)
        Me.Label7.TabIndex = 259
        Me.Label7.Text = "Delivery Received:"
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlDetails.Controls.Add(Me.lblCompleteStatus)
        Me.pnlDetails.Controls.Add(Me.btnDecreaseQty)
        Me.pnlDetails.Controls.Add(Me.btnIncreaseQty)
        Me.pnlDetails.Controls.Add(Me.dgvDetails)
        Me.pnlDetails.Controls.Add(Me.pnlStatusDisplay)
        Me.pnlDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetails.Location = New System.Drawing.Point(10, 301)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(862, 186)
        Me.pnlDetails.TabIndex = 246
        '
        'lblCompleteStatus
        '
        Me.lblCompleteStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCompleteStatus.Font = My.MySettings.Default.LabelCompleteFont
        Me.lblCompleteStatus.ForeColor = My.MySettings.Default.LabelCompleteForeColor
        Me.lblCompleteStatus.Location = New System.Drawing.Point(492, -2)
        Me.lblCompleteStatus.Name = "lblCompleteStatus"
        Me.lblCompleteStatus.Size = New System.Drawing.Size(370, 25)
        Me.lblCompleteStatus.TabIndex = 307
        Me.lblCompleteStatus.Tag = "clear"
        Me.lblCompleteStatus.Text = "Incomplete Order"
        Me.lblCompleteStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnDecreaseQty
        '
        Me.btnDecreaseQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDecreaseQty.BackgroundImage = CType(resources.GetObject("btnDecreaseQty.BackgroundImage"), System.Drawing.Image)
        Me.btnDecreaseQty.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDecreaseQty.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDecreaseQty.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDecreaseQty.Image = WinResourceFile.ss_sub_minus
        Me.btnDecreaseQty.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnDecreaseQty.Location = New System.Drawing.Point(820, 67)
        Me.btnDecreaseQty.Name = "btnDecreaseQty"
        Me.btnDecreaseQty.Size = New System.Drawing.Size(42, 34)
        Me.btnDecreaseQty.TabIndex = 201
        Me.btnDecreaseQty.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnIncreaseQty
        '
        Me.btnIncreaseQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnIncreaseQty.BackgroundImage = CType(resources.GetObject("btnIncreaseQty.BackgroundImage"), System.Drawing.Image)
        Me.btnIncreaseQty.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnIncreaseQty.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnIncreaseQty.Image = WinResourceFile.ss_sub_add
        Me.btnIncreaseQty.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnIncreaseQty.Location = New System.Drawing.Point(820, 28)
        Me.btnIncreaseQty.Name = "btnIncreaseQty"
        Me.btnIncreaseQty.Size = New System.Drawing.Size(42, 34)
        Me.btnIncreaseQty.TabIndex = 200
        Me.btnIncreaseQty.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'dgvDetails
        '
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Location = New System.Drawing.Point(1, 28)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.Size = New System.Drawing.Size(813, 152)
        Me.dgvDetails.TabIndex = 199
        '
        'pnlStatusDisplay
        '
        Me.pnlStatusDisplay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStatusDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlStatusDisplay.Controls.Add(Me.chkStatusDelivered)
        Me.pnlStatusDisplay.Controls.Add(Me.chkStatusCollected)
        Me.pnlStatusDisplay.Location = New System.Drawing.Point(1, 27)
        Me.pnlStatusDisplay.Name = "pnlStatusDisplay"
        Me.pnlStatusDisplay.Size = New System.Drawing.Size(860, 21)
        Me.pnlStatusDisplay.TabIndex = 308
        Me.pnlStatusDisplay.Visible = False
        '
        'chkStatusDelivered
        '
        Me.chkStatusDelivered.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkStatusDelivered.AutoSize = True
        Me.chkStatusDelivered.Location = New System.Drawing.Point(791, 3)
        Me.chkStatusDelivered.Name = "chkStatusDelivered"
        Me.chkStatusDelivered.Size = New System.Drawing.Size(71, 17)
        Me.chkStatusDelivered.TabIndex = 3
        Me.chkStatusDelivered.Text = "Delivered"
        Me.chkStatusDelivered.UseVisualStyleBackColor = True
        '
        'chkStatusCollected
        '
        Me.chkStatusCollected.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkStatusCollected.AutoSize = True
        Me.chkStatusCollected.Location = New System.Drawing.Point(715, 3)
        Me.chkStatusCollected.Name = "chkStatusCollected"
        Me.chkStatusCollected.Size = New System.Drawing.Size(70, 17)
        Me.chkStatusCollected.TabIndex = 2
        Me.chkStatusCollected.Text = "Collected"
        Me.chkStatusCollected.UseVisualStyleBackColor = True
        '
        'frmSupplierDespatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(882, 618)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.pnlHeaderDetail)
        Me.Controls.Add(Me.pnlHeaderMain)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlFooterMain)
        Me.Controls.Add(Me.pnlActions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmSupplierDespatch"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "supplier despatch"
        Me.pnlActions.ResumeLayout(False)
        Me.pnlStatusButtons.ResumeLayout(False)
        Me.pnlFooterMain.ResumeLayout(False)
        Me.pnlFooterMain.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlHeaderMain.ResumeLayout(False)
        Me.pnlHeaderMain.PerformLayout()
        Me.pnlHeaderDetail.ResumeLayout(False)
        Me.pnlHeaderDetail.PerformLayout()
        Me.pnlDetails.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlStatusDisplay.ResumeLayout(False)
        Me.pnlStatusDisplay.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
