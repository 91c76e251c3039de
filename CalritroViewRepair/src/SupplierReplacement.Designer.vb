<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SupplierReplacement
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.lblSelectedProduct = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblSellingPrice = New System.Windows.Forms.Label()
        Me.pnlSelectedProduct = New System.Windows.Forms.Panel()
        Me.ucItemLocation = New Calritro.View.Repair.ItemLocation()
        Me.btnAddItem = New System.Windows.Forms.Button()
        Me.btnSearchItem = New System.Windows.Forms.Button()
        Me.txtScanItem = New System.Windows.Forms.TextBox()
        Me.lblSacnItemDescription = New System.Windows.Forms.Label()
        Me.ToolTip = New Calritro.View.Common.ToolTip()
        Me.pnlReceiveReplacement = New System.Windows.Forms.Panel()
        Me.btnReceiveReplacement = New System.Windows.Forms.Button()
        Me.pnlSelectedProduct.SuspendLayout()
        Me.pnlReceiveReplacement.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSelectedProduct
        '
        Me.lblSelectedProduct.AutoEllipsis = True
        Me.lblSelectedProduct.Location = New System.Drawing.Point(3, 4)
        Me.lblSelectedProduct.Name = "lblSelectedProduct"
        Me.lblSelectedProduct.Size = New System.Drawing.Size(514, 13)
        Me.lblSelectedProduct.TabIndex = 124
        Me.lblSelectedProduct.Text = "SelectedProduct"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(119, 20)
        Me.Label2.TabIndex = 125
        Me.Label2.Text = "Current selling price:"
        '
        'lblSellingPrice
        '
        Me.lblSellingPrice.Location = New System.Drawing.Point(128, 27)
        Me.lblSellingPrice.Name = "lblSellingPrice"
        Me.lblSellingPrice.Size = New System.Drawing.Size(62, 20)
        Me.lblSellingPrice.TabIndex = 126
        Me.lblSellingPrice.Text = "SellingPrice"
        '
        'pnlSelectedProduct
        '
        Me.pnlSelectedProduct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSelectedProduct.Controls.Add(Me.lblSellingPrice)
        Me.pnlSelectedProduct.Controls.Add(Me.Label2)
        Me.pnlSelectedProduct.Controls.Add(Me.lblSelectedProduct)
        Me.pnlSelectedProduct.Location = New System.Drawing.Point(386, 6)
        Me.pnlSelectedProduct.Name = "pnlSelectedProduct"
        Me.pnlSelectedProduct.Size = New System.Drawing.Size(535, 51)
        Me.pnlSelectedProduct.TabIndex = 127
        Me.pnlSelectedProduct.Visible = False
        '
        'ucItemLocation
        '
        Me.ucItemLocation.BackColor = System.Drawing.Color.Transparent
        Me.ucItemLocation.IsBinBulkVisible = True
        Me.ucItemLocation.ItemContainerList = Nothing
        Me.ucItemLocation.ItemLocationList = Nothing
        Me.ucItemLocation.Location = New System.Drawing.Point(-6, 60)
        Me.ucItemLocation.Name = "ucItemLocation"
        Me.ucItemLocation.SelectedItemContainerID = 0
        Me.ucItemLocation.SelectedItemLocationID = 0
        Me.ucItemLocation.Size = New System.Drawing.Size(639, 30)
        Me.ucItemLocation.TabIndex = 1
        '
        'btnAddItem
        '
        Me.btnAddItem.BackgroundImage = Global.Calritro.View.Repair.My.Resources.Resources.ss_inner_bg
        Me.btnAddItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAddItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddItem.Image = Global.Calritro.View.Repair.My.Resources.Resources.add_24x24
        Me.btnAddItem.Location = New System.Drawing.Point(331, 18)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(40, 36)
        Me.btnAddItem.TabIndex = 131
        Me.btnAddItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnAddItem, "Add New")
        '
        'btnSearchItem
        '
        Me.btnSearchItem.BackgroundImage = Global.Calritro.View.Repair.My.Resources.Resources.ss_inner_bg
        Me.btnSearchItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearchItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearchItem.Image = Global.Calritro.View.Repair.My.Resources.Resources.ss_item_search
        Me.btnSearchItem.Location = New System.Drawing.Point(288, 18)
        Me.btnSearchItem.Name = "btnSearchItem"
        Me.btnSearchItem.Size = New System.Drawing.Size(42, 36)
        Me.btnSearchItem.TabIndex = 129
        Me.btnSearchItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnSearchItem, "Search")
        '
        'txtScanItem
        '
        Me.txtScanItem.Location = New System.Drawing.Point(101, 30)
        Me.txtScanItem.Name = "txtScanItem"
        Me.txtScanItem.Size = New System.Drawing.Size(186, 20)
        Me.txtScanItem.TabIndex = 128
        '
        'lblSacnItemDescription
        '
        Me.lblSacnItemDescription.AutoSize = True
        Me.lblSacnItemDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSacnItemDescription.Location = New System.Drawing.Point(-1, 10)
        Me.lblSacnItemDescription.Name = "lblSacnItemDescription"
        Me.lblSacnItemDescription.Size = New System.Drawing.Size(219, 13)
        Me.lblSacnItemDescription.TabIndex = 130
        Me.lblSacnItemDescription.Text = "Scan IMEI / Barcode / Serial / Product Code:"
        '
        'pnlReceiveReplacement
        '
        Me.pnlReceiveReplacement.Controls.Add(Me.btnReceiveReplacement)
        Me.pnlReceiveReplacement.Location = New System.Drawing.Point(2, 9)
        Me.pnlReceiveReplacement.Name = "pnlReceiveReplacement"
        Me.pnlReceiveReplacement.Size = New System.Drawing.Size(369, 47)
        Me.pnlReceiveReplacement.TabIndex = 132
        '
        'btnReceiveReplacement
        '
        Me.btnReceiveReplacement.BackgroundImage = Global.Calritro.View.Repair.My.Resources.Resources.ss_inner_bg
        Me.btnReceiveReplacement.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnReceiveReplacement.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReceiveReplacement.Image = Global.Calritro.View.Repair.My.Resources.Resources.add_24x24
        Me.btnReceiveReplacement.Location = New System.Drawing.Point(99, 4)
        Me.btnReceiveReplacement.Name = "btnReceiveReplacement"
        Me.btnReceiveReplacement.Size = New System.Drawing.Size(110, 40)
        Me.btnReceiveReplacement.TabIndex = 137
        Me.btnReceiveReplacement.Text = "Receive Replacement"
        Me.btnReceiveReplacement.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'SupplierReplacement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.pnlReceiveReplacement)
        Me.Controls.Add(Me.btnAddItem)
        Me.Controls.Add(Me.btnSearchItem)
        Me.Controls.Add(Me.txtScanItem)
        Me.Controls.Add(Me.lblSacnItemDescription)
        Me.Controls.Add(Me.pnlSelectedProduct)
        Me.Controls.Add(Me.ucItemLocation)
        Me.Name = "SupplierReplacement"
        Me.Size = New System.Drawing.Size(906, 95)
        Me.pnlSelectedProduct.ResumeLayout(False)
        Me.pnlReceiveReplacement.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblSelectedProduct As System.Windows.Forms.Label
    Public WithEvents lblSellingPrice As System.Windows.Forms.Label
    Public WithEvents pnlSelectedProduct As System.Windows.Forms.Panel
    Public WithEvents ucItemLocation As Calritro.View.Repair.ItemLocation
    Friend WithEvents btnAddItem As System.Windows.Forms.Button
    Friend WithEvents btnSearchItem As System.Windows.Forms.Button
    Friend WithEvents txtScanItem As System.Windows.Forms.TextBox
    Friend WithEvents lblSacnItemDescription As System.Windows.Forms.Label
    Friend WithEvents ToolTip As Calritro.View.Common.ToolTip
    Friend WithEvents pnlReceiveReplacement As System.Windows.Forms.Panel
    Friend WithEvents btnReceiveReplacement As System.Windows.Forms.Button
End Class
