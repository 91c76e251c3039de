<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCashBackKitFundBreakDown
    Inherits Common.frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCashBackKitFundBreakDown))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblCustomerName = New System.Windows.Forms.Label()
        Me.lblSaleKitFundBalanceValue = New System.Windows.Forms.Label()
        Me.lblSaleKitFundBalance = New System.Windows.Forms.Label()
        Me.grbKitFundDetails = New System.Windows.Forms.GroupBox()
        Me.lblBalanceAfterUtilizedFromCurrentSaleKitFund = New System.Windows.Forms.Label()
        Me.lblTotalKitFund = New System.Windows.Forms.Label()
        Me.lblUtilizedFromCurrentSaleKitFundValue = New System.Windows.Forms.Label()
        Me.lblUtilizedFromCurrentSaleKitFund = New System.Windows.Forms.Label()
        Me.lblSalekitFundValue = New System.Windows.Forms.Label()
        Me.lblSalekitFund = New System.Windows.Forms.Label()
        Me.lblBalanceAfterUtilizedFromPreviousAccountBalance = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblUtilizedFromPreviousAccountBalanceValue = New System.Windows.Forms.Label()
        Me.lblUtilizedFromPreviousAccountBalance = New System.Windows.Forms.Label()
        Me.lblPreviousAccountBalanceValue = New System.Windows.Forms.Label()
        Me.lblPreviousAccountBalance = New System.Windows.Forms.Label()
        Me.lblSaleCashBackValue = New System.Windows.Forms.Label()
        Me.lblSaleCashBack = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblTotalCashBackKitFundBalanceValue = New System.Windows.Forms.Label()
        Me.lblTotalCashBackKitFundBalance = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.grbKitFundDetails.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.lblCustomerName)
        Me.Panel1.Controls.Add(Me.lblSaleKitFundBalanceValue)
        Me.Panel1.Controls.Add(Me.lblSaleKitFundBalance)
        Me.Panel1.Controls.Add(Me.grbKitFundDetails)
        Me.Panel1.Controls.Add(Me.lblSaleCashBackValue)
        Me.Panel1.Controls.Add(Me.lblSaleCashBack)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(437, 284)
        Me.Panel1.TabIndex = 5
        '
        'lblCustomerName
        '
        Me.lblCustomerName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomerName.Location = New System.Drawing.Point(17, 9)
        Me.lblCustomerName.Name = "lblCustomerName"
        Me.lblCustomerName.Size = New System.Drawing.Size(324, 13)
        Me.lblCustomerName.TabIndex = 6
        Me.lblCustomerName.Text = "Customer Name:"
        '
        'lblSaleKitFundBalanceValue
        '
        Me.lblSaleKitFundBalanceValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleKitFundBalanceValue.Location = New System.Drawing.Point(262, 54)
        Me.lblSaleKitFundBalanceValue.Name = "lblSaleKitFundBalanceValue"
        Me.lblSaleKitFundBalanceValue.Size = New System.Drawing.Size(99, 13)
        Me.lblSaleKitFundBalanceValue.TabIndex = 5
        Me.lblSaleKitFundBalanceValue.Text = "0.0"
        Me.lblSaleKitFundBalanceValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSaleKitFundBalance
        '
        Me.lblSaleKitFundBalance.AutoSize = True
        Me.lblSaleKitFundBalance.Location = New System.Drawing.Point(17, 54)
        Me.lblSaleKitFundBalance.Name = "lblSaleKitFundBalance"
        Me.lblSaleKitFundBalance.Size = New System.Drawing.Size(113, 13)
        Me.lblSaleKitFundBalance.TabIndex = 4
        Me.lblSaleKitFundBalance.Text = "Sale Kit Fund Balance:"
        '
        'grbKitFundDetails
        '
        Me.grbKitFundDetails.Controls.Add(Me.lblBalanceAfterUtilizedFromCurrentSaleKitFund)
        Me.grbKitFundDetails.Controls.Add(Me.lblTotalKitFund)
        Me.grbKitFundDetails.Controls.Add(Me.lblUtilizedFromCurrentSaleKitFundValue)
        Me.grbKitFundDetails.Controls.Add(Me.lblUtilizedFromCurrentSaleKitFund)
        Me.grbKitFundDetails.Controls.Add(Me.lblSalekitFundValue)
        Me.grbKitFundDetails.Controls.Add(Me.lblSalekitFund)
        Me.grbKitFundDetails.Controls.Add(Me.lblBalanceAfterUtilizedFromPreviousAccountBalance)
        Me.grbKitFundDetails.Controls.Add(Me.Label7)
        Me.grbKitFundDetails.Controls.Add(Me.lblUtilizedFromPreviousAccountBalanceValue)
        Me.grbKitFundDetails.Controls.Add(Me.lblUtilizedFromPreviousAccountBalance)
        Me.grbKitFundDetails.Controls.Add(Me.lblPreviousAccountBalanceValue)
        Me.grbKitFundDetails.Controls.Add(Me.lblPreviousAccountBalance)
        Me.grbKitFundDetails.Location = New System.Drawing.Point(12, 89)
        Me.grbKitFundDetails.Name = "grbKitFundDetails"
        Me.grbKitFundDetails.Size = New System.Drawing.Size(413, 182)
        Me.grbKitFundDetails.TabIndex = 3
        Me.grbKitFundDetails.TabStop = False
        Me.grbKitFundDetails.Text = "Kit Fund Details"
        '
        'lblBalanceAfterUtilizedFromCurrentSaleKitFund
        '
        Me.lblBalanceAfterUtilizedFromCurrentSaleKitFund.Location = New System.Drawing.Point(257, 153)
        Me.lblBalanceAfterUtilizedFromCurrentSaleKitFund.Name = "lblBalanceAfterUtilizedFromCurrentSaleKitFund"
        Me.lblBalanceAfterUtilizedFromCurrentSaleKitFund.Size = New System.Drawing.Size(93, 13)
        Me.lblBalanceAfterUtilizedFromCurrentSaleKitFund.TabIndex = 14
        Me.lblBalanceAfterUtilizedFromCurrentSaleKitFund.Text = "0.0"
        Me.lblBalanceAfterUtilizedFromCurrentSaleKitFund.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalKitFund
        '
        Me.lblTotalKitFund.AutoSize = True
        Me.lblTotalKitFund.Location = New System.Drawing.Point(300, 140)
        Me.lblTotalKitFund.Name = "lblTotalKitFund"
        Me.lblTotalKitFund.Size = New System.Drawing.Size(49, 13)
        Me.lblTotalKitFund.TabIndex = 13
        Me.lblTotalKitFund.Text = "_______"
        '
        'lblUtilizedFromCurrentSaleKitFundValue
        '
        Me.lblUtilizedFromCurrentSaleKitFundValue.Location = New System.Drawing.Point(257, 129)
        Me.lblUtilizedFromCurrentSaleKitFundValue.Name = "lblUtilizedFromCurrentSaleKitFundValue"
        Me.lblUtilizedFromCurrentSaleKitFundValue.Size = New System.Drawing.Size(93, 13)
        Me.lblUtilizedFromCurrentSaleKitFundValue.TabIndex = 12
        Me.lblUtilizedFromCurrentSaleKitFundValue.Text = "0.0"
        Me.lblUtilizedFromCurrentSaleKitFundValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUtilizedFromCurrentSaleKitFund
        '
        Me.lblUtilizedFromCurrentSaleKitFund.AutoSize = True
        Me.lblUtilizedFromCurrentSaleKitFund.Location = New System.Drawing.Point(64, 129)
        Me.lblUtilizedFromCurrentSaleKitFund.Name = "lblUtilizedFromCurrentSaleKitFund"
        Me.lblUtilizedFromCurrentSaleKitFund.Size = New System.Drawing.Size(45, 13)
        Me.lblUtilizedFromCurrentSaleKitFund.TabIndex = 11
        Me.lblUtilizedFromCurrentSaleKitFund.Text = "Utilized:"
        '
        'lblSalekitFundValue
        '
        Me.lblSalekitFundValue.Location = New System.Drawing.Point(257, 103)
        Me.lblSalekitFundValue.Name = "lblSalekitFundValue"
        Me.lblSalekitFundValue.Size = New System.Drawing.Size(93, 13)
        Me.lblSalekitFundValue.TabIndex = 10
        Me.lblSalekitFundValue.Text = "0.0"
        Me.lblSalekitFundValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSalekitFund
        '
        Me.lblSalekitFund.AutoSize = True
        Me.lblSalekitFund.Location = New System.Drawing.Point(64, 103)
        Me.lblSalekitFund.Name = "lblSalekitFund"
        Me.lblSalekitFund.Size = New System.Drawing.Size(73, 13)
        Me.lblSalekitFund.TabIndex = 9
        Me.lblSalekitFund.Text = "Sale Kit Fund:"
        '
        'lblBalanceAfterUtilizedFromPreviousAccountBalance
        '
        Me.lblBalanceAfterUtilizedFromPreviousAccountBalance.Location = New System.Drawing.Point(257, 72)
        Me.lblBalanceAfterUtilizedFromPreviousAccountBalance.Name = "lblBalanceAfterUtilizedFromPreviousAccountBalance"
        Me.lblBalanceAfterUtilizedFromPreviousAccountBalance.Size = New System.Drawing.Size(93, 13)
        Me.lblBalanceAfterUtilizedFromPreviousAccountBalance.TabIndex = 8
        Me.lblBalanceAfterUtilizedFromPreviousAccountBalance.Text = "0.0"
        Me.lblBalanceAfterUtilizedFromPreviousAccountBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(300, 59)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "_______"
        '
        'lblUtilizedFromPreviousAccountBalanceValue
        '
        Me.lblUtilizedFromPreviousAccountBalanceValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUtilizedFromPreviousAccountBalanceValue.Location = New System.Drawing.Point(257, 47)
        Me.lblUtilizedFromPreviousAccountBalanceValue.Name = "lblUtilizedFromPreviousAccountBalanceValue"
        Me.lblUtilizedFromPreviousAccountBalanceValue.Size = New System.Drawing.Size(93, 13)
        Me.lblUtilizedFromPreviousAccountBalanceValue.TabIndex = 6
        Me.lblUtilizedFromPreviousAccountBalanceValue.Text = "0.0"
        Me.lblUtilizedFromPreviousAccountBalanceValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUtilizedFromPreviousAccountBalance
        '
        Me.lblUtilizedFromPreviousAccountBalance.AutoSize = True
        Me.lblUtilizedFromPreviousAccountBalance.Location = New System.Drawing.Point(64, 47)
        Me.lblUtilizedFromPreviousAccountBalance.Name = "lblUtilizedFromPreviousAccountBalance"
        Me.lblUtilizedFromPreviousAccountBalance.Size = New System.Drawing.Size(45, 13)
        Me.lblUtilizedFromPreviousAccountBalance.TabIndex = 5
        Me.lblUtilizedFromPreviousAccountBalance.Text = "Utilized:"
        '
        'lblPreviousAccountBalanceValue
        '
        Me.lblPreviousAccountBalanceValue.Location = New System.Drawing.Point(257, 23)
        Me.lblPreviousAccountBalanceValue.Name = "lblPreviousAccountBalanceValue"
        Me.lblPreviousAccountBalanceValue.Size = New System.Drawing.Size(93, 13)
        Me.lblPreviousAccountBalanceValue.TabIndex = 4
        Me.lblPreviousAccountBalanceValue.Text = "0.0"
        Me.lblPreviousAccountBalanceValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPreviousAccountBalance
        '
        Me.lblPreviousAccountBalance.AutoSize = True
        Me.lblPreviousAccountBalance.Location = New System.Drawing.Point(64, 23)
        Me.lblPreviousAccountBalance.Name = "lblPreviousAccountBalance"
        Me.lblPreviousAccountBalance.Size = New System.Drawing.Size(134, 13)
        Me.lblPreviousAccountBalance.TabIndex = 3
        Me.lblPreviousAccountBalance.Text = "Previous Account Balance:"
        '
        'lblSaleCashBackValue
        '
        Me.lblSaleCashBackValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleCashBackValue.Location = New System.Drawing.Point(265, 32)
        Me.lblSaleCashBackValue.Name = "lblSaleCashBackValue"
        Me.lblSaleCashBackValue.Size = New System.Drawing.Size(96, 13)
        Me.lblSaleCashBackValue.TabIndex = 2
        Me.lblSaleCashBackValue.Text = "0.0"
        Me.lblSaleCashBackValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSaleCashBack
        '
        Me.lblSaleCashBack.AutoSize = True
        Me.lblSaleCashBack.Location = New System.Drawing.Point(17, 32)
        Me.lblSaleCashBack.Name = "lblSaleCashBack"
        Me.lblSaleCashBack.Size = New System.Drawing.Size(83, 13)
        Me.lblSaleCashBack.TabIndex = 1
        Me.lblSaleCashBack.Text = "Sale Cash Back:"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.lblTotalCashBackKitFundBalanceValue)
        Me.Panel2.Controls.Add(Me.lblTotalCashBackKitFundBalance)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(10, 294)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(437, 42)
        Me.Panel2.TabIndex = 4
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = My.Resources.Resources.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(344, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "&Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'lblTotalCashBackKitFundBalanceValue
        '
        Me.lblTotalCashBackKitFundBalanceValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCashBackKitFundBalanceValue.Location = New System.Drawing.Point(249, 15)
        Me.lblTotalCashBackKitFundBalanceValue.Name = "lblTotalCashBackKitFundBalanceValue"
        Me.lblTotalCashBackKitFundBalanceValue.Size = New System.Drawing.Size(92, 13)
        Me.lblTotalCashBackKitFundBalanceValue.TabIndex = 9
        Me.lblTotalCashBackKitFundBalanceValue.Text = "0.0"
        Me.lblTotalCashBackKitFundBalanceValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalCashBackKitFundBalance
        '
        Me.lblTotalCashBackKitFundBalance.AutoSize = True
        Me.lblTotalCashBackKitFundBalance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCashBackKitFundBalance.Location = New System.Drawing.Point(9, 15)
        Me.lblTotalCashBackKitFundBalance.Name = "lblTotalCashBackKitFundBalance"
        Me.lblTotalCashBackKitFundBalance.Size = New System.Drawing.Size(229, 13)
        Me.lblTotalCashBackKitFundBalance.TabIndex = 8
        Me.lblTotalCashBackKitFundBalance.Text = "Sale total Cash back && Kit fund balance:"
        '
        'frmCashBackKitFundBreakDown
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(457, 346)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCashBackKitFundBreakDown"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "cash back & kit fund"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grbKitFundDetails.ResumeLayout(False)
        Me.grbKitFundDetails.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblSaleKitFundBalanceValue As System.Windows.Forms.Label
    Friend WithEvents lblSaleKitFundBalance As System.Windows.Forms.Label
    Friend WithEvents grbKitFundDetails As System.Windows.Forms.GroupBox
    Friend WithEvents lblUtilizedFromCurrentSaleKitFundValue As System.Windows.Forms.Label
    Friend WithEvents lblUtilizedFromCurrentSaleKitFund As System.Windows.Forms.Label
    Friend WithEvents lblSalekitFundValue As System.Windows.Forms.Label
    Friend WithEvents lblSalekitFund As System.Windows.Forms.Label
    Friend WithEvents lblBalanceAfterUtilizedFromPreviousAccountBalance As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblUtilizedFromPreviousAccountBalanceValue As System.Windows.Forms.Label
    Friend WithEvents lblUtilizedFromPreviousAccountBalance As System.Windows.Forms.Label
    Friend WithEvents lblPreviousAccountBalanceValue As System.Windows.Forms.Label
    Friend WithEvents lblPreviousAccountBalance As System.Windows.Forms.Label
    Friend WithEvents lblSaleCashBackValue As System.Windows.Forms.Label
    Friend WithEvents lblSaleCashBack As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblBalanceAfterUtilizedFromCurrentSaleKitFund As System.Windows.Forms.Label
    Friend WithEvents lblTotalKitFund As System.Windows.Forms.Label
    Friend WithEvents lblCustomerName As System.Windows.Forms.Label
    Friend WithEvents lblTotalCashBackKitFundBalanceValue As System.Windows.Forms.Label
    Friend WithEvents lblTotalCashBackKitFundBalance As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
