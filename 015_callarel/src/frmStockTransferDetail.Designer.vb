<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockTransferDetail
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pnlSearchFilter As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnChangeSupplierCode As System.Windows.Forms.Button
    Friend WithEvents dgSTDetail As System.Windows.Forms.DataGridView

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStockTransferDetail))
        Me.pnlDetailMain = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dgSTDetail = New System.Windows.Forms.DataGridView
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.btnChangeSupplierCode = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.pnlSearchFilter = New System.Windows.Forms.Panel
        Me.cmbProductCategory = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.tbxBarCode = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.tbxProductCode = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.tbxProductName = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.cbxOrderedOnly = New System.Windows.Forms.CheckBox
        Me.cbxAllProducts = New System.Windows.Forms.CheckBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.pnlDetailMain.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgSTDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFooter.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlSearchFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlDetailMain
        '
        Me.pnlDetailMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlDetailMain.Controls.Add(Me.Panel1)
        Me.pnlDetailMain.Controls.Add(Me.pnlFooter)
        Me.pnlDetailMain.Controls.Add(Me.GroupBox2)
        Me.pnlDetailMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetailMain.Location = New System.Drawing.Point(10, 10)
        Me.pnlDetailMain.Name = "pnlDetailMain"
        Me.pnlDetailMain.Size = New System.Drawing.Size(830, 427)
        Me.pnlDetailMain.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dgSTDetail)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 145)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(830, 227)
        Me.Panel1.TabIndex = 19
        '
        'dgSTDetail
        '
        Me.dgSTDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSTDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgSTDetail.Location = New System.Drawing.Point(0, 0)
        Me.dgSTDetail.Name = "dgSTDetail"
        Me.dgSTDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgSTDetail.Size = New System.Drawing.Size(830, 227)
        Me.dgSTDetail.TabIndex = 41
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.btnChangeSupplierCode)
        Me.pnlFooter.Controls.Add(Me.GroupBox1)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 372)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(830, 55)
        Me.pnlFooter.TabIndex = 18
        '
        'btnChangeSupplierCode
        '
        Me.btnChangeSupplierCode.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnChangeSupplierCode.BackgroundImage = CType(resources.GetObject("btnChangeSupplierCode.BackgroundImage"), System.Drawing.Image)
        Me.btnChangeSupplierCode.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnChangeSupplierCode.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnChangeSupplierCode.Image = WinResourceFile.note_edit24x24
        Me.btnChangeSupplierCode.Location = New System.Drawing.Point(3, 15)
        Me.btnChangeSupplierCode.Name = "btnChangeSupplierCode"
        Me.btnChangeSupplierCode.Size = New System.Drawing.Size(119, 38)
        Me.btnChangeSupplierCode.TabIndex = 234
        Me.btnChangeSupplierCode.Text = "Change Supplier Product Code"
        Me.btnChangeSupplierCode.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnChangeSupplierCode.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(-3, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(836, 1)
        Me.GroupBox1.TabIndex = 233
        Me.GroupBox1.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Image = WinResourceFile.exit_24x24
        Me.btnClose.Location = New System.Drawing.Point(740, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "C&lose"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pnlSearchFilter)
        Me.GroupBox2.Controls.Add(Me.cbxOrderedOnly)
        Me.GroupBox2.Controls.Add(Me.cbxAllProducts)
        Me.GroupBox2.Controls.Add(Me.btnSearch)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(830, 145)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'pnlSearchFilter
        '
        Me.pnlSearchFilter.Controls.Add(Me.cmbProductCategory)
        Me.pnlSearchFilter.Controls.Add(Me.Label12)
        Me.pnlSearchFilter.Controls.Add(Me.tbxBarCode)
        Me.pnlSearchFilter.Controls.Add(Me.Label13)
        Me.pnlSearchFilter.Controls.Add(Me.tbxProductCode)
        Me.pnlSearchFilter.Controls.Add(Me.Label15)
        Me.pnlSearchFilter.Controls.Add(Me.tbxProductName)
        Me.pnlSearchFilter.Controls.Add(Me.Label16)
        Me.pnlSearchFilter.Location = New System.Drawing.Point(11, 15)
        Me.pnlSearchFilter.Name = "pnlSearchFilter"
        Me.pnlSearchFilter.Size = New System.Drawing.Size(697, 71)
        Me.pnlSearchFilter.TabIndex = 19
        '
        'cmbProductCategory
        '
        Me.cmbProductCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProductCategory.Location = New System.Drawing.Point(109, 9)
        Me.cmbProductCategory.Name = "cmbProductCategory"
        Me.cmbProductCategory.Size = New System.Drawing.Size(262, 21)
        Me.cmbProductCategory.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(7, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 20)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "Product Category:"
        '
        'tbxBarCode
        '
        Me.tbxBarCode.Location = New System.Drawing.Point(513, 36)
        Me.tbxBarCode.Name = "tbxBarCode"
        Me.tbxBarCode.Size = New System.Drawing.Size(180, 21)
        Me.tbxBarCode.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(7, 36)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(88, 20)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Product Name:"
        '
        'tbxProductCode
        '
        Me.tbxProductCode.Location = New System.Drawing.Point(513, 9)
        Me.tbxProductCode.Name = "tbxProductCode"
        Me.tbxProductCode.Size = New System.Drawing.Size(180, 21)
        Me.tbxProductCode.TabIndex = 3
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(420, 11)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 16)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "Product Code:"
        '
        'tbxProductName
        '
        Me.tbxProductName.Location = New System.Drawing.Point(109, 36)
        Me.tbxProductName.Name = "tbxProductName"
        Me.tbxProductName.Size = New System.Drawing.Size(262, 21)
        Me.tbxProductName.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(420, 38)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(75, 16)
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "Bar Code:"
        '
        'cbxOrderedOnly
        '
        Me.cbxOrderedOnly.CheckAlign = System.Drawing.ContentAlignment.BottomRight
        Me.cbxOrderedOnly.Image = CType(resources.GetObject("cbxOrderedOnly.Image"), System.Drawing.Image)
        Me.cbxOrderedOnly.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cbxOrderedOnly.Location = New System.Drawing.Point(242, 89)
        Me.cbxOrderedOnly.Name = "cbxOrderedOnly"
        Me.cbxOrderedOnly.Size = New System.Drawing.Size(140, 43)
        Me.cbxOrderedOnly.TabIndex = 6
        Me.cbxOrderedOnly.Text = "Selected Products Only"
        Me.cbxOrderedOnly.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cbxAllProducts
        '
        Me.cbxAllProducts.CheckAlign = System.Drawing.ContentAlignment.BottomRight
        Me.cbxAllProducts.Image = CType(resources.GetObject("cbxAllProducts.Image"), System.Drawing.Image)
        Me.cbxAllProducts.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cbxAllProducts.Location = New System.Drawing.Point(21, 88)
        Me.cbxAllProducts.Name = "cbxAllProducts"
        Me.cbxAllProducts.Size = New System.Drawing.Size(140, 43)
        Me.cbxAllProducts.TabIndex = 5
        Me.cbxAllProducts.Text = "Remove Filter"
        Me.cbxAllProducts.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(618, 90)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 7
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(344, 103)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(8, 27)
        Me.Label17.TabIndex = 11
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(24, 114)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(8, 26)
        Me.Label14.TabIndex = 5
        '
        'frmStockTransferDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(850, 447)
        Me.Controls.Add(Me.pnlDetailMain)
        Me.MinimumSize = New System.Drawing.Size(750, 481)
        Me.Name = "frmStockTransferDetail"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "stock transfer detail"
        Me.pnlDetailMain.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgSTDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFooter.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.pnlSearchFilter.ResumeLayout(False)
        Me.pnlSearchFilter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlDetailMain As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbxOrderedOnly As System.Windows.Forms.CheckBox
    Friend WithEvents cbxAllProducts As System.Windows.Forms.CheckBox
    Friend WithEvents tbxBarCode As System.Windows.Forms.TextBox
    Friend WithEvents tbxProductCode As System.Windows.Forms.TextBox
    Friend WithEvents tbxProductName As System.Windows.Forms.TextBox
    Friend WithEvents cmbProductCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
