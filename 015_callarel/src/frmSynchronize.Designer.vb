<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSynchronize
    Inherits callarel.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSynchronize))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnSearch = New System.Windows.Forms.Button
        Me.rdoServiceProviders = New System.Windows.Forms.RadioButton
        Me.rdoOtherSuppliers = New System.Windows.Forms.RadioButton
        Me.cmbSupplierBy = New System.Windows.Forms.ComboBox
        Me.pnlServiceProviders = New System.Windows.Forms.Panel
        Me.chlServiceProviders = New System.Windows.Forms.CheckedListBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbDepartment = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbProductCategpry = New System.Windows.Forms.ComboBox
        Me.txtproduct = New System.Windows.Forms.TextBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnDisCard = New System.Windows.Forms.Button
        Me.chkSelectAllProducts = New System.Windows.Forms.CheckBox
        Me.btnHistory = New System.Windows.Forms.Button
        Me.btnShedule = New System.Windows.Forms.Button
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnupdate = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pnlProduct = New System.Windows.Forms.Panel
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.pnlProductup = New System.Windows.Forms.Panel
        Me.rdoUpdateExistingproducts = New System.Windows.Forms.RadioButton
        Me.rdoUpdateNewandExistingproducts = New System.Windows.Forms.RadioButton
        Me.rdoUpdateNewproducts = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.rdoFinancialDetailsFrom = New System.Windows.Forms.RadioButton
        Me.rdoLatestFinancialDetailsAsAt = New System.Windows.Forms.RadioButton
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.chkDownloadRRP = New System.Windows.Forms.CheckBox
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnWithinResult = New System.Windows.Forms.Button
        Me.txtProductSerch = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.dgvResults = New System.Windows.Forms.DataGridView
        Me.lblMsg = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.pnlServiceProviders.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.pnlProduct.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.pnlProductup.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.btnSearch)
        Me.Panel1.Controls.Add(Me.rdoServiceProviders)
        Me.Panel1.Controls.Add(Me.rdoOtherSuppliers)
        Me.Panel1.Controls.Add(Me.cmbSupplierBy)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(814, 45)
        Me.Panel1.TabIndex = 0
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(721, 3)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 3
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'rdoServiceProviders
        '
        Me.rdoServiceProviders.AutoSize = True
        Me.rdoServiceProviders.Checked = True
        Me.rdoServiceProviders.Location = New System.Drawing.Point(6, 15)
        Me.rdoServiceProviders.Name = "rdoServiceProviders"
        Me.rdoServiceProviders.Size = New System.Drawing.Size(108, 17)
        Me.rdoServiceProviders.TabIndex = 0
        Me.rdoServiceProviders.TabStop = True
        Me.rdoServiceProviders.Text = "Service Providers"
        Me.rdoServiceProviders.UseVisualStyleBackColor = True
        '
        'rdoOtherSuppliers
        '
        Me.rdoOtherSuppliers.AutoSize = True
        Me.rdoOtherSuppliers.Location = New System.Drawing.Point(202, 15)
        Me.rdoOtherSuppliers.Name = "rdoOtherSuppliers"
        Me.rdoOtherSuppliers.Size = New System.Drawing.Size(99, 17)
        Me.rdoOtherSuppliers.TabIndex = 1
        Me.rdoOtherSuppliers.Text = "Other Suppliers"
        Me.rdoOtherSuppliers.UseVisualStyleBackColor = True
        '
        'cmbSupplierBy
        '
        Me.cmbSupplierBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupplierBy.FormattingEnabled = True
        Me.cmbSupplierBy.Location = New System.Drawing.Point(333, 14)
        Me.cmbSupplierBy.Name = "cmbSupplierBy"
        Me.cmbSupplierBy.Size = New System.Drawing.Size(254, 21)
        Me.cmbSupplierBy.TabIndex = 2
        '
        'pnlServiceProviders
        '
        Me.pnlServiceProviders.BackColor = System.Drawing.Color.Transparent
        Me.pnlServiceProviders.Controls.Add(Me.chlServiceProviders)
        Me.pnlServiceProviders.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlServiceProviders.Location = New System.Drawing.Point(10, 55)
        Me.pnlServiceProviders.Name = "pnlServiceProviders"
        Me.pnlServiceProviders.Size = New System.Drawing.Size(814, 75)
        Me.pnlServiceProviders.TabIndex = 6
        Me.pnlServiceProviders.Visible = False
        '
        'chlServiceProviders
        '
        Me.chlServiceProviders.BackColor = System.Drawing.SystemColors.Menu
        Me.chlServiceProviders.CheckOnClick = True
        Me.chlServiceProviders.ColumnWidth = 160
        Me.chlServiceProviders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chlServiceProviders.FormattingEnabled = True
        Me.chlServiceProviders.Location = New System.Drawing.Point(0, 0)
        Me.chlServiceProviders.MultiColumn = True
        Me.chlServiceProviders.Name = "chlServiceProviders"
        Me.chlServiceProviders.Size = New System.Drawing.Size(814, 68)
        Me.chlServiceProviders.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(10, 130)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(814, 71)
        Me.Panel2.TabIndex = 43
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.chkActive)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cmbDepartment)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.cmbProductCategpry)
        Me.GroupBox2.Controls.Add(Me.txtproduct)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(814, 71)
        Me.GroupBox2.TabIndex = 37
        Me.GroupBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(468, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Product:"
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkActive.Checked = True
        Me.chkActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActive.Location = New System.Drawing.Point(466, 40)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(115, 17)
        Me.chkActive.TabIndex = 6
        Me.chkActive.Text = "Display only active"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Product Category:"
        '
        'cmbDepartment
        '
        Me.cmbDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDepartment.FormattingEnabled = True
        Me.cmbDepartment.Location = New System.Drawing.Point(191, 12)
        Me.cmbDepartment.Name = "cmbDepartment"
        Me.cmbDepartment.Size = New System.Drawing.Size(248, 21)
        Me.cmbDepartment.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Product Department:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'cmbProductCategpry
        '
        Me.cmbProductCategpry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProductCategpry.FormattingEnabled = True
        Me.cmbProductCategpry.Location = New System.Drawing.Point(191, 39)
        Me.cmbProductCategpry.Name = "cmbProductCategpry"
        Me.cmbProductCategpry.Size = New System.Drawing.Size(248, 21)
        Me.cmbProductCategpry.TabIndex = 5
        '
        'txtproduct
        '
        Me.txtproduct.Location = New System.Drawing.Point(563, 12)
        Me.txtproduct.Name = "txtproduct"
        Me.txtproduct.Size = New System.Drawing.Size(248, 21)
        Me.txtproduct.TabIndex = 3
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.lblMsg)
        Me.Panel3.Controls.Add(Me.btnDisCard)
        Me.Panel3.Controls.Add(Me.chkSelectAllProducts)
        Me.Panel3.Controls.Add(Me.btnHistory)
        Me.Panel3.Controls.Add(Me.btnShedule)
        Me.Panel3.Controls.Add(Me.Panel9)
        Me.Panel3.Controls.Add(Me.btnupdate)
        Me.Panel3.Controls.Add(Me.btnCancel)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(10, 560)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(814, 69)
        Me.Panel3.TabIndex = 44
        '
        'btnDisCard
        '
        Me.btnDisCard.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnDisCard.BackgroundImage = CType(resources.GetObject("btnDisCard.BackgroundImage"), System.Drawing.Image)
        Me.btnDisCard.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDisCard.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDisCard.Image = WinResourceFile.undo_24x24
        Me.btnDisCard.Location = New System.Drawing.Point(591, 29)
        Me.btnDisCard.Name = "btnDisCard"
        Me.btnDisCard.Size = New System.Drawing.Size(107, 38)
        Me.btnDisCard.TabIndex = 3
        Me.btnDisCard.Text = "Cancel"
        Me.btnDisCard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'chkSelectAllProducts
        '
        Me.chkSelectAllProducts.AutoSize = True
        Me.chkSelectAllProducts.Location = New System.Drawing.Point(3, 6)
        Me.chkSelectAllProducts.Name = "chkSelectAllProducts"
        Me.chkSelectAllProducts.Size = New System.Drawing.Size(87, 17)
        Me.chkSelectAllProducts.TabIndex = 30
        Me.chkSelectAllProducts.Text = "Select All      "
        Me.chkSelectAllProducts.UseVisualStyleBackColor = True
        '
        'btnHistory
        '
        Me.btnHistory.BackgroundImage = CType(resources.GetObject("btnHistory.BackgroundImage"), System.Drawing.Image)
        Me.btnHistory.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnHistory.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnHistory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnHistory.Image = WinResourceFile.history1
        Me.btnHistory.Location = New System.Drawing.Point(0, 29)
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Size = New System.Drawing.Size(122, 38)
        Me.btnHistory.TabIndex = 0
        Me.btnHistory.Text = "Download Schedule History"
        Me.btnHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnShedule
        '
        Me.btnShedule.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShedule.BackgroundImage = CType(resources.GetObject("btnShedule.BackgroundImage"), System.Drawing.Image)
        Me.btnShedule.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnShedule.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnShedule.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnShedule.Image = WinResourceFile.schedule
        Me.btnShedule.Location = New System.Drawing.Point(478, 29)
        Me.btnShedule.Name = "btnShedule"
        Me.btnShedule.Size = New System.Drawing.Size(107, 38)
        Me.btnShedule.TabIndex = 2
        Me.btnShedule.Text = "Download and Update Later"
        Me.btnShedule.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox1)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(814, 10)
        Me.Panel9.TabIndex = 14
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(0, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(814, 1)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btnupdate
        '
        Me.btnupdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnupdate.BackgroundImage = CType(resources.GetObject("btnupdate.BackgroundImage"), System.Drawing.Image)
        Me.btnupdate.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnupdate.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnupdate.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnupdate.Image = WinResourceFile.ProductDownLoad
        Me.btnupdate.Location = New System.Drawing.Point(365, 29)
        Me.btnupdate.Name = "btnupdate"
        Me.btnupdate.Size = New System.Drawing.Size(107, 38)
        Me.btnupdate.TabIndex = 1
        Me.btnupdate.Text = "Download and Update Now"
        Me.btnupdate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(704, 29)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(107, 38)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlProduct
        '
        Me.pnlProduct.BackColor = System.Drawing.Color.Transparent
        Me.pnlProduct.Controls.Add(Me.GroupBox5)
        Me.pnlProduct.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlProduct.Location = New System.Drawing.Point(10, 201)
        Me.pnlProduct.Name = "pnlProduct"
        Me.pnlProduct.Size = New System.Drawing.Size(814, 53)
        Me.pnlProduct.TabIndex = 49
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.pnlProductup)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(814, 53)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        '
        'pnlProductup
        '
        Me.pnlProductup.BackColor = System.Drawing.Color.Transparent
        Me.pnlProductup.Controls.Add(Me.rdoUpdateExistingproducts)
        Me.pnlProductup.Controls.Add(Me.rdoUpdateNewandExistingproducts)
        Me.pnlProductup.Controls.Add(Me.rdoUpdateNewproducts)
        Me.pnlProductup.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlProductup.Location = New System.Drawing.Point(3, 17)
        Me.pnlProductup.Name = "pnlProductup"
        Me.pnlProductup.Size = New System.Drawing.Size(808, 32)
        Me.pnlProductup.TabIndex = 44
        '
        'rdoUpdateExistingproducts
        '
        Me.rdoUpdateExistingproducts.AutoSize = True
        Me.rdoUpdateExistingproducts.Checked = True
        Me.rdoUpdateExistingproducts.Location = New System.Drawing.Point(561, 6)
        Me.rdoUpdateExistingproducts.Name = "rdoUpdateExistingproducts"
        Me.rdoUpdateExistingproducts.Size = New System.Drawing.Size(145, 17)
        Me.rdoUpdateExistingproducts.TabIndex = 2
        Me.rdoUpdateExistingproducts.TabStop = True
        Me.rdoUpdateExistingproducts.Text = "Update Existing Products"
        Me.rdoUpdateExistingproducts.UseVisualStyleBackColor = True
        '
        'rdoUpdateNewandExistingproducts
        '
        Me.rdoUpdateNewandExistingproducts.AutoSize = True
        Me.rdoUpdateNewandExistingproducts.Location = New System.Drawing.Point(6, 6)
        Me.rdoUpdateNewandExistingproducts.Name = "rdoUpdateNewandExistingproducts"
        Me.rdoUpdateNewandExistingproducts.Size = New System.Drawing.Size(190, 17)
        Me.rdoUpdateNewandExistingproducts.TabIndex = 0
        Me.rdoUpdateNewandExistingproducts.Text = "Update New and Existing Products" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.rdoUpdateNewandExistingproducts.UseVisualStyleBackColor = True
        '
        'rdoUpdateNewproducts
        '
        Me.rdoUpdateNewproducts.AutoSize = True
        Me.rdoUpdateNewproducts.Location = New System.Drawing.Point(330, 6)
        Me.rdoUpdateNewproducts.Name = "rdoUpdateNewproducts"
        Me.rdoUpdateNewproducts.Size = New System.Drawing.Size(129, 17)
        Me.rdoUpdateNewproducts.TabIndex = 1
        Me.rdoUpdateNewproducts.Text = "Update New Products"
        Me.rdoUpdateNewproducts.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.Panel8)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox4.Location = New System.Drawing.Point(10, 254)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(814, 73)
        Me.GroupBox4.TabIndex = 51
        Me.GroupBox4.TabStop = False
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.Transparent
        Me.Panel8.Controls.Add(Me.rdoFinancialDetailsFrom)
        Me.Panel8.Controls.Add(Me.rdoLatestFinancialDetailsAsAt)
        Me.Panel8.Controls.Add(Me.dtpDate)
        Me.Panel8.Controls.Add(Me.chkDownloadRRP)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(3, 17)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(808, 51)
        Me.Panel8.TabIndex = 44
        '
        'rdoFinancialDetailsFrom
        '
        Me.rdoFinancialDetailsFrom.AutoSize = True
        Me.rdoFinancialDetailsFrom.Checked = True
        Me.rdoFinancialDetailsFrom.Location = New System.Drawing.Point(6, 6)
        Me.rdoFinancialDetailsFrom.Name = "rdoFinancialDetailsFrom"
        Me.rdoFinancialDetailsFrom.Size = New System.Drawing.Size(128, 17)
        Me.rdoFinancialDetailsFrom.TabIndex = 0
        Me.rdoFinancialDetailsFrom.TabStop = True
        Me.rdoFinancialDetailsFrom.Text = "Financial Details From"
        Me.rdoFinancialDetailsFrom.UseVisualStyleBackColor = True
        '
        'rdoLatestFinancialDetailsAsAt
        '
        Me.rdoLatestFinancialDetailsAsAt.AutoSize = True
        Me.rdoLatestFinancialDetailsAsAt.Location = New System.Drawing.Point(331, 8)
        Me.rdoLatestFinancialDetailsAsAt.Name = "rdoLatestFinancialDetailsAsAt"
        Me.rdoLatestFinancialDetailsAsAt.Size = New System.Drawing.Size(163, 17)
        Me.rdoLatestFinancialDetailsAsAt.TabIndex = 1
        Me.rdoLatestFinancialDetailsAsAt.Text = "Latest Financial Details As At"
        Me.rdoLatestFinancialDetailsAsAt.UseVisualStyleBackColor = True
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(561, 8)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(185, 21)
        Me.dtpDate.TabIndex = 2
        '
        'chkDownloadRRP
        '
        Me.chkDownloadRRP.AutoSize = True
        Me.chkDownloadRRP.Location = New System.Drawing.Point(6, 29)
        Me.chkDownloadRRP.Name = "chkDownloadRRP"
        Me.chkDownloadRRP.Size = New System.Drawing.Size(334, 17)
        Me.chkDownloadRRP.TabIndex = 3
        Me.chkDownloadRRP.Text = "Download RRP (Selling price of selected product will be updated)"
        Me.chkDownloadRRP.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.Controls.Add(Me.GroupBox3)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(10, 327)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(814, 48)
        Me.Panel6.TabIndex = 52
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnWithinResult)
        Me.GroupBox3.Controls.Add(Me.txtProductSerch)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(814, 48)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Within Result"
        '
        'btnWithinResult
        '
        Me.btnWithinResult.BackgroundImage = CType(resources.GetObject("btnWithinResult.BackgroundImage"), System.Drawing.Image)
        Me.btnWithinResult.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnWithinResult.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnWithinResult.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnWithinResult.Image = WinResourceFile.ss_sub_browse_16
        Me.btnWithinResult.Location = New System.Drawing.Point(404, 17)
        Me.btnWithinResult.Name = "btnWithinResult"
        Me.btnWithinResult.Size = New System.Drawing.Size(25, 22)
        Me.btnWithinResult.TabIndex = 3
        Me.btnWithinResult.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtProductSerch
        '
        Me.txtProductSerch.Location = New System.Drawing.Point(121, 19)
        Me.txtProductSerch.Name = "txtProductSerch"
        Me.txtProductSerch.Size = New System.Drawing.Size(214, 21)
        Me.txtProductSerch.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(341, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "in Result"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Product Search:"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Transparent
        Me.Panel7.Controls.Add(Me.GroupBox6)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(10, 375)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(814, 10)
        Me.Panel7.TabIndex = 53
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Black
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox6.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(814, 1)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.dgvResults)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(10, 385)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(814, 175)
        Me.Panel5.TabIndex = 54
        '
        'dgvResults
        '
        Me.dgvResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvResults.Location = New System.Drawing.Point(0, 0)
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.Size = New System.Drawing.Size(814, 175)
        Me.dgvResults.TabIndex = 0
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblMsg.Location = New System.Drawing.Point(78, 7)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(104, 13)
        Me.lblMsg.TabIndex = 306
        Me.lblMsg.Text = "0 Listed / 0 Selected"
        '
        'frmSynchronize
        '
        Me.ClientSize = New System.Drawing.Size(834, 639)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.pnlProduct)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnlServiceProviders)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmSynchronize"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "download products from d-point"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlServiceProviders.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.pnlProduct.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.pnlProductup.ResumeLayout(False)
        Me.pnlProductup.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rdoServiceProviders As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOtherSuppliers As System.Windows.Forms.RadioButton
    Friend WithEvents cmbSupplierBy As System.Windows.Forms.ComboBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents pnlServiceProviders As System.Windows.Forms.Panel
    Friend WithEvents chlServiceProviders As System.Windows.Forms.CheckedListBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtproduct As System.Windows.Forms.TextBox
    Friend WithEvents cmbProductCategpry As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnHistory As System.Windows.Forms.Button
    Friend WithEvents btnShedule As System.Windows.Forms.Button
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnupdate As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkSelectAllProducts As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDisCard As System.Windows.Forms.Button
    Friend WithEvents pnlProduct As System.Windows.Forms.Panel
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlProductup As System.Windows.Forms.Panel
    Friend WithEvents rdoUpdateExistingproducts As System.Windows.Forms.RadioButton
    Friend WithEvents rdoUpdateNewandExistingproducts As System.Windows.Forms.RadioButton
    Friend WithEvents rdoUpdateNewproducts As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents rdoFinancialDetailsFrom As System.Windows.Forms.RadioButton
    Friend WithEvents rdoLatestFinancialDetailsAsAt As System.Windows.Forms.RadioButton
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkDownloadRRP As System.Windows.Forms.CheckBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnWithinResult As System.Windows.Forms.Button
    Friend WithEvents txtProductSerch As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents dgvResults As System.Windows.Forms.DataGridView
    Friend WithEvents lblMsg As System.Windows.Forms.Label
End Class
