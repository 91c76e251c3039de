<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAudioPlayView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAudioPlayView))
        Me.dgvAudio = New System.Windows.Forms.DataGridView
        Me.pnlGrid = New System.Windows.Forms.Panel
        Me.pnlPlayControl = New System.Windows.Forms.Panel
        Me.wmPlayer = New AxWMPLib.AxWindowsMediaPlayer
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.dgvAudio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGrid.SuspendLayout()
        Me.pnlPlayControl.SuspendLayout()
        CType(Me.wmPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvAudio
        '
        Me.dgvAudio.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAudio.Location = New System.Drawing.Point(0, 0)
        Me.dgvAudio.Name = "dgvAudio"
        Me.dgvAudio.Size = New System.Drawing.Size(409, 124)
        Me.dgvAudio.TabIndex = 4
        '
        'pnlGrid
        '
        Me.pnlGrid.BackColor = System.Drawing.Color.Transparent
        Me.pnlGrid.Controls.Add(Me.dgvAudio)
        Me.pnlGrid.Location = New System.Drawing.Point(8, 2)
        Me.pnlGrid.Name = "pnlGrid"
        Me.pnlGrid.Size = New System.Drawing.Size(409, 126)
        Me.pnlGrid.TabIndex = 5
        '
        'pnlPlayControl
        '
        Me.pnlPlayControl.BackColor = System.Drawing.Color.Transparent
        Me.pnlPlayControl.Controls.Add(Me.wmPlayer)
        Me.pnlPlayControl.Location = New System.Drawing.Point(8, 135)
        Me.pnlPlayControl.Name = "pnlPlayControl"
        Me.pnlPlayControl.Size = New System.Drawing.Size(409, 50)
        Me.pnlPlayControl.TabIndex = 6
        '
        'wmPlayer
        '
        Me.wmPlayer.Enabled = True
        Me.wmPlayer.Location = New System.Drawing.Point(2, 3)
        Me.wmPlayer.Name = "wmPlayer"
        Me.wmPlayer.OcxState = CType(resources.GetObject("wmPlayer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmPlayer.Size = New System.Drawing.Size(403, 44)
        Me.wmPlayer.TabIndex = 139
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = Global.callarel.My.Resources.WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(327, 196)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmAudioPlayView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(425, 239)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.pnlPlayControl)
        Me.Controls.Add(Me.pnlGrid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmAudioPlayView"
        Me.Text = "audio play/view"
        CType(Me.dgvAudio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGrid.ResumeLayout(False)
        Me.pnlPlayControl.ResumeLayout(False)
        CType(Me.wmPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvAudio As System.Windows.Forms.DataGridView
    Friend WithEvents pnlGrid As System.Windows.Forms.Panel
    Friend WithEvents pnlPlayControl As System.Windows.Forms.Panel
    Friend WithEvents wmPlayer As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
