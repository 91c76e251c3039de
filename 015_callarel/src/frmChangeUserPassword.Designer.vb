<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangeUserPassword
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChangeUserPassword))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtOldPassword = New System.Windows.Forms.TextBox
        Me.txtComfirmPassword = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtNewPassWord = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnPasswordCancel = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.txtOldPassword)
        Me.GroupBox3.Controls.Add(Me.txtComfirmPassword)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.txtNewPassWord)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(378, 100)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        '
        'txtOldPassword
        '
        Me.txtOldPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtOldPassword.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldPassword.Location = New System.Drawing.Point(151, 17)
        Me.txtOldPassword.MaxLength = 50
        Me.txtOldPassword.Name = "txtOldPassword"
        Me.txtOldPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtOldPassword.Size = New System.Drawing.Size(216, 21)
        Me.txtOldPassword.TabIndex = 1
        '
        'txtComfirmPassword
        '
        Me.txtComfirmPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtComfirmPassword.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComfirmPassword.Location = New System.Drawing.Point(151, 69)
        Me.txtComfirmPassword.MaxLength = 50
        Me.txtComfirmPassword.Name = "txtComfirmPassword"
        Me.txtComfirmPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtComfirmPassword.Size = New System.Drawing.Size(216, 21)
        Me.txtComfirmPassword.TabIndex = 3
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(11, 71)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(113, 17)
        Me.Label25.TabIndex = 4
        Me.Label25.Text = "Confirm Password: "
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(11, 18)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(113, 17)
        Me.Label24.TabIndex = 5
        Me.Label24.Text = "Old Password:"
        '
        'txtNewPassWord
        '
        Me.txtNewPassWord.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewPassWord.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewPassWord.Location = New System.Drawing.Point(151, 43)
        Me.txtNewPassWord.MaxLength = 50
        Me.txtNewPassWord.Name = "txtNewPassWord"
        Me.txtNewPassWord.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPassWord.Size = New System.Drawing.Size(216, 21)
        Me.txtNewPassWord.TabIndex = 2
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(11, 44)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(113, 17)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "New Password: "
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Image = WinResourceFile.ss_sub_ok
        Me.btnSave.Location = New System.Drawing.Point(198, 114)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "OK"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnPasswordCancel
        '
        Me.btnPasswordCancel.BackgroundImage = CType(resources.GetObject("btnPasswordCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnPasswordCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPasswordCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPasswordCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPasswordCancel.Image = WinResourceFile.ss_sub_cancel
        Me.btnPasswordCancel.Location = New System.Drawing.Point(298, 114)
        Me.btnPasswordCancel.Name = "btnPasswordCancel"
        Me.btnPasswordCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnPasswordCancel.TabIndex = 2
        Me.btnPasswordCancel.Text = "Cancel"
        Me.btnPasswordCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(10, 108)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(378, 1)
        Me.GroupBox2.TabIndex = 120
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'frmChangeUserPassword
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(398, 161)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnPasswordCancel)
        Me.Controls.Add(Me.GroupBox3)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(406, 199)
        Me.Name = "frmChangeUserPassword"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "frmChangeUserPassword"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtComfirmPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtNewPassWord As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtOldPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnPasswordCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
