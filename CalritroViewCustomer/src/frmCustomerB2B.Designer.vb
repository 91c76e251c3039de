<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerB2B
    Inherits frmCustomer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'frmCustomerB2B
        '
        Me.Name = "frmCustomerB2B"
        Me.ResumeLayout(False)

    End Sub
End Class
