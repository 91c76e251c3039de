Partial Class frmProductPrice
    Inherits callarel.frmBase

    'NOTE: the Windows Form Designer requires the following procedure
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProductPrice))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkIncVat = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.btnWithinResult = New System.Windows.Forms.Button()
        Me.txtProductSerch = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbSupplier = New System.Windows.Forms.ComboBox()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.cmbViewPrice = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbProductCategpry = New System.Windows.Forms.ComboBox()
        Me.lblProductDepartment = New System.Windows.Forms.Label()
        Me.cmbDepartment = New System.Windows.Forms.ComboBox()
        Me.chkOnlyProductSupplyBy = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.btnDisCard = New System.Windows.Forms.Button()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.btnCopytoClipBoard = New System.Windows.Forms.Button()
        Me.btnCommPeriod = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnCommission = New System.Windows.Forms.Button()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.dgvResults = New System.Windows.Forms.DataGridView()
        Me.CMpaste = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PastToThisColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMpaste.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.chkIncVat)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.btnSearch)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.cmbSupplier)
        Me.Panel1.Controls.Add(Me.dtpDate)
        Me.Panel1.Controls.Add(Me.cmbViewPrice)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cmbProductCategpry)
        Me.Panel1.Controls.Add(Me.lblProductDepartment)
        Me.Panel1.Controls.Add(Me.cmbDepartment)
        Me.Panel1.Controls.Add(Me.chkOnlyProductSupplyBy)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(971, 98)
        Me.Panel1.TabIndex = 0
        '
        'chkIncVat
        '
        Me.chkIncVat.Location = New System.Drawing.Point(775, 27)
        Me.chkIncVat.Name = "chkIncVat"
        Me.chkIncVat.Size = New System.Drawing.Size(80, 20)
        Me.chkIncVat.TabIndex = 12
        Me.chkIncVat.Text = "With VAT"
        Me.chkIncVat.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chkActive)
        Me.GroupBox1.Controls.Add(Me.btnWithinResult)
        Me.GroupBox1.Controls.Add(Me.txtProductSerch)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 51)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(956, 41)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Within Result"
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Checked = True
        Me.chkActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActive.Location = New System.Drawing.Point(417, 16)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(121, 17)
        Me.chkActive.TabIndex = 4
        Me.chkActive.Text = "Active Product Only"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'btnWithinResult
        '
        Me.btnWithinResult.BackgroundImage = CType(resources.GetObject("btnWithinResult.BackgroundImage"), System.Drawing.Image)
        Me.btnWithinResult.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnWithinResult.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnWithinResult.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnWithinResult.Image = WinResourceFile.ss_sub_browse_16
        Me.btnWithinResult.Location = New System.Drawing.Point(566, 13)
        Me.btnWithinResult.Name = "btnWithinResult"
        Me.btnWithinResult.Size = New System.Drawing.Size(25, 22)
        Me.btnWithinResult.TabIndex = 3
        Me.btnWithinResult.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtProductSerch
        '
        Me.txtProductSerch.Location = New System.Drawing.Point(115, 14)
        Me.txtProductSerch.Name = "txtProductSerch"
        Me.txtProductSerch.Size = New System.Drawing.Size(214, 21)
        Me.txtProductSerch.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(341, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "in Result"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Product Search:"
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(880, 1)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 11
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(386, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 21)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Products Supplied By:"
        '
        'cmbSupplier
        '
        Me.cmbSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupplier.Location = New System.Drawing.Point(498, 0)
        Me.cmbSupplier.Name = "cmbSupplier"
        Me.cmbSupplier.Size = New System.Drawing.Size(269, 21)
        Me.cmbSupplier.TabIndex = 5
        '
        'dtpDate
        '
        Me.dtpDate.Checked = False
        Me.dtpDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(650, 25)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(117, 21)
        Me.dtpDate.TabIndex = 10
        '
        'cmbViewPrice
        '
        Me.cmbViewPrice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbViewPrice.Items.AddRange(New Object() {"Today", "Latest", "Specified Date "})
        Me.cmbViewPrice.Location = New System.Drawing.Point(498, 25)
        Me.cmbViewPrice.Name = "cmbViewPrice"
        Me.cmbViewPrice.Size = New System.Drawing.Size(148, 21)
        Me.cmbViewPrice.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(386, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 23)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "View Prices as of :"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 21)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Product Category:"
        '
        'cmbProductCategpry
        '
        Me.cmbProductCategpry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProductCategpry.Location = New System.Drawing.Point(115, 26)
        Me.cmbProductCategpry.Name = "cmbProductCategpry"
        Me.cmbProductCategpry.Size = New System.Drawing.Size(262, 21)
        Me.cmbProductCategpry.TabIndex = 3
        '
        'lblProductDepartment
        '
        Me.lblProductDepartment.Location = New System.Drawing.Point(3, 3)
        Me.lblProductDepartment.Name = "lblProductDepartment"
        Me.lblProductDepartment.Size = New System.Drawing.Size(111, 21)
        Me.lblProductDepartment.TabIndex = 0
        Me.lblProductDepartment.Text = "Product Department:"
        '
        'cmbDepartment
        '
        Me.cmbDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDepartment.Location = New System.Drawing.Point(115, 0)
        Me.cmbDepartment.Name = "cmbDepartment"
        Me.cmbDepartment.Size = New System.Drawing.Size(262, 21)
        Me.cmbDepartment.TabIndex = 1
        '
        'chkOnlyProductSupplyBy
        '
        Me.chkOnlyProductSupplyBy.Location = New System.Drawing.Point(775, -2)
        Me.chkOnlyProductSupplyBy.Name = "chkOnlyProductSupplyBy"
        Me.chkOnlyProductSupplyBy.Size = New System.Drawing.Size(107, 27)
        Me.chkOnlyProductSupplyBy.TabIndex = 5
        Me.chkOnlyProductSupplyBy.Text = "Supplied by Only"
        Me.chkOnlyProductSupplyBy.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(869, 17)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSelect.BackgroundImage = CType(resources.GetObject("btnSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnSelect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelect.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSelect.Image = WinResourceFile.ss_sub_save
        Me.btnSelect.Location = New System.Drawing.Point(677, 17)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnSelect.TabIndex = 3
        Me.btnSelect.Text = "Save"
        Me.btnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnDisCard
        '
        Me.btnDisCard.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnDisCard.BackgroundImage = CType(resources.GetObject("btnDisCard.BackgroundImage"), System.Drawing.Image)
        Me.btnDisCard.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDisCard.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDisCard.Image = WinResourceFile.undo_24x24
        Me.btnDisCard.Location = New System.Drawing.Point(773, 17)
        Me.btnDisCard.Name = "btnDisCard"
        Me.btnDisCard.Size = New System.Drawing.Size(90, 38)
        Me.btnDisCard.TabIndex = 4
        Me.btnDisCard.Text = "Cancel"
        Me.btnDisCard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.btnCopytoClipBoard)
        Me.pnlFooter.Controls.Add(Me.btnCommPeriod)
        Me.pnlFooter.Controls.Add(Me.Button2)
        Me.pnlFooter.Controls.Add(Me.btnCommission)
        Me.pnlFooter.Controls.Add(Me.Panel9)
        Me.pnlFooter.Controls.Add(Me.btnDisCard)
        Me.pnlFooter.Controls.Add(Me.btnSelect)
        Me.pnlFooter.Controls.Add(Me.btnCancel)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlFooter.Location = New System.Drawing.Point(10, 523)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(971, 55)
        Me.pnlFooter.TabIndex = 2
        '
        'btnCopytoClipBoard
        '
        Me.btnCopytoClipBoard.BackgroundImage = CType(resources.GetObject("btnCopytoClipBoard.BackgroundImage"), System.Drawing.Image)
        Me.btnCopytoClipBoard.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCopytoClipBoard.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCopytoClipBoard.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCopytoClipBoard.Image = WinResourceFile.ss_sub_save_folder
        Me.btnCopytoClipBoard.Location = New System.Drawing.Point(280, 14)
        Me.btnCopytoClipBoard.Name = "btnCopytoClipBoard"
        Me.btnCopytoClipBoard.Size = New System.Drawing.Size(134, 38)
        Me.btnCopytoClipBoard.TabIndex = 13
        Me.btnCopytoClipBoard.Text = "Copy to Clipboard"
        Me.btnCopytoClipBoard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCommPeriod
        '
        Me.btnCommPeriod.BackgroundImage = CType(resources.GetObject("btnCommPeriod.BackgroundImage"), System.Drawing.Image)
        Me.btnCommPeriod.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCommPeriod.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCommPeriod.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCommPeriod.Image = WinResourceFile.ss_sub_change_payment_term
        Me.btnCommPeriod.Location = New System.Drawing.Point(140, 14)
        Me.btnCommPeriod.Name = "btnCommPeriod"
        Me.btnCommPeriod.Size = New System.Drawing.Size(134, 38)
        Me.btnCommPeriod.TabIndex = 2
        Me.btnCommPeriod.Text = "Change Cash Back Payment Term"
        Me.btnCommPeriod.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Button2
        '
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.Button2.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Button2.Image = WinResourceFile.ss_sub_grn_add
        Me.Button2.Location = New System.Drawing.Point(417, 14)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(134, 38)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Add Product"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.Visible = False
        '
        'btnCommission
        '
        Me.btnCommission.BackgroundImage = CType(resources.GetObject("btnCommission.BackgroundImage"), System.Drawing.Image)
        Me.btnCommission.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCommission.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCommission.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCommission.Image = WinResourceFile.ss_sub_change_element
        Me.btnCommission.Location = New System.Drawing.Point(3, 14)
        Me.btnCommission.Name = "btnCommission"
        Me.btnCommission.Size = New System.Drawing.Size(134, 38)
        Me.btnCommission.TabIndex = 0
        Me.btnCommission.Text = "Change Commission Element"
        Me.btnCommission.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCommission.Visible = False
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox2)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(971, 10)
        Me.Panel9.TabIndex = 12
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(0, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(971, 1)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.dgvResults)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(10, 108)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(971, 415)
        Me.Panel2.TabIndex = 1
        '
        'dgvResults
        '
        Me.dgvResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvResults.Location = New System.Drawing.Point(0, 0)
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.RowHeadersWidth = 22
        Me.dgvResults.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvResults.Size = New System.Drawing.Size(971, 415)
        Me.dgvResults.TabIndex = 0
        '
        'CMpaste
        '
        Me.CMpaste.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PastToThisColumnToolStripMenuItem})
        Me.CMpaste.Name = "CMpast"
        Me.CMpaste.Size = New System.Drawing.Size(226, 26)
        '
        'PastToThisColumnToolStripMenuItem
        '
        Me.PastToThisColumnToolStripMenuItem.Image = CType(resources.GetObject("PastToThisColumnToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PastToThisColumnToolStripMenuItem.Name = "PastToThisColumnToolStripMenuItem"
        Me.PastToThisColumnToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PastToThisColumnToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.PastToThisColumnToolStripMenuItem.Text = "Paste to this Column"
        '
        'frmProductPrice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(991, 588)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlFooter)
        Me.MinimumSize = New System.Drawing.Size(976, 622)
        Me.Name = "frmProductPrice"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "product price"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMpaste.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnDisCard As System.Windows.Forms.Button
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox

End Class
