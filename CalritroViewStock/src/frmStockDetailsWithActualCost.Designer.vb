<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockDetailsWithActualCost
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStockDetailsWithActualCost))
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
        Me.Image = New System.Windows.Forms.DataGridViewImageColumn()
        Me.GRN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GRNDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GRNQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ActualCost = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StockAge = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Export = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.GRNID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LocationID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LocationName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvDetails
        '
        Me.dgvDetails.AllowUserToAddRows = False
        Me.dgvDetails.AllowUserToDeleteRows = False
        Me.dgvDetails.AllowUserToResizeColumns = False
        Me.dgvDetails.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDetails.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvDetails.ColumnHeadersHeight = 40
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvDetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Image, Me.GRN, Me.GRNDate, Me.GRNQty, Me.ActualCost, Me.StockAge, Me.Export, Me.GRNID, Me.LocationID, Me.LocationName})
        Me.dgvDetails.Location = New System.Drawing.Point(12, 12)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.ReadOnly = True
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDetails.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvDetails.RowHeadersVisible = False
        Me.dgvDetails.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDetails.RowTemplate.ReadOnly = True
        Me.dgvDetails.Size = New System.Drawing.Size(720, 320)
        Me.dgvDetails.TabIndex = 1
        '
        'Image
        '
        Me.Image.HeaderText = ""
        Me.Image.MinimumWidth = 15
        Me.Image.Name = "Image"
        Me.Image.ReadOnly = True
        Me.Image.Width = 15
        '
        'GRN
        '
        Me.GRN.HeaderText = "GRN"
        Me.GRN.Name = "GRN"
        Me.GRN.ReadOnly = True
        Me.GRN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.GRN.Width = 150
        '
        'GRNDate
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.GRNDate.DefaultCellStyle = DataGridViewCellStyle2
        Me.GRNDate.HeaderText = "Date"
        Me.GRNDate.MaxInputLength = 80
        Me.GRNDate.Name = "GRNDate"
        Me.GRNDate.ReadOnly = True
        Me.GRNDate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GRNDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.GRNDate.Width = 150
        '
        'GRNQty
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.GRNQty.DefaultCellStyle = DataGridViewCellStyle3
        Me.GRNQty.HeaderText = "     Qty"
        Me.GRNQty.Name = "GRNQty"
        Me.GRNQty.ReadOnly = True
        Me.GRNQty.Width = 75
        '
        'ActualCost
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ActualCost.DefaultCellStyle = DataGridViewCellStyle4
        Me.ActualCost.HeaderText = "     Actual Cost"
        Me.ActualCost.Name = "ActualCost"
        Me.ActualCost.ReadOnly = True
        Me.ActualCost.Width = 115
        '
        'StockAge
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.StockAge.DefaultCellStyle = DataGridViewCellStyle5
        Me.StockAge.HeaderText = "Stock Age"
        Me.StockAge.Name = "StockAge"
        Me.StockAge.ReadOnly = True
        Me.StockAge.Width = 90
        '
        'Export
        '
        Me.Export.HeaderText = ""
        Me.Export.Name = "Export"
        Me.Export.ReadOnly = True
        Me.Export.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Export.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'GRNID
        '
        Me.GRNID.HeaderText = "GRNID"
        Me.GRNID.Name = "GRNID"
        Me.GRNID.ReadOnly = True
        Me.GRNID.Visible = False
        '
        'LocationID
        '
        Me.LocationID.HeaderText = "LocationID"
        Me.LocationID.Name = "LocationID"
        Me.LocationID.ReadOnly = True
        Me.LocationID.Visible = False
        '
        'LocationName
        '
        Me.LocationName.HeaderText = "LocationName"
        Me.LocationName.Name = "LocationName"
        Me.LocationName.ReadOnly = True
        Me.LocationName.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(641, 350)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmStockDetailsWithActualCost
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(746, 400)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.dgvDetails)
        Me.Name = "frmStockDetailsWithActualCost"
        Me.Text = "stock details with actual cost"
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Image As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents GRN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GRNDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GRNQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ActualCost As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StockAge As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Export As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents GRNID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LocationID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LocationName As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
