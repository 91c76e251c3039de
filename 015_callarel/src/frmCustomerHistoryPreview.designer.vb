<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerHistoryPreview
    Inherits frmBase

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
        Me.PnlText = New System.Windows.Forms.Panel()
        Me.pnlWeb = New System.Windows.Forms.Panel()
        Me.webEmail = New System.Windows.Forms.WebBrowser()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.PnlText.SuspendLayout()
        Me.pnlWeb.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlText
        '
        Me.PnlText.BackColor = System.Drawing.Color.Transparent
        Me.PnlText.Controls.Add(Me.pnlWeb)
        Me.PnlText.Controls.Add(Me.txtText)
        Me.PnlText.Location = New System.Drawing.Point(12, 12)
        Me.PnlText.Name = "PnlText"
        Me.PnlText.Size = New System.Drawing.Size(874, 532)
        Me.PnlText.TabIndex = 0
        '
        'pnlWeb
        '
        Me.pnlWeb.Controls.Add(Me.webEmail)
        Me.pnlWeb.Location = New System.Drawing.Point(0, 0)
        Me.pnlWeb.Name = "pnlWeb"
        Me.pnlWeb.Size = New System.Drawing.Size(874, 532)
        Me.pnlWeb.TabIndex = 1
        '
        'webEmail
        '
        Me.webEmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webEmail.Location = New System.Drawing.Point(0, 0)
        Me.webEmail.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webEmail.Name = "webEmail"
        Me.webEmail.Size = New System.Drawing.Size(874, 532)
        Me.webEmail.TabIndex = 0
        '
        'txtText
        '
        Me.txtText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtText.Location = New System.Drawing.Point(0, 0)
        Me.txtText.Multiline = True
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(874, 532)
        Me.txtText.TabIndex = 0
        '
        'frmCustomerHistoryPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(898, 556)
        Me.Controls.Add(Me.PnlText)
        Me.Name = "frmCustomerHistoryPreview"
        Me.PnlText.ResumeLayout(False)
        Me.PnlText.PerformLayout()
        Me.pnlWeb.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PnlText As System.Windows.Forms.Panel
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents pnlWeb As System.Windows.Forms.Panel
    Friend WithEvents webEmail As System.Windows.Forms.WebBrowser


End Class
