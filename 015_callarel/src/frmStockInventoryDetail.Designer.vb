<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockInventoryDetail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStockInventoryDetail))
        Me.pnlSelection = New System.Windows.Forms.Panel
        Me.lblDescription = New System.Windows.Forms.Label
        Me.txtProduct = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.pnlAction = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlSummary = New System.Windows.Forms.Panel
        Me.dgvSummary = New System.Windows.Forms.DataGridView
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SumDescription = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SumQtyOrdered = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SumQtyAllocated = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SumQtyBackOrdered = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SumQtyDespatched = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SumQtyCancelled = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SumQtyUnAllocated = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pnlDetails = New System.Windows.Forms.Panel
        Me.dgvDetails = New System.Windows.Forms.DataGridView
        Me.Image = New System.Windows.Forms.DataGridViewImageColumn
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.QtyOrdered = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.QtyAllocated = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.QtyBackOrdered = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.QtyDespatched = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.QtyCancelled = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.QtyUnAllocated = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pnlSelection.SuspendLayout()
        Me.pnlAction.SuspendLayout()
        Me.pnlSummary.SuspendLayout()
        CType(Me.dgvSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDetails.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlSelection
        '
        Me.pnlSelection.BackColor = System.Drawing.Color.Transparent
        Me.pnlSelection.Controls.Add(Me.lblDescription)
        Me.pnlSelection.Controls.Add(Me.txtProduct)
        Me.pnlSelection.Controls.Add(Me.Label13)
        Me.pnlSelection.Controls.Add(Me.Label4)
        Me.pnlSelection.Controls.Add(Me.chkActive)
        Me.pnlSelection.Controls.Add(Me.btnSearch)
        Me.pnlSelection.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSelection.Location = New System.Drawing.Point(10, 10)
        Me.pnlSelection.Name = "pnlSelection"
        Me.pnlSelection.Size = New System.Drawing.Size(802, 38)
        Me.pnlSelection.TabIndex = 0
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(3, 11)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(44, 13)
        Me.lblDescription.TabIndex = 21
        Me.lblDescription.Text = "Label1"
        '
        'txtProduct
        '
        Me.txtProduct.Location = New System.Drawing.Point(398, 3)
        Me.txtProduct.Name = "txtProduct"
        Me.txtProduct.Size = New System.Drawing.Size(213, 21)
        Me.txtProduct.TabIndex = 18
        Me.txtProduct.Visible = False
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(336, 7)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 14)
        Me.Label13.TabIndex = 20
        Me.Label13.Text = "Product:"
        Me.Label13.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(0, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Site:"
        Me.Label4.Visible = False
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Checked = True
        Me.chkActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActive.Location = New System.Drawing.Point(62, 30)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(56, 17)
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = True
        Me.chkActive.Visible = False
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.Location = New System.Drawing.Point(620, 3)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.Visible = False
        '
        'pnlAction
        '
        Me.pnlAction.BackColor = System.Drawing.Color.Transparent
        Me.pnlAction.Controls.Add(Me.GroupBox1)
        Me.pnlAction.Controls.Add(Me.btnClose)
        Me.pnlAction.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlAction.Location = New System.Drawing.Point(10, 458)
        Me.pnlAction.Name = "pnlAction"
        Me.pnlAction.Size = New System.Drawing.Size(802, 53)
        Me.pnlAction.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(2, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(798, 1)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(711, 14)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = " Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'pnlSummary
        '
        Me.pnlSummary.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlSummary.Controls.Add(Me.dgvSummary)
        Me.pnlSummary.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSummary.Location = New System.Drawing.Point(10, 430)
        Me.pnlSummary.Name = "pnlSummary"
        Me.pnlSummary.Size = New System.Drawing.Size(802, 28)
        Me.pnlSummary.TabIndex = 4
        '
        'dgvSummary
        '
        Me.dgvSummary.AllowUserToAddRows = False
        Me.dgvSummary.AllowUserToDeleteRows = False
        Me.dgvSummary.AllowUserToResizeColumns = False
        Me.dgvSummary.AllowUserToResizeRows = False
        Me.dgvSummary.ColumnHeadersHeight = 50
        Me.dgvSummary.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSummary.ColumnHeadersVisible = False
        Me.dgvSummary.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn1, Me.SumDescription, Me.SumQtyOrdered, Me.SumQtyAllocated, Me.SumQtyBackOrdered, Me.SumQtyDespatched, Me.SumQtyCancelled, Me.SumQtyUnAllocated})
        Me.dgvSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSummary.Location = New System.Drawing.Point(0, 0)
        Me.dgvSummary.MinimumSize = New System.Drawing.Size(964, 341)
        Me.dgvSummary.Name = "dgvSummary"
        Me.dgvSummary.RowHeadersVisible = False
        Me.dgvSummary.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvSummary.RowTemplate.ReadOnly = True
        Me.dgvSummary.Size = New System.Drawing.Size(964, 341)
        Me.dgvSummary.TabIndex = 2
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.HeaderText = ""
        Me.DataGridViewImageColumn1.MinimumWidth = 15
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewImageColumn1.Width = 15
        '
        'SumDescription
        '
        Me.SumDescription.HeaderText = ""
        Me.SumDescription.Name = "SumDescription"
        Me.SumDescription.ReadOnly = True
        Me.SumDescription.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SumDescription.Width = 275
        '
        'SumQtyOrdered
        '
        Me.SumQtyOrdered.HeaderText = "QtyOrdered"
        Me.SumQtyOrdered.MaxInputLength = 80
        Me.SumQtyOrdered.Name = "SumQtyOrdered"
        Me.SumQtyOrdered.ReadOnly = True
        Me.SumQtyOrdered.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SumQtyOrdered.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SumQtyOrdered.Width = 80
        '
        'SumQtyAllocated
        '
        Me.SumQtyAllocated.HeaderText = "QtyAllocated"
        Me.SumQtyAllocated.Name = "SumQtyAllocated"
        Me.SumQtyAllocated.ReadOnly = True
        Me.SumQtyAllocated.Width = 80
        '
        'SumQtyBackOrdered
        '
        Me.SumQtyBackOrdered.HeaderText = "QtyBackOrdered"
        Me.SumQtyBackOrdered.Name = "SumQtyBackOrdered"
        Me.SumQtyBackOrdered.ReadOnly = True
        Me.SumQtyBackOrdered.Width = 85
        '
        'SumQtyDespatched
        '
        Me.SumQtyDespatched.HeaderText = "QtyDespatched"
        Me.SumQtyDespatched.Name = "SumQtyDespatched"
        Me.SumQtyDespatched.ReadOnly = True
        Me.SumQtyDespatched.Width = 80
        '
        'SumQtyCancelled
        '
        Me.SumQtyCancelled.HeaderText = "QtyCancelled"
        Me.SumQtyCancelled.Name = "SumQtyCancelled"
        Me.SumQtyCancelled.ReadOnly = True
        Me.SumQtyCancelled.Width = 80
        '
        'SumQtyUnAllocated
        '
        Me.SumQtyUnAllocated.HeaderText = "QtyUnAllocated"
        Me.SumQtyUnAllocated.Name = "SumQtyUnAllocated"
        Me.SumQtyUnAllocated.ReadOnly = True
        Me.SumQtyUnAllocated.Width = 80
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlDetails.Controls.Add(Me.dgvDetails)
        Me.pnlDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetails.Location = New System.Drawing.Point(10, 48)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(802, 382)
        Me.pnlDetails.TabIndex = 5
        '
        'dgvDetails
        '
        Me.dgvDetails.AllowUserToAddRows = False
        Me.dgvDetails.AllowUserToDeleteRows = False
        Me.dgvDetails.AllowUserToResizeColumns = False
        Me.dgvDetails.AllowUserToResizeRows = False
        Me.dgvDetails.ColumnHeadersHeight = 50
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvDetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Image, Me.Description, Me.QtyOrdered, Me.QtyAllocated, Me.QtyBackOrdered, Me.QtyDespatched, Me.QtyCancelled, Me.QtyUnAllocated})
        Me.dgvDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetails.Location = New System.Drawing.Point(0, 0)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.RowHeadersVisible = False
        Me.dgvDetails.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDetails.RowTemplate.ReadOnly = True
        Me.dgvDetails.Size = New System.Drawing.Size(802, 382)
        Me.dgvDetails.TabIndex = 3
        '
        'Image
        '
        Me.Image.HeaderText = ""
        Me.Image.MinimumWidth = 15
        Me.Image.Name = "Image"
        Me.Image.ReadOnly = True
        Me.Image.Width = 15
        '
        'Description
        '
        Me.Description.HeaderText = "Order Ref. – Customer/Sending Site/Supplier"
        Me.Description.Name = "Description"
        Me.Description.ReadOnly = True
        Me.Description.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Description.Width = 275
        '
        'QtyOrdered
        '
        Me.QtyOrdered.HeaderText = "Order Quantity"
        Me.QtyOrdered.MaxInputLength = 100
        Me.QtyOrdered.Name = "QtyOrdered"
        Me.QtyOrdered.ReadOnly = True
        Me.QtyOrdered.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.QtyOrdered.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.QtyOrdered.Width = 80
        '
        'QtyAllocated
        '
        Me.QtyAllocated.HeaderText = "Allocated Quantity"
        Me.QtyAllocated.Name = "QtyAllocated"
        Me.QtyAllocated.ReadOnly = True
        Me.QtyAllocated.Width = 80
        '
        'QtyBackOrdered
        '
        Me.QtyBackOrdered.HeaderText = "Back Order Quantity"
        Me.QtyBackOrdered.Name = "QtyBackOrdered"
        Me.QtyBackOrdered.ReadOnly = True
        Me.QtyBackOrdered.Width = 85
        '
        'QtyDespatched
        '
        Me.QtyDespatched.HeaderText = "Despatched Quantity"
        Me.QtyDespatched.Name = "QtyDespatched"
        Me.QtyDespatched.ReadOnly = True
        Me.QtyDespatched.Width = 80
        '
        'QtyCancelled
        '
        Me.QtyCancelled.HeaderText = "Cancelled Quantity"
        Me.QtyCancelled.Name = "QtyCancelled"
        Me.QtyCancelled.ReadOnly = True
        Me.QtyCancelled.Width = 80
        '
        'QtyUnAllocated
        '
        Me.QtyUnAllocated.HeaderText = "Unallocated Quantity (Manually)"
        Me.QtyUnAllocated.Name = "QtyUnAllocated"
        Me.QtyUnAllocated.ReadOnly = True
        Me.QtyUnAllocated.Width = 80
        '
        'frmStockInventoryDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(822, 521)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.pnlSummary)
        Me.Controls.Add(Me.pnlAction)
        Me.Controls.Add(Me.pnlSelection)
        Me.MinimumSize = New System.Drawing.Size(830, 555)
        Me.Name = "frmStockInventoryDetail"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "stock inventory detail"
        Me.pnlSelection.ResumeLayout(False)
        Me.pnlSelection.PerformLayout()
        Me.pnlAction.ResumeLayout(False)
        Me.pnlSummary.ResumeLayout(False)
        CType(Me.dgvSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDetails.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlSelection As System.Windows.Forms.Panel
    Friend WithEvents pnlAction As System.Windows.Forms.Panel
    Protected Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtProduct As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents pnlSummary As System.Windows.Forms.Panel
    Friend WithEvents dgvSummary As System.Windows.Forms.DataGridView
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumQtyOrdered As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumQtyAllocated As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumQtyBackOrdered As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumQtyDespatched As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumQtyCancelled As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumQtyUnAllocated As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Image As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyOrdered As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyAllocated As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyBackOrdered As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyDespatched As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyCancelled As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyUnAllocated As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
