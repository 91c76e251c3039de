<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCommissionDisputeEnquiry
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCommissionDisputeEnquiry))
        Me.chkSaveToFile = New System.Windows.Forms.CheckBox()
        Me.chkeMail = New System.Windows.Forms.CheckBox()
        Me.txtFilePath = New System.Windows.Forms.TextBox()
        Me.chkBreadDown = New System.Windows.Forms.CheckBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.btnSaveSend = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtemail = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'chkSaveToFile
        '
        Me.chkSaveToFile.AutoSize = True
        Me.chkSaveToFile.BackColor = System.Drawing.Color.Transparent
        Me.chkSaveToFile.Checked = True
        Me.chkSaveToFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSaveToFile.Location = New System.Drawing.Point(12, 12)
        Me.chkSaveToFile.Name = "chkSaveToFile"
        Me.chkSaveToFile.Size = New System.Drawing.Size(80, 17)
        Me.chkSaveToFile.TabIndex = 0
        Me.chkSaveToFile.Text = "Save to file"
        Me.chkSaveToFile.UseVisualStyleBackColor = False
        '
        'chkeMail
        '
        Me.chkeMail.AutoSize = True
        Me.chkeMail.BackColor = System.Drawing.Color.Transparent
        Me.chkeMail.Location = New System.Drawing.Point(12, 61)
        Me.chkeMail.Name = "chkeMail"
        Me.chkeMail.Size = New System.Drawing.Size(50, 17)
        Me.chkeMail.TabIndex = 0
        Me.chkeMail.Text = "email"
        Me.chkeMail.UseVisualStyleBackColor = False
        '
        'txtFilePath
        '
        Me.txtFilePath.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtFilePath.Location = New System.Drawing.Point(28, 30)
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.ReadOnly = True
        Me.txtFilePath.Size = New System.Drawing.Size(241, 21)
        Me.txtFilePath.TabIndex = 2
        '
        'chkBreadDown
        '
        Me.chkBreadDown.AutoSize = True
        Me.chkBreadDown.BackColor = System.Drawing.Color.Transparent
        Me.chkBreadDown.Location = New System.Drawing.Point(12, 110)
        Me.chkBreadDown.Name = "chkBreadDown"
        Me.chkBreadDown.Size = New System.Drawing.Size(173, 17)
        Me.chkBreadDown.TabIndex = 0
        Me.chkBreadDown.Text = "Include commission breakdown"
        Me.chkBreadDown.UseVisualStyleBackColor = False
        '
        'btnBrowse
        '
        Me.btnBrowse.BackColor = System.Drawing.Color.Transparent
        Me.btnBrowse.BackgroundImage = CType(resources.GetObject("btnBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnBrowse.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnBrowse.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnBrowse.Image = WinResourceFile.ss_sub_browse_16
        Me.btnBrowse.Location = New System.Drawing.Point(277, 29)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(32, 23)
        Me.btnBrowse.TabIndex = 10
        Me.btnBrowse.UseVisualStyleBackColor = False
        '
        'btnSaveSend
        '
        Me.btnSaveSend.BackColor = System.Drawing.Color.Transparent
        Me.btnSaveSend.BackgroundImage = CType(resources.GetObject("btnSaveSend.BackgroundImage"), System.Drawing.Image)
        Me.btnSaveSend.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSaveSend.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSaveSend.Image = WinResourceFile.ss_sub_save_folder
        Me.btnSaveSend.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaveSend.Location = New System.Drawing.Point(122, 142)
        Me.btnSaveSend.Name = "btnSaveSend"
        Me.btnSaveSend.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btnSaveSend.Size = New System.Drawing.Size(93, 38)
        Me.btnSaveSend.TabIndex = 10
        Me.btnSaveSend.Text = "Save/Send"
        Me.btnSaveSend.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSaveSend.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.exit1
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(219, 142)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(92, 38)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(5, 133)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(305, 1)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        '
        'txtemail
        '
        Me.txtemail.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtemail.Location = New System.Drawing.Point(28, 79)
        Me.txtemail.Name = "txtemail"
        Me.txtemail.ReadOnly = True
        Me.txtemail.Size = New System.Drawing.Size(239, 21)
        Me.txtemail.TabIndex = 2
        '
        'frmCommissionDisputeEnquiry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(320, 188)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSaveSend)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtemail)
        Me.Controls.Add(Me.txtFilePath)
        Me.Controls.Add(Me.chkBreadDown)
        Me.Controls.Add(Me.chkeMail)
        Me.Controls.Add(Me.chkSaveToFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmCommissionDisputeEnquiry"
        Me.Text = "frmCommissionDisputeEnquiry"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkSaveToFile As System.Windows.Forms.CheckBox
    Friend WithEvents chkeMail As System.Windows.Forms.CheckBox
    Friend WithEvents txtFilePath As System.Windows.Forms.TextBox
    Friend WithEvents chkBreadDown As System.Windows.Forms.CheckBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents btnSaveSend As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtemail As System.Windows.Forms.TextBox
End Class
