Partial Class frmAddRemovePriceBookProducts
    Inherits Calritro.View.Common.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddRemovePriceBookProducts))
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlGenerateAllCombinations = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.btnGenerateAllCombinations = New System.Windows.Forms.Button()
        Me.chkShowCombinations = New System.Windows.Forms.CheckBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.lblPriceBook = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.pnlSelectOptions = New System.Windows.Forms.Panel()
        Me.lnkProductsNotSelectNone = New System.Windows.Forms.LinkLabel()
        Me.lnkProductsNotSelectAll = New System.Windows.Forms.LinkLabel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtProductNotInPriceBookProductCode = New System.Windows.Forms.TextBox()
        Me.lblProductCode = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkProductsNotInPriceBookOnlyActive = New System.Windows.Forms.CheckBox()
        Me.btnProductsNotInPriceBookSearch = New System.Windows.Forms.Button()
        Me.cboProductNotInPriceBookProductsAdded = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboProductNotInPriceBookProductDepartment = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtProductNotInPriceBookProduct = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboProductNotInPriceBookProductCategory = New System.Windows.Forms.ComboBox()
        Me.dgvProductsNotInPriceBook = New System.Windows.Forms.DataGridView()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.lnkProductsInSelectNone = New System.Windows.Forms.LinkLabel()
        Me.lnkProductsInSelectAll = New System.Windows.Forms.LinkLabel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txtProductInPriceBookProductCode = New System.Windows.Forms.TextBox()
        Me.lblProductCode2 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.chkProductsInPriceBookOnlyActive = New System.Windows.Forms.CheckBox()
        Me.btnProductsInPriceBookSearch = New System.Windows.Forms.Button()
        Me.cboProductInPriceBookProductsAdded = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboProductInPriceBookProductDepartment = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtProductInPriceBookProduct = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboProductInPriceBookProductCategory = New System.Windows.Forms.ComboBox()
        Me.dgvProductsInPriceBook = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnRemoveAll = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnAddAll = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.lnkHandsetsSelectNone = New System.Windows.Forms.LinkLabel()
        Me.lnkHandsetsSelectAll = New System.Windows.Forms.LinkLabel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.chkHandsetsOnlyActive = New System.Windows.Forms.CheckBox()
        Me.btnHandsetsForTariffSearch = New System.Windows.Forms.Button()
        Me.cboHandsetsAdded = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboHandsetDepartment = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtHandsetName = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboHandsetCategory = New System.Windows.Forms.ComboBox()
        Me.dgvHandsetForTariff = New System.Windows.Forms.DataGridView()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlTopSeperator = New System.Windows.Forms.Panel()
        Me.lblSeperator = New System.Windows.Forms.Label()
        Me.pnlBottomSeperator = New System.Windows.Forms.Panel()
        Me.lblBottomSeperator = New System.Windows.Forms.Label()
        Me.pnlTop.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlGenerateAllCombinations.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlSelectOptions.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgvProductsNotInPriceBook, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.dgvProductsInPriceBook, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.dgvHandsetForTariff, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.pnlTopSeperator.SuspendLayout()
        Me.pnlBottomSeperator.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnlTop.Controls.Add(Me.lblHeader)
        Me.pnlTop.Controls.Add(Me.lblPriceBook)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1053, 55)
        Me.pnlTop.TabIndex = 0
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlGenerateAllCombinations)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkShowCombinations)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.BottomUp
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(692, 0)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.FlowLayoutPanel1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(361, 55)
        Me.FlowLayoutPanel1.TabIndex = 1033
        '
        'pnlGenerateAllCombinations
        '
        Me.pnlGenerateAllCombinations.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlGenerateAllCombinations.Controls.Add(Me.Label19)
        Me.pnlGenerateAllCombinations.Controls.Add(Me.btnGenerateAllCombinations)
        Me.pnlGenerateAllCombinations.Location = New System.Drawing.Point(159, 28)
        Me.pnlGenerateAllCombinations.Name = "pnlGenerateAllCombinations"
        Me.pnlGenerateAllCombinations.Size = New System.Drawing.Size(190, 24)
        Me.pnlGenerateAllCombinations.TabIndex = 0
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(3, 6)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(152, 13)
        Me.Label19.TabIndex = 1018
        Me.Label19.Text = "Generate All Combinations"
        '
        'btnGenerateAllCombinations
        '
        Me.btnGenerateAllCombinations.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGenerateAllCombinations.BackgroundImage = CType(resources.GetObject("btnGenerateAllCombinations.BackgroundImage"), System.Drawing.Image)
        Me.btnGenerateAllCombinations.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGenerateAllCombinations.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGenerateAllCombinations.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnGenerateAllCombinations.Image = My.Resources.Generate
        Me.btnGenerateAllCombinations.Location = New System.Drawing.Point(164, 1)
        Me.btnGenerateAllCombinations.Name = "btnGenerateAllCombinations"
        Me.btnGenerateAllCombinations.Size = New System.Drawing.Size(25, 22)
        Me.btnGenerateAllCombinations.TabIndex = 6
        Me.btnGenerateAllCombinations.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'chkShowCombinations
        '
        Me.chkShowCombinations.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShowCombinations.AutoSize = True
        Me.chkShowCombinations.Checked = True
        Me.chkShowCombinations.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowCombinations.Location = New System.Drawing.Point(159, 5)
        Me.chkShowCombinations.Name = "chkShowCombinations"
        Me.chkShowCombinations.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkShowCombinations.Size = New System.Drawing.Size(191, 17)
        Me.chkShowCombinations.TabIndex = 0
        Me.chkShowCombinations.Text = "Show Tariff Handset Combinations"
        Me.chkShowCombinations.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowCombinations.UseVisualStyleBackColor = False
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.Location = New System.Drawing.Point(9, 37)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(680, 18)
        Me.lblHeader.TabIndex = 19
        Me.lblHeader.Text = "Category:"
        '
        'lblPriceBook
        '
        Me.lblPriceBook.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceBook.Location = New System.Drawing.Point(9, 9)
        Me.lblPriceBook.Name = "lblPriceBook"
        Me.lblPriceBook.Size = New System.Drawing.Size(489, 21)
        Me.lblPriceBook.TabIndex = 2
        Me.lblPriceBook.Text = "Price Book"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 65)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlSelectOptions)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgvProductsNotInPriceBook)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(1053, 522)
        Me.SplitContainer1.SplitterDistance = 322
        Me.SplitContainer1.TabIndex = 1
        '
        'pnlSelectOptions
        '
        Me.pnlSelectOptions.BackColor = System.Drawing.Color.Transparent
        Me.pnlSelectOptions.Controls.Add(Me.lnkProductsNotSelectNone)
        Me.pnlSelectOptions.Controls.Add(Me.lnkProductsNotSelectAll)
        Me.pnlSelectOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSelectOptions.Location = New System.Drawing.Point(0, 504)
        Me.pnlSelectOptions.Name = "pnlSelectOptions"
        Me.pnlSelectOptions.Size = New System.Drawing.Size(322, 18)
        Me.pnlSelectOptions.TabIndex = 7
        '
        'lnkProductsNotSelectNone
        '
        Me.lnkProductsNotSelectNone.AutoSize = True
        Me.lnkProductsNotSelectNone.Location = New System.Drawing.Point(62, 2)
        Me.lnkProductsNotSelectNone.Name = "lnkProductsNotSelectNone"
        Me.lnkProductsNotSelectNone.Size = New System.Drawing.Size(64, 13)
        Me.lnkProductsNotSelectNone.TabIndex = 1
        Me.lnkProductsNotSelectNone.TabStop = True
        Me.lnkProductsNotSelectNone.Text = "Select None"
        '
        'lnkProductsNotSelectAll
        '
        Me.lnkProductsNotSelectAll.AutoSize = True
        Me.lnkProductsNotSelectAll.Location = New System.Drawing.Point(12, 2)
        Me.lnkProductsNotSelectAll.Name = "lnkProductsNotSelectAll"
        Me.lnkProductsNotSelectAll.Size = New System.Drawing.Size(50, 13)
        Me.lnkProductsNotSelectAll.TabIndex = 0
        Me.lnkProductsNotSelectAll.TabStop = True
        Me.lnkProductsNotSelectAll.Text = "Select All"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Label15)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 171)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(322, 22)
        Me.Panel5.TabIndex = 2
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(9, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(299, 14)
        Me.Label15.TabIndex = 1008
        Me.Label15.Text = "Products Not In Price Book"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtProductNotInPriceBookProductCode)
        Me.Panel2.Controls.Add(Me.lblProductCode)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.chkProductsNotInPriceBookOnlyActive)
        Me.Panel2.Controls.Add(Me.btnProductsNotInPriceBookSearch)
        Me.Panel2.Controls.Add(Me.cboProductNotInPriceBookProductsAdded)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.cboProductNotInPriceBookProductDepartment)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.txtProductNotInPriceBookProduct)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.cboProductNotInPriceBookProductCategory)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(322, 171)
        Me.Panel2.TabIndex = 0
        '
        'txtProductNotInPriceBookProductCode
        '
        Me.txtProductNotInPriceBookProductCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProductNotInPriceBookProductCode.Location = New System.Drawing.Point(106, 31)
        Me.txtProductNotInPriceBookProductCode.Name = "txtProductNotInPriceBookProductCode"
        Me.txtProductNotInPriceBookProductCode.Size = New System.Drawing.Size(204, 21)
        Me.txtProductNotInPriceBookProductCode.TabIndex = 1035
        '
        'lblProductCode
        '
        Me.lblProductCode.Location = New System.Drawing.Point(9, 34)
        Me.lblProductCode.Name = "lblProductCode"
        Me.lblProductCode.Size = New System.Drawing.Size(91, 13)
        Me.lblProductCode.TabIndex = 1034
        Me.lblProductCode.Text = "Product Code"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(9, 149)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(91, 13)
        Me.Label13.TabIndex = 1033
        Me.Label13.Text = "Only Active:"
        '
        'chkProductsNotInPriceBookOnlyActive
        '
        Me.chkProductsNotInPriceBookOnlyActive.AutoSize = True
        Me.chkProductsNotInPriceBookOnlyActive.Location = New System.Drawing.Point(106, 148)
        Me.chkProductsNotInPriceBookOnlyActive.Name = "chkProductsNotInPriceBookOnlyActive"
        Me.chkProductsNotInPriceBookOnlyActive.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkProductsNotInPriceBookOnlyActive.Size = New System.Drawing.Size(15, 14)
        Me.chkProductsNotInPriceBookOnlyActive.TabIndex = 4
        Me.chkProductsNotInPriceBookOnlyActive.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkProductsNotInPriceBookOnlyActive.UseVisualStyleBackColor = False
        '
        'btnProductsNotInPriceBookSearch
        '
        Me.btnProductsNotInPriceBookSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProductsNotInPriceBookSearch.BackgroundImage = CType(resources.GetObject("btnProductsNotInPriceBookSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnProductsNotInPriceBookSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProductsNotInPriceBookSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnProductsNotInPriceBookSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnProductsNotInPriceBookSearch.Image = My.Resources.ss_sub_browse_16
        Me.btnProductsNotInPriceBookSearch.Location = New System.Drawing.Point(283, 144)
        Me.btnProductsNotInPriceBookSearch.Name = "btnProductsNotInPriceBookSearch"
        Me.btnProductsNotInPriceBookSearch.Size = New System.Drawing.Size(25, 22)
        Me.btnProductsNotInPriceBookSearch.TabIndex = 5
        Me.btnProductsNotInPriceBookSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'cboProductNotInPriceBookProductsAdded
        '
        Me.cboProductNotInPriceBookProductsAdded.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProductNotInPriceBookProductsAdded.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductNotInPriceBookProductsAdded.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboProductNotInPriceBookProductsAdded.Location = New System.Drawing.Point(106, 117)
        Me.cboProductNotInPriceBookProductsAdded.MaxDropDownItems = 100
        Me.cboProductNotInPriceBookProductsAdded.Name = "cboProductNotInPriceBookProductsAdded"
        Me.cboProductNotInPriceBookProductsAdded.Size = New System.Drawing.Size(204, 21)
        Me.cboProductNotInPriceBookProductsAdded.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(9, 121)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(91, 13)
        Me.Label4.TabIndex = 1019
        Me.Label4.Text = "Added:"
        '
        'cboProductNotInPriceBookProductDepartment
        '
        Me.cboProductNotInPriceBookProductDepartment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProductNotInPriceBookProductDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductNotInPriceBookProductDepartment.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboProductNotInPriceBookProductDepartment.Location = New System.Drawing.Point(106, 63)
        Me.cboProductNotInPriceBookProductDepartment.MaxDropDownItems = 100
        Me.cboProductNotInPriceBookProductDepartment.Name = "cboProductNotInPriceBookProductDepartment"
        Me.cboProductNotInPriceBookProductDepartment.Size = New System.Drawing.Size(204, 21)
        Me.cboProductNotInPriceBookProductDepartment.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(9, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 13)
        Me.Label2.TabIndex = 1017
        Me.Label2.Text = "Department:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 94)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 1016
        Me.Label1.Text = "Category:"
        '
        'txtProductNotInPriceBookProduct
        '
        Me.txtProductNotInPriceBookProduct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProductNotInPriceBookProduct.Location = New System.Drawing.Point(106, 3)
        Me.txtProductNotInPriceBookProduct.Name = "txtProductNotInPriceBookProduct"
        Me.txtProductNotInPriceBookProduct.Size = New System.Drawing.Size(204, 21)
        Me.txtProductNotInPriceBookProduct.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(9, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 13)
        Me.Label3.TabIndex = 1014
        Me.Label3.Text = "Product Name:"
        '
        'cboProductNotInPriceBookProductCategory
        '
        Me.cboProductNotInPriceBookProductCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProductNotInPriceBookProductCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductNotInPriceBookProductCategory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboProductNotInPriceBookProductCategory.Location = New System.Drawing.Point(106, 90)
        Me.cboProductNotInPriceBookProductCategory.MaxDropDownItems = 100
        Me.cboProductNotInPriceBookProductCategory.Name = "cboProductNotInPriceBookProductCategory"
        Me.cboProductNotInPriceBookProductCategory.Size = New System.Drawing.Size(204, 21)
        Me.cboProductNotInPriceBookProductCategory.TabIndex = 1
        '
        'dgvProductsNotInPriceBook
        '
        Me.dgvProductsNotInPriceBook.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvProductsNotInPriceBook.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProductsNotInPriceBook.Location = New System.Drawing.Point(12, 204)
        Me.dgvProductsNotInPriceBook.Name = "dgvProductsNotInPriceBook"
        Me.dgvProductsNotInPriceBook.Size = New System.Drawing.Size(298, 294)
        Me.dgvProductsNotInPriceBook.TabIndex = 1
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel9)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel6)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel3)
        Me.SplitContainer2.Panel1.Controls.Add(Me.dgvProductsInPriceBook)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel10)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel7)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel4)
        Me.SplitContainer2.Panel2.Controls.Add(Me.dgvHandsetForTariff)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel8)
        Me.SplitContainer2.Size = New System.Drawing.Size(727, 522)
        Me.SplitContainer2.SplitterDistance = 362
        Me.SplitContainer2.TabIndex = 0
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.Transparent
        Me.Panel9.Controls.Add(Me.lnkProductsInSelectNone)
        Me.Panel9.Controls.Add(Me.lnkProductsInSelectAll)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel9.Location = New System.Drawing.Point(41, 504)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(321, 18)
        Me.Panel9.TabIndex = 8
        '
        'lnkProductsInSelectNone
        '
        Me.lnkProductsInSelectNone.AutoSize = True
        Me.lnkProductsInSelectNone.Location = New System.Drawing.Point(62, 2)
        Me.lnkProductsInSelectNone.Name = "lnkProductsInSelectNone"
        Me.lnkProductsInSelectNone.Size = New System.Drawing.Size(64, 13)
        Me.lnkProductsInSelectNone.TabIndex = 1
        Me.lnkProductsInSelectNone.TabStop = True
        Me.lnkProductsInSelectNone.Text = "Select None"
        '
        'lnkProductsInSelectAll
        '
        Me.lnkProductsInSelectAll.AutoSize = True
        Me.lnkProductsInSelectAll.Location = New System.Drawing.Point(12, 2)
        Me.lnkProductsInSelectAll.Name = "lnkProductsInSelectAll"
        Me.lnkProductsInSelectAll.Size = New System.Drawing.Size(50, 13)
        Me.lnkProductsInSelectAll.TabIndex = 0
        Me.lnkProductsInSelectAll.TabStop = True
        Me.lnkProductsInSelectAll.Text = "Select All"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label16)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(41, 171)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(321, 22)
        Me.Panel6.TabIndex = 3
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(10, 3)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(299, 14)
        Me.Label16.TabIndex = 1009
        Me.Label16.Text = "Products In Price Book"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.txtProductInPriceBookProductCode)
        Me.Panel3.Controls.Add(Me.lblProductCode2)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.chkProductsInPriceBookOnlyActive)
        Me.Panel3.Controls.Add(Me.btnProductsInPriceBookSearch)
        Me.Panel3.Controls.Add(Me.cboProductInPriceBookProductsAdded)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.cboProductInPriceBookProductDepartment)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.txtProductInPriceBookProduct)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.cboProductInPriceBookProductCategory)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(41, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(321, 171)
        Me.Panel3.TabIndex = 1
        '
        'txtProductInPriceBookProductCode
        '
        Me.txtProductInPriceBookProductCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProductInPriceBookProductCode.Location = New System.Drawing.Point(107, 34)
        Me.txtProductInPriceBookProductCode.Name = "txtProductInPriceBookProductCode"
        Me.txtProductInPriceBookProductCode.Size = New System.Drawing.Size(204, 21)
        Me.txtProductInPriceBookProductCode.TabIndex = 1037
        '
        'lblProductCode2
        '
        Me.lblProductCode2.Location = New System.Drawing.Point(12, 36)
        Me.lblProductCode2.Name = "lblProductCode2"
        Me.lblProductCode2.Size = New System.Drawing.Size(91, 13)
        Me.lblProductCode2.TabIndex = 1036
        Me.lblProductCode2.Text = "Product Code:"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(10, 147)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(91, 13)
        Me.Label14.TabIndex = 1035
        Me.Label14.Text = "Only Active:"
        '
        'chkProductsInPriceBookOnlyActive
        '
        Me.chkProductsInPriceBookOnlyActive.AutoSize = True
        Me.chkProductsInPriceBookOnlyActive.Location = New System.Drawing.Point(107, 147)
        Me.chkProductsInPriceBookOnlyActive.Name = "chkProductsInPriceBookOnlyActive"
        Me.chkProductsInPriceBookOnlyActive.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkProductsInPriceBookOnlyActive.Size = New System.Drawing.Size(15, 14)
        Me.chkProductsInPriceBookOnlyActive.TabIndex = 4
        Me.chkProductsInPriceBookOnlyActive.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkProductsInPriceBookOnlyActive.UseVisualStyleBackColor = False
        '
        'btnProductsInPriceBookSearch
        '
        Me.btnProductsInPriceBookSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProductsInPriceBookSearch.BackgroundImage = CType(resources.GetObject("btnProductsInPriceBookSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnProductsInPriceBookSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProductsInPriceBookSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnProductsInPriceBookSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnProductsInPriceBookSearch.Image = My.Resources.ss_sub_browse_16
        Me.btnProductsInPriceBookSearch.Location = New System.Drawing.Point(286, 144)
        Me.btnProductsInPriceBookSearch.Name = "btnProductsInPriceBookSearch"
        Me.btnProductsInPriceBookSearch.Size = New System.Drawing.Size(25, 22)
        Me.btnProductsInPriceBookSearch.TabIndex = 5
        Me.btnProductsInPriceBookSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'cboProductInPriceBookProductsAdded
        '
        Me.cboProductInPriceBookProductsAdded.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProductInPriceBookProductsAdded.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductInPriceBookProductsAdded.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboProductInPriceBookProductsAdded.Location = New System.Drawing.Point(107, 119)
        Me.cboProductInPriceBookProductsAdded.MaxDropDownItems = 100
        Me.cboProductInPriceBookProductsAdded.Name = "cboProductInPriceBookProductsAdded"
        Me.cboProductInPriceBookProductsAdded.Size = New System.Drawing.Size(204, 21)
        Me.cboProductInPriceBookProductsAdded.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 122)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 13)
        Me.Label5.TabIndex = 1028
        Me.Label5.Text = "Added:"
        '
        'cboProductInPriceBookProductDepartment
        '
        Me.cboProductInPriceBookProductDepartment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProductInPriceBookProductDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductInPriceBookProductDepartment.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboProductInPriceBookProductDepartment.Location = New System.Drawing.Point(107, 65)
        Me.cboProductInPriceBookProductDepartment.MaxDropDownItems = 100
        Me.cboProductInPriceBookProductDepartment.Name = "cboProductInPriceBookProductDepartment"
        Me.cboProductInPriceBookProductDepartment.Size = New System.Drawing.Size(204, 21)
        Me.cboProductInPriceBookProductDepartment.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(91, 13)
        Me.Label6.TabIndex = 1026
        Me.Label6.Text = "Department:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 95)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 13)
        Me.Label7.TabIndex = 1025
        Me.Label7.Text = "Category:"
        '
        'txtProductInPriceBookProduct
        '
        Me.txtProductInPriceBookProduct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProductInPriceBookProduct.Location = New System.Drawing.Point(107, 5)
        Me.txtProductInPriceBookProduct.Name = "txtProductInPriceBookProduct"
        Me.txtProductInPriceBookProduct.Size = New System.Drawing.Size(204, 21)
        Me.txtProductInPriceBookProduct.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(10, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(91, 13)
        Me.Label8.TabIndex = 1023
        Me.Label8.Text = "Product Name:"
        '
        'cboProductInPriceBookProductCategory
        '
        Me.cboProductInPriceBookProductCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProductInPriceBookProductCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductInPriceBookProductCategory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboProductInPriceBookProductCategory.Location = New System.Drawing.Point(107, 92)
        Me.cboProductInPriceBookProductCategory.MaxDropDownItems = 100
        Me.cboProductInPriceBookProductCategory.Name = "cboProductInPriceBookProductCategory"
        Me.cboProductInPriceBookProductCategory.Size = New System.Drawing.Size(204, 21)
        Me.cboProductInPriceBookProductCategory.TabIndex = 1
        '
        'dgvProductsInPriceBook
        '
        Me.dgvProductsInPriceBook.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvProductsInPriceBook.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProductsInPriceBook.Location = New System.Drawing.Point(54, 199)
        Me.dgvProductsInPriceBook.Name = "dgvProductsInPriceBook"
        Me.dgvProductsInPriceBook.Size = New System.Drawing.Size(298, 299)
        Me.dgvProductsInPriceBook.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnRemoveAll)
        Me.Panel1.Controls.Add(Me.btnRemove)
        Me.Panel1.Controls.Add(Me.btnAddAll)
        Me.Panel1.Controls.Add(Me.btnAdd)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(41, 522)
        Me.Panel1.TabIndex = 0
        '
        'btnRemoveAll
        '
        Me.btnRemoveAll.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnRemoveAll.BackgroundImage = CType(resources.GetObject("btnRemoveAll.BackgroundImage"), System.Drawing.Image)
        Me.btnRemoveAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRemoveAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemoveAll.Image = My.Resources.ss_sub_fast_left_arrow
        Me.btnRemoveAll.Location = New System.Drawing.Point(4, 375)
        Me.btnRemoveAll.Name = "btnRemoveAll"
        Me.btnRemoveAll.Size = New System.Drawing.Size(32, 32)
        Me.btnRemoveAll.TabIndex = 3
        Me.btnRemoveAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnRemoveAll.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnRemove.BackgroundImage = CType(resources.GetObject("btnRemove.BackgroundImage"), System.Drawing.Image)
        Me.btnRemove.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemove.Image = My.Resources.ss_sub_left_arrow
        Me.btnRemove.Location = New System.Drawing.Point(4, 340)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(32, 32)
        Me.btnRemove.TabIndex = 2
        Me.btnRemove.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnAddAll
        '
        Me.btnAddAll.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnAddAll.BackgroundImage = CType(resources.GetObject("btnAddAll.BackgroundImage"), System.Drawing.Image)
        Me.btnAddAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAddAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddAll.Image = My.Resources.ss_sub_fast_right_arrow
        Me.btnAddAll.Location = New System.Drawing.Point(4, 275)
        Me.btnAddAll.Name = "btnAddAll"
        Me.btnAddAll.Size = New System.Drawing.Size(32, 32)
        Me.btnAddAll.TabIndex = 1
        Me.btnAddAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAddAll.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnAdd.BackgroundImage = CType(resources.GetObject("btnAdd.BackgroundImage"), System.Drawing.Image)
        Me.btnAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Image = My.Resources.ss_sub_right_arrow
        Me.btnAdd.Location = New System.Drawing.Point(4, 240)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(32, 32)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.Transparent
        Me.Panel10.Controls.Add(Me.lnkHandsetsSelectNone)
        Me.Panel10.Controls.Add(Me.lnkHandsetsSelectAll)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel10.Location = New System.Drawing.Point(35, 504)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(326, 18)
        Me.Panel10.TabIndex = 8
        '
        'lnkHandsetsSelectNone
        '
        Me.lnkHandsetsSelectNone.AutoSize = True
        Me.lnkHandsetsSelectNone.Location = New System.Drawing.Point(62, 2)
        Me.lnkHandsetsSelectNone.Name = "lnkHandsetsSelectNone"
        Me.lnkHandsetsSelectNone.Size = New System.Drawing.Size(64, 13)
        Me.lnkHandsetsSelectNone.TabIndex = 1
        Me.lnkHandsetsSelectNone.TabStop = True
        Me.lnkHandsetsSelectNone.Text = "Select None"
        '
        'lnkHandsetsSelectAll
        '
        Me.lnkHandsetsSelectAll.AutoSize = True
        Me.lnkHandsetsSelectAll.Location = New System.Drawing.Point(12, 2)
        Me.lnkHandsetsSelectAll.Name = "lnkHandsetsSelectAll"
        Me.lnkHandsetsSelectAll.Size = New System.Drawing.Size(50, 13)
        Me.lnkHandsetsSelectAll.TabIndex = 0
        Me.lnkHandsetsSelectAll.TabStop = True
        Me.lnkHandsetsSelectAll.Text = "Select All"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Label17)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(35, 141)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(326, 22)
        Me.Panel7.TabIndex = 3
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(10, 3)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(299, 14)
        Me.Label17.TabIndex = 1010
        Me.Label17.Text = "Handset Selection for Selected Tariff"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label18)
        Me.Panel4.Controls.Add(Me.chkHandsetsOnlyActive)
        Me.Panel4.Controls.Add(Me.btnHandsetsForTariffSearch)
        Me.Panel4.Controls.Add(Me.cboHandsetsAdded)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.cboHandsetDepartment)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.txtHandsetName)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Controls.Add(Me.cboHandsetCategory)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(35, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(326, 141)
        Me.Panel4.TabIndex = 0
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(10, 114)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(91, 13)
        Me.Label18.TabIndex = 1037
        Me.Label18.Text = "Only Active:"
        '
        'chkHandsetsOnlyActive
        '
        Me.chkHandsetsOnlyActive.AutoSize = True
        Me.chkHandsetsOnlyActive.Location = New System.Drawing.Point(107, 114)
        Me.chkHandsetsOnlyActive.Name = "chkHandsetsOnlyActive"
        Me.chkHandsetsOnlyActive.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkHandsetsOnlyActive.Size = New System.Drawing.Size(15, 14)
        Me.chkHandsetsOnlyActive.TabIndex = 4
        Me.chkHandsetsOnlyActive.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkHandsetsOnlyActive.UseVisualStyleBackColor = False
        '
        'btnHandsetsForTariffSearch
        '
        Me.btnHandsetsForTariffSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHandsetsForTariffSearch.BackgroundImage = CType(resources.GetObject("btnHandsetsForTariffSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnHandsetsForTariffSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHandsetsForTariffSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHandsetsForTariffSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnHandsetsForTariffSearch.Image = My.Resources.ss_sub_browse_16
        Me.btnHandsetsForTariffSearch.Location = New System.Drawing.Point(286, 111)
        Me.btnHandsetsForTariffSearch.Name = "btnHandsetsForTariffSearch"
        Me.btnHandsetsForTariffSearch.Size = New System.Drawing.Size(25, 22)
        Me.btnHandsetsForTariffSearch.TabIndex = 5
        Me.btnHandsetsForTariffSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'cboHandsetsAdded
        '
        Me.cboHandsetsAdded.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboHandsetsAdded.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHandsetsAdded.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboHandsetsAdded.Location = New System.Drawing.Point(107, 86)
        Me.cboHandsetsAdded.MaxDropDownItems = 100
        Me.cboHandsetsAdded.Name = "cboHandsetsAdded"
        Me.cboHandsetsAdded.Size = New System.Drawing.Size(204, 21)
        Me.cboHandsetsAdded.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(10, 89)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(91, 13)
        Me.Label9.TabIndex = 1028
        Me.Label9.Text = "Added:"
        '
        'cboHandsetDepartment
        '
        Me.cboHandsetDepartment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboHandsetDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHandsetDepartment.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboHandsetDepartment.Location = New System.Drawing.Point(105, 36)
        Me.cboHandsetDepartment.MaxDropDownItems = 100
        Me.cboHandsetDepartment.Name = "cboHandsetDepartment"
        Me.cboHandsetDepartment.Size = New System.Drawing.Size(204, 21)
        Me.cboHandsetDepartment.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(10, 35)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(91, 13)
        Me.Label10.TabIndex = 1026
        Me.Label10.Text = "Department:"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(10, 62)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(91, 13)
        Me.Label11.TabIndex = 1025
        Me.Label11.Text = "Category:"
        '
        'txtHandsetName
        '
        Me.txtHandsetName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHandsetName.Location = New System.Drawing.Point(107, 5)
        Me.txtHandsetName.Name = "txtHandsetName"
        Me.txtHandsetName.Size = New System.Drawing.Size(204, 21)
        Me.txtHandsetName.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(10, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(91, 13)
        Me.Label12.TabIndex = 1023
        Me.Label12.Text = "Handset Name:"
        '
        'cboHandsetCategory
        '
        Me.cboHandsetCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboHandsetCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHandsetCategory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboHandsetCategory.Location = New System.Drawing.Point(105, 63)
        Me.cboHandsetCategory.MaxDropDownItems = 100
        Me.cboHandsetCategory.Name = "cboHandsetCategory"
        Me.cboHandsetCategory.Size = New System.Drawing.Size(204, 21)
        Me.cboHandsetCategory.TabIndex = 1
        '
        'dgvHandsetForTariff
        '
        Me.dgvHandsetForTariff.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvHandsetForTariff.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHandsetForTariff.Location = New System.Drawing.Point(48, 169)
        Me.dgvHandsetForTariff.Name = "dgvHandsetForTariff"
        Me.dgvHandsetForTariff.Size = New System.Drawing.Size(301, 329)
        Me.dgvHandsetForTariff.TabIndex = 2
        '
        'Panel8
        '
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(35, 522)
        Me.Panel8.TabIndex = 4
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.Controls.Add(Me.btnSave)
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 597)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(1053, 54)
        Me.pnlBottom.TabIndex = 2
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Image = My.Resources.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(855, 9)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Image = My.Resources.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(951, 7)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'pnlTopSeperator
        '
        Me.pnlTopSeperator.BackColor = System.Drawing.Color.Transparent
        Me.pnlTopSeperator.Controls.Add(Me.lblSeperator)
        Me.pnlTopSeperator.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTopSeperator.Location = New System.Drawing.Point(0, 55)
        Me.pnlTopSeperator.Name = "pnlTopSeperator"
        Me.pnlTopSeperator.Size = New System.Drawing.Size(1053, 10)
        Me.pnlTopSeperator.TabIndex = 10
        '
        'lblSeperator
        '
        Me.lblSeperator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSeperator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeperator.Location = New System.Drawing.Point(7, 4)
        Me.lblSeperator.Name = "lblSeperator"
        Me.lblSeperator.Size = New System.Drawing.Size(1041, 2)
        Me.lblSeperator.TabIndex = 23
        '
        'pnlBottomSeperator
        '
        Me.pnlBottomSeperator.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottomSeperator.Controls.Add(Me.lblBottomSeperator)
        Me.pnlBottomSeperator.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottomSeperator.Location = New System.Drawing.Point(0, 587)
        Me.pnlBottomSeperator.Name = "pnlBottomSeperator"
        Me.pnlBottomSeperator.Size = New System.Drawing.Size(1053, 10)
        Me.pnlBottomSeperator.TabIndex = 11
        '
        'lblBottomSeperator
        '
        Me.lblBottomSeperator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBottomSeperator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBottomSeperator.Location = New System.Drawing.Point(7, 3)
        Me.lblBottomSeperator.Name = "lblBottomSeperator"
        Me.lblBottomSeperator.Size = New System.Drawing.Size(1039, 2)
        Me.lblBottomSeperator.TabIndex = 23
        '
        'frmAddRemovePriceBookProducts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1053, 651)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.pnlTopSeperator)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlBottomSeperator)
        Me.Controls.Add(Me.pnlBottom)
        Me.Name = "frmAddRemovePriceBookProducts"
        Me.Text = "add / remove products"
        Me.pnlTop.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.pnlGenerateAllCombinations.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlSelectOptions.ResumeLayout(False)
        Me.pnlSelectOptions.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.dgvProductsNotInPriceBook, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.dgvProductsInPriceBook, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.dgvHandsetForTariff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlTopSeperator.ResumeLayout(False)
        Me.pnlBottomSeperator.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
