<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SupplierCredit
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
        Me.ctxtAmountToAllocate = New Calritro.View.Common.CurrencyTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCreditNoteRef = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblSupplierReturnRef = New System.Windows.Forms.Label()
        Me.pnlSupplierReturnRef = New System.Windows.Forms.Panel()
        Me.lblDespacthRef = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlSupplierReturnRef.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctxtAmountToAllocate
        '
        Me.ctxtAmountToAllocate.Amount = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.ctxtAmountToAllocate.Location = New System.Drawing.Point(113, 31)
        Me.ctxtAmountToAllocate.Name = "ctxtAmountToAllocate"
        Me.ctxtAmountToAllocate.Size = New System.Drawing.Size(100, 20)
        Me.ctxtAmountToAllocate.TabIndex = 10
        Me.ctxtAmountToAllocate.Text = "0.00"
        Me.ctxtAmountToAllocate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Amount to allocate:"
        '
        'txtCreditNoteRef
        '
        Me.txtCreditNoteRef.Location = New System.Drawing.Point(113, 5)
        Me.txtCreditNoteRef.Name = "txtCreditNoteRef"
        Me.txtCreditNoteRef.Size = New System.Drawing.Size(187, 20)
        Me.txtCreditNoteRef.TabIndex = 121
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 13)
        Me.Label2.TabIndex = 120
        Me.Label2.Text = "Credit note ref:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 13)
        Me.Label3.TabIndex = 123
        Me.Label3.Text = "Supplier return ref:"
        '
        'lblSupplierReturnRef
        '
        Me.lblSupplierReturnRef.AutoSize = True
        Me.lblSupplierReturnRef.Location = New System.Drawing.Point(125, 8)
        Me.lblSupplierReturnRef.Name = "lblSupplierReturnRef"
        Me.lblSupplierReturnRef.Size = New System.Drawing.Size(94, 13)
        Me.lblSupplierReturnRef.TabIndex = 125
        Me.lblSupplierReturnRef.Text = "SupplierReturnRef"
        '
        'pnlSupplierReturnRef
        '
        Me.pnlSupplierReturnRef.Controls.Add(Me.lblDespacthRef)
        Me.pnlSupplierReturnRef.Controls.Add(Me.Label5)
        Me.pnlSupplierReturnRef.Controls.Add(Me.lblSupplierReturnRef)
        Me.pnlSupplierReturnRef.Controls.Add(Me.Label3)
        Me.pnlSupplierReturnRef.Location = New System.Drawing.Point(314, 0)
        Me.pnlSupplierReturnRef.Name = "pnlSupplierReturnRef"
        Me.pnlSupplierReturnRef.Size = New System.Drawing.Size(353, 51)
        Me.pnlSupplierReturnRef.TabIndex = 126
        Me.pnlSupplierReturnRef.Visible = False
        '
        'lblDespacthRef
        '
        Me.lblDespacthRef.AutoSize = True
        Me.lblDespacthRef.Location = New System.Drawing.Point(125, 31)
        Me.lblDespacthRef.Name = "lblDespacthRef"
        Me.lblDespacthRef.Size = New System.Drawing.Size(94, 13)
        Me.lblDespacthRef.TabIndex = 127
        Me.lblDespacthRef.Text = "SupplierReturnRef"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(3, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 13)
        Me.Label5.TabIndex = 126
        Me.Label5.Text = "Despatch ref:"
        '
        'SupplierCredit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.pnlSupplierReturnRef)
        Me.Controls.Add(Me.txtCreditNoteRef)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ctxtAmountToAllocate)
        Me.Controls.Add(Me.Label1)
        Me.Name = "SupplierCredit"
        Me.Size = New System.Drawing.Size(672, 62)
        Me.pnlSupplierReturnRef.ResumeLayout(False)
        Me.pnlSupplierReturnRef.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ctxtAmountToAllocate As Calritro.View.Common.CurrencyTextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtCreditNoteRef As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents lblSupplierReturnRef As System.Windows.Forms.Label
    Friend WithEvents pnlSupplierReturnRef As System.Windows.Forms.Panel
    Public WithEvents lblDespacthRef As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label

End Class
