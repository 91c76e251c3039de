<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAudio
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
    Friend WithEvents btnAudioSelect As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAudio))
        Me.btnAudioSelect = New System.Windows.Forms.Button
        Me.dgvAudio = New System.Windows.Forms.DataGridView
        Me.pnlDetails = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkSeePrevious = New System.Windows.Forms.CheckBox
        Me.wmPlayer = New AxWMPLib.AxWindowsMediaPlayer
        Me.lblAudioConversationDate = New System.Windows.Forms.Label
        Me.btnAudioBrowse = New System.Windows.Forms.Button
        Me.dtpAudioConversationDate = New System.Windows.Forms.DateTimePicker
        Me.lblAudioName = New System.Windows.Forms.Label
        Me.lblAudioDescription = New System.Windows.Forms.Label
        Me.btnAudioAddSave = New System.Windows.Forms.Button
        Me.txtAudioDescription = New System.Windows.Forms.TextBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.txtAudioName = New System.Windows.Forms.TextBox
        Me.lblCustomerName = New System.Windows.Forms.Label
        CType(Me.dgvAudio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDetails.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.wmPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnAudioSelect
        '
        Me.btnAudioSelect.BackgroundImage = CType(resources.GetObject("btnAudioSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnAudioSelect.BackgroundImageLayout = My.Settings.BaseBackgroundImageLayout
        Me.btnAudioSelect.FlatStyle = My.Settings.ButtonFlatStyle
        Me.btnAudioSelect.Image = WinResourceFile.ss_sub_ok
        Me.btnAudioSelect.Location = New System.Drawing.Point(361, 37)
        Me.btnAudioSelect.Name = "btnAudioSelect"
        Me.btnAudioSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnAudioSelect.TabIndex = 69
        Me.btnAudioSelect.Text = "Select"
        Me.btnAudioSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAudioSelect.UseVisualStyleBackColor = True
        '
        'dgvAudio
        '
        Me.dgvAudio.Location = New System.Drawing.Point(6, 37)
        Me.dgvAudio.Name = "dgvAudio"
        Me.dgvAudio.Size = New System.Drawing.Size(349, 327)
        Me.dgvAudio.TabIndex = 68
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = System.Drawing.Color.Transparent
        Me.pnlDetails.Controls.Add(Me.GroupBox1)
        Me.pnlDetails.Controls.Add(Me.wmPlayer)
        Me.pnlDetails.Controls.Add(Me.lblAudioConversationDate)
        Me.pnlDetails.Controls.Add(Me.btnAudioBrowse)
        Me.pnlDetails.Controls.Add(Me.dtpAudioConversationDate)
        Me.pnlDetails.Controls.Add(Me.lblAudioName)
        Me.pnlDetails.Controls.Add(Me.lblAudioDescription)
        Me.pnlDetails.Controls.Add(Me.btnAudioAddSave)
        Me.pnlDetails.Controls.Add(Me.txtAudioDescription)
        Me.pnlDetails.Controls.Add(Me.btnClose)
        Me.pnlDetails.Controls.Add(Me.txtAudioName)
        Me.pnlDetails.Location = New System.Drawing.Point(5, 32)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(863, 390)
        Me.pnlDetails.TabIndex = 118
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnAudioSelect)
        Me.GroupBox1.Controls.Add(Me.dgvAudio)
        Me.GroupBox1.Controls.Add(Me.chkSeePrevious)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(455, 371)
        Me.GroupBox1.TabIndex = 148
        Me.GroupBox1.TabStop = False
        '
        'chkSeePrevious
        '
        Me.chkSeePrevious.AutoSize = True
        Me.chkSeePrevious.Location = New System.Drawing.Point(11, 15)
        Me.chkSeePrevious.Name = "chkSeePrevious"
        Me.chkSeePrevious.Size = New System.Drawing.Size(88, 17)
        Me.chkSeePrevious.TabIndex = 70
        Me.chkSeePrevious.Text = "See Previous"
        Me.chkSeePrevious.UseVisualStyleBackColor = True
        '
        'wmPlayer
        '
        Me.wmPlayer.Enabled = True
        Me.wmPlayer.Location = New System.Drawing.Point(472, 336)
        Me.wmPlayer.Name = "wmPlayer"
        Me.wmPlayer.OcxState = CType(resources.GetObject("wmPlayer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmPlayer.Size = New System.Drawing.Size(383, 44)
        Me.wmPlayer.TabIndex = 147
        '
        'lblAudioConversationDate
        '
        Me.lblAudioConversationDate.Location = New System.Drawing.Point(469, 141)
        Me.lblAudioConversationDate.Name = "lblAudioConversationDate"
        Me.lblAudioConversationDate.Size = New System.Drawing.Size(81, 26)
        Me.lblAudioConversationDate.TabIndex = 146
        Me.lblAudioConversationDate.Text = "Conversation Date:"
        '
        'btnAudioBrowse
        '
        Me.btnAudioBrowse.BackgroundImage = CType(resources.GetObject("btnAudioBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnAudioBrowse.BackgroundImageLayout = My.Settings.ButtonBackgroundImageLayout
        Me.btnAudioBrowse.FlatStyle = My.Settings.ButtonFlatStyle
        Me.btnAudioBrowse.Image = WinResourceFile.ss_sub_browse
        Me.btnAudioBrowse.Location = New System.Drawing.Point(765, 45)
        Me.btnAudioBrowse.Name = "btnAudioBrowse"
        Me.btnAudioBrowse.Size = New System.Drawing.Size(90, 38)
        Me.btnAudioBrowse.TabIndex = 145
        Me.btnAudioBrowse.Text = "Browse"
        Me.btnAudioBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'dtpAudioConversationDate
        '
        Me.dtpAudioConversationDate.Checked = False
        Me.dtpAudioConversationDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpAudioConversationDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAudioConversationDate.Location = New System.Drawing.Point(556, 144)
        Me.dtpAudioConversationDate.Name = "dtpAudioConversationDate"
        Me.dtpAudioConversationDate.ShowCheckBox = True
        Me.dtpAudioConversationDate.Size = New System.Drawing.Size(201, 21)
        Me.dtpAudioConversationDate.TabIndex = 144
        '
        'lblAudioName
        '
        Me.lblAudioName.AutoSize = True
        Me.lblAudioName.Location = New System.Drawing.Point(469, 48)
        Me.lblAudioName.Name = "lblAudioName"
        Me.lblAudioName.Size = New System.Drawing.Size(38, 13)
        Me.lblAudioName.TabIndex = 140
        Me.lblAudioName.Text = "Name:"
        '
        'lblAudioDescription
        '
        Me.lblAudioDescription.AutoSize = True
        Me.lblAudioDescription.Location = New System.Drawing.Point(469, 73)
        Me.lblAudioDescription.Name = "lblAudioDescription"
        Me.lblAudioDescription.Size = New System.Drawing.Size(64, 13)
        Me.lblAudioDescription.TabIndex = 142
        Me.lblAudioDescription.Text = "Description:"
        '
        'btnAudioAddSave
        '
        Me.btnAudioAddSave.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnAudioAddSave.BackgroundImageLayout = My.Settings.BaseBackgroundImageLayout
        Me.btnAudioAddSave.Enabled = False
        Me.btnAudioAddSave.FlatStyle = My.Settings.ButtonFlatStyle
        Me.btnAudioAddSave.Image = WinResourceFile.ss_sub_save_add
        Me.btnAudioAddSave.Location = New System.Drawing.Point(765, 89)
        Me.btnAudioAddSave.Name = "btnAudioAddSave"
        Me.btnAudioAddSave.Size = New System.Drawing.Size(90, 38)
        Me.btnAudioAddSave.TabIndex = 138
        Me.btnAudioAddSave.Text = "Add"
        Me.btnAudioAddSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAudioAddSave.UseVisualStyleBackColor = True
        '
        'txtAudioDescription
        '
        Me.txtAudioDescription.AcceptsTab = True
        Me.txtAudioDescription.Location = New System.Drawing.Point(556, 73)
        Me.txtAudioDescription.Multiline = True
        Me.txtAudioDescription.Name = "txtAudioDescription"
        Me.txtAudioDescription.Size = New System.Drawing.Size(201, 66)
        Me.txtAudioDescription.TabIndex = 143
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.Settings.BaseBackgroundImageLayout
        Me.btnClose.FlatStyle = My.Settings.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(765, 133)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 139
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtAudioName
        '
        Me.txtAudioName.AcceptsTab = True
        Me.txtAudioName.Location = New System.Drawing.Point(556, 46)
        Me.txtAudioName.Name = "txtAudioName"
        Me.txtAudioName.Size = New System.Drawing.Size(201, 21)
        Me.txtAudioName.TabIndex = 141
        '
        'lblCustomerName
        '
        Me.lblCustomerName.AutoSize = True
        Me.lblCustomerName.BackColor = System.Drawing.Color.Transparent
        Me.lblCustomerName.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomerName.ForeColor = System.Drawing.Color.Blue
        Me.lblCustomerName.Location = New System.Drawing.Point(13, 6)
        Me.lblCustomerName.Name = "lblCustomerName"
        Me.lblCustomerName.Size = New System.Drawing.Size(0, 25)
        Me.lblCustomerName.TabIndex = 120
        '
        'frmAudio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(873, 428)
        Me.Controls.Add(Me.lblCustomerName)
        Me.Controls.Add(Me.pnlDetails)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAudio"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "sale audio"
        CType(Me.dgvAudio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDetails.ResumeLayout(False)
        Me.pnlDetails.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.wmPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvAudio As System.Windows.Forms.DataGridView
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents wmPlayer As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents lblAudioConversationDate As System.Windows.Forms.Label
    Friend WithEvents btnAudioBrowse As System.Windows.Forms.Button
    Friend WithEvents dtpAudioConversationDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblAudioDescription As System.Windows.Forms.Label
    Friend WithEvents txtAudioDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblAudioName As System.Windows.Forms.Label
    Friend WithEvents txtAudioName As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnAudioAddSave As System.Windows.Forms.Button
    Friend WithEvents lblCustomerName As System.Windows.Forms.Label
    Friend WithEvents chkSeePrevious As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
