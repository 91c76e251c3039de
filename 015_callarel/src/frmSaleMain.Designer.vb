<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaleMain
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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsbRetail = New System.Windows.Forms.ToolStripButton
        Me.tsbDitribution = New System.Windows.Forms.ToolStripButton
        Me.tsbB2B = New System.Windows.Forms.ToolStripButton
        Me.tsbCallCentre = New System.Windows.Forms.ToolStripButton
        Me.tsbReturn = New System.Windows.Forms.ToolStripButton
        Me.tsbDeal = New System.Windows.Forms.ToolStripButton
        Me.tsbExternalCallCentre = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbRetail, Me.tsbDitribution, Me.tsbB2B, Me.tsbCallCentre, Me.tsbReturn, Me.tsbDeal, Me.tsbExternalCallCentre})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(689, 107)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbRetail
        '
        Me.tsbRetail.Image = WinResourceFile.btn_customer
        Me.tsbRetail.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbRetail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRetail.Name = "tsbRetail"
        Me.tsbRetail.Size = New System.Drawing.Size(67, 104)
        Me.tsbRetail.Text = "Retail"
        '
        'tsbDitribution
        '
        Me.tsbDitribution.Image = WinResourceFile.btn_stock_dispatch
        Me.tsbDitribution.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbDitribution.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDitribution.Name = "tsbDitribution"
        Me.tsbDitribution.Size = New System.Drawing.Size(100, 104)
        Me.tsbDitribution.Text = "Distribution"
        '
        'tsbB2B
        '
        Me.tsbB2B.Image = WinResourceFile.hand_money
        Me.tsbB2B.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbB2B.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbB2B.Name = "tsbB2B"
        Me.tsbB2B.Size = New System.Drawing.Size(61, 104)
        Me.tsbB2B.Text = "B2B"
        '
        'tsbCallCentre
        '
        Me.tsbCallCentre.Image = WinResourceFile.sale
        Me.tsbCallCentre.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbCallCentre.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCallCentre.Name = "tsbCallCentre"
        Me.tsbCallCentre.Size = New System.Drawing.Size(99, 104)
        Me.tsbCallCentre.Text = "Call Centre"
        '
        'tsbReturn
        '
        Me.tsbReturn.Image = WinResourceFile.return_32_A
        Me.tsbReturn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbReturn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbReturn.Name = "tsbReturn"
        Me.tsbReturn.Size = New System.Drawing.Size(127, 104)
        Me.tsbReturn.Text = "Consumer Return"
        '
        'tsbDeal
        '
        Me.tsbDeal.Image = WinResourceFile.index_preferences
        Me.tsbDeal.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbDeal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDeal.Name = "tsbDeal"
        Me.tsbDeal.Size = New System.Drawing.Size(64, 104)
        Me.tsbDeal.Text = "Deal"
        '
        'tsbExternalCallCentre
        '
        Me.tsbExternalCallCentre.Image = WinResourceFile.sale
        Me.tsbExternalCallCentre.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbExternalCallCentre.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExternalCallCentre.Name = "tsbExternalCallCentre"
        Me.tsbExternalCallCentre.Size = New System.Drawing.Size(142, 104)
        Me.tsbExternalCallCentre.Text = "External Call Centre"
        '
        'frmSaleMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(689, 107)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "frmSaleMain"
        Me.Text = "Sale Channels"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbRetail As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDitribution As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbB2B As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbCallCentre As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbReturn As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDeal As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbExternalCallCentre As System.Windows.Forms.ToolStripButton
End Class
