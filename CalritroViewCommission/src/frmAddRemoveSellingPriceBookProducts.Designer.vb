<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddRemoveSellingPriceBookProducts
    Inherits Calritro.View.Common.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddRemoveSellingPriceBookProducts))
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.lblHeader = New System.Windows.Forms.Label
        Me.lblPriceBook = New System.Windows.Forms.Label
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.pnlSelectOptions = New System.Windows.Forms.Panel
        Me.lnkProductsNotSelectNone = New System.Windows.Forms.LinkLabel
        Me.lnkProductsNotSelectAll = New System.Windows.Forms.LinkLabel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label15 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cboProductNotInPriceBookProductSupplier = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.chkProductsNotInPriceBookOnlyActive = New System.Windows.Forms.CheckBox
        Me.btnProductsNotInPriceBookSearch = New System.Windows.Forms.Button
        Me.cboProductNotInPriceBookProductsAdded = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboProductNotInPriceBookProductDepartment = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtProductNotInPriceBookProduct = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboProductNotInPriceBookProductCategory = New System.Windows.Forms.ComboBox
        Me.dgvProductsNotInPriceBook = New System.Windows.Forms.DataGridView
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.lnkProductsInSelectNone = New System.Windows.Forms.LinkLabel
        Me.lnkProductsInSelectAll = New System.Windows.Forms.LinkLabel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Label16 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.cboProductInPriceBookProductSupplier = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.chkProductsInPriceBookOnlyActive = New System.Windows.Forms.CheckBox
        Me.btnProductsInPriceBookSearch = New System.Windows.Forms.Button
        Me.cboProductInPriceBookProductsAdded = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboProductInPriceBookProductDepartment = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtProductInPriceBookProduct = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cboProductInPriceBookProductCategory = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnRemoveAll = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnAddAll = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.dgvProductsInPriceBook = New System.Windows.Forms.DataGridView
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlTopSeperator = New System.Windows.Forms.Panel
        Me.lblSeperator = New System.Windows.Forms.Label
        Me.pnlBottomSeperator = New System.Windows.Forms.Panel
        Me.lblBottomSeperator = New System.Windows.Forms.Label
        Me.pnlTop.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlSelectOptions.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgvProductsNotInPriceBook, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvProductsInPriceBook, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.pnlTopSeperator.SuspendLayout()
        Me.pnlBottomSeperator.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.lblHeader)
        Me.pnlTop.Controls.Add(Me.lblPriceBook)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(944, 55)
        Me.pnlTop.TabIndex = 0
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
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel9)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgvProductsInPriceBook)
        Me.SplitContainer1.Size = New System.Drawing.Size(944, 499)
        Me.SplitContainer1.SplitterDistance = 446
        Me.SplitContainer1.TabIndex = 1
        '
        'pnlSelectOptions
        '
        Me.pnlSelectOptions.BackColor = System.Drawing.Color.Transparent
        Me.pnlSelectOptions.Controls.Add(Me.lnkProductsNotSelectNone)
        Me.pnlSelectOptions.Controls.Add(Me.lnkProductsNotSelectAll)
        Me.pnlSelectOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSelectOptions.Location = New System.Drawing.Point(0, 481)
        Me.pnlSelectOptions.Name = "pnlSelectOptions"
        Me.pnlSelectOptions.Size = New System.Drawing.Size(446, 18)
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
        Me.Panel5.Size = New System.Drawing.Size(446, 22)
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
        Me.Panel2.Controls.Add(Me.cboProductNotInPriceBookProductSupplier)
        Me.Panel2.Controls.Add(Me.Label9)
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
        Me.Panel2.Size = New System.Drawing.Size(446, 171)
        Me.Panel2.TabIndex = 0
        '
        'cboProductNotInPriceBookProductSupplier
        '
        Me.cboProductNotInPriceBookProductSupplier.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProductNotInPriceBookProductSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductNotInPriceBookProductSupplier.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboProductNotInPriceBookProductSupplier.Location = New System.Drawing.Point(106, 87)
        Me.cboProductNotInPriceBookProductSupplier.MaxDropDownItems = 25
        Me.cboProductNotInPriceBookProductSupplier.Name = "cboProductNotInPriceBookProductSupplier"
        Me.cboProductNotInPriceBookProductSupplier.Size = New System.Drawing.Size(328, 21)
        Me.cboProductNotInPriceBookProductSupplier.TabIndex = 1035
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(9, 86)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(91, 13)
        Me.Label9.TabIndex = 1034
        Me.Label9.Text = "Supplier:"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(9, 141)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(91, 13)
        Me.Label13.TabIndex = 1033
        Me.Label13.Text = "Only Active:"
        '
        'chkProductsNotInPriceBookOnlyActive
        '
        Me.chkProductsNotInPriceBookOnlyActive.AutoSize = True
        Me.chkProductsNotInPriceBookOnlyActive.Location = New System.Drawing.Point(106, 141)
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
        Me.btnProductsNotInPriceBookSearch.Image = My.Resources.Resources.ss_sub_browse_16
        Me.btnProductsNotInPriceBookSearch.Location = New System.Drawing.Point(409, 141)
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
        Me.cboProductNotInPriceBookProductsAdded.Location = New System.Drawing.Point(106, 114)
        Me.cboProductNotInPriceBookProductsAdded.MaxDropDownItems = 25
        Me.cboProductNotInPriceBookProductsAdded.Name = "cboProductNotInPriceBookProductsAdded"
        Me.cboProductNotInPriceBookProductsAdded.Size = New System.Drawing.Size(328, 21)
        Me.cboProductNotInPriceBookProductsAdded.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(9, 111)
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
        Me.cboProductNotInPriceBookProductDepartment.Location = New System.Drawing.Point(106, 32)
        Me.cboProductNotInPriceBookProductDepartment.MaxDropDownItems = 25
        Me.cboProductNotInPriceBookProductDepartment.Name = "cboProductNotInPriceBookProductDepartment"
        Me.cboProductNotInPriceBookProductDepartment.Size = New System.Drawing.Size(328, 21)
        Me.cboProductNotInPriceBookProductDepartment.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(9, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 13)
        Me.Label2.TabIndex = 1017
        Me.Label2.Text = "Department:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 62)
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
        Me.txtProductNotInPriceBookProduct.Size = New System.Drawing.Size(328, 21)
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
        Me.cboProductNotInPriceBookProductCategory.Location = New System.Drawing.Point(106, 59)
        Me.cboProductNotInPriceBookProductCategory.MaxDropDownItems = 25
        Me.cboProductNotInPriceBookProductCategory.Name = "cboProductNotInPriceBookProductCategory"
        Me.cboProductNotInPriceBookProductCategory.Size = New System.Drawing.Size(328, 21)
        Me.cboProductNotInPriceBookProductCategory.TabIndex = 1
        '
        'dgvProductsNotInPriceBook
        '
        Me.dgvProductsNotInPriceBook.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvProductsNotInPriceBook.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProductsNotInPriceBook.Location = New System.Drawing.Point(12, 199)
        Me.dgvProductsNotInPriceBook.Name = "dgvProductsNotInPriceBook"
        Me.dgvProductsNotInPriceBook.Size = New System.Drawing.Size(422, 276)
        Me.dgvProductsNotInPriceBook.TabIndex = 1
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.Transparent
        Me.Panel9.Controls.Add(Me.lnkProductsInSelectNone)
        Me.Panel9.Controls.Add(Me.lnkProductsInSelectAll)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel9.Location = New System.Drawing.Point(41, 481)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(453, 18)
        Me.Panel9.TabIndex = 9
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
        Me.Panel6.Size = New System.Drawing.Size(453, 22)
        Me.Panel6.TabIndex = 4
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
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.cboProductInPriceBookProductSupplier)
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
        Me.Panel3.Size = New System.Drawing.Size(453, 171)
        Me.Panel3.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(10, 89)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(91, 13)
        Me.Label10.TabIndex = 1037
        Me.Label10.Text = "Supplier:"
        '
        'cboProductInPriceBookProductSupplier
        '
        Me.cboProductInPriceBookProductSupplier.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProductInPriceBookProductSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductInPriceBookProductSupplier.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboProductInPriceBookProductSupplier.Location = New System.Drawing.Point(107, 86)
        Me.cboProductInPriceBookProductSupplier.MaxDropDownItems = 25
        Me.cboProductInPriceBookProductSupplier.Name = "cboProductInPriceBookProductSupplier"
        Me.cboProductInPriceBookProductSupplier.Size = New System.Drawing.Size(330, 21)
        Me.cboProductInPriceBookProductSupplier.TabIndex = 1036
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(10, 141)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(91, 13)
        Me.Label14.TabIndex = 1035
        Me.Label14.Text = "Only Active:"
        '
        'chkProductsInPriceBookOnlyActive
        '
        Me.chkProductsInPriceBookOnlyActive.AutoSize = True
        Me.chkProductsInPriceBookOnlyActive.Location = New System.Drawing.Point(107, 141)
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
        Me.btnProductsInPriceBookSearch.Image = My.Resources.Resources.ss_sub_browse_16
        Me.btnProductsInPriceBookSearch.Location = New System.Drawing.Point(412, 141)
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
        Me.cboProductInPriceBookProductsAdded.Location = New System.Drawing.Point(107, 114)
        Me.cboProductInPriceBookProductsAdded.MaxDropDownItems = 25
        Me.cboProductInPriceBookProductsAdded.Name = "cboProductInPriceBookProductsAdded"
        Me.cboProductInPriceBookProductsAdded.Size = New System.Drawing.Size(330, 21)
        Me.cboProductInPriceBookProductsAdded.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 114)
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
        Me.cboProductInPriceBookProductDepartment.Location = New System.Drawing.Point(107, 32)
        Me.cboProductInPriceBookProductDepartment.MaxDropDownItems = 25
        Me.cboProductInPriceBookProductDepartment.Name = "cboProductInPriceBookProductDepartment"
        Me.cboProductInPriceBookProductDepartment.Size = New System.Drawing.Size(330, 21)
        Me.cboProductInPriceBookProductDepartment.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 35)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(91, 13)
        Me.Label6.TabIndex = 1026
        Me.Label6.Text = "Department:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 62)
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
        Me.txtProductInPriceBookProduct.Size = New System.Drawing.Size(330, 21)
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
        Me.cboProductInPriceBookProductCategory.Location = New System.Drawing.Point(107, 59)
        Me.cboProductInPriceBookProductCategory.MaxDropDownItems = 25
        Me.cboProductInPriceBookProductCategory.Name = "cboProductInPriceBookProductCategory"
        Me.cboProductInPriceBookProductCategory.Size = New System.Drawing.Size(330, 21)
        Me.cboProductInPriceBookProductCategory.TabIndex = 1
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
        Me.Panel1.Size = New System.Drawing.Size(41, 499)
        Me.Panel1.TabIndex = 1
        '
        'btnRemoveAll
        '
        Me.btnRemoveAll.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnRemoveAll.BackgroundImage = CType(resources.GetObject("btnRemoveAll.BackgroundImage"), System.Drawing.Image)
        Me.btnRemoveAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRemoveAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemoveAll.Image = My.Resources.Resources.ss_sub_fast_left_arrow
        Me.btnRemoveAll.Location = New System.Drawing.Point(4, 352)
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
        Me.btnRemove.Image = My.Resources.Resources.ss_sub_left_arrow
        Me.btnRemove.Location = New System.Drawing.Point(4, 317)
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
        Me.btnAddAll.Image = My.Resources.Resources.ss_sub_fast_right_arrow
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
        Me.btnAdd.Image = My.Resources.Resources.ss_sub_right_arrow
        Me.btnAdd.Location = New System.Drawing.Point(4, 240)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(32, 32)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'dgvProductsInPriceBook
        '
        Me.dgvProductsInPriceBook.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvProductsInPriceBook.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProductsInPriceBook.Location = New System.Drawing.Point(54, 199)
        Me.dgvProductsInPriceBook.Name = "dgvProductsInPriceBook"
        Me.dgvProductsInPriceBook.Size = New System.Drawing.Size(424, 276)
        Me.dgvProductsInPriceBook.TabIndex = 10
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.Controls.Add(Me.btnSave)
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 574)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(944, 54)
        Me.pnlBottom.TabIndex = 2
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Image = My.Resources.Resources.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(746, 7)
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
        Me.btnClose.Image = My.Resources.Resources.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(842, 7)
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
        Me.pnlTopSeperator.Size = New System.Drawing.Size(944, 10)
        Me.pnlTopSeperator.TabIndex = 10
        '
        'lblSeperator
        '
        Me.lblSeperator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSeperator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeperator.Location = New System.Drawing.Point(7, 4)
        Me.lblSeperator.Name = "lblSeperator"
        Me.lblSeperator.Size = New System.Drawing.Size(932, 2)
        Me.lblSeperator.TabIndex = 23
        '
        'pnlBottomSeperator
        '
        Me.pnlBottomSeperator.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottomSeperator.Controls.Add(Me.lblBottomSeperator)
        Me.pnlBottomSeperator.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottomSeperator.Location = New System.Drawing.Point(0, 564)
        Me.pnlBottomSeperator.Name = "pnlBottomSeperator"
        Me.pnlBottomSeperator.Size = New System.Drawing.Size(944, 10)
        Me.pnlBottomSeperator.TabIndex = 11
        '
        'lblBottomSeperator
        '
        Me.lblBottomSeperator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBottomSeperator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBottomSeperator.Location = New System.Drawing.Point(7, 3)
        Me.lblBottomSeperator.Name = "lblBottomSeperator"
        Me.lblBottomSeperator.Size = New System.Drawing.Size(930, 2)
        Me.lblBottomSeperator.TabIndex = 23
        '
        'frmAddRemoveSellingPriceBookProducts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(944, 628)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.pnlTopSeperator)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlBottomSeperator)
        Me.Controls.Add(Me.pnlBottom)
        Me.Name = "frmAddRemoveSellingPriceBookProducts"
        Me.Text = "add / remove products"
        Me.pnlTop.ResumeLayout(False)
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
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvProductsInPriceBook, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlTopSeperator.ResumeLayout(False)
        Me.pnlBottomSeperator.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblPriceBook As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents dgvProductsNotInPriceBook As System.Windows.Forms.DataGridView
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Protected Friend WithEvents btnSave As System.Windows.Forms.Button
    Protected Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents cboProductNotInPriceBookProductCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboProductNotInPriceBookProductsAdded As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboProductNotInPriceBookProductDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtProductNotInPriceBookProduct As System.Windows.Forms.TextBox
    Friend WithEvents btnProductsNotInPriceBookSearch As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents pnlTopSeperator As System.Windows.Forms.Panel
    Friend WithEvents lblSeperator As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkProductsNotInPriceBookOnlyActive As System.Windows.Forms.CheckBox
    Friend WithEvents pnlSelectOptions As System.Windows.Forms.Panel
    Friend WithEvents lnkProductsNotSelectNone As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkProductsNotSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlBottomSeperator As System.Windows.Forms.Panel
    Friend WithEvents lblBottomSeperator As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Protected Friend WithEvents btnRemoveAll As System.Windows.Forms.Button
    Protected Friend WithEvents btnRemove As System.Windows.Forms.Button
    Protected Friend WithEvents btnAddAll As System.Windows.Forms.Button
    Protected Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents chkProductsInPriceBookOnlyActive As System.Windows.Forms.CheckBox
    Friend WithEvents btnProductsInPriceBookSearch As System.Windows.Forms.Button
    Friend WithEvents cboProductInPriceBookProductsAdded As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboProductInPriceBookProductDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtProductInPriceBookProduct As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboProductInPriceBookProductCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents lnkProductsInSelectNone As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkProductsInSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents dgvProductsInPriceBook As System.Windows.Forms.DataGridView
    Friend WithEvents cboProductNotInPriceBookProductSupplier As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboProductInPriceBookProductSupplier As System.Windows.Forms.ComboBox
End Class
