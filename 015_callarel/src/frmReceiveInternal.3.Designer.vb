Option Compare Text

Partial Class frmReceiveInternal
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReceiveInternal))
        Me.bnlBottom = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlDataContainer = New System.Windows.Forms.Panel
        Me.pnlData = New System.Windows.Forms.Panel
        Me.btnUp = New System.Windows.Forms.Button
        Me.btnView = New System.Windows.Forms.Button
        Me.btnDown = New System.Windows.Forms.Button
        Me.dgProduct = New System.Windows.Forms.DataGrid
        Me.pnlNonTrackable = New System.Windows.Forms.Panel
        Me.txtNonTrackableReceivedQTY = New System.Windows.Forms.TextBox
        Me.txtNonTrackableReceivedProductPrice = New callarel.CurrencyTextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.pnlAdvance = New System.Windows.Forms.Panel
        Me.pnlNonTrackabelUndoReceive = New System.Windows.Forms.Panel
        Me.txtNonTrackableUndoReceive = New System.Windows.Forms.TextBox
        Me.btnNonTrackableUndoReceive = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.pnlReturn = New System.Windows.Forms.Panel
        Me.txtNonTrackableRejectQTY = New System.Windows.Forms.TextBox
        Me.btnNonTrackableRejectOK = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.pnlNonTrackableUndoReject = New System.Windows.Forms.Panel
        Me.txtNonTrackableUndoReject = New System.Windows.Forms.TextBox
        Me.btnNonTrackableUndoReject = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label15 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label14 = New System.Windows.Forms.Label
        Me.pnlDisregard = New System.Windows.Forms.Panel
        Me.txtNonTrackableDisregard = New System.Windows.Forms.TextBox
        Me.btnTrackableDisregardOK = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.pnlNonTrackableUndoDisregard = New System.Windows.Forms.Panel
        Me.txtNonTrackableUndoDisregard = New System.Windows.Forms.TextBox
        Me.btnNonTrackableUndoDisregard = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.rdoNonTrackableUndoDisregard = New System.Windows.Forms.RadioButton
        Me.rdoNonTrackableUndoReject = New System.Windows.Forms.RadioButton
        Me.rdoNonTrackableUndoReceive = New System.Windows.Forms.RadioButton
        Me.rdoNonTrackableDisregard = New System.Windows.Forms.RadioButton
        Me.rdoNonTrackableReject = New System.Windows.Forms.RadioButton
        Me.cmbLocation = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtProductCodeReceive = New System.Windows.Forms.TextBox
        Me.lblReceiveProduct = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnAdvance = New System.Windows.Forms.Button
        Me.pnlTrackable = New System.Windows.Forms.Panel
        Me.pnlTrackableAdvance = New System.Windows.Forms.Panel
        Me.pnlTrackableDisregard = New System.Windows.Forms.Panel
        Me.txtTrackableDisregard = New System.Windows.Forms.TextBox
        Me.lblDesregardInstructions = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.btnTrackableDisregard = New System.Windows.Forms.Button
        Me.pnlTrackableUndoDesregard = New System.Windows.Forms.Panel
        Me.txtTrackableUndodisregard = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.btnTrackableUndoDisregard = New System.Windows.Forms.Button
        Me.pnlTrackableUndoReject = New System.Windows.Forms.Panel
        Me.btnTrackableUndoReject = New System.Windows.Forms.Button
        Me.dgTrackableundoReject = New System.Windows.Forms.DataGrid
        Me.pnlTrackableReject = New System.Windows.Forms.Panel
        Me.btnTrackableRejectOK = New System.Windows.Forms.Button
        Me.dgTrackableReject = New System.Windows.Forms.DataGrid
        Me.pnlTrackableUndoReveive = New System.Windows.Forms.Panel
        Me.btnTrackableUndoReceiveOK = New System.Windows.Forms.Button
        Me.dgTrackableUndoReceive = New System.Windows.Forms.DataGrid
        Me.rdoTrackableReject = New System.Windows.Forms.RadioButton
        Me.rdoTrackableDisregard = New System.Windows.Forms.RadioButton
        Me.rdoTrackableUndoReceive = New System.Windows.Forms.RadioButton
        Me.rdoTrackableUndoReject = New System.Windows.Forms.RadioButton
        Me.rdoTrackableUndoDesregard = New System.Windows.Forms.RadioButton
        Me.txtTrackableReceivedProductPrice = New callarel.CurrencyTextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.cmbTrackableLocation = New System.Windows.Forms.ComboBox
        Me.txtTrackableQTY = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.dgTrackableInfo = New callarel.GRNDataGrid
        Me.dgSelected = New callarel.GRNDataGrid
        Me.btnAccept = New System.Windows.Forms.Button
        Me.btnAdvanceTrackable = New System.Windows.Forms.Button
        Me.txtReceiveProductTrackable = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.pnlFilterContainer = New System.Windows.Forms.Panel
        Me.pnlFilter = New System.Windows.Forms.Panel
        Me.chkOutstandingOnly = New System.Windows.Forms.CheckBox
        Me.cmbProductCategory = New System.Windows.Forms.ComboBox
        Me.txtProductCode = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnApplyFilter = New System.Windows.Forms.Button
        Me.btnClearFilter = New System.Windows.Forms.Button
        Me.btnAdvanced = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbDepartment = New System.Windows.Forms.ComboBox
        Me.btnSimple = New System.Windows.Forms.Button
        Me.bnlBottom.SuspendLayout()
        Me.pnlDataContainer.SuspendLayout()
        Me.pnlData.SuspendLayout()
        CType(Me.dgProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNonTrackable.SuspendLayout()
        Me.pnlAdvance.SuspendLayout()
        Me.pnlNonTrackabelUndoReceive.SuspendLayout()
        Me.pnlReturn.SuspendLayout()
        Me.pnlNonTrackableUndoReject.SuspendLayout()
        Me.pnlDisregard.SuspendLayout()
        Me.pnlNonTrackableUndoDisregard.SuspendLayout()
        Me.pnlTrackable.SuspendLayout()
        Me.pnlTrackableAdvance.SuspendLayout()
        Me.pnlTrackableDisregard.SuspendLayout()
        Me.pnlTrackableUndoDesregard.SuspendLayout()
        Me.pnlTrackableUndoReject.SuspendLayout()
        CType(Me.dgTrackableundoReject, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTrackableReject.SuspendLayout()
        CType(Me.dgTrackableReject, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTrackableUndoReveive.SuspendLayout()
        CType(Me.dgTrackableUndoReceive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgTrackableInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFilterContainer.SuspendLayout()
        Me.pnlFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'bnlBottom
        '
        Me.bnlBottom.Controls.Add(Me.btnClose)
        Me.bnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.bnlBottom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bnlBottom.Location = New System.Drawing.Point(0, 498)
        Me.bnlBottom.Name = "bnlBottom"
        Me.bnlBottom.Size = New System.Drawing.Size(880, 56)
        Me.bnlBottom.TabIndex = 7
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(792, 8)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(72, 40)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlDataContainer
        '
        Me.pnlDataContainer.Controls.Add(Me.pnlData)
        Me.pnlDataContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDataContainer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlDataContainer.Location = New System.Drawing.Point(0, 63)
        Me.pnlDataContainer.Name = "pnlDataContainer"
        Me.pnlDataContainer.Size = New System.Drawing.Size(880, 491)
        Me.pnlDataContainer.TabIndex = 6
        '
        'pnlData
        '
        Me.pnlData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlData.Controls.Add(Me.btnUp)
        Me.pnlData.Controls.Add(Me.btnView)
        Me.pnlData.Controls.Add(Me.btnDown)
        Me.pnlData.Controls.Add(Me.dgProduct)
        Me.pnlData.Controls.Add(Me.pnlNonTrackable)
        Me.pnlData.Controls.Add(Me.pnlTrackable)
        Me.pnlData.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlData.Location = New System.Drawing.Point(8, -5)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(864, 442)
        Me.pnlData.TabIndex = 0
        '
        'btnUp
        '
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.Image = CType(resources.GetObject("btnUp.Image"), System.Drawing.Image)
        Me.btnUp.Location = New System.Drawing.Point(792, 8)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(56, 48)
        Me.btnUp.TabIndex = 1
        '
        'btnView
        '
        Me.btnView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnView.Enabled = False
        Me.btnView.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.Image = CType(resources.GetObject("btnView.Image"), System.Drawing.Image)
        Me.btnView.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnView.Location = New System.Drawing.Point(792, 64)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(56, 48)
        Me.btnView.TabIndex = 1
        Me.btnView.Text = "View"
        Me.btnView.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnView.Visible = False
        '
        'btnDown
        '
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDown.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.Image = CType(resources.GetObject("btnDown.Image"), System.Drawing.Image)
        Me.btnDown.Location = New System.Drawing.Point(792, 120)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(56, 48)
        Me.btnDown.TabIndex = 1
        '
        'dgProduct
        '
        Me.dgProduct.AlternatingBackColor = System.Drawing.Color.OldLace
        Me.dgProduct.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgProduct.BackColor = System.Drawing.Color.OldLace
        Me.dgProduct.BackgroundColor = System.Drawing.Color.Tan
        Me.dgProduct.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgProduct.CaptionBackColor = System.Drawing.Color.SaddleBrown
        Me.dgProduct.CaptionForeColor = System.Drawing.Color.OldLace
        Me.dgProduct.CaptionVisible = False
        Me.dgProduct.DataMember = ""
        Me.dgProduct.FlatMode = True
        Me.dgProduct.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgProduct.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgProduct.GridLineColor = System.Drawing.Color.Tan
        Me.dgProduct.HeaderBackColor = System.Drawing.Color.Wheat
        Me.dgProduct.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgProduct.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.dgProduct.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.dgProduct.Location = New System.Drawing.Point(8, 2)
        Me.dgProduct.Name = "dgProduct"
        Me.dgProduct.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgProduct.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgProduct.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgProduct.SelectionForeColor = System.Drawing.Color.White
        Me.dgProduct.Size = New System.Drawing.Size(776, 179)
        Me.dgProduct.TabIndex = 0
        '
        'pnlNonTrackable
        '
        Me.pnlNonTrackable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlNonTrackable.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlNonTrackable.Controls.Add(Me.txtNonTrackableReceivedQTY)
        Me.pnlNonTrackable.Controls.Add(Me.txtNonTrackableReceivedProductPrice)
        Me.pnlNonTrackable.Controls.Add(Me.Label12)
        Me.pnlNonTrackable.Controls.Add(Me.pnlAdvance)
        Me.pnlNonTrackable.Controls.Add(Me.cmbLocation)
        Me.pnlNonTrackable.Controls.Add(Me.Label5)
        Me.pnlNonTrackable.Controls.Add(Me.txtProductCodeReceive)
        Me.pnlNonTrackable.Controls.Add(Me.lblReceiveProduct)
        Me.pnlNonTrackable.Controls.Add(Me.Label6)
        Me.pnlNonTrackable.Controls.Add(Me.btnOK)
        Me.pnlNonTrackable.Controls.Add(Me.btnCancel)
        Me.pnlNonTrackable.Controls.Add(Me.btnAdvance)
        Me.pnlNonTrackable.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlNonTrackable.Location = New System.Drawing.Point(8, 189)
        Me.pnlNonTrackable.Name = "pnlNonTrackable"
        Me.pnlNonTrackable.Size = New System.Drawing.Size(776, 237)
        Me.pnlNonTrackable.TabIndex = 2
        '
        'txtNonTrackableReceivedQTY
        '
        Me.txtNonTrackableReceivedQTY.Location = New System.Drawing.Point(383, 62)
        Me.txtNonTrackableReceivedQTY.Name = "txtNonTrackableReceivedQTY"
        Me.txtNonTrackableReceivedQTY.Size = New System.Drawing.Size(96, 21)
        Me.txtNonTrackableReceivedQTY.TabIndex = 8
        Me.txtNonTrackableReceivedQTY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNonTrackableReceivedProductPrice
        '
        Me.txtNonTrackableReceivedProductPrice.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtNonTrackableReceivedProductPrice.Location = New System.Drawing.Point(384, 92)
        Me.txtNonTrackableReceivedProductPrice.Name = "txtNonTrackableReceivedProductPrice"
        Me.txtNonTrackableReceivedProductPrice.ReadOnly = True
        Me.txtNonTrackableReceivedProductPrice.Size = New System.Drawing.Size(96, 21)
        Me.txtNonTrackableReceivedProductPrice.TabIndex = 7
        Me.txtNonTrackableReceivedProductPrice.Text = "0.0"
        Me.txtNonTrackableReceivedProductPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(264, 96)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(120, 16)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Receiving Price :"
        '
        'pnlAdvance
        '
        Me.pnlAdvance.Controls.Add(Me.pnlNonTrackabelUndoReceive)
        Me.pnlAdvance.Controls.Add(Me.pnlReturn)
        Me.pnlAdvance.Controls.Add(Me.pnlNonTrackableUndoReject)
        Me.pnlAdvance.Controls.Add(Me.pnlDisregard)
        Me.pnlAdvance.Controls.Add(Me.pnlNonTrackableUndoDisregard)
        Me.pnlAdvance.Controls.Add(Me.rdoNonTrackableUndoDisregard)
        Me.pnlAdvance.Controls.Add(Me.rdoNonTrackableUndoReject)
        Me.pnlAdvance.Controls.Add(Me.rdoNonTrackableUndoReceive)
        Me.pnlAdvance.Controls.Add(Me.rdoNonTrackableDisregard)
        Me.pnlAdvance.Controls.Add(Me.rdoNonTrackableReject)
        Me.pnlAdvance.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlAdvance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlAdvance.Location = New System.Drawing.Point(0, 161)
        Me.pnlAdvance.Name = "pnlAdvance"
        Me.pnlAdvance.Size = New System.Drawing.Size(772, 72)
        Me.pnlAdvance.TabIndex = 5
        Me.pnlAdvance.Visible = False
        '
        'pnlNonTrackabelUndoReceive
        '
        Me.pnlNonTrackabelUndoReceive.Controls.Add(Me.txtNonTrackableUndoReceive)
        Me.pnlNonTrackabelUndoReceive.Controls.Add(Me.btnNonTrackableUndoReceive)
        Me.pnlNonTrackabelUndoReceive.Controls.Add(Me.Label13)
        Me.pnlNonTrackabelUndoReceive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlNonTrackabelUndoReceive.Location = New System.Drawing.Point(435, 5)
        Me.pnlNonTrackabelUndoReceive.Name = "pnlNonTrackabelUndoReceive"
        Me.pnlNonTrackabelUndoReceive.Size = New System.Drawing.Size(124, 56)
        Me.pnlNonTrackabelUndoReceive.TabIndex = 4
        Me.pnlNonTrackabelUndoReceive.Visible = False
        '
        'txtNonTrackableUndoReceive
        '
        Me.txtNonTrackableUndoReceive.Location = New System.Drawing.Point(104, 22)
        Me.txtNonTrackableUndoReceive.Name = "txtNonTrackableUndoReceive"
        Me.txtNonTrackableUndoReceive.Size = New System.Drawing.Size(48, 21)
        Me.txtNonTrackableUndoReceive.TabIndex = 5
        Me.txtNonTrackableUndoReceive.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnNonTrackableUndoReceive
        '
        Me.btnNonTrackableUndoReceive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNonTrackableUndoReceive.Image = CType(resources.GetObject("btnNonTrackableUndoReceive.Image"), System.Drawing.Image)
        Me.btnNonTrackableUndoReceive.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNonTrackableUndoReceive.Location = New System.Drawing.Point(160, 12)
        Me.btnNonTrackableUndoReceive.Name = "btnNonTrackableUndoReceive"
        Me.btnNonTrackableUndoReceive.Size = New System.Drawing.Size(48, 40)
        Me.btnNonTrackableUndoReceive.TabIndex = 4
        Me.btnNonTrackableUndoReceive.Text = "OK"
        Me.btnNonTrackableUndoReceive.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(8, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 16)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "Undo Receive :"
        '
        'pnlReturn
        '
        Me.pnlReturn.Controls.Add(Me.txtNonTrackableRejectQTY)
        Me.pnlReturn.Controls.Add(Me.btnNonTrackableRejectOK)
        Me.pnlReturn.Controls.Add(Me.Label10)
        Me.pnlReturn.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlReturn.Location = New System.Drawing.Point(164, 5)
        Me.pnlReturn.Name = "pnlReturn"
        Me.pnlReturn.Size = New System.Drawing.Size(128, 56)
        Me.pnlReturn.TabIndex = 0
        Me.pnlReturn.Visible = False
        '
        'txtNonTrackableRejectQTY
        '
        Me.txtNonTrackableRejectQTY.Location = New System.Drawing.Point(104, 22)
        Me.txtNonTrackableRejectQTY.Name = "txtNonTrackableRejectQTY"
        Me.txtNonTrackableRejectQTY.Size = New System.Drawing.Size(48, 21)
        Me.txtNonTrackableRejectQTY.TabIndex = 3
        Me.txtNonTrackableRejectQTY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnNonTrackableRejectOK
        '
        Me.btnNonTrackableRejectOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNonTrackableRejectOK.Image = CType(resources.GetObject("btnNonTrackableRejectOK.Image"), System.Drawing.Image)
        Me.btnNonTrackableRejectOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNonTrackableRejectOK.Location = New System.Drawing.Point(160, 12)
        Me.btnNonTrackableRejectOK.Name = "btnNonTrackableRejectOK"
        Me.btnNonTrackableRejectOK.Size = New System.Drawing.Size(48, 40)
        Me.btnNonTrackableRejectOK.TabIndex = 2
        Me.btnNonTrackableRejectOK.Text = "OK"
        Me.btnNonTrackableRejectOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(8, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Reject :"
        '
        'pnlNonTrackableUndoReject
        '
        Me.pnlNonTrackableUndoReject.Controls.Add(Me.txtNonTrackableUndoReject)
        Me.pnlNonTrackableUndoReject.Controls.Add(Me.btnNonTrackableUndoReject)
        Me.pnlNonTrackableUndoReject.Controls.Add(Me.Panel3)
        Me.pnlNonTrackableUndoReject.Controls.Add(Me.Label15)
        Me.pnlNonTrackableUndoReject.Controls.Add(Me.Panel2)
        Me.pnlNonTrackableUndoReject.Controls.Add(Me.Label14)
        Me.pnlNonTrackableUndoReject.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlNonTrackableUndoReject.Location = New System.Drawing.Point(37, 5)
        Me.pnlNonTrackableUndoReject.Name = "pnlNonTrackableUndoReject"
        Me.pnlNonTrackableUndoReject.Size = New System.Drawing.Size(121, 56)
        Me.pnlNonTrackableUndoReject.TabIndex = 6
        Me.pnlNonTrackableUndoReject.Visible = False
        '
        'txtNonTrackableUndoReject
        '
        Me.txtNonTrackableUndoReject.Location = New System.Drawing.Point(104, 22)
        Me.txtNonTrackableUndoReject.Name = "txtNonTrackableUndoReject"
        Me.txtNonTrackableUndoReject.Size = New System.Drawing.Size(48, 21)
        Me.txtNonTrackableUndoReject.TabIndex = 13
        Me.txtNonTrackableUndoReject.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnNonTrackableUndoReject
        '
        Me.btnNonTrackableUndoReject.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNonTrackableUndoReject.Image = CType(resources.GetObject("btnNonTrackableUndoReject.Image"), System.Drawing.Image)
        Me.btnNonTrackableUndoReject.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNonTrackableUndoReject.Location = New System.Drawing.Point(160, 12)
        Me.btnNonTrackableUndoReject.Name = "btnNonTrackableUndoReject"
        Me.btnNonTrackableUndoReject.Size = New System.Drawing.Size(48, 40)
        Me.btnNonTrackableUndoReject.TabIndex = 12
        Me.btnNonTrackableUndoReject.Text = "OK"
        Me.btnNonTrackableUndoReject.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Panel3
        '
        Me.Panel3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel3.Location = New System.Drawing.Point(528, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(224, 56)
        Me.Panel3.TabIndex = 10
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(8, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(88, 16)
        Me.Label15.TabIndex = 9
        Me.Label15.Text = "Undo Reject :"
        '
        'Panel2
        '
        Me.Panel2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel2.Location = New System.Drawing.Point(264, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(224, 56)
        Me.Panel2.TabIndex = 8
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(-264, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(123, 16)
        Me.Label14.TabIndex = 7
        Me.Label14.Text = "Undo Receive :"
        '
        'pnlDisregard
        '
        Me.pnlDisregard.Controls.Add(Me.txtNonTrackableDisregard)
        Me.pnlDisregard.Controls.Add(Me.btnTrackableDisregardOK)
        Me.pnlDisregard.Controls.Add(Me.Label11)
        Me.pnlDisregard.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlDisregard.Location = New System.Drawing.Point(298, 3)
        Me.pnlDisregard.Name = "pnlDisregard"
        Me.pnlDisregard.Size = New System.Drawing.Size(131, 56)
        Me.pnlDisregard.TabIndex = 0
        Me.pnlDisregard.Visible = False
        '
        'txtNonTrackableDisregard
        '
        Me.txtNonTrackableDisregard.Location = New System.Drawing.Point(104, 22)
        Me.txtNonTrackableDisregard.Name = "txtNonTrackableDisregard"
        Me.txtNonTrackableDisregard.Size = New System.Drawing.Size(48, 21)
        Me.txtNonTrackableDisregard.TabIndex = 3
        Me.txtNonTrackableDisregard.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnTrackableDisregardOK
        '
        Me.btnTrackableDisregardOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTrackableDisregardOK.Image = CType(resources.GetObject("btnTrackableDisregardOK.Image"), System.Drawing.Image)
        Me.btnTrackableDisregardOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnTrackableDisregardOK.Location = New System.Drawing.Point(160, 12)
        Me.btnTrackableDisregardOK.Name = "btnTrackableDisregardOK"
        Me.btnTrackableDisregardOK.Size = New System.Drawing.Size(48, 40)
        Me.btnTrackableDisregardOK.TabIndex = 2
        Me.btnTrackableDisregardOK.Text = "OK"
        Me.btnTrackableDisregardOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Disregard :"
        '
        'pnlNonTrackableUndoDisregard
        '
        Me.pnlNonTrackableUndoDisregard.Controls.Add(Me.txtNonTrackableUndoDisregard)
        Me.pnlNonTrackableUndoDisregard.Controls.Add(Me.btnNonTrackableUndoDisregard)
        Me.pnlNonTrackableUndoDisregard.Controls.Add(Me.Panel4)
        Me.pnlNonTrackableUndoDisregard.Controls.Add(Me.Label16)
        Me.pnlNonTrackableUndoDisregard.Controls.Add(Me.Label17)
        Me.pnlNonTrackableUndoDisregard.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlNonTrackableUndoDisregard.Location = New System.Drawing.Point(565, 7)
        Me.pnlNonTrackableUndoDisregard.Name = "pnlNonTrackableUndoDisregard"
        Me.pnlNonTrackableUndoDisregard.Size = New System.Drawing.Size(147, 56)
        Me.pnlNonTrackableUndoDisregard.TabIndex = 6
        Me.pnlNonTrackableUndoDisregard.Visible = False
        '
        'txtNonTrackableUndoDisregard
        '
        Me.txtNonTrackableUndoDisregard.Location = New System.Drawing.Point(112, 22)
        Me.txtNonTrackableUndoDisregard.Name = "txtNonTrackableUndoDisregard"
        Me.txtNonTrackableUndoDisregard.Size = New System.Drawing.Size(40, 21)
        Me.txtNonTrackableUndoDisregard.TabIndex = 13
        Me.txtNonTrackableUndoDisregard.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnNonTrackableUndoDisregard
        '
        Me.btnNonTrackableUndoDisregard.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNonTrackableUndoDisregard.Image = CType(resources.GetObject("btnNonTrackableUndoDisregard.Image"), System.Drawing.Image)
        Me.btnNonTrackableUndoDisregard.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNonTrackableUndoDisregard.Location = New System.Drawing.Point(160, 12)
        Me.btnNonTrackableUndoDisregard.Name = "btnNonTrackableUndoDisregard"
        Me.btnNonTrackableUndoDisregard.Size = New System.Drawing.Size(48, 40)
        Me.btnNonTrackableUndoDisregard.TabIndex = 12
        Me.btnNonTrackableUndoDisregard.Text = "OK"
        Me.btnNonTrackableUndoDisregard.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Panel4
        '
        Me.Panel4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel4.Location = New System.Drawing.Point(528, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(224, 56)
        Me.Panel4.TabIndex = 10
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(8, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(128, 16)
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "Undo Disregard :"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(-264, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(123, 16)
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "Undo Receive :"
        '
        'rdoNonTrackableUndoDisregard
        '
        Me.rdoNonTrackableUndoDisregard.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoNonTrackableUndoDisregard.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoNonTrackableUndoDisregard.Location = New System.Drawing.Point(360, 17)
        Me.rdoNonTrackableUndoDisregard.Name = "rdoNonTrackableUndoDisregard"
        Me.rdoNonTrackableUndoDisregard.Size = New System.Drawing.Size(88, 40)
        Me.rdoNonTrackableUndoDisregard.TabIndex = 8
        Me.rdoNonTrackableUndoDisregard.Text = "Undo Disregard"
        Me.rdoNonTrackableUndoDisregard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rdoNonTrackableUndoReject
        '
        Me.rdoNonTrackableUndoReject.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoNonTrackableUndoReject.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoNonTrackableUndoReject.Location = New System.Drawing.Point(272, 17)
        Me.rdoNonTrackableUndoReject.Name = "rdoNonTrackableUndoReject"
        Me.rdoNonTrackableUndoReject.Size = New System.Drawing.Size(88, 40)
        Me.rdoNonTrackableUndoReject.TabIndex = 7
        Me.rdoNonTrackableUndoReject.Text = "Undo Reject"
        Me.rdoNonTrackableUndoReject.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rdoNonTrackableUndoReceive
        '
        Me.rdoNonTrackableUndoReceive.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoNonTrackableUndoReceive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoNonTrackableUndoReceive.Location = New System.Drawing.Point(184, 17)
        Me.rdoNonTrackableUndoReceive.Name = "rdoNonTrackableUndoReceive"
        Me.rdoNonTrackableUndoReceive.Size = New System.Drawing.Size(88, 40)
        Me.rdoNonTrackableUndoReceive.TabIndex = 3
        Me.rdoNonTrackableUndoReceive.Text = "Undo Receive"
        Me.rdoNonTrackableUndoReceive.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rdoNonTrackableDisregard
        '
        Me.rdoNonTrackableDisregard.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoNonTrackableDisregard.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoNonTrackableDisregard.Location = New System.Drawing.Point(96, 17)
        Me.rdoNonTrackableDisregard.Name = "rdoNonTrackableDisregard"
        Me.rdoNonTrackableDisregard.Size = New System.Drawing.Size(88, 40)
        Me.rdoNonTrackableDisregard.TabIndex = 2
        Me.rdoNonTrackableDisregard.Text = "Disregard"
        Me.rdoNonTrackableDisregard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rdoNonTrackableReject
        '
        Me.rdoNonTrackableReject.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoNonTrackableReject.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoNonTrackableReject.Location = New System.Drawing.Point(8, 17)
        Me.rdoNonTrackableReject.Name = "rdoNonTrackableReject"
        Me.rdoNonTrackableReject.Size = New System.Drawing.Size(88, 40)
        Me.rdoNonTrackableReject.TabIndex = 1
        Me.rdoNonTrackableReject.Text = "Reject"
        Me.rdoNonTrackableReject.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbLocation
        '
        Me.cmbLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLocation.Location = New System.Drawing.Point(88, 76)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(152, 21)
        Me.cmbLocation.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Location :"
        '
        'txtProductCodeReceive
        '
        Me.txtProductCodeReceive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProductCodeReceive.Location = New System.Drawing.Point(272, 12)
        Me.txtProductCodeReceive.Name = "txtProductCodeReceive"
        Me.txtProductCodeReceive.ReadOnly = True
        Me.txtProductCodeReceive.Size = New System.Drawing.Size(384, 21)
        Me.txtProductCodeReceive.TabIndex = 1
        '
        'lblReceiveProduct
        '
        Me.lblReceiveProduct.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceiveProduct.Location = New System.Drawing.Point(8, 16)
        Me.lblReceiveProduct.Name = "lblReceiveProduct"
        Me.lblReceiveProduct.Size = New System.Drawing.Size(256, 16)
        Me.lblReceiveProduct.TabIndex = 0
        Me.lblReceiveProduct.Text = "Receive Non Trackable Product :"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(264, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(128, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Receiving Quantity :"
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(496, 60)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 56)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(584, 60)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 56)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnAdvance
        '
        Me.btnAdvance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdvance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdvance.Location = New System.Drawing.Point(696, 60)
        Me.btnAdvance.Name = "btnAdvance"
        Me.btnAdvance.Size = New System.Drawing.Size(72, 56)
        Me.btnAdvance.TabIndex = 1
        Me.btnAdvance.Text = "Advanced Options.."
        '
        'pnlTrackable
        '
        Me.pnlTrackable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTrackable.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlTrackable.Controls.Add(Me.pnlTrackableAdvance)
        Me.pnlTrackable.Controls.Add(Me.txtTrackableReceivedProductPrice)
        Me.pnlTrackable.Controls.Add(Me.Label18)
        Me.pnlTrackable.Controls.Add(Me.cmbTrackableLocation)
        Me.pnlTrackable.Controls.Add(Me.txtTrackableQTY)
        Me.pnlTrackable.Controls.Add(Me.Label8)
        Me.pnlTrackable.Controls.Add(Me.Label9)
        Me.pnlTrackable.Controls.Add(Me.dgTrackableInfo)
        Me.pnlTrackable.Controls.Add(Me.dgSelected)
        Me.pnlTrackable.Controls.Add(Me.btnAccept)
        Me.pnlTrackable.Controls.Add(Me.btnAdvanceTrackable)
        Me.pnlTrackable.Controls.Add(Me.txtReceiveProductTrackable)
        Me.pnlTrackable.Controls.Add(Me.Label7)
        Me.pnlTrackable.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlTrackable.Location = New System.Drawing.Point(6, 189)
        Me.pnlTrackable.Name = "pnlTrackable"
        Me.pnlTrackable.Size = New System.Drawing.Size(776, 237)
        Me.pnlTrackable.TabIndex = 4
        '
        'pnlTrackableAdvance
        '
        Me.pnlTrackableAdvance.Controls.Add(Me.pnlTrackableDisregard)
        Me.pnlTrackableAdvance.Controls.Add(Me.pnlTrackableUndoDesregard)
        Me.pnlTrackableAdvance.Controls.Add(Me.pnlTrackableUndoReject)
        Me.pnlTrackableAdvance.Controls.Add(Me.pnlTrackableReject)
        Me.pnlTrackableAdvance.Controls.Add(Me.pnlTrackableUndoReveive)
        Me.pnlTrackableAdvance.Controls.Add(Me.rdoTrackableReject)
        Me.pnlTrackableAdvance.Controls.Add(Me.rdoTrackableDisregard)
        Me.pnlTrackableAdvance.Controls.Add(Me.rdoTrackableUndoReceive)
        Me.pnlTrackableAdvance.Controls.Add(Me.rdoTrackableUndoReject)
        Me.pnlTrackableAdvance.Controls.Add(Me.rdoTrackableUndoDesregard)
        Me.pnlTrackableAdvance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlTrackableAdvance.Location = New System.Drawing.Point(5, 40)
        Me.pnlTrackableAdvance.Name = "pnlTrackableAdvance"
        Me.pnlTrackableAdvance.Size = New System.Drawing.Size(688, 190)
        Me.pnlTrackableAdvance.TabIndex = 31
        Me.pnlTrackableAdvance.Visible = False
        '
        'pnlTrackableDisregard
        '
        Me.pnlTrackableDisregard.Controls.Add(Me.txtTrackableDisregard)
        Me.pnlTrackableDisregard.Controls.Add(Me.lblDesregardInstructions)
        Me.pnlTrackableDisregard.Controls.Add(Me.Label19)
        Me.pnlTrackableDisregard.Controls.Add(Me.btnTrackableDisregard)
        Me.pnlTrackableDisregard.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlTrackableDisregard.Location = New System.Drawing.Point(200, 8)
        Me.pnlTrackableDisregard.Name = "pnlTrackableDisregard"
        Me.pnlTrackableDisregard.Size = New System.Drawing.Size(97, 165)
        Me.pnlTrackableDisregard.TabIndex = 4
        Me.pnlTrackableDisregard.Visible = False
        '
        'txtTrackableDisregard
        '
        Me.txtTrackableDisregard.Location = New System.Drawing.Point(120, 62)
        Me.txtTrackableDisregard.Name = "txtTrackableDisregard"
        Me.txtTrackableDisregard.Size = New System.Drawing.Size(56, 21)
        Me.txtTrackableDisregard.TabIndex = 10
        Me.txtTrackableDisregard.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDesregardInstructions
        '
        Me.lblDesregardInstructions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesregardInstructions.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblDesregardInstructions.Location = New System.Drawing.Point(272, 50)
        Me.lblDesregardInstructions.Name = "lblDesregardInstructions"
        Me.lblDesregardInstructions.Size = New System.Drawing.Size(136, 44)
        Me.lblDesregardInstructions.TabIndex = 9
        Me.lblDesregardInstructions.Text = "Input the quantity to be disregarded and click the button. "
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(24, 63)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(72, 19)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Disregard"
        '
        'btnTrackableDisregard
        '
        Me.btnTrackableDisregard.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTrackableDisregard.Image = CType(resources.GetObject("btnTrackableDisregard.Image"), System.Drawing.Image)
        Me.btnTrackableDisregard.Location = New System.Drawing.Point(200, 48)
        Me.btnTrackableDisregard.Name = "btnTrackableDisregard"
        Me.btnTrackableDisregard.Size = New System.Drawing.Size(56, 48)
        Me.btnTrackableDisregard.TabIndex = 0
        '
        'pnlTrackableUndoDesregard
        '
        Me.pnlTrackableUndoDesregard.Controls.Add(Me.txtTrackableUndodisregard)
        Me.pnlTrackableUndoDesregard.Controls.Add(Me.Label20)
        Me.pnlTrackableUndoDesregard.Controls.Add(Me.Label21)
        Me.pnlTrackableUndoDesregard.Controls.Add(Me.btnTrackableUndoDisregard)
        Me.pnlTrackableUndoDesregard.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlTrackableUndoDesregard.Location = New System.Drawing.Point(380, 5)
        Me.pnlTrackableUndoDesregard.Name = "pnlTrackableUndoDesregard"
        Me.pnlTrackableUndoDesregard.Size = New System.Drawing.Size(318, 177)
        Me.pnlTrackableUndoDesregard.TabIndex = 4
        Me.pnlTrackableUndoDesregard.Visible = False
        '
        'txtTrackableUndodisregard
        '
        Me.txtTrackableUndodisregard.Location = New System.Drawing.Point(120, 62)
        Me.txtTrackableUndodisregard.Name = "txtTrackableUndodisregard"
        Me.txtTrackableUndodisregard.Size = New System.Drawing.Size(56, 21)
        Me.txtTrackableUndodisregard.TabIndex = 10
        Me.txtTrackableUndodisregard.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label20.Location = New System.Drawing.Point(272, 50)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(136, 44)
        Me.Label20.TabIndex = 9
        Me.Label20.Text = "Input the quantity to undo disregarded and click the button. "
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(24, 63)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(104, 19)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "Undo Disregard"
        '
        'btnTrackableUndoDisregard
        '
        Me.btnTrackableUndoDisregard.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTrackableUndoDisregard.Image = CType(resources.GetObject("btnTrackableUndoDisregard.Image"), System.Drawing.Image)
        Me.btnTrackableUndoDisregard.Location = New System.Drawing.Point(200, 48)
        Me.btnTrackableUndoDisregard.Name = "btnTrackableUndoDisregard"
        Me.btnTrackableUndoDisregard.Size = New System.Drawing.Size(56, 48)
        Me.btnTrackableUndoDisregard.TabIndex = 0
        '
        'pnlTrackableUndoReject
        '
        Me.pnlTrackableUndoReject.Controls.Add(Me.btnTrackableUndoReject)
        Me.pnlTrackableUndoReject.Controls.Add(Me.dgTrackableundoReject)
        Me.pnlTrackableUndoReject.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlTrackableUndoReject.Location = New System.Drawing.Point(481, 5)
        Me.pnlTrackableUndoReject.Name = "pnlTrackableUndoReject"
        Me.pnlTrackableUndoReject.Size = New System.Drawing.Size(88, 171)
        Me.pnlTrackableUndoReject.TabIndex = 6
        Me.pnlTrackableUndoReject.Visible = False
        '
        'btnTrackableUndoReject
        '
        Me.btnTrackableUndoReject.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTrackableUndoReject.Image = CType(resources.GetObject("btnTrackableUndoReject.Image"), System.Drawing.Image)
        Me.btnTrackableUndoReject.Location = New System.Drawing.Point(335, 48)
        Me.btnTrackableUndoReject.Name = "btnTrackableUndoReject"
        Me.btnTrackableUndoReject.Size = New System.Drawing.Size(56, 48)
        Me.btnTrackableUndoReject.TabIndex = 5
        '
        'dgTrackableundoReject
        '
        Me.dgTrackableundoReject.AlternatingBackColor = System.Drawing.Color.OldLace
        Me.dgTrackableundoReject.BackColor = System.Drawing.Color.OldLace
        Me.dgTrackableundoReject.BackgroundColor = System.Drawing.Color.Tan
        Me.dgTrackableundoReject.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgTrackableundoReject.CaptionBackColor = System.Drawing.Color.SaddleBrown
        Me.dgTrackableundoReject.CaptionForeColor = System.Drawing.Color.OldLace
        Me.dgTrackableundoReject.DataMember = ""
        Me.dgTrackableundoReject.FlatMode = True
        Me.dgTrackableundoReject.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgTrackableundoReject.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgTrackableundoReject.GridLineColor = System.Drawing.Color.Tan
        Me.dgTrackableundoReject.HeaderBackColor = System.Drawing.Color.Wheat
        Me.dgTrackableundoReject.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgTrackableundoReject.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.dgTrackableundoReject.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.dgTrackableundoReject.Location = New System.Drawing.Point(12, 16)
        Me.dgTrackableundoReject.Name = "dgTrackableundoReject"
        Me.dgTrackableundoReject.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgTrackableundoReject.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgTrackableundoReject.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgTrackableundoReject.SelectionForeColor = System.Drawing.Color.White
        Me.dgTrackableundoReject.Size = New System.Drawing.Size(288, 137)
        Me.dgTrackableundoReject.TabIndex = 4
        '
        'pnlTrackableReject
        '
        Me.pnlTrackableReject.Controls.Add(Me.btnTrackableRejectOK)
        Me.pnlTrackableReject.Controls.Add(Me.dgTrackableReject)
        Me.pnlTrackableReject.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlTrackableReject.Location = New System.Drawing.Point(136, 8)
        Me.pnlTrackableReject.Name = "pnlTrackableReject"
        Me.pnlTrackableReject.Size = New System.Drawing.Size(58, 171)
        Me.pnlTrackableReject.TabIndex = 2
        Me.pnlTrackableReject.Visible = False
        '
        'btnTrackableRejectOK
        '
        Me.btnTrackableRejectOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTrackableRejectOK.Image = CType(resources.GetObject("btnTrackableRejectOK.Image"), System.Drawing.Image)
        Me.btnTrackableRejectOK.Location = New System.Drawing.Point(335, 48)
        Me.btnTrackableRejectOK.Name = "btnTrackableRejectOK"
        Me.btnTrackableRejectOK.Size = New System.Drawing.Size(56, 48)
        Me.btnTrackableRejectOK.TabIndex = 3
        '
        'dgTrackableReject
        '
        Me.dgTrackableReject.AlternatingBackColor = System.Drawing.Color.OldLace
        Me.dgTrackableReject.BackColor = System.Drawing.Color.OldLace
        Me.dgTrackableReject.BackgroundColor = System.Drawing.Color.Tan
        Me.dgTrackableReject.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgTrackableReject.CaptionBackColor = System.Drawing.Color.SaddleBrown
        Me.dgTrackableReject.CaptionForeColor = System.Drawing.Color.OldLace
        Me.dgTrackableReject.DataMember = ""
        Me.dgTrackableReject.FlatMode = True
        Me.dgTrackableReject.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgTrackableReject.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgTrackableReject.GridLineColor = System.Drawing.Color.Tan
        Me.dgTrackableReject.HeaderBackColor = System.Drawing.Color.Wheat
        Me.dgTrackableReject.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgTrackableReject.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.dgTrackableReject.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.dgTrackableReject.Location = New System.Drawing.Point(20, 16)
        Me.dgTrackableReject.Name = "dgTrackableReject"
        Me.dgTrackableReject.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgTrackableReject.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgTrackableReject.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgTrackableReject.SelectionForeColor = System.Drawing.Color.White
        Me.dgTrackableReject.Size = New System.Drawing.Size(288, 137)
        Me.dgTrackableReject.TabIndex = 2
        '
        'pnlTrackableUndoReveive
        '
        Me.pnlTrackableUndoReveive.Controls.Add(Me.btnTrackableUndoReceiveOK)
        Me.pnlTrackableUndoReveive.Controls.Add(Me.dgTrackableUndoReceive)
        Me.pnlTrackableUndoReveive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlTrackableUndoReveive.Location = New System.Drawing.Point(305, 8)
        Me.pnlTrackableUndoReveive.Name = "pnlTrackableUndoReveive"
        Me.pnlTrackableUndoReveive.Size = New System.Drawing.Size(66, 168)
        Me.pnlTrackableUndoReveive.TabIndex = 5
        Me.pnlTrackableUndoReveive.Visible = False
        '
        'btnTrackableUndoReceiveOK
        '
        Me.btnTrackableUndoReceiveOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTrackableUndoReceiveOK.Image = CType(resources.GetObject("btnTrackableUndoReceiveOK.Image"), System.Drawing.Image)
        Me.btnTrackableUndoReceiveOK.Location = New System.Drawing.Point(335, 48)
        Me.btnTrackableUndoReceiveOK.Name = "btnTrackableUndoReceiveOK"
        Me.btnTrackableUndoReceiveOK.Size = New System.Drawing.Size(56, 48)
        Me.btnTrackableUndoReceiveOK.TabIndex = 5
        '
        'dgTrackableUndoReceive
        '
        Me.dgTrackableUndoReceive.AlternatingBackColor = System.Drawing.Color.OldLace
        Me.dgTrackableUndoReceive.BackColor = System.Drawing.Color.OldLace
        Me.dgTrackableUndoReceive.BackgroundColor = System.Drawing.Color.Tan
        Me.dgTrackableUndoReceive.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgTrackableUndoReceive.CaptionBackColor = System.Drawing.Color.SaddleBrown
        Me.dgTrackableUndoReceive.CaptionForeColor = System.Drawing.Color.OldLace
        Me.dgTrackableUndoReceive.DataMember = ""
        Me.dgTrackableUndoReceive.FlatMode = True
        Me.dgTrackableUndoReceive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgTrackableUndoReceive.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgTrackableUndoReceive.GridLineColor = System.Drawing.Color.Tan
        Me.dgTrackableUndoReceive.HeaderBackColor = System.Drawing.Color.Wheat
        Me.dgTrackableUndoReceive.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgTrackableUndoReceive.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.dgTrackableUndoReceive.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.dgTrackableUndoReceive.Location = New System.Drawing.Point(20, 16)
        Me.dgTrackableUndoReceive.Name = "dgTrackableUndoReceive"
        Me.dgTrackableUndoReceive.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgTrackableUndoReceive.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgTrackableUndoReceive.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgTrackableUndoReceive.SelectionForeColor = System.Drawing.Color.White
        Me.dgTrackableUndoReceive.Size = New System.Drawing.Size(288, 137)
        Me.dgTrackableUndoReceive.TabIndex = 4
        '
        'rdoTrackableReject
        '
        Me.rdoTrackableReject.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoTrackableReject.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoTrackableReject.Location = New System.Drawing.Point(8, 1)
        Me.rdoTrackableReject.Name = "rdoTrackableReject"
        Me.rdoTrackableReject.Size = New System.Drawing.Size(112, 32)
        Me.rdoTrackableReject.TabIndex = 3
        Me.rdoTrackableReject.Text = "Reject"
        Me.rdoTrackableReject.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rdoTrackableDisregard
        '
        Me.rdoTrackableDisregard.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoTrackableDisregard.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoTrackableDisregard.Location = New System.Drawing.Point(8, 33)
        Me.rdoTrackableDisregard.Name = "rdoTrackableDisregard"
        Me.rdoTrackableDisregard.Size = New System.Drawing.Size(112, 32)
        Me.rdoTrackableDisregard.TabIndex = 3
        Me.rdoTrackableDisregard.Text = "Disregard"
        Me.rdoTrackableDisregard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rdoTrackableUndoReceive
        '
        Me.rdoTrackableUndoReceive.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoTrackableUndoReceive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoTrackableUndoReceive.Location = New System.Drawing.Point(8, 65)
        Me.rdoTrackableUndoReceive.Name = "rdoTrackableUndoReceive"
        Me.rdoTrackableUndoReceive.Size = New System.Drawing.Size(112, 32)
        Me.rdoTrackableUndoReceive.TabIndex = 3
        Me.rdoTrackableUndoReceive.Text = "Undo Receive"
        Me.rdoTrackableUndoReceive.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rdoTrackableUndoReject
        '
        Me.rdoTrackableUndoReject.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoTrackableUndoReject.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoTrackableUndoReject.Location = New System.Drawing.Point(8, 97)
        Me.rdoTrackableUndoReject.Name = "rdoTrackableUndoReject"
        Me.rdoTrackableUndoReject.Size = New System.Drawing.Size(112, 32)
        Me.rdoTrackableUndoReject.TabIndex = 3
        Me.rdoTrackableUndoReject.Text = "Undo Reject"
        Me.rdoTrackableUndoReject.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rdoTrackableUndoDesregard
        '
        Me.rdoTrackableUndoDesregard.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoTrackableUndoDesregard.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoTrackableUndoDesregard.Location = New System.Drawing.Point(8, 129)
        Me.rdoTrackableUndoDesregard.Name = "rdoTrackableUndoDesregard"
        Me.rdoTrackableUndoDesregard.Size = New System.Drawing.Size(112, 32)
        Me.rdoTrackableUndoDesregard.TabIndex = 3
        Me.rdoTrackableUndoDesregard.Text = "Undo Disregard"
        Me.rdoTrackableUndoDesregard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtTrackableReceivedProductPrice
        '
        Me.txtTrackableReceivedProductPrice.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTrackableReceivedProductPrice.Location = New System.Drawing.Point(95, 72)
        Me.txtTrackableReceivedProductPrice.Name = "txtTrackableReceivedProductPrice"
        Me.txtTrackableReceivedProductPrice.ReadOnly = True
        Me.txtTrackableReceivedProductPrice.Size = New System.Drawing.Size(96, 21)
        Me.txtTrackableReceivedProductPrice.TabIndex = 32
        Me.txtTrackableReceivedProductPrice.Text = "0.0"
        Me.txtTrackableReceivedProductPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(8, 74)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(120, 16)
        Me.Label18.TabIndex = 29
        Me.Label18.Text = "Receiving Price :"
        '
        'cmbTrackableLocation
        '
        Me.cmbTrackableLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrackableLocation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTrackableLocation.Location = New System.Drawing.Point(95, 45)
        Me.cmbTrackableLocation.Name = "cmbTrackableLocation"
        Me.cmbTrackableLocation.Size = New System.Drawing.Size(147, 21)
        Me.cmbTrackableLocation.TabIndex = 26
        '
        'txtTrackableQTY
        '
        Me.txtTrackableQTY.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTrackableQTY.Location = New System.Drawing.Point(95, 99)
        Me.txtTrackableQTY.Name = "txtTrackableQTY"
        Me.txtTrackableQTY.ReadOnly = True
        Me.txtTrackableQTY.Size = New System.Drawing.Size(96, 21)
        Me.txtTrackableQTY.TabIndex = 25
        Me.txtTrackableQTY.Visible = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 16)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "Location :"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 101)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 16)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Quantity"
        Me.Label9.Visible = False
        '
        'dgTrackableInfo
        '
        Me.dgTrackableInfo.AlternatingBackColor = System.Drawing.Color.OldLace
        Me.dgTrackableInfo.BackColor = System.Drawing.Color.OldLace
        Me.dgTrackableInfo.BackgroundColor = System.Drawing.Color.Tan
        Me.dgTrackableInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgTrackableInfo.CaptionBackColor = System.Drawing.Color.SaddleBrown
        Me.dgTrackableInfo.CaptionForeColor = System.Drawing.Color.OldLace
        Me.dgTrackableInfo.DataMember = ""
        Me.dgTrackableInfo.FlatMode = True
        Me.dgTrackableInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgTrackableInfo.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgTrackableInfo.GridLineColor = System.Drawing.Color.Tan
        Me.dgTrackableInfo.HeaderBackColor = System.Drawing.Color.Wheat
        Me.dgTrackableInfo.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgTrackableInfo.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.dgTrackableInfo.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.dgTrackableInfo.Location = New System.Drawing.Point(258, 95)
        Me.dgTrackableInfo.Name = "dgTrackableInfo"
        Me.dgTrackableInfo.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgTrackableInfo.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgTrackableInfo.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgTrackableInfo.SelectionForeColor = System.Drawing.Color.White
        Me.dgTrackableInfo.Size = New System.Drawing.Size(422, 129)
        Me.dgTrackableInfo.TabIndex = 28
        '
        'dgSelected
        '
        Me.dgSelected.AlternatingBackColor = System.Drawing.Color.OldLace
        Me.dgSelected.BackColor = System.Drawing.Color.OldLace
        Me.dgSelected.BackgroundColor = System.Drawing.Color.Tan
        Me.dgSelected.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgSelected.CaptionBackColor = System.Drawing.Color.SaddleBrown
        Me.dgSelected.CaptionForeColor = System.Drawing.Color.OldLace
        Me.dgSelected.DataMember = ""
        Me.dgSelected.FlatMode = True
        Me.dgSelected.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgSelected.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgSelected.GridLineColor = System.Drawing.Color.Tan
        Me.dgSelected.HeaderBackColor = System.Drawing.Color.Wheat
        Me.dgSelected.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgSelected.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.dgSelected.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.dgSelected.Location = New System.Drawing.Point(258, 43)
        Me.dgSelected.Name = "dgSelected"
        Me.dgSelected.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgSelected.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgSelected.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgSelected.SelectionForeColor = System.Drawing.Color.White
        Me.dgSelected.Size = New System.Drawing.Size(422, 40)
        Me.dgSelected.TabIndex = 27
        '
        'btnAccept
        '
        Me.btnAccept.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAccept.Location = New System.Drawing.Point(574, 5)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Size = New System.Drawing.Size(88, 32)
        Me.btnAccept.TabIndex = 15
        Me.btnAccept.Text = "Receive All"
        '
        'btnAdvanceTrackable
        '
        Me.btnAdvanceTrackable.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdvanceTrackable.Location = New System.Drawing.Point(697, 40)
        Me.btnAdvanceTrackable.Name = "btnAdvanceTrackable"
        Me.btnAdvanceTrackable.Size = New System.Drawing.Size(72, 56)
        Me.btnAdvanceTrackable.TabIndex = 4
        Me.btnAdvanceTrackable.Text = "Advanced Options.."
        '
        'txtReceiveProductTrackable
        '
        Me.txtReceiveProductTrackable.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReceiveProductTrackable.Location = New System.Drawing.Point(176, 10)
        Me.txtReceiveProductTrackable.Name = "txtReceiveProductTrackable"
        Me.txtReceiveProductTrackable.ReadOnly = True
        Me.txtReceiveProductTrackable.Size = New System.Drawing.Size(392, 21)
        Me.txtReceiveProductTrackable.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(296, 16)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Receive Non Trackable Product :"
        '
        'pnlFilterContainer
        '
        Me.pnlFilterContainer.Controls.Add(Me.pnlFilter)
        Me.pnlFilterContainer.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFilterContainer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFilterContainer.Location = New System.Drawing.Point(0, 0)
        Me.pnlFilterContainer.Name = "pnlFilterContainer"
        Me.pnlFilterContainer.Size = New System.Drawing.Size(880, 63)
        Me.pnlFilterContainer.TabIndex = 5
        '
        'pnlFilter
        '
        Me.pnlFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFilter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlFilter.Controls.Add(Me.chkOutstandingOnly)
        Me.pnlFilter.Controls.Add(Me.cmbProductCategory)
        Me.pnlFilter.Controls.Add(Me.txtProductCode)
        Me.pnlFilter.Controls.Add(Me.Label1)
        Me.pnlFilter.Controls.Add(Me.Label2)
        Me.pnlFilter.Controls.Add(Me.btnApplyFilter)
        Me.pnlFilter.Controls.Add(Me.btnClearFilter)
        Me.pnlFilter.Controls.Add(Me.btnAdvanced)
        Me.pnlFilter.Controls.Add(Me.Label3)
        Me.pnlFilter.Controls.Add(Me.Label4)
        Me.pnlFilter.Controls.Add(Me.cmbDepartment)
        Me.pnlFilter.Controls.Add(Me.btnSimple)
        Me.pnlFilter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFilter.Location = New System.Drawing.Point(8, 3)
        Me.pnlFilter.Name = "pnlFilter"
        Me.pnlFilter.Size = New System.Drawing.Size(864, 49)
        Me.pnlFilter.TabIndex = 0
        '
        'chkOutstandingOnly
        '
        Me.chkOutstandingOnly.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkOutstandingOnly.Location = New System.Drawing.Point(168, 51)
        Me.chkOutstandingOnly.Name = "chkOutstandingOnly"
        Me.chkOutstandingOnly.Size = New System.Drawing.Size(120, 32)
        Me.chkOutstandingOnly.TabIndex = 4
        Me.chkOutstandingOnly.Text = "Outstanding Only"
        Me.chkOutstandingOnly.UseVisualStyleBackColor = True
        '
        'cmbProductCategory
        '
        Me.cmbProductCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProductCategory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbProductCategory.Location = New System.Drawing.Point(546, 47)
        Me.cmbProductCategory.Name = "cmbProductCategory"
        Me.cmbProductCategory.Size = New System.Drawing.Size(176, 21)
        Me.cmbProductCategory.TabIndex = 3
        '
        'txtProductCode
        '
        Me.txtProductCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProductCode.Location = New System.Drawing.Point(168, 16)
        Me.txtProductCode.Name = "txtProductCode"
        Me.txtProductCode.Size = New System.Drawing.Size(224, 21)
        Me.txtProductCode.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Product Code/Bar Code :"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Display products :"
        '
        'btnApplyFilter
        '
        Me.btnApplyFilter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyFilter.Image = CType(resources.GetObject("btnApplyFilter.Image"), System.Drawing.Image)
        Me.btnApplyFilter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnApplyFilter.Location = New System.Drawing.Point(416, 8)
        Me.btnApplyFilter.Name = "btnApplyFilter"
        Me.btnApplyFilter.Size = New System.Drawing.Size(96, 32)
        Me.btnApplyFilter.TabIndex = 2
        Me.btnApplyFilter.Text = "Apply Filter"
        Me.btnApplyFilter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnClearFilter
        '
        Me.btnClearFilter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearFilter.Image = CType(resources.GetObject("btnClearFilter.Image"), System.Drawing.Image)
        Me.btnClearFilter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClearFilter.Location = New System.Drawing.Point(544, 8)
        Me.btnClearFilter.Name = "btnClearFilter"
        Me.btnClearFilter.Size = New System.Drawing.Size(96, 32)
        Me.btnClearFilter.TabIndex = 2
        Me.btnClearFilter.Text = "Clear Filter"
        Me.btnClearFilter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAdvanced
        '
        Me.btnAdvanced.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdvanced.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdvanced.Location = New System.Drawing.Point(762, 8)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(96, 32)
        Me.btnAdvanced.TabIndex = 2
        Me.btnAdvanced.Text = "Advanced >>"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(418, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Product category :"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(418, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Department :"
        '
        'cmbDepartment
        '
        Me.cmbDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDepartment.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDepartment.Location = New System.Drawing.Point(546, 74)
        Me.cmbDepartment.Name = "cmbDepartment"
        Me.cmbDepartment.Size = New System.Drawing.Size(176, 21)
        Me.cmbDepartment.TabIndex = 3
        '
        'btnSimple
        '
        Me.btnSimple.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSimple.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSimple.Location = New System.Drawing.Point(762, 63)
        Me.btnSimple.Name = "btnSimple"
        Me.btnSimple.Size = New System.Drawing.Size(96, 32)
        Me.btnSimple.TabIndex = 2
        Me.btnSimple.Text = "<< Simple"
        '
        'frmReceiveInternal
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(880, 554)
        Me.Controls.Add(Me.bnlBottom)
        Me.Controls.Add(Me.pnlDataContainer)
        Me.Controls.Add(Me.pnlFilterContainer)
        Me.MinimumSize = New System.Drawing.Size(888, 588)
        Me.Name = "frmReceiveInternal"
        Me.Text = "frmReceiveInternal"
        Me.bnlBottom.ResumeLayout(False)
        Me.pnlDataContainer.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        CType(Me.dgProduct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNonTrackable.ResumeLayout(False)
        Me.pnlNonTrackable.PerformLayout()
        Me.pnlAdvance.ResumeLayout(False)
        Me.pnlNonTrackabelUndoReceive.ResumeLayout(False)
        Me.pnlNonTrackabelUndoReceive.PerformLayout()
        Me.pnlReturn.ResumeLayout(False)
        Me.pnlReturn.PerformLayout()
        Me.pnlNonTrackableUndoReject.ResumeLayout(False)
        Me.pnlNonTrackableUndoReject.PerformLayout()
        Me.pnlDisregard.ResumeLayout(False)
        Me.pnlDisregard.PerformLayout()
        Me.pnlNonTrackableUndoDisregard.ResumeLayout(False)
        Me.pnlNonTrackableUndoDisregard.PerformLayout()
        Me.pnlTrackable.ResumeLayout(False)
        Me.pnlTrackable.PerformLayout()
        Me.pnlTrackableAdvance.ResumeLayout(False)
        Me.pnlTrackableDisregard.ResumeLayout(False)
        Me.pnlTrackableDisregard.PerformLayout()
        Me.pnlTrackableUndoDesregard.ResumeLayout(False)
        Me.pnlTrackableUndoDesregard.PerformLayout()
        Me.pnlTrackableUndoReject.ResumeLayout(False)
        CType(Me.dgTrackableundoReject, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTrackableReject.ResumeLayout(False)
        CType(Me.dgTrackableReject, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTrackableUndoReveive.ResumeLayout(False)
        CType(Me.dgTrackableUndoReceive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgTrackableInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgSelected, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFilterContainer.ResumeLayout(False)
        Me.pnlFilter.ResumeLayout(False)
        Me.pnlFilter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
