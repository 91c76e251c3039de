<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMultipleAddresses
    Inherits Calritro.View.Common.frmBase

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAddresses = New System.Windows.Forms.Label()
        Me.lstAddresses = New System.Windows.Forms.ListBox()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblAddresses
        '
        Me.lblAddresses.AutoSize = True
        Me.lblAddresses.Location = New System.Drawing.Point(12, 9)
        Me.lblAddresses.Name = "lblAddresses"
        Me.lblAddresses.Text = "The network holds more than one address. Please select the customer's address:"
        '
        'lstAddresses
        '
        Me.lstAddresses.Location = New System.Drawing.Point(12, 30)
        Me.lstAddresses.Name = "lstAddresses"
        Me.lstAddresses.Size = New System.Drawing.Size(500, 160)
        Me.lstAddresses.TabIndex = 0
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(437, 198)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(75, 25)
        Me.btnSelect.TabIndex = 1
        Me.btnSelect.Text = "Select"
        '
        'frmMultipleAddresses
        '
        Me.AcceptButton = Me.btnSelect
        Me.ClientSize = New System.Drawing.Size(524, 232)
        Me.Controls.Add(Me.lblAddresses)
        Me.Controls.Add(Me.lstAddresses)
        Me.Controls.Add(Me.btnSelect)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMultipleAddresses"
        Me.Text = "Multiple Addresses"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAddresses As System.Windows.Forms.Label
    Friend WithEvents lstAddresses As System.Windows.Forms.ListBox
    Friend WithEvents btnSelect As System.Windows.Forms.Button
End Class
