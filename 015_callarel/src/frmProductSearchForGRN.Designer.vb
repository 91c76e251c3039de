<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductSearchForGRN
    Inherits frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProductSearchForGRN))
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.txtSupplierProductCode = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkShowSelectedProductsOnly = New System.Windows.Forms.CheckBox()
        Me.lblSupplier = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkIgnoreSearchCriteria = New System.Windows.Forms.CheckBox()
        Me.txtPBarcode = New System.Windows.Forms.TextBox()
        Me.txtPCode = New System.Windows.Forms.TextBox()
        Me.txtPName = New System.Windows.Forms.TextBox()
        Me.cmbPCategory = New System.Windows.Forms.ComboBox()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlMiddle = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.pnlTop.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlMiddle.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlTop.Controls.Add(Me.txtSupplierProductCode)
        Me.pnlTop.Controls.Add(Me.Label6)
        Me.pnlTop.Controls.Add(Me.chkShowSelectedProductsOnly)
        Me.pnlTop.Controls.Add(Me.lblSupplier)
        Me.pnlTop.Controls.Add(Me.GroupBox2)
        Me.pnlTop.Controls.Add(Me.btnSearch)
        Me.pnlTop.Controls.Add(Me.Label5)
        Me.pnlTop.Controls.Add(Me.Label4)
        Me.pnlTop.Controls.Add(Me.Label3)
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Controls.Add(Me.Label2)
        Me.pnlTop.Controls.Add(Me.chkIgnoreSearchCriteria)
        Me.pnlTop.Controls.Add(Me.txtPBarcode)
        Me.pnlTop.Controls.Add(Me.txtPCode)
        Me.pnlTop.Controls.Add(Me.txtPName)
        Me.pnlTop.Controls.Add(Me.cmbPCategory)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(10, 10)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.pnlTop.Size = New System.Drawing.Size(829, 133)
        Me.pnlTop.TabIndex = 1
        '
        'txtSupplierProductCode
        '
        Me.txtSupplierProductCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtSupplierProductCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSupplierProductCode.Location = New System.Drawing.Point(119, 78)
        Me.txtSupplierProductCode.Name = "txtSupplierProductCode"
        Me.txtSupplierProductCode.Size = New System.Drawing.Size(230, 20)
        Me.txtSupplierProductCode.TabIndex = 315
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(0, 81)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(116, 13)
        Me.Label6.TabIndex = 316
        Me.Label6.Text = "Supplier Product Code:"
        '
        'chkShowSelectedProductsOnly
        '
        Me.chkShowSelectedProductsOnly.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.chkShowSelectedProductsOnly.AutoSize = True
        Me.chkShowSelectedProductsOnly.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkShowSelectedProductsOnly.Location = New System.Drawing.Point(663, 107)
        Me.chkShowSelectedProductsOnly.Name = "chkShowSelectedProductsOnly"
        Me.chkShowSelectedProductsOnly.Size = New System.Drawing.Size(163, 17)
        Me.chkShowSelectedProductsOnly.TabIndex = 203
        Me.chkShowSelectedProductsOnly.Text = "Show selected products only"
        Me.chkShowSelectedProductsOnly.UseVisualStyleBackColor = False
        '
        'lblSupplier
        '
        Me.lblSupplier.AutoSize = True
        Me.lblSupplier.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupplier.Location = New System.Drawing.Point(119, 1)
        Me.lblSupplier.MinimumSize = New System.Drawing.Size(40, 21)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(40, 21)
        Me.lblSupplier.TabIndex = 314
        Me.lblSupplier.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Location = New System.Drawing.Point(-10, 126)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(844, 1)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Image = CType(WinResourceFile.ss_sub_find, System.Drawing.Image)
        Me.btnSearch.Location = New System.Drawing.Point(729, 26)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 6
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(0, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 13)
        Me.Label5.TabIndex = 251
        Me.Label5.Text = "Product Category:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(0, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 250
        Me.Label4.Text = "Product Code:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(376, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 249
        Me.Label3.Text = "Product Name:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(376, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 248
        Me.Label1.Text = "Barcode:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(0, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 247
        Me.Label2.Text = "Supplier:"
        '
        'chkIgnoreSearchCriteria
        '
        Me.chkIgnoreSearchCriteria.AutoSize = True
        Me.chkIgnoreSearchCriteria.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkIgnoreSearchCriteria.Location = New System.Drawing.Point(119, 107)
        Me.chkIgnoreSearchCriteria.Name = "chkIgnoreSearchCriteria"
        Me.chkIgnoreSearchCriteria.Size = New System.Drawing.Size(132, 17)
        Me.chkIgnoreSearchCriteria.TabIndex = 5
        Me.chkIgnoreSearchCriteria.Text = "Ignore Search Criteria"
        Me.chkIgnoreSearchCriteria.UseVisualStyleBackColor = False
        '
        'txtPBarcode
        '
        Me.txtPBarcode.AcceptsReturn = True
        Me.txtPBarcode.BackColor = System.Drawing.SystemColors.Window
        Me.txtPBarcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPBarcode.Location = New System.Drawing.Point(464, 51)
        Me.txtPBarcode.MaxLength = 30
        Me.txtPBarcode.Name = "txtPBarcode"
        Me.txtPBarcode.Size = New System.Drawing.Size(230, 20)
        Me.txtPBarcode.TabIndex = 4
        '
        'txtPCode
        '
        Me.txtPCode.AcceptsReturn = True
        Me.txtPCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtPCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPCode.Location = New System.Drawing.Point(119, 52)
        Me.txtPCode.MaxLength = 50
        Me.txtPCode.Name = "txtPCode"
        Me.txtPCode.Size = New System.Drawing.Size(230, 20)
        Me.txtPCode.TabIndex = 3
        '
        'txtPName
        '
        Me.txtPName.BackColor = System.Drawing.SystemColors.Window
        Me.txtPName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPName.Location = New System.Drawing.Point(464, 26)
        Me.txtPName.MaxLength = 2000
        Me.txtPName.Name = "txtPName"
        Me.txtPName.Size = New System.Drawing.Size(230, 20)
        Me.txtPName.TabIndex = 2
        '
        'cmbPCategory
        '
        Me.cmbPCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPCategory.FormattingEnabled = True
        Me.cmbPCategory.Items.AddRange(New Object() {"< ALL >", "3 Contract Phones", "3 Prepay Phones", "3 Contract Sim", "3 Prepay Sim", "3 Contract Tariff 12 Months", "3 Upgrade 12 Months", "3 Migration Tariff 12 Months", "3 Tariff Option", "3 Value Added Services"})
        Me.cmbPCategory.Location = New System.Drawing.Point(119, 26)
        Me.cmbPCategory.Name = "cmbPCategory"
        Me.cmbPCategory.Size = New System.Drawing.Size(230, 21)
        Me.cmbPCategory.TabIndex = 1
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlBottom.Controls.Add(Me.GroupBox1)
        Me.pnlBottom.Controls.Add(Me.btnOK)
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(10, 497)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(829, 61)
        Me.pnlBottom.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(0, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(849, 1)
        Me.GroupBox1.TabIndex = 310
        Me.GroupBox1.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Image = CType(WinResourceFile.ss_sub_ok, System.Drawing.Image)
        Me.btnOK.Location = New System.Drawing.Point(644, 23)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = CType(WinResourceFile.ss_sub_close, System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(739, 23)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'pnlMiddle
        '
        Me.pnlMiddle.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlMiddle.Controls.Add(Me.Panel2)
        Me.pnlMiddle.Controls.Add(Me.Panel3)
        Me.pnlMiddle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMiddle.Location = New System.Drawing.Point(10, 143)
        Me.pnlMiddle.Name = "pnlMiddle"
        Me.pnlMiddle.Size = New System.Drawing.Size(829, 354)
        Me.pnlMiddle.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dgvDetails)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(829, 354)
        Me.Panel2.TabIndex = 206
        '
        'dgvDetails
        '
        Me.dgvDetails.AllowUserToAddRows = False
        Me.dgvDetails.AllowUserToDeleteRows = False
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetails.Location = New System.Drawing.Point(0, 0)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.RowHeadersWidth = 22
        Me.dgvDetails.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDetails.Size = New System.Drawing.Size(829, 354)
        Me.dgvDetails.StandardTab = True
        Me.dgvDetails.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(780, 35)
        Me.Panel3.TabIndex = 205
        '
        'frmProductSearchForGRN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(849, 568)
        Me.Controls.Add(Me.pnlMiddle)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(857, 602)
        Me.Name = "frmProductSearchForGRN"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "add product"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlMiddle.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Available As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkIgnoreSearchCriteria As System.Windows.Forms.CheckBox
    Friend WithEvents txtPBarcode As System.Windows.Forms.TextBox
    Friend WithEvents txtPCode As System.Windows.Forms.TextBox
    Friend WithEvents txtPName As System.Windows.Forms.TextBox
    Friend WithEvents cmbPCategory As System.Windows.Forms.ComboBox
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents pnlMiddle As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents chkShowSelectedProductsOnly As System.Windows.Forms.CheckBox
    Friend WithEvents lblSupplier As System.Windows.Forms.Label
    Friend WithEvents txtSupplierProductCode As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
