<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerOutstandingAmountDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomerOutstandingAmountDetails))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblUnallocatedAdjustment = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblUnallocatedRefunds = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblUnallocatedPayments = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblOutstandingCreditNotes = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblOutstandingInvoices = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblOutstandingPurchases = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblInvoicedCommission = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblCurrentCommission = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblCreditLimit = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblAvailableToSpend = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.lblCurrentCommission)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(10, 320)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(360, 42)
        Me.Panel2.TabIndex = 2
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
        Me.btnClose.Location = New System.Drawing.Point(268, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = " Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.lblAvailableToSpend)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lblCustomer)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(360, 310)
        Me.Panel1.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblUnallocatedAdjustment)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lblUnallocatedRefunds)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.lblUnallocatedPayments)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblOutstandingCreditNotes)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.lblOutstandingInvoices)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.lblOutstandingPurchases)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.lblInvoicedCommission)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lblCreditLimit)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 56)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(336, 249)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Details"
        '
        'lblUnallocatedAdjustment
        '
        Me.lblUnallocatedAdjustment.Location = New System.Drawing.Point(229, 205)
        Me.lblUnallocatedAdjustment.Name = "lblUnallocatedAdjustment"
        Me.lblUnallocatedAdjustment.Size = New System.Drawing.Size(93, 13)
        Me.lblUnallocatedAdjustment.TabIndex = 20
        Me.lblUnallocatedAdjustment.Text = "0.0"
        Me.lblUnallocatedAdjustment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(88, 205)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(125, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Unallocated Adjustment:"
        '
        'lblUnallocatedRefunds
        '
        Me.lblUnallocatedRefunds.Location = New System.Drawing.Point(229, 181)
        Me.lblUnallocatedRefunds.Name = "lblUnallocatedRefunds"
        Me.lblUnallocatedRefunds.Size = New System.Drawing.Size(93, 13)
        Me.lblUnallocatedRefunds.TabIndex = 18
        Me.lblUnallocatedRefunds.Text = "0.0"
        Me.lblUnallocatedRefunds.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(88, 181)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(110, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Unallocated Refunds:"
        '
        'lblUnallocatedPayments
        '
        Me.lblUnallocatedPayments.Location = New System.Drawing.Point(229, 155)
        Me.lblUnallocatedPayments.Name = "lblUnallocatedPayments"
        Me.lblUnallocatedPayments.Size = New System.Drawing.Size(93, 13)
        Me.lblUnallocatedPayments.TabIndex = 16
        Me.lblUnallocatedPayments.Text = "0.0"
        Me.lblUnallocatedPayments.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(88, 155)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(117, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Unallocated Payments:"
        '
        'lblOutstandingCreditNotes
        '
        Me.lblOutstandingCreditNotes.Location = New System.Drawing.Point(229, 129)
        Me.lblOutstandingCreditNotes.Name = "lblOutstandingCreditNotes"
        Me.lblOutstandingCreditNotes.Size = New System.Drawing.Size(93, 13)
        Me.lblOutstandingCreditNotes.TabIndex = 14
        Me.lblOutstandingCreditNotes.Text = "0.0"
        Me.lblOutstandingCreditNotes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(88, 129)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(133, 13)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "Outstanding Credit Notes:"
        '
        'lblOutstandingInvoices
        '
        Me.lblOutstandingInvoices.Location = New System.Drawing.Point(229, 104)
        Me.lblOutstandingInvoices.Name = "lblOutstandingInvoices"
        Me.lblOutstandingInvoices.Size = New System.Drawing.Size(93, 13)
        Me.lblOutstandingInvoices.TabIndex = 12
        Me.lblOutstandingInvoices.Text = "0.0"
        Me.lblOutstandingInvoices.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(88, 104)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(113, 13)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Outstanding Invoices:"
        '
        'lblOutstandingPurchases
        '
        Me.lblOutstandingPurchases.Location = New System.Drawing.Point(229, 78)
        Me.lblOutstandingPurchases.Name = "lblOutstandingPurchases"
        Me.lblOutstandingPurchases.Size = New System.Drawing.Size(93, 13)
        Me.lblOutstandingPurchases.TabIndex = 10
        Me.lblOutstandingPurchases.Text = "0.0"
        Me.lblOutstandingPurchases.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(88, 78)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(122, 13)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Outstanding Purchases:"
        '
        'lblInvoicedCommission
        '
        Me.lblInvoicedCommission.Location = New System.Drawing.Point(229, 53)
        Me.lblInvoicedCommission.Name = "lblInvoicedCommission"
        Me.lblInvoicedCommission.Size = New System.Drawing.Size(93, 13)
        Me.lblInvoicedCommission.TabIndex = 8
        Me.lblInvoicedCommission.Text = "0.0"
        Me.lblInvoicedCommission.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(88, 53)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(110, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Invoiced Commission:"
        '
        'lblCurrentCommission
        '
        Me.lblCurrentCommission.Location = New System.Drawing.Point(154, 15)
        Me.lblCurrentCommission.Name = "lblCurrentCommission"
        Me.lblCurrentCommission.Size = New System.Drawing.Size(93, 13)
        Me.lblCurrentCommission.TabIndex = 6
        Me.lblCurrentCommission.Text = "0.0"
        Me.lblCurrentCommission.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCurrentCommission.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(106, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Current Commission:"
        Me.Label5.Visible = False
        '
        'lblCreditLimit
        '
        Me.lblCreditLimit.Location = New System.Drawing.Point(229, 29)
        Me.lblCreditLimit.Name = "lblCreditLimit"
        Me.lblCreditLimit.Size = New System.Drawing.Size(93, 13)
        Me.lblCreditLimit.TabIndex = 4
        Me.lblCreditLimit.Text = "0.0"
        Me.lblCreditLimit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(88, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Credit Limit:"
        '
        'lblAvailableToSpend
        '
        Me.lblAvailableToSpend.Location = New System.Drawing.Point(117, 35)
        Me.lblAvailableToSpend.Name = "lblAvailableToSpend"
        Me.lblAvailableToSpend.Size = New System.Drawing.Size(93, 13)
        Me.lblAvailableToSpend.TabIndex = 2
        Me.lblAvailableToSpend.Text = "0.0"
        Me.lblAvailableToSpend.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Available To Spend:"
        '
        'lblCustomer
        '
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomer.Location = New System.Drawing.Point(9, 9)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(44, 13)
        Me.lblCustomer.TabIndex = 0
        Me.lblCustomer.Text = "Label1"
        '
        'frmCustomerOutstandingAmountDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 372)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCustomerOutstandingAmountDetails"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Protected Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents lblAvailableToSpend As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCreditLimit As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblOutstandingCreditNotes As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblOutstandingInvoices As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblOutstandingPurchases As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblInvoicedCommission As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblCurrentCommission As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblUnallocatedRefunds As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblUnallocatedPayments As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblUnallocatedAdjustment As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
