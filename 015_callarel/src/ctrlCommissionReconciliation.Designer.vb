<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlCommissionReconciliation
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.pnlComponentElement = New System.Windows.Forms.Panel
        Me.chkPayRegardlessofComm = New System.Windows.Forms.CheckBox
        Me.lblDealerCommissionDueDate = New System.Windows.Forms.Label
        Me.txtDealerCommissionPaid = New callarel.CurrencyTextBox
        Me.txtDealerOutstanding = New callarel.CurrencyTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtElementPreviousPayment = New callarel.CurrencyTextBox
        Me.txtElementPaymentAmt = New callarel.CurrencyTextBox
        Me.txtElememtExpectedPayment = New callarel.CurrencyTextBox
        Me.btnElementPayment = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblElementPaymentExpectedDate = New System.Windows.Forms.Label
        Me.lblElementName = New System.Windows.Forms.Label
        Me.pnlComponentElement.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlComponentElement
        '
        Me.pnlComponentElement.AutoSize = True
        Me.pnlComponentElement.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlComponentElement.Controls.Add(Me.chkPayRegardlessofComm)
        Me.pnlComponentElement.Controls.Add(Me.lblDealerCommissionDueDate)
        Me.pnlComponentElement.Controls.Add(Me.txtDealerCommissionPaid)
        Me.pnlComponentElement.Controls.Add(Me.txtDealerOutstanding)
        Me.pnlComponentElement.Controls.Add(Me.Label1)
        Me.pnlComponentElement.Controls.Add(Me.txtElementPreviousPayment)
        Me.pnlComponentElement.Controls.Add(Me.txtElementPaymentAmt)
        Me.pnlComponentElement.Controls.Add(Me.txtElememtExpectedPayment)
        Me.pnlComponentElement.Controls.Add(Me.btnElementPayment)
        Me.pnlComponentElement.Controls.Add(Me.Label17)
        Me.pnlComponentElement.Controls.Add(Me.Label16)
        Me.pnlComponentElement.Controls.Add(Me.lblElementPaymentExpectedDate)
        Me.pnlComponentElement.Controls.Add(Me.lblElementName)
        Me.pnlComponentElement.Location = New System.Drawing.Point(3, 0)
        Me.pnlComponentElement.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlComponentElement.Name = "pnlComponentElement"
        Me.pnlComponentElement.Size = New System.Drawing.Size(932, 22)
        Me.pnlComponentElement.TabIndex = 3
        '
        'chkPayRegardlessofComm
        '
        Me.chkPayRegardlessofComm.AutoSize = True
        Me.chkPayRegardlessofComm.Location = New System.Drawing.Point(914, 4)
        Me.chkPayRegardlessofComm.Name = "chkPayRegardlessofComm"
        Me.chkPayRegardlessofComm.Size = New System.Drawing.Size(15, 14)
        Me.chkPayRegardlessofComm.TabIndex = 9
        Me.chkPayRegardlessofComm.UseVisualStyleBackColor = True
        '
        'lblDealerCommissionDueDate
        '
        Me.lblDealerCommissionDueDate.Location = New System.Drawing.Point(648, 4)
        Me.lblDealerCommissionDueDate.Name = "lblDealerCommissionDueDate"
        Me.lblDealerCommissionDueDate.Size = New System.Drawing.Size(67, 15)
        Me.lblDealerCommissionDueDate.TabIndex = 8
        Me.lblDealerCommissionDueDate.Text = "Label16"
        '
        'txtDealerCommissionPaid
        '
        Me.txtDealerCommissionPaid.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtDealerCommissionPaid.Location = New System.Drawing.Point(716, 1)
        Me.txtDealerCommissionPaid.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.txtDealerCommissionPaid.Name = "txtDealerCommissionPaid"
        Me.txtDealerCommissionPaid.ReadOnly = True
        Me.txtDealerCommissionPaid.Size = New System.Drawing.Size(67, 20)
        Me.txtDealerCommissionPaid.TabIndex = 7
        Me.txtDealerCommissionPaid.Text = "0.0"
        Me.txtDealerCommissionPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDealerOutstanding
        '
        Me.txtDealerOutstanding.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtDealerOutstanding.Location = New System.Drawing.Point(798, 1)
        Me.txtDealerOutstanding.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.txtDealerOutstanding.Name = "txtDealerOutstanding"
        Me.txtDealerOutstanding.ReadOnly = True
        Me.txtDealerOutstanding.Size = New System.Drawing.Size(67, 20)
        Me.txtDealerOutstanding.TabIndex = 6
        Me.txtDealerOutstanding.Text = "0.0"
        Me.txtDealerOutstanding.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(336, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(4, 19)
        Me.Label1.TabIndex = 5
        '
        'txtElementPreviousPayment
        '
        Me.txtElementPreviousPayment.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtElementPreviousPayment.Location = New System.Drawing.Point(356, 1)
        Me.txtElementPreviousPayment.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.txtElementPreviousPayment.Name = "txtElementPreviousPayment"
        Me.txtElementPreviousPayment.ReadOnly = True
        Me.txtElementPreviousPayment.Size = New System.Drawing.Size(67, 20)
        Me.txtElementPreviousPayment.TabIndex = 4
        Me.txtElementPreviousPayment.Text = "0.0"
        Me.txtElementPreviousPayment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtElementPaymentAmt
        '
        Me.txtElementPaymentAmt.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtElementPaymentAmt.Location = New System.Drawing.Point(440, 1)
        Me.txtElementPaymentAmt.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.txtElementPaymentAmt.MaxLength = 10
        Me.txtElementPaymentAmt.Name = "txtElementPaymentAmt"
        Me.txtElementPaymentAmt.Size = New System.Drawing.Size(67, 20)
        Me.txtElementPaymentAmt.TabIndex = 4
        Me.txtElementPaymentAmt.Text = "0.0"
        Me.txtElementPaymentAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtElememtExpectedPayment
        '
        Me.txtElememtExpectedPayment.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtElememtExpectedPayment.Location = New System.Drawing.Point(203, 1)
        Me.txtElememtExpectedPayment.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.txtElememtExpectedPayment.Name = "txtElememtExpectedPayment"
        Me.txtElememtExpectedPayment.ReadOnly = True
        Me.txtElememtExpectedPayment.Size = New System.Drawing.Size(67, 20)
        Me.txtElememtExpectedPayment.TabIndex = 3
        Me.txtElememtExpectedPayment.Text = "0.0"
        Me.txtElememtExpectedPayment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnElementPayment
        '
        Me.btnElementPayment.Location = New System.Drawing.Point(561, -1)
        Me.btnElementPayment.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.btnElementPayment.Name = "btnElementPayment"
        Me.btnElementPayment.Size = New System.Drawing.Size(75, 23)
        Me.btnElementPayment.TabIndex = 2
        Me.btnElementPayment.Text = "Pay"
        Me.btnElementPayment.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(508, 4)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(54, 15)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "(Ex. VAT)"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(272, 4)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(54, 15)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "(Ex. VAT)"
        '
        'lblElementPaymentExpectedDate
        '
        Me.lblElementPaymentExpectedDate.Location = New System.Drawing.Point(130, 4)
        Me.lblElementPaymentExpectedDate.Name = "lblElementPaymentExpectedDate"
        Me.lblElementPaymentExpectedDate.Size = New System.Drawing.Size(67, 15)
        Me.lblElementPaymentExpectedDate.TabIndex = 0
        Me.lblElementPaymentExpectedDate.Text = "Label16"
        '
        'lblElementName
        '
        Me.lblElementName.Location = New System.Drawing.Point(3, 4)
        Me.lblElementName.Name = "lblElementName"
        Me.lblElementName.Size = New System.Drawing.Size(121, 13)
        Me.lblElementName.TabIndex = 0
        Me.lblElementName.Text = "Label16"
        '
        'ctrlCommissionReconciliation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.Controls.Add(Me.pnlComponentElement)
        Me.Name = "ctrlCommissionReconciliation"
        Me.Size = New System.Drawing.Size(938, 22)
        Me.pnlComponentElement.ResumeLayout(False)
        Me.pnlComponentElement.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlComponentElement As System.Windows.Forms.Panel
    Friend WithEvents btnElementPayment As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblElementPaymentExpectedDate As System.Windows.Forms.Label
    Friend WithEvents lblElementName As System.Windows.Forms.Label
    Friend WithEvents txtElememtExpectedPayment As callarel.CurrencyTextBox
    Friend WithEvents txtElementPaymentAmt As callarel.CurrencyTextBox
    Friend WithEvents txtElementPreviousPayment As callarel.CurrencyTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDealerCommissionPaid As callarel.CurrencyTextBox
    Friend WithEvents txtDealerOutstanding As callarel.CurrencyTextBox
    Friend WithEvents lblDealerCommissionDueDate As System.Windows.Forms.Label
    Friend WithEvents chkPayRegardlessofComm As System.Windows.Forms.CheckBox

End Class
