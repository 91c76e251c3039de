<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockInventoryLocation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStockInventoryLocation))
        Me.pnlSelection = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboLocation = New System.Windows.Forms.ComboBox
        Me.dgvDetails = New System.Windows.Forms.DataGridView
        Me.Image = New System.Windows.Forms.DataGridViewImageColumn
        Me.Descreption = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Incomplete = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PendingApproval = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pnlAction = New System.Windows.Forms.Panel
        Me.btnViewGRNs = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlSelection.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAction.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSelection
        '
        Me.pnlSelection.BackColor = System.Drawing.Color.Transparent
        Me.pnlSelection.Controls.Add(Me.Label1)
        Me.pnlSelection.Controls.Add(Me.cboLocation)
        Me.pnlSelection.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSelection.Location = New System.Drawing.Point(0, 0)
        Me.pnlSelection.Name = "pnlSelection"
        Me.pnlSelection.Size = New System.Drawing.Size(320, 53)
        Me.pnlSelection.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Location :"
        '
        'cboLocation
        '
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(85, 16)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(225, 21)
        Me.cboLocation.TabIndex = 0
        '
        'dgvDetails
        '
        Me.dgvDetails.AllowUserToAddRows = False
        Me.dgvDetails.AllowUserToDeleteRows = False
        Me.dgvDetails.AllowUserToResizeColumns = False
        Me.dgvDetails.AllowUserToResizeRows = False
        Me.dgvDetails.ColumnHeadersHeight = 25
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvDetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Image, Me.Descreption, Me.Incomplete, Me.PendingApproval})
        Me.dgvDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetails.Location = New System.Drawing.Point(0, 53)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.RowHeadersVisible = False
        Me.dgvDetails.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDetails.RowTemplate.ReadOnly = True
        Me.dgvDetails.Size = New System.Drawing.Size(320, 301)
        Me.dgvDetails.TabIndex = 2
        '
        'Image
        '
        Me.Image.HeaderText = ""
        Me.Image.MinimumWidth = 15
        Me.Image.Name = "Image"
        Me.Image.ReadOnly = True
        Me.Image.Width = 15
        '
        'Descreption
        '
        Me.Descreption.HeaderText = "Location \ Bin Bulk"
        Me.Descreption.Name = "Descreption"
        Me.Descreption.ReadOnly = True
        Me.Descreption.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Descreption.Width = 185
        '
        'Incomplete
        '
        Me.Incomplete.HeaderText = "In Stock"
        Me.Incomplete.MaxInputLength = 80
        Me.Incomplete.Name = "Incomplete"
        Me.Incomplete.ReadOnly = True
        Me.Incomplete.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Incomplete.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Incomplete.Width = 80
        '
        'PendingApproval
        '
        Me.PendingApproval.HeaderText = "Return Pool"
        Me.PendingApproval.Name = "PendingApproval"
        Me.PendingApproval.ReadOnly = True
        Me.PendingApproval.Width = 80
        '
        'pnlAction
        '
        Me.pnlAction.BackColor = System.Drawing.Color.Transparent
        Me.pnlAction.Controls.Add(Me.btnViewGRNs)
        Me.pnlAction.Controls.Add(Me.GroupBox1)
        Me.pnlAction.Controls.Add(Me.btnClose)
        Me.pnlAction.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlAction.Location = New System.Drawing.Point(0, 354)
        Me.pnlAction.Name = "pnlAction"
        Me.pnlAction.Size = New System.Drawing.Size(320, 53)
        Me.pnlAction.TabIndex = 4
        '
        'btnViewGRNs
        '
        Me.btnViewGRNs.BackColor = System.Drawing.Color.Transparent
        Me.btnViewGRNs.BackgroundImage = CType(resources.GetObject("btnViewGRNs.BackgroundImage"), System.Drawing.Image)
        Me.btnViewGRNs.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnViewGRNs.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnViewGRNs.Image = WinResourceFile.ss_sub_view_fullsize
        Me.btnViewGRNs.Location = New System.Drawing.Point(133, 14)
        Me.btnViewGRNs.Name = "btnViewGRNs"
        Me.btnViewGRNs.Size = New System.Drawing.Size(90, 38)
        Me.btnViewGRNs.TabIndex = 37
        Me.btnViewGRNs.Text = "View GRNs"
        Me.btnViewGRNs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnViewGRNs.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(2, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(316, 1)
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
        Me.btnClose.Location = New System.Drawing.Point(229, 14)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = " Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'frmStockInventoryLocation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(320, 407)
        Me.Controls.Add(Me.dgvDetails)
        Me.Controls.Add(Me.pnlAction)
        Me.Controls.Add(Me.pnlSelection)
        Me.MinimumSize = New System.Drawing.Size(336, 320)
        Me.Name = "frmStockInventoryLocation"
        Me.Text = "stock inventory location"
        Me.pnlSelection.ResumeLayout(False)
        Me.pnlSelection.PerformLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAction.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlSelection As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents pnlAction As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Protected Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Image As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Descreption As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Incomplete As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PendingApproval As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnViewGRNs As System.Windows.Forms.Button
End Class
