Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDealsConnectionWizard
    Inherits frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDealsConnectionWizard))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnComplete = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkInsurance = New System.Windows.Forms.CheckedListBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkServices = New System.Windows.Forms.CheckedListBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkTariffOptions = New System.Windows.Forms.CheckedListBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cboSimCard = New System.Windows.Forms.ComboBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.btnTariffBrowse = New System.Windows.Forms.Button
        Me.btnPhoneBrowse = New System.Windows.Forms.Button
        Me.txtTariffName = New System.Windows.Forms.TextBox
        Me.txtHandsetName = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel1.Size = New System.Drawing.Size(667, 593)
        Me.Panel1.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnComplete)
        Me.Panel3.Controls.Add(Me.btnCancel)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.btnClose)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(10, 528)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(647, 55)
        Me.Panel3.TabIndex = 10
        '
        'btnComplete
        '
        Me.btnComplete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComplete.BackgroundImage = CType(resources.GetObject("btnComplete.BackgroundImage"), System.Drawing.Image)
        Me.btnComplete.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnComplete.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnComplete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComplete.Image = WinResourceFile.ss_sub_ok
        Me.btnComplete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnComplete.Location = New System.Drawing.Point(365, 15)
        Me.btnComplete.Name = "btnComplete"
        Me.btnComplete.Size = New System.Drawing.Size(90, 38)
        Me.btnComplete.TabIndex = 2
        Me.btnComplete.Text = "Complete"
        Me.btnComplete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.undo_24x24
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(461, 16)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.GroupBox4)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(647, 10)
        Me.Panel6.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Black
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox4.Location = New System.Drawing.Point(0, 9)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(647, 1)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(557, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkInsurance)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(10, 398)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(647, 127)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Insurances available for selected connection:"
        '
        'chkInsurance
        '
        Me.chkInsurance.CheckOnClick = True
        Me.chkInsurance.Location = New System.Drawing.Point(0, 19)
        Me.chkInsurance.Name = "chkInsurance"
        Me.chkInsurance.Size = New System.Drawing.Size(644, 100)
        Me.chkInsurance.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkServices)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.Location = New System.Drawing.Point(10, 271)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(647, 127)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Services available for selected connection:"
        '
        'chkServices
        '
        Me.chkServices.CheckOnClick = True
        Me.chkServices.Location = New System.Drawing.Point(0, 19)
        Me.chkServices.Name = "chkServices"
        Me.chkServices.Size = New System.Drawing.Size(645, 116)
        Me.chkServices.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkTariffOptions)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(10, 98)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(647, 173)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tariff options available for selected connection:"
        '
        'chkTariffOptions
        '
        Me.chkTariffOptions.CheckOnClick = True
        Me.chkTariffOptions.Location = New System.Drawing.Point(0, 19)
        Me.chkTariffOptions.Name = "chkTariffOptions"
        Me.chkTariffOptions.Size = New System.Drawing.Size(645, 148)
        Me.chkTariffOptions.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cboSimCard)
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Controls.Add(Me.btnTariffBrowse)
        Me.Panel2.Controls.Add(Me.btnPhoneBrowse)
        Me.Panel2.Controls.Add(Me.txtTariffName)
        Me.Panel2.Controls.Add(Me.txtHandsetName)
        Me.Panel2.Controls.Add(Me.Label27)
        Me.Panel2.Controls.Add(Me.Label26)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(10, 10)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(647, 88)
        Me.Panel2.TabIndex = 4
        '
        'cboSimCard
        '
        Me.cboSimCard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSimCard.Enabled = False
        Me.cboSimCard.FormattingEnabled = True
        Me.cboSimCard.Location = New System.Drawing.Point(76, 56)
        Me.cboSimCard.Name = "cboSimCard"
        Me.cboSimCard.Size = New System.Drawing.Size(307, 21)
        Me.cboSimCard.TabIndex = 91
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label32.Location = New System.Drawing.Point(-2, 56)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(53, 13)
        Me.Label32.TabIndex = 92
        Me.Label32.Text = "Sim Card:"
        '
        'btnTariffBrowse
        '
        Me.btnTariffBrowse.BackgroundImage = CType(resources.GetObject("btnTariffBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnTariffBrowse.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnTariffBrowse.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnTariffBrowse.Image = CType(resources.GetObject("btnTariffBrowse.Image"), System.Drawing.Image)
        Me.btnTariffBrowse.Location = New System.Drawing.Point(619, 0)
        Me.btnTariffBrowse.Name = "btnTariffBrowse"
        Me.btnTariffBrowse.Size = New System.Drawing.Size(25, 22)
        Me.btnTariffBrowse.TabIndex = 2
        Me.btnTariffBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnPhoneBrowse
        '
        Me.btnPhoneBrowse.BackgroundImage = CType(resources.GetObject("btnPhoneBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnPhoneBrowse.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPhoneBrowse.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPhoneBrowse.Image = CType(resources.GetObject("btnPhoneBrowse.Image"), System.Drawing.Image)
        Me.btnPhoneBrowse.Location = New System.Drawing.Point(619, 28)
        Me.btnPhoneBrowse.Name = "btnPhoneBrowse"
        Me.btnPhoneBrowse.Size = New System.Drawing.Size(25, 22)
        Me.btnPhoneBrowse.TabIndex = 5
        Me.btnPhoneBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtTariffName
        '
        Me.txtTariffName.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtTariffName.Location = New System.Drawing.Point(76, 0)
        Me.txtTariffName.Multiline = True
        Me.txtTariffName.Name = "txtTariffName"
        Me.txtTariffName.ReadOnly = True
        Me.txtTariffName.Size = New System.Drawing.Size(540, 22)
        Me.txtTariffName.TabIndex = 1
        '
        'txtHandsetName
        '
        Me.txtHandsetName.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtHandsetName.Location = New System.Drawing.Point(76, 28)
        Me.txtHandsetName.Multiline = True
        Me.txtHandsetName.Name = "txtHandsetName"
        Me.txtHandsetName.ReadOnly = True
        Me.txtHandsetName.Size = New System.Drawing.Size(540, 22)
        Me.txtHandsetName.TabIndex = 4
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(-3, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(64, 24)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Tariff:"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(0, 31)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(64, 24)
        Me.Label26.TabIndex = 3
        Me.Label26.Text = "Phone:"
        '
        'frmDealsConnectionWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(667, 593)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmDealsConnectionWizard"
        Me.Text = "deals connection wizard"
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkInsurance As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkServices As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkTariffOptions As System.Windows.Forms.CheckedListBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnComplete As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnTariffBrowse As System.Windows.Forms.Button
    Friend WithEvents btnPhoneBrowse As System.Windows.Forms.Button
    Friend WithEvents txtTariffName As System.Windows.Forms.TextBox
    Friend WithEvents txtHandsetName As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents cboSimCard As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
End Class
