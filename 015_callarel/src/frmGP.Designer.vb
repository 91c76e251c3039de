<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGP
    Inherits callarel.frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGP))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblMinimumGP = New System.Windows.Forms.Label()
        Me.lblMinimumVeiw = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblKitFundDiscountValue = New System.Windows.Forms.Label()
        Me.lblKitFundDiscount = New System.Windows.Forms.Label()
        Me.lblTotalKitFundValue = New System.Windows.Forms.Label()
        Me.lblTotalKitFund = New System.Windows.Forms.Label()
        Me.lblCashBack = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblCost = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblCommission = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblDiscount = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblGP = New System.Windows.Forms.Label()
        Me.lblGPView = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlGP = New System.Windows.Forms.Panel()
        Me.pnlKitFund = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.lblMinimumGP)
        Me.Panel1.Controls.Add(Me.lblMinimumVeiw)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.lblGP)
        Me.Panel1.Controls.Add(Me.lblGPView)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(359, 246)
        Me.Panel1.TabIndex = 5
        '
        'lblMinimumGP
        '
        Me.lblMinimumGP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinimumGP.Location = New System.Drawing.Point(263, 12)
        Me.lblMinimumGP.Name = "lblMinimumGP"
        Me.lblMinimumGP.Size = New System.Drawing.Size(85, 13)
        Me.lblMinimumGP.TabIndex = 5
        Me.lblMinimumGP.Text = "0.0"
        Me.lblMinimumGP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMinimumVeiw
        '
        Me.lblMinimumVeiw.AutoSize = True
        Me.lblMinimumVeiw.Location = New System.Drawing.Point(194, 12)
        Me.lblMinimumVeiw.Name = "lblMinimumVeiw"
        Me.lblMinimumVeiw.Size = New System.Drawing.Size(67, 13)
        Me.lblMinimumVeiw.TabIndex = 4
        Me.lblMinimumVeiw.Text = "Minimum GP:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblKitFundDiscountValue)
        Me.GroupBox1.Controls.Add(Me.lblKitFundDiscount)
        Me.GroupBox1.Controls.Add(Me.lblTotalKitFundValue)
        Me.GroupBox1.Controls.Add(Me.lblTotalKitFund)
        Me.GroupBox1.Controls.Add(Me.lblCashBack)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.lblCost)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.lblCommission)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lblDiscount)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lblPrice)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.pnlGP)
        Me.GroupBox1.Controls.Add(Me.pnlKitFund)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(336, 212)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Details"
        '
        'lblKitFundDiscountValue
        '
        Me.lblKitFundDiscountValue.Location = New System.Drawing.Point(225, 185)
        Me.lblKitFundDiscountValue.Name = "lblKitFundDiscountValue"
        Me.lblKitFundDiscountValue.Size = New System.Drawing.Size(93, 13)
        Me.lblKitFundDiscountValue.TabIndex = 16
        Me.lblKitFundDiscountValue.Text = "0.0"
        Me.lblKitFundDiscountValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblKitFundDiscount
        '
        Me.lblKitFundDiscount.AutoSize = True
        Me.lblKitFundDiscount.Location = New System.Drawing.Point(88, 185)
        Me.lblKitFundDiscount.Name = "lblKitFundDiscount"
        Me.lblKitFundDiscount.Size = New System.Drawing.Size(94, 13)
        Me.lblKitFundDiscount.TabIndex = 15
        Me.lblKitFundDiscount.Text = "Kit Fund Discount:"
        '
        'lblTotalKitFundValue
        '
        Me.lblTotalKitFundValue.Location = New System.Drawing.Point(225, 157)
        Me.lblTotalKitFundValue.Name = "lblTotalKitFundValue"
        Me.lblTotalKitFundValue.Size = New System.Drawing.Size(93, 13)
        Me.lblTotalKitFundValue.TabIndex = 14
        Me.lblTotalKitFundValue.Text = "0.0"
        Me.lblTotalKitFundValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalKitFund
        '
        Me.lblTotalKitFund.AutoSize = True
        Me.lblTotalKitFund.Location = New System.Drawing.Point(88, 158)
        Me.lblTotalKitFund.Name = "lblTotalKitFund"
        Me.lblTotalKitFund.Size = New System.Drawing.Size(77, 13)
        Me.lblTotalKitFund.TabIndex = 13
        Me.lblTotalKitFund.Text = "Total Kit Fund:"
        '
        'lblCashBack
        '
        Me.lblCashBack.Location = New System.Drawing.Point(225, 131)
        Me.lblCashBack.Name = "lblCashBack"
        Me.lblCashBack.Size = New System.Drawing.Size(93, 13)
        Me.lblCashBack.TabIndex = 12
        Me.lblCashBack.Text = "0.0"
        Me.lblCashBack.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(88, 131)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(87, 13)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Total Cash Back:"
        '
        'lblCost
        '
        Me.lblCost.Location = New System.Drawing.Point(225, 102)
        Me.lblCost.Name = "lblCost"
        Me.lblCost.Size = New System.Drawing.Size(93, 13)
        Me.lblCost.TabIndex = 10
        Me.lblCost.Text = "0.0"
        Me.lblCost.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(88, 102)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 13)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Total Cost:"
        '
        'lblCommission
        '
        Me.lblCommission.Location = New System.Drawing.Point(225, 77)
        Me.lblCommission.Name = "lblCommission"
        Me.lblCommission.Size = New System.Drawing.Size(93, 13)
        Me.lblCommission.TabIndex = 8
        Me.lblCommission.Text = "0.0"
        Me.lblCommission.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(88, 77)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Total Commission:"
        '
        'lblDiscount
        '
        Me.lblDiscount.Location = New System.Drawing.Point(225, 52)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(93, 13)
        Me.lblDiscount.TabIndex = 6
        Me.lblDiscount.Text = "0.0"
        Me.lblDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(88, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Total Discount:"
        '
        'lblPrice
        '
        Me.lblPrice.Location = New System.Drawing.Point(225, 26)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(93, 13)
        Me.lblPrice.TabIndex = 4
        Me.lblPrice.Text = "0.0"
        Me.lblPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(88, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Total Price:"
        '
        'lblGP
        '
        Me.lblGP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGP.Location = New System.Drawing.Point(86, 12)
        Me.lblGP.Name = "lblGP"
        Me.lblGP.Size = New System.Drawing.Size(86, 13)
        Me.lblGP.TabIndex = 2
        Me.lblGP.Text = "0.0"
        Me.lblGP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGPView
        '
        Me.lblGPView.AutoSize = True
        Me.lblGPView.Location = New System.Drawing.Point(9, 12)
        Me.lblGPView.Name = "lblGPView"
        Me.lblGPView.Size = New System.Drawing.Size(78, 13)
        Me.lblGPView.TabIndex = 1
        Me.lblGPView.Text = "Sale Order GP:"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(10, 256)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(359, 42)
        Me.Panel2.TabIndex = 4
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
        Me.btnClose.Location = New System.Drawing.Point(267, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = " Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'pnlGP
        '
        Me.pnlGP.BackColor = System.Drawing.Color.Transparent
        Me.pnlGP.Location = New System.Drawing.Point(6, 14)
        Me.pnlGP.Name = "pnlGP"
        Me.pnlGP.Size = New System.Drawing.Size(324, 134)
        Me.pnlGP.TabIndex = 28
        '
        'pnlKitFund
        '
        Me.pnlKitFund.BackColor = System.Drawing.Color.Transparent
        Me.pnlKitFund.Location = New System.Drawing.Point(6, 154)
        Me.pnlKitFund.Name = "pnlKitFund"
        Me.pnlKitFund.Size = New System.Drawing.Size(324, 52)
        Me.pnlKitFund.TabIndex = 29
        '
        'frmGP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(379, 308)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGP"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblMinimumGP As System.Windows.Forms.Label
    Friend WithEvents lblMinimumVeiw As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCashBack As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblCost As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblCommission As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblDiscount As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblGP As System.Windows.Forms.Label
    Friend WithEvents lblGPView As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Protected Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblKitFundDiscountValue As System.Windows.Forms.Label
    Friend WithEvents lblKitFundDiscount As System.Windows.Forms.Label
    Friend WithEvents lblTotalKitFundValue As System.Windows.Forms.Label
    Friend WithEvents lblTotalKitFund As System.Windows.Forms.Label
    Friend WithEvents pnlGP As System.Windows.Forms.Panel
    Friend WithEvents pnlKitFund As System.Windows.Forms.Panel
End Class
