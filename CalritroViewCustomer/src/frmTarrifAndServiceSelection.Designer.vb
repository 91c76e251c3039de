<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTarrifAndServiceSelection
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
        Me.lblPricePlan = New System.Windows.Forms.Label()
        Me.cmbPricePlan = New System.Windows.Forms.ComboBox()
        Me.lblServiceOptions = New System.Windows.Forms.Label()
        Me.chkServiceOptions = New System.Windows.Forms.CheckedListBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblPricePlan
        '
        Me.lblPricePlan.AutoSize = True
        Me.lblPricePlan.Location = New System.Drawing.Point(12, 15)
        Me.lblPricePlan.Name = "lblPricePlan"
        Me.lblPricePlan.Text = "Tariff"
        '
        'cmbPricePlan
        '
        Me.cmbPricePlan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPricePlan.Location = New System.Drawing.Point(100, 12)
        Me.cmbPricePlan.Name = "cmbPricePlan"
        Me.cmbPricePlan.Size = New System.Drawing.Size(380, 21)
        Me.cmbPricePlan.TabIndex = 0
        '
        'lblServiceOptions
        '
        Me.lblServiceOptions.AutoSize = True
        Me.lblServiceOptions.Location = New System.Drawing.Point(12, 44)
        Me.lblServiceOptions.Name = "lblServiceOptions"
        Me.lblServiceOptions.Text = "Tariff Options"
        '
        'chkServiceOptions
        '
        Me.chkServiceOptions.CheckOnClick = True
        Me.chkServiceOptions.Location = New System.Drawing.Point(100, 44)
        Me.chkServiceOptions.Name = "chkServiceOptions"
        Me.chkServiceOptions.Size = New System.Drawing.Size(380, 184)
        Me.chkServiceOptions.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(324, 238)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(405, 238)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'frmTarrifAndServiceSelection
        '
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(492, 272)
        Me.Controls.Add(Me.lblPricePlan)
        Me.Controls.Add(Me.cmbPricePlan)
        Me.Controls.Add(Me.lblServiceOptions)
        Me.Controls.Add(Me.chkServiceOptions)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTarrifAndServiceSelection"
        Me.Text = "Tariff and Service Selection"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPricePlan As System.Windows.Forms.Label
    Friend WithEvents cmbPricePlan As System.Windows.Forms.ComboBox
    Friend WithEvents lblServiceOptions As System.Windows.Forms.Label
    Friend WithEvents chkServiceOptions As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
