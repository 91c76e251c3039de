<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductSearchNew
    Inherits frmBase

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProductSearchNew))
        Me.pnlSimple = New System.Windows.Forms.Panel()
        Me.lnkDisplayMode = New System.Windows.Forms.LinkLabel()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSearchString = New System.Windows.Forms.TextBox()
        Me.pnlAdvance = New System.Windows.Forms.Panel()
        Me.cmbManufacturer = New System.Windows.Forms.ComboBox()
        Me.cmbAccountCode = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblMnufacturer = New System.Windows.Forms.Label()
        Me.chkIncludeinactive = New System.Windows.Forms.CheckBox()
        Me.cmbSupplier = New System.Windows.Forms.ComboBox()
        Me.lblSupplier = New System.Windows.Forms.Label()
        Me.cmbProductCategory = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbDepartment = New System.Windows.Forms.ComboBox()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.tsExport = New System.Windows.Forms.ToolStrip()
        Me.tssbExport = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsmiExportSelection = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExportAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExportBlank = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExportSelectionFinancial = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExportAllFinancial = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnNewCopy = New System.Windows.Forms.Button()
        Me.btnNewBlank = New System.Windows.Forms.Button()
        Me.btnCopytoClipBoard = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pnlDetail = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dgvResults = New System.Windows.Forms.DataGridView()
        Me.pnlSearchStatus = New System.Windows.Forms.Panel()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.lblDisplayText = New System.Windows.Forms.Label()
        Me.lnkShowAll = New System.Windows.Forms.LinkLabel()
        Me.lblSearchResults = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlSimple.SuspendLayout()
        Me.pnlAdvance.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.tsExport.SuspendLayout()
        Me.pnlDetail.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearchStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSimple
        '
        Me.pnlSimple.BackColor = System.Drawing.Color.Transparent
        Me.pnlSimple.Controls.Add(Me.lnkDisplayMode)
        Me.pnlSimple.Controls.Add(Me.btnSearch)
        Me.pnlSimple.Controls.Add(Me.Label1)
        Me.pnlSimple.Controls.Add(Me.txtSearchString)
        Me.pnlSimple.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSimple.Location = New System.Drawing.Point(10, 10)
        Me.pnlSimple.Name = "pnlSimple"
        Me.pnlSimple.Size = New System.Drawing.Size(971, 68)
        Me.pnlSimple.TabIndex = 0
        '
        'lnkDisplayMode
        '
        Me.lnkDisplayMode.AutoSize = True
        Me.lnkDisplayMode.Location = New System.Drawing.Point(399, 52)
        Me.lnkDisplayMode.Name = "lnkDisplayMode"
        Me.lnkDisplayMode.Size = New System.Drawing.Size(40, 13)
        Me.lnkDisplayMode.TabIndex = 21
        Me.lnkDisplayMode.TabStop = True
        Me.lnkDisplayMode.Text = "Normal"
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.Location = New System.Drawing.Point(400, 9)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 20
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(313, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "(Search by Code, Name, Description, Supplier Code or Barcode)"
        '
        'txtSearchString
        '
        Me.txtSearchString.Location = New System.Drawing.Point(1, 18)
        Me.txtSearchString.Name = "txtSearchString"
        Me.txtSearchString.Size = New System.Drawing.Size(383, 21)
        Me.txtSearchString.TabIndex = 0
        '
        'pnlAdvance
        '
        Me.pnlAdvance.BackColor = System.Drawing.Color.Transparent
        Me.pnlAdvance.Controls.Add(Me.cmbManufacturer)
        Me.pnlAdvance.Controls.Add(Me.cmbAccountCode)
        Me.pnlAdvance.Controls.Add(Me.Label2)
        Me.pnlAdvance.Controls.Add(Me.lblMnufacturer)
        Me.pnlAdvance.Controls.Add(Me.chkIncludeinactive)
        Me.pnlAdvance.Controls.Add(Me.cmbSupplier)
        Me.pnlAdvance.Controls.Add(Me.lblSupplier)
        Me.pnlAdvance.Controls.Add(Me.cmbProductCategory)
        Me.pnlAdvance.Controls.Add(Me.Label3)
        Me.pnlAdvance.Controls.Add(Me.cmbDepartment)
        Me.pnlAdvance.Controls.Add(Me.lblDepartment)
        Me.pnlAdvance.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAdvance.Location = New System.Drawing.Point(10, 78)
        Me.pnlAdvance.Name = "pnlAdvance"
        Me.pnlAdvance.Size = New System.Drawing.Size(971, 90)
        Me.pnlAdvance.TabIndex = 1
        '
        'cmbManufacturer
        '
        Me.cmbManufacturer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbManufacturer.FormattingEnabled = True
        Me.cmbManufacturer.Location = New System.Drawing.Point(510, 33)
        Me.cmbManufacturer.Name = "cmbManufacturer"
        Me.cmbManufacturer.Size = New System.Drawing.Size(275, 21)
        Me.cmbManufacturer.TabIndex = 110
        '
        'cmbAccountCode
        '
        Me.cmbAccountCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccountCode.FormattingEnabled = True
        Me.cmbAccountCode.Location = New System.Drawing.Point(510, 60)
        Me.cmbAccountCode.Name = "cmbAccountCode"
        Me.cmbAccountCode.Size = New System.Drawing.Size(275, 21)
        Me.cmbAccountCode.TabIndex = 108
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(422, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 109
        Me.Label2.Text = "Account Code:"
        '
        'lblMnufacturer
        '
        Me.lblMnufacturer.AutoSize = True
        Me.lblMnufacturer.Location = New System.Drawing.Point(422, 37)
        Me.lblMnufacturer.Name = "lblMnufacturer"
        Me.lblMnufacturer.Size = New System.Drawing.Size(76, 13)
        Me.lblMnufacturer.TabIndex = 106
        Me.lblMnufacturer.Text = "Manufacturer:"
        '
        'chkIncludeinactive
        '
        Me.chkIncludeinactive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIncludeinactive.Checked = True
        Me.chkIncludeinactive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeinactive.Location = New System.Drawing.Point(422, 7)
        Me.chkIncludeinactive.Name = "chkIncludeinactive"
        Me.chkIncludeinactive.Size = New System.Drawing.Size(102, 22)
        Me.chkIncludeinactive.TabIndex = 95
        Me.chkIncludeinactive.Text = "Active:"
        '
        'cmbSupplier
        '
        Me.cmbSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupplier.Location = New System.Drawing.Point(116, 60)
        Me.cmbSupplier.Name = "cmbSupplier"
        Me.cmbSupplier.Size = New System.Drawing.Size(275, 21)
        Me.cmbSupplier.TabIndex = 93
        '
        'lblSupplier
        '
        Me.lblSupplier.Location = New System.Drawing.Point(2, 62)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(80, 17)
        Me.lblSupplier.TabIndex = 94
        Me.lblSupplier.Text = "Supplier:"
        '
        'cmbProductCategory
        '
        Me.cmbProductCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProductCategory.FormattingEnabled = True
        Me.cmbProductCategory.Location = New System.Drawing.Point(116, 33)
        Me.cmbProductCategory.Name = "cmbProductCategory"
        Me.cmbProductCategory.Size = New System.Drawing.Size(275, 21)
        Me.cmbProductCategory.TabIndex = 91
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 13)
        Me.Label3.TabIndex = 92
        Me.Label3.Text = "Product Category:"
        '
        'cmbDepartment
        '
        Me.cmbDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDepartment.Location = New System.Drawing.Point(116, 8)
        Me.cmbDepartment.Name = "cmbDepartment"
        Me.cmbDepartment.Size = New System.Drawing.Size(275, 21)
        Me.cmbDepartment.TabIndex = 16
        '
        'lblDepartment
        '
        Me.lblDepartment.Location = New System.Drawing.Point(3, 8)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(111, 21)
        Me.lblDepartment.TabIndex = 17
        Me.lblDepartment.Text = "Product Department:"
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.Controls.Add(Me.tsExport)
        Me.pnlBottom.Controls.Add(Me.btnImport)
        Me.pnlBottom.Controls.Add(Me.btnNewCopy)
        Me.pnlBottom.Controls.Add(Me.btnNewBlank)
        Me.pnlBottom.Controls.Add(Me.btnCopytoClipBoard)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.btnSelect)
        Me.pnlBottom.Controls.Add(Me.GroupBox1)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(10, 382)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(971, 50)
        Me.pnlBottom.TabIndex = 2
        '
        'tsExport
        '
        Me.tsExport.Dock = System.Windows.Forms.DockStyle.None
        Me.tsExport.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsExport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssbExport})
        Me.tsExport.Location = New System.Drawing.Point(205, 8)
        Me.tsExport.Name = "tsExport"
        Me.tsExport.Size = New System.Drawing.Size(93, 38)
        Me.tsExport.TabIndex = 253
        Me.tsExport.Text = "ToolStrip2"
        '
        'tssbExport
        '
        Me.tssbExport.AutoSize = False
        Me.tssbExport.AutoToolTip = False
        Me.tssbExport.BackgroundImage = CType(resources.GetObject("tssbExport.BackgroundImage"), System.Drawing.Image)
        Me.tssbExport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tssbExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiExportSelection, Me.tsmiExportAll, Me.tsmiExportBlank, Me.tsmiExportSelectionFinancial, Me.tsmiExportAllFinancial})
        Me.tssbExport.Image = Global.callarel.WinResourceFile.export_data
        Me.tssbExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tssbExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tssbExport.Name = "tssbExport"
        Me.tssbExport.Size = New System.Drawing.Size(90, 35)
        Me.tssbExport.Text = "Export"
        '
        'tsmiExportSelection
        '
        Me.tsmiExportSelection.Image = Global.callarel.WinResourceFile.export_data
        Me.tsmiExportSelection.Name = "tsmiExportSelection"
        Me.tsmiExportSelection.Size = New System.Drawing.Size(230, 22)
        Me.tsmiExportSelection.Text = "Export Selection"
        '
        'tsmiExportAll
        '
        Me.tsmiExportAll.Image = Global.callarel.WinResourceFile.export_data
        Me.tsmiExportAll.Name = "tsmiExportAll"
        Me.tsmiExportAll.Size = New System.Drawing.Size(230, 22)
        Me.tsmiExportAll.Text = "Export All"
        '
        'tsmiExportBlank
        '
        Me.tsmiExportBlank.Image = Global.callarel.WinResourceFile.export_data
        Me.tsmiExportBlank.Name = "tsmiExportBlank"
        Me.tsmiExportBlank.Size = New System.Drawing.Size(230, 22)
        Me.tsmiExportBlank.Text = "Export Empty/Blank Template"
        '
        'tsmiExportSelectionFinancial
        '
        Me.tsmiExportSelectionFinancial.Image = Global.callarel.WinResourceFile.export_data
        Me.tsmiExportSelectionFinancial.Name = "tsmiExportSelectionFinancial"
        Me.tsmiExportSelectionFinancial.Size = New System.Drawing.Size(230, 22)
        Me.tsmiExportSelectionFinancial.Text = "Export Selection - Financial"
        '
        'tsmiExportAllFinancial
        '
        Me.tsmiExportAllFinancial.Image = Global.callarel.WinResourceFile.export_data
        Me.tsmiExportAllFinancial.Name = "tsmiExportAllFinancial"
        Me.tsmiExportAllFinancial.Size = New System.Drawing.Size(230, 22)
        Me.tsmiExportAllFinancial.Text = "Export All - Financial"
        '
        'btnImport
        '
        Me.btnImport.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnImport.BackgroundImage = CType(resources.GetObject("btnImport.BackgroundImage"), System.Drawing.Image)
        Me.btnImport.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnImport.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnImport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImport.Image = Global.callarel.WinResourceFile.import_product
        Me.btnImport.Location = New System.Drawing.Point(310, 9)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(90, 38)
        Me.btnImport.TabIndex = 254
        Me.btnImport.Text = "Import"
        Me.btnImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnImport, "Use this function to import products into the system")
        '
        'btnNewCopy
        '
        Me.btnNewCopy.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnNewCopy.BackgroundImage = CType(resources.GetObject("btnNewCopy.BackgroundImage"), System.Drawing.Image)
        Me.btnNewCopy.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewCopy.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnNewCopy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewCopy.Image = Global.callarel.WinResourceFile.ss_sub_new
        Me.btnNewCopy.Location = New System.Drawing.Point(509, 9)
        Me.btnNewCopy.Name = "btnNewCopy"
        Me.btnNewCopy.Size = New System.Drawing.Size(90, 38)
        Me.btnNewCopy.TabIndex = 46
        Me.btnNewCopy.Text = "New (Copy)"
        Me.btnNewCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnNewCopy, "Use this function to copy the selected product in the grid")
        Me.btnNewCopy.Visible = False
        '
        'btnNewBlank
        '
        Me.btnNewBlank.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnNewBlank.BackgroundImage = CType(resources.GetObject("btnNewBlank.BackgroundImage"), System.Drawing.Image)
        Me.btnNewBlank.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewBlank.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnNewBlank.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewBlank.Image = Global.callarel.WinResourceFile.ss_sub_new
        Me.btnNewBlank.Location = New System.Drawing.Point(0, 9)
        Me.btnNewBlank.Name = "btnNewBlank"
        Me.btnNewBlank.Size = New System.Drawing.Size(90, 38)
        Me.btnNewBlank.TabIndex = 45
        Me.btnNewBlank.Text = "New (Blank)"
        Me.btnNewBlank.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnNewBlank, "Use this function to create new product")
        '
        'btnCopytoClipBoard
        '
        Me.btnCopytoClipBoard.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCopytoClipBoard.BackgroundImage = CType(resources.GetObject("btnCopytoClipBoard.BackgroundImage"), System.Drawing.Image)
        Me.btnCopytoClipBoard.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCopytoClipBoard.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnCopytoClipBoard.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCopytoClipBoard.Image = Global.callarel.WinResourceFile.ss_sub_save_folder
        Me.btnCopytoClipBoard.Location = New System.Drawing.Point(101, 9)
        Me.btnCopytoClipBoard.Name = "btnCopytoClipBoard"
        Me.btnCopytoClipBoard.Size = New System.Drawing.Size(90, 38)
        Me.btnCopytoClipBoard.TabIndex = 44
        Me.btnCopytoClipBoard.Text = "Copy to Clipboard"
        Me.btnCopytoClipBoard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = Global.callarel.WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(881, 9)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 43
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSelect.BackgroundImage = CType(resources.GetObject("btnSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnSelect.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelect.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnSelect.Image = Global.callarel.WinResourceFile.ss_sub_ok
        Me.btnSelect.Location = New System.Drawing.Point(781, 9)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnSelect.TabIndex = 42
        Me.btnSelect.Text = "Select"
        Me.btnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = Global.callarel.My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(0, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(971, 1)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        '
        'pnlDetail
        '
        Me.pnlDetail.BackColor = System.Drawing.Color.Transparent
        Me.pnlDetail.Controls.Add(Me.Panel1)
        Me.pnlDetail.Controls.Add(Me.pnlSearchStatus)
        Me.pnlDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetail.Location = New System.Drawing.Point(10, 168)
        Me.pnlDetail.Name = "pnlDetail"
        Me.pnlDetail.Size = New System.Drawing.Size(971, 214)
        Me.pnlDetail.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dgvResults)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(971, 179)
        Me.Panel1.TabIndex = 5
        '
        'dgvResults
        '
        Me.dgvResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvResults.Location = New System.Drawing.Point(0, 0)
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.RowHeadersWidth = 22
        Me.dgvResults.Size = New System.Drawing.Size(971, 179)
        Me.dgvResults.TabIndex = 0
        '
        'pnlSearchStatus
        '
        Me.pnlSearchStatus.Controls.Add(Me.chkSelectAll)
        Me.pnlSearchStatus.Controls.Add(Me.lblDisplayText)
        Me.pnlSearchStatus.Controls.Add(Me.lnkShowAll)
        Me.pnlSearchStatus.Controls.Add(Me.lblSearchResults)
        Me.pnlSearchStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSearchStatus.Location = New System.Drawing.Point(0, 179)
        Me.pnlSearchStatus.Name = "pnlSearchStatus"
        Me.pnlSearchStatus.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.pnlSearchStatus.Size = New System.Drawing.Size(971, 35)
        Me.pnlSearchStatus.TabIndex = 4
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.Location = New System.Drawing.Point(3, 5)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(69, 17)
        Me.chkSelectAll.TabIndex = 5
        Me.chkSelectAll.Text = "Select All"
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'lblDisplayText
        '
        Me.lblDisplayText.AutoSize = True
        Me.lblDisplayText.Location = New System.Drawing.Point(231, 23)
        Me.lblDisplayText.Name = "lblDisplayText"
        Me.lblDisplayText.Size = New System.Drawing.Size(250, 13)
        Me.lblDisplayText.TabIndex = 4
        Me.lblDisplayText.Text = "(Click ‘Show All’ to display the rest of the products)"
        '
        'lnkShowAll
        '
        Me.lnkShowAll.AutoSize = True
        Me.lnkShowAll.Dock = System.Windows.Forms.DockStyle.Right
        Me.lnkShowAll.Location = New System.Drawing.Point(924, 2)
        Me.lnkShowAll.Name = "lnkShowAll"
        Me.lnkShowAll.Size = New System.Drawing.Size(47, 13)
        Me.lnkShowAll.TabIndex = 3
        Me.lnkShowAll.TabStop = True
        Me.lnkShowAll.Text = "Show All"
        '
        'lblSearchResults
        '
        Me.lblSearchResults.AutoSize = True
        Me.lblSearchResults.Location = New System.Drawing.Point(0, 23)
        Me.lblSearchResults.Name = "lblSearchResults"
        Me.lblSearchResults.Size = New System.Drawing.Size(231, 13)
        Me.lblSearchResults.TabIndex = 2
        Me.lblSearchResults.Text = "250 product(s) found, 100 products displayed."
        '
        'frmProductSearchNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(991, 442)
        Me.Controls.Add(Me.pnlDetail)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlAdvance)
        Me.Controls.Add(Me.pnlSimple)
        Me.Name = "frmProductSearchNew"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "frmProductSearchNew"
        Me.pnlSimple.ResumeLayout(False)
        Me.pnlSimple.PerformLayout()
        Me.pnlAdvance.ResumeLayout(False)
        Me.pnlAdvance.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.tsExport.ResumeLayout(False)
        Me.tsExport.PerformLayout()
        Me.pnlDetail.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearchStatus.ResumeLayout(False)
        Me.pnlSearchStatus.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlSimple As System.Windows.Forms.Panel
    Friend WithEvents pnlAdvance As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSearchString As System.Windows.Forms.TextBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents lnkDisplayMode As System.Windows.Forms.LinkLabel
    Friend WithEvents cmbDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents cmbProductCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbSupplier As System.Windows.Forms.ComboBox
    Friend WithEvents lblSupplier As System.Windows.Forms.Label
    Friend WithEvents chkIncludeinactive As System.Windows.Forms.CheckBox
    Friend WithEvents lblMnufacturer As System.Windows.Forms.Label
    Friend WithEvents cmbAccountCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbManufacturer As System.Windows.Forms.ComboBox
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents pnlDetail As System.Windows.Forms.Panel
    Friend WithEvents dgvResults As System.Windows.Forms.DataGridView
    Friend WithEvents btnCopytoClipBoard As System.Windows.Forms.Button
    Friend WithEvents btnNewCopy As System.Windows.Forms.Button
    Friend WithEvents btnNewBlank As System.Windows.Forms.Button
    Friend WithEvents pnlSearchStatus As System.Windows.Forms.Panel
    Friend WithEvents lblDisplayText As System.Windows.Forms.Label
    Friend WithEvents lnkShowAll As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSearchResults As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tsExport As System.Windows.Forms.ToolStrip
    Friend WithEvents tssbExport As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmiExportAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExportSelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExportBlank As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents tsmiExportSelectionFinancial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExportAllFinancial As System.Windows.Forms.ToolStripMenuItem
End Class
