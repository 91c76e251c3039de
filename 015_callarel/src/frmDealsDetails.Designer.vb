Partial Class frmDealsDetails
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDealsDetails))
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.dgvResults = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.txtCashBack = New callarel.CurrencyTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTotal = New callarel.CurrencyTextBox()
        Me.txtCommission = New callarel.CurrencyTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnAddConnection = New System.Windows.Forms.Button()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.btnEditItem = New System.Windows.Forms.Button()
        Me.btnIncreaseQty = New System.Windows.Forms.Button()
        Me.btnDecreaseQty = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblGP = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnComplete = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkChannel = New System.Windows.Forms.CheckedListBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lblColour = New System.Windows.Forms.Label()
        Me.lblImage = New System.Windows.Forms.Label()
        Me.btnSampleDeal = New System.Windows.Forms.Button()
        Me.btnColour = New System.Windows.Forms.Button()
        Me.btnUploadIcon = New System.Windows.Forms.Button()
        Me.chkHotDeal = New System.Windows.Forms.CheckBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.rdoIncVat = New System.Windows.Forms.RadioButton()
        Me.rdoExVat = New System.Windows.Forms.RadioButton()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.dtpTodate = New System.Windows.Forms.DateTimePicker()
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtDealDesc = New System.Windows.Forms.TextBox()
        Me.txtDealName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Panel3.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.Panel8)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(10, 198)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(810, 252)
        Me.Panel3.TabIndex = 21
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.dgvResults)
        Me.Panel8.Controls.Add(Me.Panel4)
        Me.Panel8.Controls.Add(Me.Panel10)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(810, 252)
        Me.Panel8.TabIndex = 18
        '
        'dgvResults
        '
        Me.dgvResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvResults.Location = New System.Drawing.Point(0, 0)
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.RowHeadersWidth = 22
        Me.dgvResults.Size = New System.Drawing.Size(759, 202)
        Me.dgvResults.TabIndex = 0
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.txtCashBack)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.txtTotal)
        Me.Panel4.Controls.Add(Me.txtCommission)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.btnAddConnection)
        Me.Panel4.Controls.Add(Me.btnBrowse)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 202)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(759, 50)
        Me.Panel4.TabIndex = 2
        '
        'txtCashBack
        '
        Me.txtCashBack.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCashBack.Location = New System.Drawing.Point(442, 12)
        Me.txtCashBack.MaxLength = 25
        Me.txtCashBack.Name = "txtCashBack"
        Me.txtCashBack.Size = New System.Drawing.Size(100, 21)
        Me.txtCashBack.TabIndex = 6
        Me.txtCashBack.Text = "0.0"
        Me.txtCashBack.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(380, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 13)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Cash Back"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(575, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Total"
        '
        'txtTotal
        '
        Me.txtTotal.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTotal.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTotal.Location = New System.Drawing.Point(638, 12)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(100, 21)
        Me.txtTotal.TabIndex = 5
        Me.txtTotal.Text = "0.0"
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCommission
        '
        Me.txtCommission.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCommission.Location = New System.Drawing.Point(261, 12)
        Me.txtCommission.MaxLength = 25
        Me.txtCommission.Name = "txtCommission"
        Me.txtCommission.Size = New System.Drawing.Size(100, 21)
        Me.txtCommission.TabIndex = 3
        Me.txtCommission.Text = "0.0"
        Me.txtCommission.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommission.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(202, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Commission"
        Me.Label3.Visible = False
        '
        'btnAddConnection
        '
        Me.btnAddConnection.BackgroundImage = CType(resources.GetObject("btnAddConnection.BackgroundImage"), System.Drawing.Image)
        Me.btnAddConnection.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAddConnection.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAddConnection.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddConnection.Image = WinResourceFile.ss_sub_connection
        Me.btnAddConnection.Location = New System.Drawing.Point(101, 12)
        Me.btnAddConnection.Name = "btnAddConnection"
        Me.btnAddConnection.Size = New System.Drawing.Size(95, 38)
        Me.btnAddConnection.TabIndex = 1
        Me.btnAddConnection.Text = "Connection "
        Me.btnAddConnection.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnBrowse
        '
        Me.btnBrowse.BackgroundImage = CType(resources.GetObject("btnBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnBrowse.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnBrowse.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnBrowse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.Image = WinResourceFile.ss_sub_select_product
        Me.btnBrowse.Location = New System.Drawing.Point(0, 12)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(95, 38)
        Me.btnBrowse.TabIndex = 0
        Me.btnBrowse.Text = "Product Search"
        Me.btnBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.btnEditItem)
        Me.Panel10.Controls.Add(Me.btnIncreaseQty)
        Me.Panel10.Controls.Add(Me.btnDecreaseQty)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel10.Location = New System.Drawing.Point(759, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(51, 252)
        Me.Panel10.TabIndex = 1
        '
        'btnEditItem
        '
        Me.btnEditItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditItem.BackgroundImage = CType(resources.GetObject("btnEditItem.BackgroundImage"), System.Drawing.Image)
        Me.btnEditItem.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEditItem.Enabled = False
        Me.btnEditItem.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEditItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditItem.Image = WinResourceFile.ss_sub_price_change
        Me.btnEditItem.Location = New System.Drawing.Point(9, 81)
        Me.btnEditItem.Name = "btnEditItem"
        Me.btnEditItem.Size = New System.Drawing.Size(42, 34)
        Me.btnEditItem.TabIndex = 2
        Me.btnEditItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnIncreaseQty
        '
        Me.btnIncreaseQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnIncreaseQty.BackgroundImage = CType(resources.GetObject("btnIncreaseQty.BackgroundImage"), System.Drawing.Image)
        Me.btnIncreaseQty.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnIncreaseQty.Enabled = False
        Me.btnIncreaseQty.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnIncreaseQty.Image = WinResourceFile.ss_sub_add
        Me.btnIncreaseQty.Location = New System.Drawing.Point(9, 1)
        Me.btnIncreaseQty.Name = "btnIncreaseQty"
        Me.btnIncreaseQty.Size = New System.Drawing.Size(42, 34)
        Me.btnIncreaseQty.TabIndex = 0
        Me.btnIncreaseQty.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnDecreaseQty
        '
        Me.btnDecreaseQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDecreaseQty.BackgroundImage = CType(resources.GetObject("btnDecreaseQty.BackgroundImage"), System.Drawing.Image)
        Me.btnDecreaseQty.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDecreaseQty.Enabled = False
        Me.btnDecreaseQty.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDecreaseQty.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDecreaseQty.Image = WinResourceFile.ss_sub_minus
        Me.btnDecreaseQty.Location = New System.Drawing.Point(9, 41)
        Me.btnDecreaseQty.Name = "btnDecreaseQty"
        Me.btnDecreaseQty.Size = New System.Drawing.Size(42, 34)
        Me.btnDecreaseQty.TabIndex = 1
        Me.btnDecreaseQty.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.lblGP)
        Me.Panel2.Controls.Add(Me.Panel9)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.btnComplete)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(10, 450)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(810, 55)
        Me.Panel2.TabIndex = 20
        '
        'lblGP
        '
        Me.lblGP.AutoSize = True
        Me.lblGP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGP.ForeColor = System.Drawing.Color.Blue
        Me.lblGP.Location = New System.Drawing.Point(-3, 26)
        Me.lblGP.Name = "lblGP"
        Me.lblGP.Size = New System.Drawing.Size(39, 13)
        Me.lblGP.TabIndex = 1
        Me.lblGP.Text = "GP: 0"
        Me.lblGP.Visible = False
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox1)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(810, 10)
        Me.Panel9.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(0, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(810, 1)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(720, 17)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnComplete
        '
        Me.btnComplete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComplete.BackgroundImage = CType(resources.GetObject("btnComplete.BackgroundImage"), System.Drawing.Image)
        Me.btnComplete.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnComplete.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnComplete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComplete.Image = WinResourceFile.ss_sub_save
        Me.btnComplete.Location = New System.Drawing.Point(528, 17)
        Me.btnComplete.Name = "btnComplete"
        Me.btnComplete.Size = New System.Drawing.Size(90, 38)
        Me.btnComplete.TabIndex = 3
        Me.btnComplete.Text = "Save"
        Me.btnComplete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_cancel_main
        Me.btnCancel.Location = New System.Drawing.Point(624, 17)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Transparent
        Me.Panel7.Controls.Add(Me.GroupBox3)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(10, 187)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(810, 11)
        Me.Panel7.TabIndex = 12
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Black
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(810, 1)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.chkChannel)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(810, 177)
        Me.Panel1.TabIndex = 16
        '
        'chkChannel
        '
        Me.chkChannel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkChannel.FormattingEnabled = True
        Me.chkChannel.Location = New System.Drawing.Point(618, 0)
        Me.chkChannel.Name = "chkChannel"
        Me.chkChannel.Size = New System.Drawing.Size(192, 177)
        Me.chkChannel.TabIndex = 4
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.lblColour)
        Me.Panel5.Controls.Add(Me.lblImage)
        Me.Panel5.Controls.Add(Me.btnSampleDeal)
        Me.Panel5.Controls.Add(Me.btnColour)
        Me.Panel5.Controls.Add(Me.btnUploadIcon)
        Me.Panel5.Controls.Add(Me.chkHotDeal)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Controls.Add(Me.chkActive)
        Me.Panel5.Controls.Add(Me.dtpTodate)
        Me.Panel5.Controls.Add(Me.dtpFromDate)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.Label20)
        Me.Panel5.Controls.Add(Me.txtDealDesc)
        Me.Panel5.Controls.Add(Me.txtDealName)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(618, 177)
        Me.Panel5.TabIndex = 0
        '
        'lblColour
        '
        Me.lblColour.AutoSize = True
        Me.lblColour.Location = New System.Drawing.Point(277, 128)
        Me.lblColour.Name = "lblColour"
        Me.lblColour.Size = New System.Drawing.Size(42, 13)
        Me.lblColour.TabIndex = 18
        Me.lblColour.Text = "Colour:"
        '
        'lblImage
        '
        Me.lblImage.AutoSize = True
        Me.lblImage.Location = New System.Drawing.Point(2, 132)
        Me.lblImage.Name = "lblImage"
        Me.lblImage.Size = New System.Drawing.Size(41, 13)
        Me.lblImage.TabIndex = 17
        Me.lblImage.Text = "Image:"
        '
        'btnSampleDeal
        '
        Me.btnSampleDeal.Location = New System.Drawing.Point(477, 109)
        Me.btnSampleDeal.Name = "btnSampleDeal"
        Me.btnSampleDeal.Size = New System.Drawing.Size(118, 40)
        Me.btnSampleDeal.TabIndex = 16
        Me.btnSampleDeal.UseVisualStyleBackColor = True
        '
        'btnColour
        '
        Me.btnColour.Location = New System.Drawing.Point(332, 127)
        Me.btnColour.Name = "btnColour"
        Me.btnColour.Size = New System.Drawing.Size(75, 22)
        Me.btnColour.TabIndex = 15
        Me.btnColour.Text = "Select"
        Me.btnColour.UseVisualStyleBackColor = True
        '
        'btnUploadIcon
        '
        Me.btnUploadIcon.Location = New System.Drawing.Point(101, 127)
        Me.btnUploadIcon.Name = "btnUploadIcon"
        Me.btnUploadIcon.Size = New System.Drawing.Size(75, 22)
        Me.btnUploadIcon.TabIndex = 14
        Me.btnUploadIcon.Text = "Upload Icon"
        Me.btnUploadIcon.UseVisualStyleBackColor = True
        '
        'chkHotDeal
        '
        Me.chkHotDeal.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkHotDeal.Location = New System.Drawing.Point(277, 109)
        Me.chkHotDeal.Name = "chkHotDeal"
        Me.chkHotDeal.Size = New System.Drawing.Size(126, 15)
        Me.chkHotDeal.TabIndex = 13
        Me.chkHotDeal.Text = "Hot Deal:"
        Me.chkHotDeal.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.rdoIncVat)
        Me.Panel6.Controls.Add(Me.rdoExVat)
        Me.Panel6.Location = New System.Drawing.Point(105, 151)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(350, 20)
        Me.Panel6.TabIndex = 12
        '
        'rdoIncVat
        '
        Me.rdoIncVat.AutoSize = True
        Me.rdoIncVat.Location = New System.Drawing.Point(175, 3)
        Me.rdoIncVat.Name = "rdoIncVat"
        Me.rdoIncVat.Size = New System.Drawing.Size(149, 17)
        Me.rdoIncVat.TabIndex = 1
        Me.rdoIncVat.Text = "Price View (Including VAT)"
        Me.rdoIncVat.UseVisualStyleBackColor = True
        '
        'rdoExVat
        '
        Me.rdoExVat.AutoSize = True
        Me.rdoExVat.Checked = True
        Me.rdoExVat.Location = New System.Drawing.Point(0, 3)
        Me.rdoExVat.Name = "rdoExVat"
        Me.rdoExVat.Size = New System.Drawing.Size(151, 17)
        Me.rdoExVat.TabIndex = 0
        Me.rdoExVat.TabStop = True
        Me.rdoExVat.Text = "Price View (Excluding VAT)"
        Me.rdoExVat.UseVisualStyleBackColor = True
        '
        'chkActive
        '
        Me.chkActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkActive.Checked = True
        Me.chkActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActive.Location = New System.Drawing.Point(0, 109)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(121, 15)
        Me.chkActive.TabIndex = 8
        Me.chkActive.Text = "Active:"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'dtpTodate
        '
        Me.dtpTodate.Checked = False
        Me.dtpTodate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpTodate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTodate.Location = New System.Drawing.Point(332, 83)
        Me.dtpTodate.Name = "dtpTodate"
        Me.dtpTodate.ShowCheckBox = True
        Me.dtpTodate.Size = New System.Drawing.Size(123, 21)
        Me.dtpTodate.TabIndex = 7
        Me.dtpTodate.Value = New Date(2007, 3, 24, 0, 0, 0, 0)
        '
        'dtpFromDate
        '
        Me.dtpFromDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFromDate.Location = New System.Drawing.Point(105, 83)
        Me.dtpFromDate.MaxDate = New Date(2999, 3, 1, 0, 0, 0, 0)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(123, 21)
        Me.dtpFromDate.TabIndex = 5
        Me.dtpFromDate.Value = New Date(2007, 3, 24, 0, 0, 0, 0)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(277, 87)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "To Date:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 87)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "From Date:"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(595, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 17)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "*"
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Red
        Me.Label20.Location = New System.Drawing.Point(595, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(11, 17)
        Me.Label20.TabIndex = 11
        Me.Label20.Text = "*"
        '
        'txtDealDesc
        '
        Me.txtDealDesc.Location = New System.Drawing.Point(105, 26)
        Me.txtDealDesc.MaxLength = 200
        Me.txtDealDesc.Multiline = True
        Me.txtDealDesc.Name = "txtDealDesc"
        Me.txtDealDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDealDesc.Size = New System.Drawing.Size(490, 51)
        Me.txtDealDesc.TabIndex = 3
        '
        'txtDealName
        '
        Me.txtDealName.Location = New System.Drawing.Point(105, 0)
        Me.txtDealName.MaxLength = 30
        Me.txtDealName.Name = "txtDealName"
        Me.txtDealName.Size = New System.Drawing.Size(490, 21)
        Me.txtDealName.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Deal Description:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Deal Name:"
        '
        'frmDealsDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(830, 515)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(836, 534)
        Me.Name = "frmDealsDetails"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "deal setup"
        Me.Panel3.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
