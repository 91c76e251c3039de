<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IssueCustomerRefund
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
        Me.gpbDetails = New BarTender.GroupPaneBar
        CType(Me.gpbDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gpbDetails
        '
        Me.gpbDetails.AutoScroll = True
        Me.gpbDetails.BackColor = System.Drawing.Color.AliceBlue
        Me.gpbDetails.BorderColor = System.Drawing.Color.Transparent
        Me.gpbDetails.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gpbDetails.ButtonArrowColor = System.Drawing.Color.MidnightBlue
        Me.gpbDetails.ButtonHighlightColor = System.Drawing.Color.DodgerBlue
        Me.gpbDetails.HeaderColor1 = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gpbDetails.HeaderColor2 = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gpbDetails.Location = New System.Drawing.Point(3, 3)
        Me.gpbDetails.MinimumExpandedHeight = 30
        Me.gpbDetails.Name = "gpbDetails"
        Me.gpbDetails.Padding = New System.Windows.Forms.Padding(1)
        Me.gpbDetails.Size = New System.Drawing.Size(700, 105)
        Me.gpbDetails.TabIndex = 12
        '
        'IssueCustomerRefund
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.gpbDetails)
        Me.Name = "IssueCustomerRefund"
        Me.Size = New System.Drawing.Size(877, 112)
        CType(Me.gpbDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents gpbDetails As BarTender.GroupPaneBar
    Public WithEvents customerRefundGP As BarTender.GroupPane
    Public WithEvents customerCreditGP As BarTender.GroupPane
End Class
