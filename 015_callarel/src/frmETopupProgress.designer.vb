<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmETopupProgress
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
        Me.pbETopups = New System.Windows.Forms.ProgressBar()
        Me.lblETopupCount = New System.Windows.Forms.Label()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.bkwETopup = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        '
        'pbETopups
        '
        Me.pbETopups.Location = New System.Drawing.Point(12, 61)
        Me.pbETopups.Name = "pbETopups"
        Me.pbETopups.Size = New System.Drawing.Size(295, 21)
        Me.pbETopups.TabIndex = 0
        '
        'lblETopupCount
        '
        Me.lblETopupCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblETopupCount.AutoEllipsis = True
        Me.lblETopupCount.BackColor = System.Drawing.Color.Transparent
        Me.lblETopupCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblETopupCount.Location = New System.Drawing.Point(0, 18)
        Me.lblETopupCount.Name = "lblETopupCount"
        Me.lblETopupCount.Size = New System.Drawing.Size(319, 13)
        Me.lblETopupCount.TabIndex = 1
        Me.lblETopupCount.Text = "eTopup 1 of 1"
        Me.lblETopupCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgress
        '
        Me.lblProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProgress.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgress.Location = New System.Drawing.Point(3, 31)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(316, 18)
        Me.lblProgress.TabIndex = 1
        Me.lblProgress.Text = "Request in progress"
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'bkwETopup
        '
        Me.bkwETopup.WorkerReportsProgress = True
        Me.bkwETopup.WorkerSupportsCancellation = True
        '
        'frmETopupProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(319, 95)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.lblETopupCount)
        Me.Controls.Add(Me.pbETopups)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmETopupProgress"
        Me.Text = "Request Progress"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbETopups As System.Windows.Forms.ProgressBar
    Friend WithEvents lblETopupCount As System.Windows.Forms.Label
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents bkwETopup As System.ComponentModel.BackgroundWorker
End Class
