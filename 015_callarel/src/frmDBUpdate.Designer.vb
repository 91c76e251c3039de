<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBUpdate
    Inherits callarel.frmBase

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDBUpdate))
        Me.pnlPromptUpdateSub1 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlPromptUpdateSub2 = New System.Windows.Forms.Panel
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.pnlPromptUpdateSub3 = New System.Windows.Forms.Panel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.pnlUpdateProgress = New System.Windows.Forms.Panel
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Label5 = New System.Windows.Forms.Label
        Me.pnlPromptCompletionSub1 = New System.Windows.Forms.Panel
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.pnlPromptCompletionSub2 = New System.Windows.Forms.Panel
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.pnlPromptMandatory = New System.Windows.Forms.Panel
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.pnlButtons = New System.Windows.Forms.FlowLayoutPanel
        Me.btnUpdateNow = New System.Windows.Forms.Button
        Me.btnContinueLogin = New System.Windows.Forms.Button
        Me.btnStop = New System.Windows.Forms.Button
        Me.btnUpdateLater = New System.Windows.Forms.Button
        Me.pnlPromptUpdateSub1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPromptUpdateSub2.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPromptUpdateSub3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlUpdateProgress.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPromptCompletionSub1.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPromptCompletionSub2.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPromptMandatory.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlPromptUpdateSub1
        '
        Me.pnlPromptUpdateSub1.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlPromptUpdateSub1.Controls.Add(Me.PictureBox1)
        Me.pnlPromptUpdateSub1.Controls.Add(Me.Label1)
        Me.pnlPromptUpdateSub1.Controls.Add(Me.Label2)
        Me.pnlPromptUpdateSub1.Location = New System.Drawing.Point(6, 3)
        Me.pnlPromptUpdateSub1.Name = "pnlPromptUpdateSub1"
        Me.pnlPromptUpdateSub1.Size = New System.Drawing.Size(438, 77)
        Me.pnlPromptUpdateSub1.TabIndex = 4
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = WinResourceFile.data_into
        Me.PictureBox1.Location = New System.Drawing.Point(10, 20)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(75, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(354, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Do you want to update now ?"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(75, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(354, 33)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "The system has detected the availability of a new DB Schema Update."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'pnlPromptUpdateSub2
        '
        Me.pnlPromptUpdateSub2.BackColor = System.Drawing.Color.Transparent
        Me.pnlPromptUpdateSub2.Controls.Add(Me.PictureBox5)
        Me.pnlPromptUpdateSub2.Controls.Add(Me.Label3)
        Me.pnlPromptUpdateSub2.Controls.Add(Me.Label4)
        Me.pnlPromptUpdateSub2.Location = New System.Drawing.Point(455, 3)
        Me.pnlPromptUpdateSub2.Name = "pnlPromptUpdateSub2"
        Me.pnlPromptUpdateSub2.Size = New System.Drawing.Size(438, 77)
        Me.pnlPromptUpdateSub2.TabIndex = 3
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = WinResourceFile.data_into
        Me.PictureBox5.Location = New System.Drawing.Point(10, 20)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 6
        Me.PictureBox5.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(75, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(354, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Do you want to run the update anyway ?"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(75, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(354, 46)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "The system has detected the availability of a new DB Schema Update and it is bein" & _
            "g run by another user. It is recommended that you do not run the update and wait" & _
            " for the other user to finish updating."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlPromptUpdateSub3
        '
        Me.pnlPromptUpdateSub3.BackColor = System.Drawing.Color.Transparent
        Me.pnlPromptUpdateSub3.Controls.Add(Me.PictureBox2)
        Me.pnlPromptUpdateSub3.Controls.Add(Me.Label6)
        Me.pnlPromptUpdateSub3.Location = New System.Drawing.Point(6, 126)
        Me.pnlPromptUpdateSub3.Name = "pnlPromptUpdateSub3"
        Me.pnlPromptUpdateSub3.Size = New System.Drawing.Size(438, 77)
        Me.pnlPromptUpdateSub3.TabIndex = 5
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = WinResourceFile.data_into
        Me.PictureBox2.Location = New System.Drawing.Point(10, 20)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 5
        Me.PictureBox2.TabStop = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(75, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(354, 59)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "The system has detected the availability of a new DB Schema Update and it is bein" & _
            "g run by another user. Please temporarily stop using the system, and re-login af" & _
            "ter some time."
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlUpdateProgress
        '
        Me.pnlUpdateProgress.BackColor = System.Drawing.Color.Transparent
        Me.pnlUpdateProgress.Controls.Add(Me.PictureBox6)
        Me.pnlUpdateProgress.Controls.Add(Me.ProgressBar1)
        Me.pnlUpdateProgress.Controls.Add(Me.Label5)
        Me.pnlUpdateProgress.Location = New System.Drawing.Point(455, 126)
        Me.pnlUpdateProgress.Name = "pnlUpdateProgress"
        Me.pnlUpdateProgress.Size = New System.Drawing.Size(438, 77)
        Me.pnlUpdateProgress.TabIndex = 6
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = WinResourceFile.data_into
        Me.PictureBox6.Location = New System.Drawing.Point(10, 20)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 6
        Me.PictureBox6.TabStop = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(100, 51)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(296, 17)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(75, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(354, 26)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "The system is updating the DB Schema, please wait ..."
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'pnlPromptCompletionSub1
        '
        Me.pnlPromptCompletionSub1.BackColor = System.Drawing.Color.Transparent
        Me.pnlPromptCompletionSub1.Controls.Add(Me.PictureBox3)
        Me.pnlPromptCompletionSub1.Controls.Add(Me.Label7)
        Me.pnlPromptCompletionSub1.Location = New System.Drawing.Point(6, 209)
        Me.pnlPromptCompletionSub1.Name = "pnlPromptCompletionSub1"
        Me.pnlPromptCompletionSub1.Size = New System.Drawing.Size(438, 77)
        Me.pnlPromptCompletionSub1.TabIndex = 9
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = WinResourceFile.data_into
        Me.PictureBox3.Location = New System.Drawing.Point(10, 20)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 6
        Me.PictureBox3.TabStop = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(75, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(354, 30)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "The DB Schema updation was successful."
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlPromptCompletionSub2
        '
        Me.pnlPromptCompletionSub2.BackColor = System.Drawing.Color.Transparent
        Me.pnlPromptCompletionSub2.Controls.Add(Me.PictureBox7)
        Me.pnlPromptCompletionSub2.Controls.Add(Me.Label8)
        Me.pnlPromptCompletionSub2.Location = New System.Drawing.Point(455, 209)
        Me.pnlPromptCompletionSub2.Name = "pnlPromptCompletionSub2"
        Me.pnlPromptCompletionSub2.Size = New System.Drawing.Size(438, 77)
        Me.pnlPromptCompletionSub2.TabIndex = 10
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = WinResourceFile.data_into
        Me.PictureBox7.Location = New System.Drawing.Point(10, 20)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 6
        Me.PictureBox7.TabStop = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(75, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(354, 30)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "The DB Schema updation failed."
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BackgroundWorker1
        '
        '
        'pnlPromptMandatory
        '
        Me.pnlPromptMandatory.BackColor = System.Drawing.Color.Transparent
        Me.pnlPromptMandatory.Controls.Add(Me.PictureBox4)
        Me.pnlPromptMandatory.Controls.Add(Me.Label9)
        Me.pnlPromptMandatory.Location = New System.Drawing.Point(6, 292)
        Me.pnlPromptMandatory.Name = "pnlPromptMandatory"
        Me.pnlPromptMandatory.Size = New System.Drawing.Size(438, 77)
        Me.pnlPromptMandatory.TabIndex = 11
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = WinResourceFile.data_into
        Me.PictureBox4.Location = New System.Drawing.Point(10, 20)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 6
        Me.PictureBox4.TabStop = False
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(75, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(354, 46)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "The newest available DB Schema Update is mandatory. You cannot use the system with" & _
            "out it. Please temporarily stop using the system."
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlButtons.Controls.Add(Me.btnUpdateNow)
        Me.pnlButtons.Controls.Add(Me.btnContinueLogin)
        Me.pnlButtons.Controls.Add(Me.btnStop)
        Me.pnlButtons.Controls.Add(Me.btnUpdateLater)
        Me.pnlButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.pnlButtons.Location = New System.Drawing.Point(-82, 83)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(527, 44)
        Me.pnlButtons.TabIndex = 12
        '
        'btnUpdateNow
        '
        Me.btnUpdateNow.BackgroundImage = CType(resources.GetObject("btnUpdateNow.BackgroundImage"), System.Drawing.Image)
        Me.btnUpdateNow.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUpdateNow.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdateNow.Location = New System.Drawing.Point(426, 3)
        Me.btnUpdateNow.Name = "btnUpdateNow"
        Me.btnUpdateNow.Size = New System.Drawing.Size(98, 38)
        Me.btnUpdateNow.TabIndex = 20
        Me.btnUpdateNow.Text = "Yes, update now"
        Me.btnUpdateNow.UseVisualStyleBackColor = True
        '
        'btnContinueLogin
        '
        Me.btnContinueLogin.BackgroundImage = CType(resources.GetObject("btnContinueLogin.BackgroundImage"), System.Drawing.Image)
        Me.btnContinueLogin.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnContinueLogin.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnContinueLogin.Location = New System.Drawing.Point(335, 3)
        Me.btnContinueLogin.Name = "btnContinueLogin"
        Me.btnContinueLogin.Size = New System.Drawing.Size(85, 38)
        Me.btnContinueLogin.TabIndex = 18
        Me.btnContinueLogin.Text = "Continue login"
        Me.btnContinueLogin.UseVisualStyleBackColor = True
        '
        'btnStop
        '
        Me.btnStop.BackgroundImage = CType(resources.GetObject("btnStop.BackgroundImage"), System.Drawing.Image)
        Me.btnStop.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnStop.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnStop.Location = New System.Drawing.Point(109, 3)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(220, 38)
        Me.btnStop.TabIndex = 17
        Me.btnStop.Text = "Log off, temporarily stop using the system"
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'btnUpdateLater
        '
        Me.btnUpdateLater.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnUpdateLater.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUpdateLater.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdateLater.Location = New System.Drawing.Point(7, 3)
        Me.btnUpdateLater.Name = "btnUpdateLater"
        Me.btnUpdateLater.Size = New System.Drawing.Size(96, 38)
        Me.btnUpdateLater.TabIndex = 16
        Me.btnUpdateLater.Text = "No, update later"
        Me.btnUpdateLater.UseVisualStyleBackColor = True
        '
        'frmDBUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(451, 131)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.pnlPromptMandatory)
        Me.Controls.Add(Me.pnlPromptCompletionSub1)
        Me.Controls.Add(Me.pnlPromptCompletionSub2)
        Me.Controls.Add(Me.pnlPromptUpdateSub2)
        Me.Controls.Add(Me.pnlUpdateProgress)
        Me.Controls.Add(Me.pnlPromptUpdateSub3)
        Me.Controls.Add(Me.pnlPromptUpdateSub1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDBUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "db schema update"
        Me.pnlPromptUpdateSub1.ResumeLayout(False)
        Me.pnlPromptUpdateSub1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPromptUpdateSub2.ResumeLayout(False)
        Me.pnlPromptUpdateSub2.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPromptUpdateSub3.ResumeLayout(False)
        Me.pnlPromptUpdateSub3.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlUpdateProgress.ResumeLayout(False)
        Me.pnlUpdateProgress.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPromptCompletionSub1.ResumeLayout(False)
        Me.pnlPromptCompletionSub1.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPromptCompletionSub2.ResumeLayout(False)
        Me.pnlPromptCompletionSub2.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPromptMandatory.ResumeLayout(False)
        Me.pnlPromptMandatory.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlPromptUpdateSub2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlPromptUpdateSub1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlPromptUpdateSub3 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pnlUpdateProgress As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents pnlPromptCompletionSub1 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents pnlPromptCompletionSub2 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents pnlPromptMandatory As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pnlButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnUpdateNow As System.Windows.Forms.Button
    Friend WithEvents btnContinueLogin As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents btnUpdateLater As System.Windows.Forms.Button
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
End Class
