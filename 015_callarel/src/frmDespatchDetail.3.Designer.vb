Partial Public Class frmDespatchDetail
    Inherits frmBase

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDespatchDetail))
        Me.bnlBottom = New System.Windows.Forms.Panel
        Me.lblInfo = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlFilterContainer = New System.Windows.Forms.Panel
        Me.chkOutstandingOnly = New System.Windows.Forms.CheckBox
        Me.chkOrderedProductsOnly = New System.Windows.Forms.CheckBox
        Me.cmbProductCategory = New System.Windows.Forms.ComboBox
        Me.btnFromPO = New System.Windows.Forms.Button
        Me.txtSearchCode = New System.Windows.Forms.TextBox
        Me.lblCode = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnFromDespatch = New System.Windows.Forms.Button
        Me.btnApplyFilter = New System.Windows.Forms.Button
        Me.btnClearFilter = New System.Windows.Forms.Button
        Me.btnAdvanced = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnSimple = New System.Windows.Forms.Button
        Me.pnlDataContainer = New System.Windows.Forms.Panel
        Me.pnlData = New System.Windows.Forms.Panel
        Me.btnChangeSupplierCode = New System.Windows.Forms.Button
        Me.btnDown = New System.Windows.Forms.Button
        Me.lblProductInfo = New System.Windows.Forms.Label
        Me.btnUp = New System.Windows.Forms.Button
        Me.btnView = New System.Windows.Forms.Button
        Me.dgProduct = New System.Windows.Forms.DataGrid
        Me.pnlTrackable = New System.Windows.Forms.Panel
        Me.pnlTrackableActions = New System.Windows.Forms.Panel
        Me.optTrackableUndoDesregard = New System.Windows.Forms.RadioButton
        Me.optTrackableDesregard = New System.Windows.Forms.RadioButton
        Me.optTrackableUndoDespatch = New System.Windows.Forms.RadioButton
        Me.optSelect = New System.Windows.Forms.RadioButton
        Me.optScan = New System.Windows.Forms.RadioButton
        Me.pnlTrackableUndoDespatch = New System.Windows.Forms.Panel
        Me.btnUndoDespatchTrackable = New System.Windows.Forms.Button
        Me.lblUndoDespatchTrackableInstructions = New System.Windows.Forms.Label
        Me.dgUndoDespatchTrackable = New System.Windows.Forms.DataGrid
        Me.pnlTrackableSelect = New System.Windows.Forms.Panel
        Me.Button2 = New System.Windows.Forms.Button
        Me.dgTrackableItemSelect = New System.Windows.Forms.DataGrid
        Me.cmbSiteLocation = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnDespatchSelectedItems = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.lblTrackableSeletcInstructions = New System.Windows.Forms.Label
        Me.pnlTrackableScan = New System.Windows.Forms.Panel
        Me.lblScanItemInstructions = New System.Windows.Forms.Label
        Me.btnDespatchScannedItem = New System.Windows.Forms.Button
        Me.lblScanTrackableItem = New System.Windows.Forms.Label
        Me.txtScanTrackable = New System.Windows.Forms.TextBox
        Me.dgSelectedTrackableItems = New System.Windows.Forms.DataGrid
        Me.pnlTrackableDesregard = New System.Windows.Forms.Panel
        Me.lblDesregardInstructions = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTrackableDesregardQuantity = New System.Windows.Forms.TextBox
        Me.btnTrackableDesregard = New System.Windows.Forms.Button
        Me.pnlTrackableUndoDesregard = New System.Windows.Forms.Panel
        Me.lblUndoDesregardInstruction = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnUndoTrackableDesregard = New System.Windows.Forms.Button
        Me.txtUndoTrackableDesregardQuantity = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtTrackableProduct = New System.Windows.Forms.TextBox
        Me.pnlNonTrackeable = New System.Windows.Forms.Panel
        Me.pnlQuantity = New System.Windows.Forms.Panel
        Me.btnUndoDespatch = New System.Windows.Forms.RadioButton
        Me.btnDesregard = New System.Windows.Forms.RadioButton
        Me.btnDespatch = New System.Windows.Forms.RadioButton
        Me.pnlUndoDesregard = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnUndoNonTrackableDesregard = New System.Windows.Forms.Button
        Me.txtUndoNonTrackableDesregardQuantity = New System.Windows.Forms.TextBox
        Me.pnlDesregard = New System.Windows.Forms.Panel
        Me.lblDesregardQty = New System.Windows.Forms.Label
        Me.txtNonTrackableDesregardQuantity = New System.Windows.Forms.TextBox
        Me.btnNonTrackableDesregard = New System.Windows.Forms.Button
        Me.pnlUndoDespatch = New System.Windows.Forms.Panel
        Me.txtUndoDespatchQuantity = New System.Windows.Forms.TextBox
        Me.lblUndoDespatchQuantity = New System.Windows.Forms.Label
        Me.btnNonTrackableUndoDespatch = New System.Windows.Forms.Button
        Me.pnlDespatch = New System.Windows.Forms.Panel
        Me.txtQuantity = New System.Windows.Forms.TextBox
        Me.btnNonTrackableDespatch = New System.Windows.Forms.Button
        Me.lblDespatchQuantity = New System.Windows.Forms.Label
        Me.btnUndoDesregard = New System.Windows.Forms.RadioButton
        Me.txtAvailableQuantity = New System.Windows.Forms.TextBox
        Me.lblAvailableQuantity = New System.Windows.Forms.Label
        Me.cmbLocation = New System.Windows.Forms.ComboBox
        Me.lblLocation = New System.Windows.Forms.Label
        Me.txtProduct = New System.Windows.Forms.TextBox
        Me.lblDespatchProduct = New System.Windows.Forms.Label
        Me.bnlBottom.SuspendLayout()
        Me.pnlFilterContainer.SuspendLayout()
        Me.pnlDataContainer.SuspendLayout()
        Me.pnlData.SuspendLayout()
        CType(Me.dgProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTrackable.SuspendLayout()
        Me.pnlTrackableActions.SuspendLayout()
        Me.pnlTrackableUndoDespatch.SuspendLayout()
        CType(Me.dgUndoDespatchTrackable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTrackableSelect.SuspendLayout()
        CType(Me.dgTrackableItemSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTrackableScan.SuspendLayout()
        CType(Me.dgSelectedTrackableItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTrackableDesregard.SuspendLayout()
        Me.pnlTrackableUndoDesregard.SuspendLayout()
        Me.pnlNonTrackeable.SuspendLayout()
        Me.pnlQuantity.SuspendLayout()
        Me.pnlUndoDesregard.SuspendLayout()
        Me.pnlDesregard.SuspendLayout()
        Me.pnlUndoDespatch.SuspendLayout()
        Me.pnlDespatch.SuspendLayout()
        Me.SuspendLayout()
        '
        'bnlBottom
        '
        Me.bnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.bnlBottom.Controls.Add(Me.lblInfo)
        Me.bnlBottom.Controls.Add(Me.btnClose)
        Me.bnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.bnlBottom.Location = New System.Drawing.Point(10, 556)
        Me.bnlBottom.Name = "bnlBottom"
        Me.bnlBottom.Size = New System.Drawing.Size(772, 56)
        Me.bnlBottom.TabIndex = 4
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Gainsboro
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInfo.ForeColor = System.Drawing.Color.Red
        Me.lblInfo.Location = New System.Drawing.Point(265, 21)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(35, 20)
        Me.lblInfo.TabIndex = 4
        Me.lblInfo.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Image = WinResourceFile.exit_24x24
        Me.btnClose.Location = New System.Drawing.Point(673, 8)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlFilterContainer
        '
        Me.pnlFilterContainer.BackColor = System.Drawing.Color.Transparent
        Me.pnlFilterContainer.Controls.Add(Me.chkOutstandingOnly)
        Me.pnlFilterContainer.Controls.Add(Me.chkOrderedProductsOnly)
        Me.pnlFilterContainer.Controls.Add(Me.cmbProductCategory)
        Me.pnlFilterContainer.Controls.Add(Me.btnFromPO)
        Me.pnlFilterContainer.Controls.Add(Me.txtSearchCode)
        Me.pnlFilterContainer.Controls.Add(Me.lblCode)
        Me.pnlFilterContainer.Controls.Add(Me.Label2)
        Me.pnlFilterContainer.Controls.Add(Me.btnFromDespatch)
        Me.pnlFilterContainer.Controls.Add(Me.btnApplyFilter)
        Me.pnlFilterContainer.Controls.Add(Me.btnClearFilter)
        Me.pnlFilterContainer.Controls.Add(Me.btnAdvanced)
        Me.pnlFilterContainer.Controls.Add(Me.Label3)
        Me.pnlFilterContainer.Controls.Add(Me.btnSimple)
        Me.pnlFilterContainer.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFilterContainer.Location = New System.Drawing.Point(10, 10)
        Me.pnlFilterContainer.Name = "pnlFilterContainer"
        Me.pnlFilterContainer.Size = New System.Drawing.Size(772, 79)
        Me.pnlFilterContainer.TabIndex = 0
        '
        'chkOutstandingOnly
        '
        Me.chkOutstandingOnly.Location = New System.Drawing.Point(19, 55)
        Me.chkOutstandingOnly.Name = "chkOutstandingOnly"
        Me.chkOutstandingOnly.Size = New System.Drawing.Size(127, 27)
        Me.chkOutstandingOnly.TabIndex = 17
        Me.chkOutstandingOnly.Text = "Outstanding Only"
        Me.chkOutstandingOnly.UseVisualStyleBackColor = True
        '
        'chkOrderedProductsOnly
        '
        Me.chkOrderedProductsOnly.Checked = True
        Me.chkOrderedProductsOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOrderedProductsOnly.Enabled = False
        Me.chkOrderedProductsOnly.Location = New System.Drawing.Point(20, 36)
        Me.chkOrderedProductsOnly.Name = "chkOrderedProductsOnly"
        Me.chkOrderedProductsOnly.Size = New System.Drawing.Size(160, 24)
        Me.chkOrderedProductsOnly.TabIndex = 16
        Me.chkOrderedProductsOnly.Text = "Ordered products only"
        Me.chkOrderedProductsOnly.Visible = False
        '
        'cmbProductCategory
        '
        Me.cmbProductCategory.Enabled = False
        Me.cmbProductCategory.Location = New System.Drawing.Point(564, 96)
        Me.cmbProductCategory.Name = "cmbProductCategory"
        Me.cmbProductCategory.Size = New System.Drawing.Size(176, 21)
        Me.cmbProductCategory.TabIndex = 15
        Me.cmbProductCategory.Text = "ComboBox1"
        '
        'btnFromPO
        '
        Me.btnFromPO.Enabled = False
        Me.btnFromPO.Location = New System.Drawing.Point(188, 88)
        Me.btnFromPO.Name = "btnFromPO"
        Me.btnFromPO.Size = New System.Drawing.Size(144, 40)
        Me.btnFromPO.TabIndex = 12
        Me.btnFromPO.Text = "From PO"
        '
        'txtSearchCode
        '
        Me.txtSearchCode.Location = New System.Drawing.Point(214, 6)
        Me.txtSearchCode.Name = "txtSearchCode"
        Me.txtSearchCode.Size = New System.Drawing.Size(179, 21)
        Me.txtSearchCode.TabIndex = 0
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(19, 10)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(192, 13)
        Me.lblCode.TabIndex = 4
        Me.lblCode.Text = "Product Code/Barcode/Trackable No. :"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Display products :"
        '
        'btnFromDespatch
        '
        Me.btnFromDespatch.Enabled = False
        Me.btnFromDespatch.Location = New System.Drawing.Point(188, 107)
        Me.btnFromDespatch.Name = "btnFromDespatch"
        Me.btnFromDespatch.Size = New System.Drawing.Size(144, 40)
        Me.btnFromDespatch.TabIndex = 13
        Me.btnFromDespatch.Text = "From Despatch"
        '
        'btnApplyFilter
        '
        Me.btnApplyFilter.BackgroundImage = CType(resources.GetObject("btnApplyFilter.BackgroundImage"), System.Drawing.Image)
        Me.btnApplyFilter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnApplyFilter.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApplyFilter.Image = CType(resources.GetObject("btnApplyFilter.Image"), System.Drawing.Image)
        Me.btnApplyFilter.Location = New System.Drawing.Point(403, 6)
        Me.btnApplyFilter.Name = "btnApplyFilter"
        Me.btnApplyFilter.Size = New System.Drawing.Size(81, 40)
        Me.btnApplyFilter.TabIndex = 1
        Me.btnApplyFilter.Text = "Find"
        Me.btnApplyFilter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnClearFilter
        '
        Me.btnClearFilter.BackgroundImage = CType(resources.GetObject("btnClearFilter.BackgroundImage"), System.Drawing.Image)
        Me.btnClearFilter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearFilter.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearFilter.Image = CType(resources.GetObject("btnClearFilter.Image"), System.Drawing.Image)
        Me.btnClearFilter.Location = New System.Drawing.Point(491, 6)
        Me.btnClearFilter.Name = "btnClearFilter"
        Me.btnClearFilter.Size = New System.Drawing.Size(88, 40)
        Me.btnClearFilter.TabIndex = 2
        Me.btnClearFilter.Text = "Clear"
        Me.btnClearFilter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnAdvanced
        '
        Me.btnAdvanced.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdvanced.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnAdvanced.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAdvanced.Enabled = False
        Me.btnAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdvanced.Location = New System.Drawing.Point(663, 23)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(96, 32)
        Me.btnAdvanced.TabIndex = 9
        Me.btnAdvanced.Text = "Advanced >>"
        Me.btnAdvanced.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(432, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Product category :"
        '
        'btnSimple
        '
        Me.btnSimple.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSimple.Enabled = False
        Me.btnSimple.Location = New System.Drawing.Point(656, 155)
        Me.btnSimple.Name = "btnSimple"
        Me.btnSimple.Size = New System.Drawing.Size(96, 32)
        Me.btnSimple.TabIndex = 10
        Me.btnSimple.Text = "<< Simple"
        '
        'pnlDataContainer
        '
        Me.pnlDataContainer.BackColor = System.Drawing.Color.Transparent
        Me.pnlDataContainer.Controls.Add(Me.pnlData)
        Me.pnlDataContainer.Controls.Add(Me.pnlTrackable)
        Me.pnlDataContainer.Controls.Add(Me.pnlNonTrackeable)
        Me.pnlDataContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDataContainer.Location = New System.Drawing.Point(10, 89)
        Me.pnlDataContainer.Name = "pnlDataContainer"
        Me.pnlDataContainer.Size = New System.Drawing.Size(772, 467)
        Me.pnlDataContainer.TabIndex = 8
        '
        'pnlData
        '
        Me.pnlData.BackColor = System.Drawing.Color.Transparent
        Me.pnlData.Controls.Add(Me.btnChangeSupplierCode)
        Me.pnlData.Controls.Add(Me.btnDown)
        Me.pnlData.Controls.Add(Me.lblProductInfo)
        Me.pnlData.Controls.Add(Me.btnUp)
        Me.pnlData.Controls.Add(Me.btnView)
        Me.pnlData.Controls.Add(Me.dgProduct)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(772, 147)
        Me.pnlData.TabIndex = 1
        '
        'btnChangeSupplierCode
        '
        Me.btnChangeSupplierCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnChangeSupplierCode.BackgroundImage = CType(resources.GetObject("btnChangeSupplierCode.BackgroundImage"), System.Drawing.Image)
        Me.btnChangeSupplierCode.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnChangeSupplierCode.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnChangeSupplierCode.Image = WinResourceFile.note_edit24x24
        Me.btnChangeSupplierCode.Location = New System.Drawing.Point(8, 104)
        Me.btnChangeSupplierCode.Name = "btnChangeSupplierCode"
        Me.btnChangeSupplierCode.Size = New System.Drawing.Size(119, 38)
        Me.btnChangeSupplierCode.TabIndex = 235
        Me.btnChangeSupplierCode.Text = "Change Supplier Product Code"
        Me.btnChangeSupplierCode.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnChangeSupplierCode.Visible = False
        '
        'btnDown
        '
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDown.BackgroundImage = CType(resources.GetObject("btnDown.BackgroundImage"), System.Drawing.Image)
        Me.btnDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDown.Image = CType(resources.GetObject("btnDown.Image"), System.Drawing.Image)
        Me.btnDown.Location = New System.Drawing.Point(704, 97)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(56, 48)
        Me.btnDown.TabIndex = 6
        '
        'lblProductInfo
        '
        Me.lblProductInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProductInfo.Location = New System.Drawing.Point(448, 123)
        Me.lblProductInfo.Name = "lblProductInfo"
        Me.lblProductInfo.Size = New System.Drawing.Size(236, 16)
        Me.lblProductInfo.TabIndex = 3
        Me.lblProductInfo.Text = " Product Lines Displayed"
        Me.lblProductInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnUp
        '
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUp.BackgroundImage = CType(resources.GetObject("btnUp.BackgroundImage"), System.Drawing.Image)
        Me.btnUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUp.Image = CType(resources.GetObject("btnUp.Image"), System.Drawing.Image)
        Me.btnUp.Location = New System.Drawing.Point(704, 40)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(56, 48)
        Me.btnUp.TabIndex = 4
        '
        'btnView
        '
        Me.btnView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnView.Enabled = False
        Me.btnView.Image = CType(resources.GetObject("btnView.Image"), System.Drawing.Image)
        Me.btnView.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnView.Location = New System.Drawing.Point(705, 60)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(56, 48)
        Me.btnView.TabIndex = 5
        Me.btnView.Text = "View"
        Me.btnView.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnView.Visible = False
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
        Me.dgProduct.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dgProduct.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgProduct.GridLineColor = System.Drawing.Color.Tan
        Me.dgProduct.HeaderBackColor = System.Drawing.Color.Wheat
        Me.dgProduct.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgProduct.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.dgProduct.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.dgProduct.Location = New System.Drawing.Point(8, 8)
        Me.dgProduct.Name = "dgProduct"
        Me.dgProduct.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgProduct.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgProduct.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgProduct.SelectionForeColor = System.Drawing.Color.White
        Me.dgProduct.Size = New System.Drawing.Size(688, 91)
        Me.dgProduct.TabIndex = 3
        '
        'pnlTrackable
        '
        Me.pnlTrackable.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlTrackable.Controls.Add(Me.pnlTrackableActions)
        Me.pnlTrackable.Controls.Add(Me.Label4)
        Me.pnlTrackable.Controls.Add(Me.txtTrackableProduct)
        Me.pnlTrackable.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlTrackable.Location = New System.Drawing.Point(0, 147)
        Me.pnlTrackable.Name = "pnlTrackable"
        Me.pnlTrackable.Size = New System.Drawing.Size(772, 208)
        Me.pnlTrackable.TabIndex = 2
        '
        'pnlTrackableActions
        '
        Me.pnlTrackableActions.Controls.Add(Me.optTrackableUndoDesregard)
        Me.pnlTrackableActions.Controls.Add(Me.optTrackableDesregard)
        Me.pnlTrackableActions.Controls.Add(Me.optTrackableUndoDespatch)
        Me.pnlTrackableActions.Controls.Add(Me.optSelect)
        Me.pnlTrackableActions.Controls.Add(Me.optScan)
        Me.pnlTrackableActions.Controls.Add(Me.pnlTrackableUndoDespatch)
        Me.pnlTrackableActions.Controls.Add(Me.pnlTrackableSelect)
        Me.pnlTrackableActions.Controls.Add(Me.pnlTrackableScan)
        Me.pnlTrackableActions.Controls.Add(Me.pnlTrackableDesregard)
        Me.pnlTrackableActions.Controls.Add(Me.pnlTrackableUndoDesregard)
        Me.pnlTrackableActions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlTrackableActions.Location = New System.Drawing.Point(0, 36)
        Me.pnlTrackableActions.Name = "pnlTrackableActions"
        Me.pnlTrackableActions.Size = New System.Drawing.Size(768, 168)
        Me.pnlTrackableActions.TabIndex = 20
        '
        'optTrackableUndoDesregard
        '
        Me.optTrackableUndoDesregard.Appearance = System.Windows.Forms.Appearance.Button
        Me.optTrackableUndoDesregard.BackgroundImage = CType(resources.GetObject("optTrackableUndoDesregard.BackgroundImage"), System.Drawing.Image)
        Me.optTrackableUndoDesregard.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.optTrackableUndoDesregard.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.optTrackableUndoDesregard.Location = New System.Drawing.Point(16, 132)
        Me.optTrackableUndoDesregard.Name = "optTrackableUndoDesregard"
        Me.optTrackableUndoDesregard.Size = New System.Drawing.Size(99, 32)
        Me.optTrackableUndoDesregard.TabIndex = 27
        Me.optTrackableUndoDesregard.Text = "Undo Disregard"
        Me.optTrackableUndoDesregard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optTrackableDesregard
        '
        Me.optTrackableDesregard.Appearance = System.Windows.Forms.Appearance.Button
        Me.optTrackableDesregard.BackgroundImage = CType(resources.GetObject("optTrackableDesregard.BackgroundImage"), System.Drawing.Image)
        Me.optTrackableDesregard.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.optTrackableDesregard.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.optTrackableDesregard.Location = New System.Drawing.Point(16, 99)
        Me.optTrackableDesregard.Name = "optTrackableDesregard"
        Me.optTrackableDesregard.Size = New System.Drawing.Size(99, 32)
        Me.optTrackableDesregard.TabIndex = 26
        Me.optTrackableDesregard.Text = "Disregard"
        Me.optTrackableDesregard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optTrackableUndoDespatch
        '
        Me.optTrackableUndoDespatch.Appearance = System.Windows.Forms.Appearance.Button
        Me.optTrackableUndoDespatch.BackgroundImage = CType(resources.GetObject("optTrackableUndoDespatch.BackgroundImage"), System.Drawing.Image)
        Me.optTrackableUndoDespatch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.optTrackableUndoDespatch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.optTrackableUndoDespatch.Location = New System.Drawing.Point(16, 66)
        Me.optTrackableUndoDespatch.Name = "optTrackableUndoDespatch"
        Me.optTrackableUndoDespatch.Size = New System.Drawing.Size(99, 32)
        Me.optTrackableUndoDespatch.TabIndex = 25
        Me.optTrackableUndoDespatch.Text = "Undo Despatch"
        Me.optTrackableUndoDespatch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optSelect
        '
        Me.optSelect.Appearance = System.Windows.Forms.Appearance.Button
        Me.optSelect.BackgroundImage = CType(resources.GetObject("optSelect.BackgroundImage"), System.Drawing.Image)
        Me.optSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.optSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.optSelect.Location = New System.Drawing.Point(16, 33)
        Me.optSelect.Name = "optSelect"
        Me.optSelect.Size = New System.Drawing.Size(99, 32)
        Me.optSelect.TabIndex = 24
        Me.optSelect.Text = "Despatch(Select)"
        Me.optSelect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optScan
        '
        Me.optScan.Appearance = System.Windows.Forms.Appearance.Button
        Me.optScan.BackgroundImage = CType(resources.GetObject("optScan.BackgroundImage"), System.Drawing.Image)
        Me.optScan.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.optScan.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.optScan.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optScan.Location = New System.Drawing.Point(16, 0)
        Me.optScan.Name = "optScan"
        Me.optScan.Size = New System.Drawing.Size(99, 32)
        Me.optScan.TabIndex = 23
        Me.optScan.Text = "Despatch(Scan)"
        Me.optScan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlTrackableUndoDespatch
        '
        Me.pnlTrackableUndoDespatch.Controls.Add(Me.btnUndoDespatchTrackable)
        Me.pnlTrackableUndoDespatch.Controls.Add(Me.lblUndoDespatchTrackableInstructions)
        Me.pnlTrackableUndoDespatch.Controls.Add(Me.dgUndoDespatchTrackable)
        Me.pnlTrackableUndoDespatch.Location = New System.Drawing.Point(136, 0)
        Me.pnlTrackableUndoDespatch.Name = "pnlTrackableUndoDespatch"
        Me.pnlTrackableUndoDespatch.Size = New System.Drawing.Size(631, 168)
        Me.pnlTrackableUndoDespatch.TabIndex = 22
        Me.pnlTrackableUndoDespatch.Visible = False
        '
        'btnUndoDespatchTrackable
        '
        Me.btnUndoDespatchTrackable.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnUndoDespatchTrackable.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUndoDespatchTrackable.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUndoDespatchTrackable.Image = CType(resources.GetObject("btnUndoDespatchTrackable.Image"), System.Drawing.Image)
        Me.btnUndoDespatchTrackable.Location = New System.Drawing.Point(480, 16)
        Me.btnUndoDespatchTrackable.Name = "btnUndoDespatchTrackable"
        Me.btnUndoDespatchTrackable.Size = New System.Drawing.Size(64, 64)
        Me.btnUndoDespatchTrackable.TabIndex = 15
        '
        'lblUndoDespatchTrackableInstructions
        '
        Me.lblUndoDespatchTrackableInstructions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUndoDespatchTrackableInstructions.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblUndoDespatchTrackableInstructions.Location = New System.Drawing.Point(448, 96)
        Me.lblUndoDespatchTrackableInstructions.Name = "lblUndoDespatchTrackableInstructions"
        Me.lblUndoDespatchTrackableInstructions.Size = New System.Drawing.Size(172, 64)
        Me.lblUndoDespatchTrackableInstructions.TabIndex = 17
        Me.lblUndoDespatchTrackableInstructions.Text = "Select the items from the list and press the button above to undo despacth" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'dgUndoDespatchTrackable
        '
        Me.dgUndoDespatchTrackable.CaptionVisible = False
        Me.dgUndoDespatchTrackable.DataMember = ""
        Me.dgUndoDespatchTrackable.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgUndoDespatchTrackable.Location = New System.Drawing.Point(11, 8)
        Me.dgUndoDespatchTrackable.Name = "dgUndoDespatchTrackable"
        Me.dgUndoDespatchTrackable.Size = New System.Drawing.Size(429, 152)
        Me.dgUndoDespatchTrackable.TabIndex = 16
        '
        'pnlTrackableSelect
        '
        Me.pnlTrackableSelect.Controls.Add(Me.Button2)
        Me.pnlTrackableSelect.Controls.Add(Me.dgTrackableItemSelect)
        Me.pnlTrackableSelect.Controls.Add(Me.cmbSiteLocation)
        Me.pnlTrackableSelect.Controls.Add(Me.Label5)
        Me.pnlTrackableSelect.Controls.Add(Me.btnDespatchSelectedItems)
        Me.pnlTrackableSelect.Controls.Add(Me.Button3)
        Me.pnlTrackableSelect.Controls.Add(Me.lblTrackableSeletcInstructions)
        Me.pnlTrackableSelect.Location = New System.Drawing.Point(136, 0)
        Me.pnlTrackableSelect.Name = "pnlTrackableSelect"
        Me.pnlTrackableSelect.Size = New System.Drawing.Size(634, 168)
        Me.pnlTrackableSelect.TabIndex = 21
        Me.pnlTrackableSelect.Visible = False
        '
        'Button2
        '
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.Enabled = False
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Location = New System.Drawing.Point(272, 8)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(120, 24)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "Select All"
        Me.Button2.Visible = False
        '
        'dgTrackableItemSelect
        '
        Me.dgTrackableItemSelect.CaptionVisible = False
        Me.dgTrackableItemSelect.DataMember = ""
        Me.dgTrackableItemSelect.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgTrackableItemSelect.Location = New System.Drawing.Point(16, 40)
        Me.dgTrackableItemSelect.Name = "dgTrackableItemSelect"
        Me.dgTrackableItemSelect.Size = New System.Drawing.Size(416, 120)
        Me.dgTrackableItemSelect.TabIndex = 13
        '
        'cmbSiteLocation
        '
        Me.cmbSiteLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSiteLocation.Location = New System.Drawing.Point(64, 8)
        Me.cmbSiteLocation.Name = "cmbSiteLocation"
        Me.cmbSiteLocation.Size = New System.Drawing.Size(200, 21)
        Me.cmbSiteLocation.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Location :"
        '
        'btnDespatchSelectedItems
        '
        Me.btnDespatchSelectedItems.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnDespatchSelectedItems.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDespatchSelectedItems.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDespatchSelectedItems.Image = CType(resources.GetObject("btnDespatchSelectedItems.Image"), System.Drawing.Image)
        Me.btnDespatchSelectedItems.Location = New System.Drawing.Point(520, 40)
        Me.btnDespatchSelectedItems.Name = "btnDespatchSelectedItems"
        Me.btnDespatchSelectedItems.Size = New System.Drawing.Size(64, 64)
        Me.btnDespatchSelectedItems.TabIndex = 16
        Me.btnDespatchSelectedItems.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Button3
        '
        Me.Button3.BackgroundImage = CType(resources.GetObject("Button3.BackgroundImage"), System.Drawing.Image)
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button3.Enabled = False
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button3.Location = New System.Drawing.Point(400, 8)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(120, 24)
        Me.Button3.TabIndex = 15
        Me.Button3.Text = "Select None"
        Me.Button3.Visible = False
        '
        'lblTrackableSeletcInstructions
        '
        Me.lblTrackableSeletcInstructions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrackableSeletcInstructions.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTrackableSeletcInstructions.Location = New System.Drawing.Point(438, 104)
        Me.lblTrackableSeletcInstructions.Name = "lblTrackableSeletcInstructions"
        Me.lblTrackableSeletcInstructions.Size = New System.Drawing.Size(192, 56)
        Me.lblTrackableSeletcInstructions.TabIndex = 17
        Me.lblTrackableSeletcInstructions.Text = "Select the location and items from the location to be despatched and click the ab" & _
            "ove button to despatch."
        '
        'pnlTrackableScan
        '
        Me.pnlTrackableScan.Controls.Add(Me.lblScanItemInstructions)
        Me.pnlTrackableScan.Controls.Add(Me.btnDespatchScannedItem)
        Me.pnlTrackableScan.Controls.Add(Me.lblScanTrackableItem)
        Me.pnlTrackableScan.Controls.Add(Me.txtScanTrackable)
        Me.pnlTrackableScan.Controls.Add(Me.dgSelectedTrackableItems)
        Me.pnlTrackableScan.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlTrackableScan.Location = New System.Drawing.Point(139, 0)
        Me.pnlTrackableScan.Name = "pnlTrackableScan"
        Me.pnlTrackableScan.Size = New System.Drawing.Size(629, 168)
        Me.pnlTrackableScan.TabIndex = 20
        Me.pnlTrackableScan.Visible = False
        '
        'lblScanItemInstructions
        '
        Me.lblScanItemInstructions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanItemInstructions.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblScanItemInstructions.Location = New System.Drawing.Point(8, 104)
        Me.lblScanItemInstructions.Name = "lblScanItemInstructions"
        Me.lblScanItemInstructions.Size = New System.Drawing.Size(232, 56)
        Me.lblScanItemInstructions.TabIndex = 15
        Me.lblScanItemInstructions.Text = "Please scan in the item to be despatched or enter the trackable value and press t" & _
            "he button above to despatch an item."
        '
        'btnDespatchScannedItem
        '
        Me.btnDespatchScannedItem.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnDespatchScannedItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDespatchScannedItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDespatchScannedItem.Image = CType(resources.GetObject("btnDespatchScannedItem.Image"), System.Drawing.Image)
        Me.btnDespatchScannedItem.Location = New System.Drawing.Point(104, 40)
        Me.btnDespatchScannedItem.Name = "btnDespatchScannedItem"
        Me.btnDespatchScannedItem.Size = New System.Drawing.Size(64, 56)
        Me.btnDespatchScannedItem.TabIndex = 14
        '
        'lblScanTrackableItem
        '
        Me.lblScanTrackableItem.AutoSize = True
        Me.lblScanTrackableItem.Location = New System.Drawing.Point(8, 12)
        Me.lblScanTrackableItem.Name = "lblScanTrackableItem"
        Me.lblScanTrackableItem.Size = New System.Drawing.Size(53, 13)
        Me.lblScanTrackableItem.TabIndex = 13
        Me.lblScanTrackableItem.Text = "Scan item"
        '
        'txtScanTrackable
        '
        Me.txtScanTrackable.Location = New System.Drawing.Point(64, 8)
        Me.txtScanTrackable.Name = "txtScanTrackable"
        Me.txtScanTrackable.Size = New System.Drawing.Size(152, 21)
        Me.txtScanTrackable.TabIndex = 11
        '
        'dgSelectedTrackableItems
        '
        Me.dgSelectedTrackableItems.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgSelectedTrackableItems.CaptionVisible = False
        Me.dgSelectedTrackableItems.DataMember = ""
        Me.dgSelectedTrackableItems.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgSelectedTrackableItems.Location = New System.Drawing.Point(248, 8)
        Me.dgSelectedTrackableItems.Name = "dgSelectedTrackableItems"
        Me.dgSelectedTrackableItems.Size = New System.Drawing.Size(370, 152)
        Me.dgSelectedTrackableItems.TabIndex = 12
        '
        'pnlTrackableDesregard
        '
        Me.pnlTrackableDesregard.Controls.Add(Me.lblDesregardInstructions)
        Me.pnlTrackableDesregard.Controls.Add(Me.Label1)
        Me.pnlTrackableDesregard.Controls.Add(Me.txtTrackableDesregardQuantity)
        Me.pnlTrackableDesregard.Controls.Add(Me.btnTrackableDesregard)
        Me.pnlTrackableDesregard.Location = New System.Drawing.Point(136, 0)
        Me.pnlTrackableDesregard.Name = "pnlTrackableDesregard"
        Me.pnlTrackableDesregard.Size = New System.Drawing.Size(624, 168)
        Me.pnlTrackableDesregard.TabIndex = 28
        Me.pnlTrackableDesregard.Visible = False
        '
        'lblDesregardInstructions
        '
        Me.lblDesregardInstructions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesregardInstructions.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblDesregardInstructions.Location = New System.Drawing.Point(248, 56)
        Me.lblDesregardInstructions.Name = "lblDesregardInstructions"
        Me.lblDesregardInstructions.Size = New System.Drawing.Size(136, 56)
        Me.lblDesregardInstructions.TabIndex = 8
        Me.lblDesregardInstructions.Text = "Input the quantity to be disregarded and click the button. "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Disregard"
        '
        'txtTrackableDesregardQuantity
        '
        Me.txtTrackableDesregardQuantity.Location = New System.Drawing.Point(80, 72)
        Me.txtTrackableDesregardQuantity.Name = "txtTrackableDesregardQuantity"
        Me.txtTrackableDesregardQuantity.Size = New System.Drawing.Size(56, 21)
        Me.txtTrackableDesregardQuantity.TabIndex = 7
        Me.txtTrackableDesregardQuantity.Text = "0"
        Me.txtTrackableDesregardQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnTrackableDesregard
        '
        Me.btnTrackableDesregard.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnTrackableDesregard.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTrackableDesregard.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTrackableDesregard.Image = CType(resources.GetObject("btnTrackableDesregard.Image"), System.Drawing.Image)
        Me.btnTrackableDesregard.Location = New System.Drawing.Point(168, 56)
        Me.btnTrackableDesregard.Name = "btnTrackableDesregard"
        Me.btnTrackableDesregard.Size = New System.Drawing.Size(64, 64)
        Me.btnTrackableDesregard.TabIndex = 5
        Me.btnTrackableDesregard.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'pnlTrackableUndoDesregard
        '
        Me.pnlTrackableUndoDesregard.Controls.Add(Me.lblUndoDesregardInstruction)
        Me.pnlTrackableUndoDesregard.Controls.Add(Me.Label7)
        Me.pnlTrackableUndoDesregard.Controls.Add(Me.btnUndoTrackableDesregard)
        Me.pnlTrackableUndoDesregard.Controls.Add(Me.txtUndoTrackableDesregardQuantity)
        Me.pnlTrackableUndoDesregard.Location = New System.Drawing.Point(136, 0)
        Me.pnlTrackableUndoDesregard.Name = "pnlTrackableUndoDesregard"
        Me.pnlTrackableUndoDesregard.Size = New System.Drawing.Size(631, 168)
        Me.pnlTrackableUndoDesregard.TabIndex = 29
        Me.pnlTrackableUndoDesregard.Visible = False
        '
        'lblUndoDesregardInstruction
        '
        Me.lblUndoDesregardInstruction.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUndoDesregardInstruction.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblUndoDesregardInstruction.Location = New System.Drawing.Point(272, 56)
        Me.lblUndoDesregardInstruction.Name = "lblUndoDesregardInstruction"
        Me.lblUndoDesregardInstruction.Size = New System.Drawing.Size(144, 48)
        Me.lblUndoDesregardInstruction.TabIndex = 14
        Me.lblUndoDesregardInstruction.Text = "Enter the quantity to undo disregard and click the button."
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 67)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Undo disregard"
        '
        'btnUndoTrackableDesregard
        '
        Me.btnUndoTrackableDesregard.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnUndoTrackableDesregard.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUndoTrackableDesregard.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUndoTrackableDesregard.Image = CType(resources.GetObject("btnUndoTrackableDesregard.Image"), System.Drawing.Image)
        Me.btnUndoTrackableDesregard.Location = New System.Drawing.Point(178, 40)
        Me.btnUndoTrackableDesregard.Name = "btnUndoTrackableDesregard"
        Me.btnUndoTrackableDesregard.Size = New System.Drawing.Size(64, 64)
        Me.btnUndoTrackableDesregard.TabIndex = 11
        Me.btnUndoTrackableDesregard.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtUndoTrackableDesregardQuantity
        '
        Me.txtUndoTrackableDesregardQuantity.Location = New System.Drawing.Point(114, 64)
        Me.txtUndoTrackableDesregardQuantity.Name = "txtUndoTrackableDesregardQuantity"
        Me.txtUndoTrackableDesregardQuantity.Size = New System.Drawing.Size(48, 21)
        Me.txtUndoTrackableDesregardQuantity.TabIndex = 13
        Me.txtUndoTrackableDesregardQuantity.Text = "0"
        Me.txtUndoTrackableDesregardQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 17)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Product"
        '
        'txtTrackableProduct
        '
        Me.txtTrackableProduct.Location = New System.Drawing.Point(104, 8)
        Me.txtTrackableProduct.Name = "txtTrackableProduct"
        Me.txtTrackableProduct.ReadOnly = True
        Me.txtTrackableProduct.Size = New System.Drawing.Size(624, 21)
        Me.txtTrackableProduct.TabIndex = 5
        '
        'pnlNonTrackeable
        '
        Me.pnlNonTrackeable.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlNonTrackeable.Controls.Add(Me.pnlQuantity)
        Me.pnlNonTrackeable.Controls.Add(Me.txtAvailableQuantity)
        Me.pnlNonTrackeable.Controls.Add(Me.lblAvailableQuantity)
        Me.pnlNonTrackeable.Controls.Add(Me.cmbLocation)
        Me.pnlNonTrackeable.Controls.Add(Me.lblLocation)
        Me.pnlNonTrackeable.Controls.Add(Me.txtProduct)
        Me.pnlNonTrackeable.Controls.Add(Me.lblDespatchProduct)
        Me.pnlNonTrackeable.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlNonTrackeable.Location = New System.Drawing.Point(0, 355)
        Me.pnlNonTrackeable.Name = "pnlNonTrackeable"
        Me.pnlNonTrackeable.Size = New System.Drawing.Size(772, 112)
        Me.pnlNonTrackeable.TabIndex = 3
        '
        'pnlQuantity
        '
        Me.pnlQuantity.Controls.Add(Me.btnUndoDespatch)
        Me.pnlQuantity.Controls.Add(Me.btnDesregard)
        Me.pnlQuantity.Controls.Add(Me.btnDespatch)
        Me.pnlQuantity.Controls.Add(Me.pnlUndoDesregard)
        Me.pnlQuantity.Controls.Add(Me.pnlDesregard)
        Me.pnlQuantity.Controls.Add(Me.pnlUndoDespatch)
        Me.pnlQuantity.Controls.Add(Me.pnlDespatch)
        Me.pnlQuantity.Controls.Add(Me.btnUndoDesregard)
        Me.pnlQuantity.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlQuantity.Location = New System.Drawing.Point(0, 52)
        Me.pnlQuantity.Name = "pnlQuantity"
        Me.pnlQuantity.Size = New System.Drawing.Size(768, 56)
        Me.pnlQuantity.TabIndex = 15
        '
        'btnUndoDespatch
        '
        Me.btnUndoDespatch.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnUndoDespatch.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnUndoDespatch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUndoDespatch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUndoDespatch.Location = New System.Drawing.Point(88, 8)
        Me.btnUndoDespatch.Name = "btnUndoDespatch"
        Me.btnUndoDespatch.Size = New System.Drawing.Size(104, 40)
        Me.btnUndoDespatch.TabIndex = 1
        Me.btnUndoDespatch.Text = "Undo Despatch"
        '
        'btnDesregard
        '
        Me.btnDesregard.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnDesregard.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnDesregard.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDesregard.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDesregard.Location = New System.Drawing.Point(192, 8)
        Me.btnDesregard.Name = "btnDesregard"
        Me.btnDesregard.Size = New System.Drawing.Size(104, 40)
        Me.btnDesregard.TabIndex = 2
        Me.btnDesregard.Text = "Disregard"
        '
        'btnDespatch
        '
        Me.btnDespatch.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnDespatch.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnDespatch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDespatch.Checked = True
        Me.btnDespatch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDespatch.Location = New System.Drawing.Point(8, 8)
        Me.btnDespatch.Name = "btnDespatch"
        Me.btnDespatch.Size = New System.Drawing.Size(80, 40)
        Me.btnDespatch.TabIndex = 0
        Me.btnDespatch.TabStop = True
        Me.btnDespatch.Text = "Despatch"
        '
        'pnlUndoDesregard
        '
        Me.pnlUndoDesregard.Controls.Add(Me.Label6)
        Me.pnlUndoDesregard.Controls.Add(Me.btnUndoNonTrackableDesregard)
        Me.pnlUndoDesregard.Controls.Add(Me.txtUndoNonTrackableDesregardQuantity)
        Me.pnlUndoDesregard.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlUndoDesregard.Location = New System.Drawing.Point(-48, 0)
        Me.pnlUndoDesregard.Name = "pnlUndoDesregard"
        Me.pnlUndoDesregard.Size = New System.Drawing.Size(224, 56)
        Me.pnlUndoDesregard.TabIndex = 7
        Me.pnlUndoDesregard.Visible = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(51, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 28)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Undo Disregard"
        '
        'btnUndoNonTrackableDesregard
        '
        Me.btnUndoNonTrackableDesregard.BackgroundImage = CType(resources.GetObject("btnUndoNonTrackableDesregard.BackgroundImage"), System.Drawing.Image)
        Me.btnUndoNonTrackableDesregard.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUndoNonTrackableDesregard.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUndoNonTrackableDesregard.Image = CType(resources.GetObject("btnUndoNonTrackableDesregard.Image"), System.Drawing.Image)
        Me.btnUndoNonTrackableDesregard.Location = New System.Drawing.Point(166, 4)
        Me.btnUndoNonTrackableDesregard.Name = "btnUndoNonTrackableDesregard"
        Me.btnUndoNonTrackableDesregard.Size = New System.Drawing.Size(55, 40)
        Me.btnUndoNonTrackableDesregard.TabIndex = 1
        Me.btnUndoNonTrackableDesregard.Text = "OK"
        Me.btnUndoNonTrackableDesregard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtUndoNonTrackableDesregardQuantity
        '
        Me.txtUndoNonTrackableDesregardQuantity.Location = New System.Drawing.Point(110, 14)
        Me.txtUndoNonTrackableDesregardQuantity.MaxLength = 10
        Me.txtUndoNonTrackableDesregardQuantity.Name = "txtUndoNonTrackableDesregardQuantity"
        Me.txtUndoNonTrackableDesregardQuantity.Size = New System.Drawing.Size(48, 21)
        Me.txtUndoNonTrackableDesregardQuantity.TabIndex = 0
        Me.txtUndoNonTrackableDesregardQuantity.Text = "0"
        Me.txtUndoNonTrackableDesregardQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlDesregard
        '
        Me.pnlDesregard.Controls.Add(Me.lblDesregardQty)
        Me.pnlDesregard.Controls.Add(Me.txtNonTrackableDesregardQuantity)
        Me.pnlDesregard.Controls.Add(Me.btnNonTrackableDesregard)
        Me.pnlDesregard.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlDesregard.Location = New System.Drawing.Point(176, 0)
        Me.pnlDesregard.Name = "pnlDesregard"
        Me.pnlDesregard.Size = New System.Drawing.Size(192, 56)
        Me.pnlDesregard.TabIndex = 6
        Me.pnlDesregard.Visible = False
        '
        'lblDesregardQty
        '
        Me.lblDesregardQty.AutoSize = True
        Me.lblDesregardQty.Location = New System.Drawing.Point(8, 16)
        Me.lblDesregardQty.Name = "lblDesregardQty"
        Me.lblDesregardQty.Size = New System.Drawing.Size(53, 13)
        Me.lblDesregardQty.TabIndex = 6
        Me.lblDesregardQty.Text = "Disregard"
        '
        'txtNonTrackableDesregardQuantity
        '
        Me.txtNonTrackableDesregardQuantity.Location = New System.Drawing.Point(72, 14)
        Me.txtNonTrackableDesregardQuantity.MaxLength = 10
        Me.txtNonTrackableDesregardQuantity.Name = "txtNonTrackableDesregardQuantity"
        Me.txtNonTrackableDesregardQuantity.Size = New System.Drawing.Size(40, 21)
        Me.txtNonTrackableDesregardQuantity.TabIndex = 0
        Me.txtNonTrackableDesregardQuantity.Text = "0"
        Me.txtNonTrackableDesregardQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnNonTrackableDesregard
        '
        Me.btnNonTrackableDesregard.BackgroundImage = CType(resources.GetObject("btnNonTrackableDesregard.BackgroundImage"), System.Drawing.Image)
        Me.btnNonTrackableDesregard.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNonTrackableDesregard.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNonTrackableDesregard.Image = CType(resources.GetObject("btnNonTrackableDesregard.Image"), System.Drawing.Image)
        Me.btnNonTrackableDesregard.Location = New System.Drawing.Point(128, 4)
        Me.btnNonTrackableDesregard.Name = "btnNonTrackableDesregard"
        Me.btnNonTrackableDesregard.Size = New System.Drawing.Size(55, 40)
        Me.btnNonTrackableDesregard.TabIndex = 1
        Me.btnNonTrackableDesregard.Text = "OK"
        Me.btnNonTrackableDesregard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlUndoDespatch
        '
        Me.pnlUndoDespatch.Controls.Add(Me.txtUndoDespatchQuantity)
        Me.pnlUndoDespatch.Controls.Add(Me.lblUndoDespatchQuantity)
        Me.pnlUndoDespatch.Controls.Add(Me.btnNonTrackableUndoDespatch)
        Me.pnlUndoDespatch.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlUndoDespatch.Location = New System.Drawing.Point(368, 0)
        Me.pnlUndoDespatch.Name = "pnlUndoDespatch"
        Me.pnlUndoDespatch.Size = New System.Drawing.Size(216, 56)
        Me.pnlUndoDespatch.TabIndex = 5
        Me.pnlUndoDespatch.Visible = False
        '
        'txtUndoDespatchQuantity
        '
        Me.txtUndoDespatchQuantity.Location = New System.Drawing.Point(96, 14)
        Me.txtUndoDespatchQuantity.MaxLength = 10
        Me.txtUndoDespatchQuantity.Name = "txtUndoDespatchQuantity"
        Me.txtUndoDespatchQuantity.Size = New System.Drawing.Size(48, 21)
        Me.txtUndoDespatchQuantity.TabIndex = 10
        Me.txtUndoDespatchQuantity.Text = "0"
        Me.txtUndoDespatchQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUndoDespatchQuantity
        '
        Me.lblUndoDespatchQuantity.AutoSize = True
        Me.lblUndoDespatchQuantity.Location = New System.Drawing.Point(8, 16)
        Me.lblUndoDespatchQuantity.Name = "lblUndoDespatchQuantity"
        Me.lblUndoDespatchQuantity.Size = New System.Drawing.Size(80, 13)
        Me.lblUndoDespatchQuantity.TabIndex = 9
        Me.lblUndoDespatchQuantity.Text = "Undo Despatch"
        '
        'btnNonTrackableUndoDespatch
        '
        Me.btnNonTrackableUndoDespatch.BackgroundImage = CType(resources.GetObject("btnNonTrackableUndoDespatch.BackgroundImage"), System.Drawing.Image)
        Me.btnNonTrackableUndoDespatch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNonTrackableUndoDespatch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNonTrackableUndoDespatch.Image = CType(resources.GetObject("btnNonTrackableUndoDespatch.Image"), System.Drawing.Image)
        Me.btnNonTrackableUndoDespatch.Location = New System.Drawing.Point(152, 4)
        Me.btnNonTrackableUndoDespatch.Name = "btnNonTrackableUndoDespatch"
        Me.btnNonTrackableUndoDespatch.Size = New System.Drawing.Size(55, 40)
        Me.btnNonTrackableUndoDespatch.TabIndex = 1
        Me.btnNonTrackableUndoDespatch.Text = "OK"
        Me.btnNonTrackableUndoDespatch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlDespatch
        '
        Me.pnlDespatch.Controls.Add(Me.txtQuantity)
        Me.pnlDespatch.Controls.Add(Me.btnNonTrackableDespatch)
        Me.pnlDespatch.Controls.Add(Me.lblDespatchQuantity)
        Me.pnlDespatch.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlDespatch.Location = New System.Drawing.Point(584, 0)
        Me.pnlDespatch.Name = "pnlDespatch"
        Me.pnlDespatch.Size = New System.Drawing.Size(184, 56)
        Me.pnlDespatch.TabIndex = 4
        '
        'txtQuantity
        '
        Me.txtQuantity.Location = New System.Drawing.Point(64, 14)
        Me.txtQuantity.MaxLength = 10
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(48, 21)
        Me.txtQuantity.TabIndex = 1
        Me.txtQuantity.Tag = "0"
        Me.txtQuantity.Text = "0"
        Me.txtQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnNonTrackableDespatch
        '
        Me.btnNonTrackableDespatch.BackgroundImage = CType(resources.GetObject("btnNonTrackableDespatch.BackgroundImage"), System.Drawing.Image)
        Me.btnNonTrackableDespatch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNonTrackableDespatch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNonTrackableDespatch.Image = CType(resources.GetObject("btnNonTrackableDespatch.Image"), System.Drawing.Image)
        Me.btnNonTrackableDespatch.Location = New System.Drawing.Point(120, 4)
        Me.btnNonTrackableDespatch.Name = "btnNonTrackableDespatch"
        Me.btnNonTrackableDespatch.Size = New System.Drawing.Size(55, 40)
        Me.btnNonTrackableDespatch.TabIndex = 2
        Me.btnNonTrackableDespatch.Text = "OK"
        Me.btnNonTrackableDespatch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblDespatchQuantity
        '
        Me.lblDespatchQuantity.AutoSize = True
        Me.lblDespatchQuantity.Location = New System.Drawing.Point(0, 16)
        Me.lblDespatchQuantity.Name = "lblDespatchQuantity"
        Me.lblDespatchQuantity.Size = New System.Drawing.Size(52, 13)
        Me.lblDespatchQuantity.TabIndex = 2
        Me.lblDespatchQuantity.Text = "Despatch"
        '
        'btnUndoDesregard
        '
        Me.btnUndoDesregard.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnUndoDesregard.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnUndoDesregard.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUndoDesregard.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUndoDesregard.Location = New System.Drawing.Point(296, 8)
        Me.btnUndoDesregard.Name = "btnUndoDesregard"
        Me.btnUndoDesregard.Size = New System.Drawing.Size(104, 40)
        Me.btnUndoDesregard.TabIndex = 3
        Me.btnUndoDesregard.Text = "Undo Disregard"
        '
        'txtAvailableQuantity
        '
        Me.txtAvailableQuantity.Location = New System.Drawing.Point(720, 8)
        Me.txtAvailableQuantity.Name = "txtAvailableQuantity"
        Me.txtAvailableQuantity.ReadOnly = True
        Me.txtAvailableQuantity.Size = New System.Drawing.Size(40, 21)
        Me.txtAvailableQuantity.TabIndex = 14
        Me.txtAvailableQuantity.Text = "0"
        Me.txtAvailableQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAvailableQuantity
        '
        Me.lblAvailableQuantity.AutoSize = True
        Me.lblAvailableQuantity.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvailableQuantity.Location = New System.Drawing.Point(600, 12)
        Me.lblAvailableQuantity.Name = "lblAvailableQuantity"
        Me.lblAvailableQuantity.Size = New System.Drawing.Size(117, 13)
        Me.lblAvailableQuantity.TabIndex = 13
        Me.lblAvailableQuantity.Text = "Available Quantity :"
        '
        'cmbLocation
        '
        Me.cmbLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation.Location = New System.Drawing.Point(408, 8)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(184, 21)
        Me.cmbLocation.TabIndex = 4
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocation.Location = New System.Drawing.Point(339, 12)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(61, 13)
        Me.lblLocation.TabIndex = 2
        Me.lblLocation.Text = "Location :"
        '
        'txtProduct
        '
        Me.txtProduct.Location = New System.Drawing.Point(72, 8)
        Me.txtProduct.Name = "txtProduct"
        Me.txtProduct.ReadOnly = True
        Me.txtProduct.Size = New System.Drawing.Size(260, 21)
        Me.txtProduct.TabIndex = 1
        '
        'lblDespatchProduct
        '
        Me.lblDespatchProduct.AutoSize = True
        Me.lblDespatchProduct.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDespatchProduct.Location = New System.Drawing.Point(8, 10)
        Me.lblDespatchProduct.Name = "lblDespatchProduct"
        Me.lblDespatchProduct.Size = New System.Drawing.Size(63, 17)
        Me.lblDespatchProduct.TabIndex = 0
        Me.lblDespatchProduct.Text = "Product"
        '
        'frmDespatchDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.ClientSize = New System.Drawing.Size(792, 622)
        Me.Controls.Add(Me.pnlDataContainer)
        Me.Controls.Add(Me.bnlBottom)
        Me.Controls.Add(Me.pnlFilterContainer)
        Me.Name = "frmDespatchDetail"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "despatch detail"
        Me.bnlBottom.ResumeLayout(False)
        Me.pnlFilterContainer.ResumeLayout(False)
        Me.pnlFilterContainer.PerformLayout()
        Me.pnlDataContainer.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        CType(Me.dgProduct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTrackable.ResumeLayout(False)
        Me.pnlTrackable.PerformLayout()
        Me.pnlTrackableActions.ResumeLayout(False)
        Me.pnlTrackableUndoDespatch.ResumeLayout(False)
        CType(Me.dgUndoDespatchTrackable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTrackableSelect.ResumeLayout(False)
        Me.pnlTrackableSelect.PerformLayout()
        CType(Me.dgTrackableItemSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTrackableScan.ResumeLayout(False)
        Me.pnlTrackableScan.PerformLayout()
        CType(Me.dgSelectedTrackableItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTrackableDesregard.ResumeLayout(False)
        Me.pnlTrackableDesregard.PerformLayout()
        Me.pnlTrackableUndoDesregard.ResumeLayout(False)
        Me.pnlTrackableUndoDesregard.PerformLayout()
        Me.pnlNonTrackeable.ResumeLayout(False)
        Me.pnlNonTrackeable.PerformLayout()
        Me.pnlQuantity.ResumeLayout(False)
        Me.pnlUndoDesregard.ResumeLayout(False)
        Me.pnlUndoDesregard.PerformLayout()
        Me.pnlDesregard.ResumeLayout(False)
        Me.pnlDesregard.PerformLayout()
        Me.pnlUndoDespatch.ResumeLayout(False)
        Me.pnlUndoDespatch.PerformLayout()
        Me.pnlDespatch.ResumeLayout(False)
        Me.pnlDespatch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
