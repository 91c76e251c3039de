Partial Class frmDespatchNSimple
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDespatchNSimple))
        Me.dgvDespatchedItems = New System.Windows.Forms.DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbLocation2 = New System.Windows.Forms.ComboBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtQuantity = New System.Windows.Forms.TextBox()
        Me.lblQuantity = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dgvSelectItems = New System.Windows.Forms.DataGridView()
        Me.cmbLocation1 = New System.Windows.Forms.ComboBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnLoadExcel = New System.Windows.Forms.Button()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.pnlDespatchedItems = New System.Windows.Forms.Panel()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.lblOutstanding = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.lblDespatched = New System.Windows.Forms.Label()
        Me.lblPicked = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtScan = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlSelectQuantity = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbbinbulkNT = New System.Windows.Forms.ComboBox()
        Me.lblAvailable = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.pnlSelectItems = New System.Windows.Forms.Panel()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.txtBatchSearch = New System.Windows.Forms.TextBox()
        Me.dgvSelectItemsBatch = New System.Windows.Forms.DataGridView()
        Me.rdoBatch = New System.Windows.Forms.RadioButton()
        Me.rdolocation = New System.Windows.Forms.RadioButton()
        Me.lblBinbulk = New System.Windows.Forms.Label()
        Me.cmbbinBulk = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        CType(Me.dgvDespatchedItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSelectItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.pnlDespatchedItems.SuspendLayout()
        Me.pnlSelectQuantity.SuspendLayout()
        Me.pnlSelectItems.SuspendLayout()
        CType(Me.dgvSelectItemsBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvDespatchedItems
        '
        Me.dgvDespatchedItems.Location = New System.Drawing.Point(5, 3)
        Me.dgvDespatchedItems.Name = "dgvDespatchedItems"
        Me.dgvDespatchedItems.Size = New System.Drawing.Size(555, 135)
        Me.dgvDespatchedItems.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 209
        Me.Label5.Text = "Location:"
        '
        'cmbLocation2
        '
        Me.cmbLocation2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation2.FormattingEnabled = True
        Me.cmbLocation2.Location = New System.Drawing.Point(84, 3)
        Me.cmbLocation2.Name = "cmbLocation2"
        Me.cmbLocation2.Size = New System.Drawing.Size(198, 21)
        Me.cmbLocation2.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = WinResourceFile.ss_sub_ok
        Me.btnOK.Location = New System.Drawing.Point(479, 302)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "Ok"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'txtQuantity
        '
        Me.txtQuantity.Location = New System.Drawing.Point(84, 56)
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(55, 21)
        Me.txtQuantity.TabIndex = 1
        Me.txtQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblQuantity
        '
        Me.lblQuantity.BackColor = System.Drawing.Color.Transparent
        Me.lblQuantity.Location = New System.Drawing.Point(11, 59)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(53, 13)
        Me.lblQuantity.TabIndex = 211
        Me.lblQuantity.Text = "Quantity:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(27, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 13)
        Me.Label6.TabIndex = 208
        Me.Label6.Text = "Location:"
        '
        'dgvSelectItems
        '
        Me.dgvSelectItems.Location = New System.Drawing.Point(11, 71)
        Me.dgvSelectItems.Name = "dgvSelectItems"
        Me.dgvSelectItems.Size = New System.Drawing.Size(651, 81)
        Me.dgvSelectItems.TabIndex = 1
        '
        'cmbLocation1
        '
        Me.cmbLocation1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation1.FormattingEnabled = True
        Me.cmbLocation1.Location = New System.Drawing.Point(93, 3)
        Me.cmbLocation1.Name = "cmbLocation1"
        Me.cmbLocation1.Size = New System.Drawing.Size(216, 21)
        Me.cmbLocation1.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(575, 302)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel1.Controls.Add(Me.btnLoadExcel)
        Me.Panel1.Controls.Add(Me.btnPrevious)
        Me.Panel1.Controls.Add(Me.pnlDespatchedItems)
        Me.Panel1.Controls.Add(Me.btnNext)
        Me.Panel1.Controls.Add(Me.lblOutstanding)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.lblProductName)
        Me.Panel1.Controls.Add(Me.lblDespatched)
        Me.Panel1.Controls.Add(Me.lblPicked)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtScan)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(662, 117)
        Me.Panel1.TabIndex = 0
        '
        'btnLoadExcel
        '
        Me.btnLoadExcel.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnLoadExcel.BackgroundImage = CType(resources.GetObject("btnLoadExcel.BackgroundImage"), System.Drawing.Image)
        Me.btnLoadExcel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnLoadExcel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnLoadExcel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoadExcel.Image = WinResourceFile.ss_sub_ok
        Me.btnLoadExcel.Location = New System.Drawing.Point(297, 3)
        Me.btnLoadExcel.Name = "btnLoadExcel"
        Me.btnLoadExcel.Size = New System.Drawing.Size(52, 32)
        Me.btnLoadExcel.TabIndex = 210
        Me.btnLoadExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnLoadExcel.UseVisualStyleBackColor = False
        Me.btnLoadExcel.Visible = False
        '
        'btnPrevious
        '
        Me.btnPrevious.BackColor = System.Drawing.Color.Transparent
        Me.btnPrevious.BackgroundImage = CType(resources.GetObject("btnPrevious.BackgroundImage"), System.Drawing.Image)
        Me.btnPrevious.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrevious.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPrevious.Image = WinResourceFile.ss_sub_previous
        Me.btnPrevious.Location = New System.Drawing.Point(473, 68)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(90, 38)
        Me.btnPrevious.TabIndex = 209
        Me.btnPrevious.Text = "Previous"
        Me.btnPrevious.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrevious.UseVisualStyleBackColor = False
        '
        'pnlDespatchedItems
        '
        Me.pnlDespatchedItems.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlDespatchedItems.Controls.Add(Me.dgvDespatchedItems)
        Me.pnlDespatchedItems.Location = New System.Drawing.Point(3, 127)
        Me.pnlDespatchedItems.Name = "pnlDespatchedItems"
        Me.pnlDespatchedItems.Size = New System.Drawing.Size(570, 152)
        Me.pnlDespatchedItems.TabIndex = 2
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.BackgroundImage = CType(resources.GetObject("btnNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNext.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNext.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNext.Image = WinResourceFile.ss_sub_next
        Me.btnNext.Location = New System.Drawing.Point(566, 68)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(90, 38)
        Me.btnNext.TabIndex = 208
        Me.btnNext.Text = "Next"
        Me.btnNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'lblOutstanding
        '
        Me.lblOutstanding.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutstanding.Location = New System.Drawing.Point(293, 70)
        Me.lblOutstanding.Name = "lblOutstanding"
        Me.lblOutstanding.Size = New System.Drawing.Size(63, 21)
        Me.lblOutstanding.TabIndex = 207
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(201, 70)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 13)
        Me.Label8.TabIndex = 206
        Me.Label8.Text = "Outstanding:"
        '
        'lblProductName
        '
        Me.lblProductName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductName.Location = New System.Drawing.Point(106, 44)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(454, 21)
        Me.lblProductName.TabIndex = 203
        '
        'lblDespatched
        '
        Me.lblDespatched.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDespatched.Location = New System.Drawing.Point(104, 91)
        Me.lblDespatched.Name = "lblDespatched"
        Me.lblDespatched.Size = New System.Drawing.Size(63, 21)
        Me.lblDespatched.TabIndex = 205
        '
        'lblPicked
        '
        Me.lblPicked.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicked.Location = New System.Drawing.Point(106, 70)
        Me.lblPicked.Name = "lblPicked"
        Me.lblPicked.Size = New System.Drawing.Size(63, 21)
        Me.lblPicked.TabIndex = 204
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(11, 34)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(647, 1)
        Me.GroupBox2.TabIndex = 34
        Me.GroupBox2.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(10, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 13)
        Me.Label4.TabIndex = 200
        Me.Label4.Text = "Product Name:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(10, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 13)
        Me.Label3.TabIndex = 202
        Me.Label3.Text = "Despatched:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(10, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 201
        Me.Label2.Text = "Allocated:"
        '
        'txtScan
        '
        Me.txtScan.Location = New System.Drawing.Point(109, 7)
        Me.txtScan.Name = "txtScan"
        Me.txtScan.Size = New System.Drawing.Size(182, 21)
        Me.txtScan.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Scan Item:"
        '
        'pnlSelectQuantity
        '
        Me.pnlSelectQuantity.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlSelectQuantity.Controls.Add(Me.Label7)
        Me.pnlSelectQuantity.Controls.Add(Me.cmbbinbulkNT)
        Me.pnlSelectQuantity.Controls.Add(Me.lblAvailable)
        Me.pnlSelectQuantity.Controls.Add(Me.Label33)
        Me.pnlSelectQuantity.Controls.Add(Me.Label5)
        Me.pnlSelectQuantity.Controls.Add(Me.cmbLocation2)
        Me.pnlSelectQuantity.Controls.Add(Me.txtQuantity)
        Me.pnlSelectQuantity.Controls.Add(Me.lblQuantity)
        Me.pnlSelectQuantity.Location = New System.Drawing.Point(5, 302)
        Me.pnlSelectQuantity.Name = "pnlSelectQuantity"
        Me.pnlSelectQuantity.Size = New System.Drawing.Size(662, 152)
        Me.pnlSelectQuantity.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(308, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 13)
        Me.Label7.TabIndex = 213
        Me.Label7.Text = "Bin/Bulk:"
        '
        'cmbbinbulkNT
        '
        Me.cmbbinbulkNT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbbinbulkNT.FormattingEnabled = True
        Me.cmbbinbulkNT.Location = New System.Drawing.Point(360, 3)
        Me.cmbbinbulkNT.Name = "cmbbinbulkNT"
        Me.cmbbinbulkNT.Size = New System.Drawing.Size(194, 21)
        Me.cmbbinbulkNT.TabIndex = 214
        '
        'lblAvailable
        '
        Me.lblAvailable.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvailable.Location = New System.Drawing.Point(81, 32)
        Me.lblAvailable.Name = "lblAvailable"
        Me.lblAvailable.Size = New System.Drawing.Size(63, 21)
        Me.lblAvailable.TabIndex = 212
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Location = New System.Drawing.Point(10, 32)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(54, 13)
        Me.Label33.TabIndex = 210
        Me.Label33.Text = "Available:"
        '
        'pnlSelectItems
        '
        Me.pnlSelectItems.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlSelectItems.Controls.Add(Me.btnSearch)
        Me.pnlSelectItems.Controls.Add(Me.txtBatchSearch)
        Me.pnlSelectItems.Controls.Add(Me.dgvSelectItemsBatch)
        Me.pnlSelectItems.Controls.Add(Me.rdoBatch)
        Me.pnlSelectItems.Controls.Add(Me.rdolocation)
        Me.pnlSelectItems.Controls.Add(Me.lblBinbulk)
        Me.pnlSelectItems.Controls.Add(Me.cmbbinBulk)
        Me.pnlSelectItems.Controls.Add(Me.Label6)
        Me.pnlSelectItems.Controls.Add(Me.cmbLocation1)
        Me.pnlSelectItems.Controls.Add(Me.dgvSelectItems)
        Me.pnlSelectItems.Location = New System.Drawing.Point(0, 120)
        Me.pnlSelectItems.Name = "pnlSelectItems"
        Me.pnlSelectItems.Size = New System.Drawing.Size(665, 165)
        Me.pnlSelectItems.TabIndex = 1
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.Enabled = False
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(473, 27)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 214
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtBatchSearch
        '
        Me.txtBatchSearch.Enabled = False
        Me.txtBatchSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtBatchSearch.Location = New System.Drawing.Point(93, 28)
        Me.txtBatchSearch.MaxLength = 50
        Me.txtBatchSearch.Name = "txtBatchSearch"
        Me.txtBatchSearch.Size = New System.Drawing.Size(216, 21)
        Me.txtBatchSearch.TabIndex = 213
        '
        'dgvSelectItemsBatch
        '
        Me.dgvSelectItemsBatch.Location = New System.Drawing.Point(11, 71)
        Me.dgvSelectItemsBatch.Name = "dgvSelectItemsBatch"
        Me.dgvSelectItemsBatch.Size = New System.Drawing.Size(651, 81)
        Me.dgvSelectItemsBatch.TabIndex = 213
        '
        'rdoBatch
        '
        Me.rdoBatch.AutoSize = True
        Me.rdoBatch.Location = New System.Drawing.Point(11, 27)
        Me.rdoBatch.Name = "rdoBatch"
        Me.rdoBatch.Size = New System.Drawing.Size(56, 17)
        Me.rdoBatch.TabIndex = 212
        Me.rdoBatch.TabStop = True
        Me.rdoBatch.Text = "Batch:"
        Me.rdoBatch.UseVisualStyleBackColor = True
        '
        'rdolocation
        '
        Me.rdolocation.Checked = True
        Me.rdolocation.Location = New System.Drawing.Point(11, 3)
        Me.rdolocation.Name = "rdolocation"
        Me.rdolocation.Size = New System.Drawing.Size(76, 18)
        Me.rdolocation.TabIndex = 211
        Me.rdolocation.TabStop = True
        Me.rdolocation.Text = "Location"
        Me.rdolocation.UseVisualStyleBackColor = True
        '
        'lblBinbulk
        '
        Me.lblBinbulk.AutoSize = True
        Me.lblBinbulk.BackColor = System.Drawing.Color.Transparent
        Me.lblBinbulk.Location = New System.Drawing.Point(408, 8)
        Me.lblBinbulk.Name = "lblBinbulk"
        Me.lblBinbulk.Size = New System.Drawing.Size(48, 13)
        Me.lblBinbulk.TabIndex = 209
        Me.lblBinbulk.Text = "Bin/Bulk:"
        '
        'cmbbinBulk
        '
        Me.cmbbinBulk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbbinBulk.FormattingEnabled = True
        Me.cmbbinBulk.Location = New System.Drawing.Point(462, 3)
        Me.cmbbinBulk.Name = "cmbbinBulk"
        Me.cmbbinBulk.Size = New System.Drawing.Size(194, 21)
        Me.cmbbinBulk.TabIndex = 210
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(5, 291)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(660, 1)
        Me.GroupBox1.TabIndex = 208
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.BackColor = System.Drawing.Color.Transparent
        Me.chkSelectAll.Location = New System.Drawing.Point(11, 303)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(69, 17)
        Me.chkSelectAll.TabIndex = 209
        Me.chkSelectAll.Text = "Select All"
        Me.chkSelectAll.UseVisualStyleBackColor = False
        '
        'frmDespatchNSimple
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(668, 347)
        Me.Controls.Add(Me.pnlSelectQuantity)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pnlSelectItems)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.chkSelectAll)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDespatchNSimple"
        Me.Text = "despatch item"
        CType(Me.dgvDespatchedItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSelectItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlDespatchedItems.ResumeLayout(False)
        Me.pnlSelectQuantity.ResumeLayout(False)
        Me.pnlSelectQuantity.PerformLayout()
        Me.pnlSelectItems.ResumeLayout(False)
        Me.pnlSelectItems.PerformLayout()
        CType(Me.dgvSelectItemsBatch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
