<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAudioBrowse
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAudioBrowse))
        Me.pnlMain = New System.Windows.Forms.GroupBox()
        Me.wmPlayer = New AxWMPLib.AxWindowsMediaPlayer()
        Me.lblAudioConversationDate = New System.Windows.Forms.Label()
        Me.dtpAudioConversationDate = New System.Windows.Forms.DateTimePicker()
        Me.lblAudioDescription = New System.Windows.Forms.Label()
        Me.txtAudioDescription = New System.Windows.Forms.TextBox()
        Me.lblAudioName = New System.Windows.Forms.Label()
        Me.txtAudioName = New System.Windows.Forms.TextBox()
        Me.btnAudioBrowse = New System.Windows.Forms.Button()
        Me.btnAudioAddSave = New System.Windows.Forms.Button()
        Me.pnlMain.SuspendLayout()
        CType(Me.wmPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.wmPlayer)
        Me.pnlMain.Controls.Add(Me.lblAudioConversationDate)
        Me.pnlMain.Controls.Add(Me.dtpAudioConversationDate)
        Me.pnlMain.Controls.Add(Me.lblAudioDescription)
        Me.pnlMain.Controls.Add(Me.txtAudioDescription)
        Me.pnlMain.Controls.Add(Me.lblAudioName)
        Me.pnlMain.Controls.Add(Me.txtAudioName)
        Me.pnlMain.Location = New System.Drawing.Point(13, 13)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(365, 216)
        Me.pnlMain.TabIndex = 0
        Me.pnlMain.TabStop = False
        '
        'wmPlayer
        '
        Me.wmPlayer.Enabled = True
        Me.wmPlayer.Location = New System.Drawing.Point(6, 166)
        Me.wmPlayer.Name = "wmPlayer"
        Me.wmPlayer.OcxState = CType(resources.GetObject("wmPlayer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmPlayer.Size = New System.Drawing.Size(353, 44)
        Me.wmPlayer.TabIndex = 142
        '
        'lblAudioConversationDate
        '
        Me.lblAudioConversationDate.BackColor = System.Drawing.Color.Transparent
        Me.lblAudioConversationDate.Location = New System.Drawing.Point(8, 113)
        Me.lblAudioConversationDate.Name = "lblAudioConversationDate"
        Me.lblAudioConversationDate.Size = New System.Drawing.Size(74, 26)
        Me.lblAudioConversationDate.TabIndex = 141
        Me.lblAudioConversationDate.Text = "Conversation Date:"
        '
        'dtpAudioConversationDate
        '
        Me.dtpAudioConversationDate.Checked = False
        Me.dtpAudioConversationDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpAudioConversationDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAudioConversationDate.Location = New System.Drawing.Point(79, 113)
        Me.dtpAudioConversationDate.Name = "dtpAudioConversationDate"
        Me.dtpAudioConversationDate.ShowCheckBox = True
        Me.dtpAudioConversationDate.Size = New System.Drawing.Size(179, 21)
        Me.dtpAudioConversationDate.TabIndex = 140
        '
        'lblAudioDescription
        '
        Me.lblAudioDescription.AutoSize = True
        Me.lblAudioDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblAudioDescription.Location = New System.Drawing.Point(8, 44)
        Me.lblAudioDescription.Name = "lblAudioDescription"
        Me.lblAudioDescription.Size = New System.Drawing.Size(64, 13)
        Me.lblAudioDescription.TabIndex = 138
        Me.lblAudioDescription.Text = "Description:"
        '
        'txtAudioDescription
        '
        Me.txtAudioDescription.AcceptsTab = True
        Me.txtAudioDescription.Location = New System.Drawing.Point(79, 42)
        Me.txtAudioDescription.Multiline = True
        Me.txtAudioDescription.Name = "txtAudioDescription"
        Me.txtAudioDescription.Size = New System.Drawing.Size(179, 66)
        Me.txtAudioDescription.TabIndex = 139
        '
        'lblAudioName
        '
        Me.lblAudioName.AutoSize = True
        Me.lblAudioName.BackColor = System.Drawing.Color.Transparent
        Me.lblAudioName.Location = New System.Drawing.Point(8, 17)
        Me.lblAudioName.Name = "lblAudioName"
        Me.lblAudioName.Size = New System.Drawing.Size(38, 13)
        Me.lblAudioName.TabIndex = 136
        Me.lblAudioName.Text = "Name:"
        '
        'txtAudioName
        '
        Me.txtAudioName.AcceptsTab = True
        Me.txtAudioName.Location = New System.Drawing.Point(79, 12)
        Me.txtAudioName.Name = "txtAudioName"
        Me.txtAudioName.Size = New System.Drawing.Size(179, 21)
        Me.txtAudioName.TabIndex = 137
        '
        'btnAudioBrowse
        '
        Me.btnAudioBrowse.BackgroundImage = CType(resources.GetObject("btnAudioBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnAudioBrowse.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAudioBrowse.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAudioBrowse.Image = WinResourceFile.ss_sub_browse
        Me.btnAudioBrowse.Location = New System.Drawing.Point(388, 17)
        Me.btnAudioBrowse.Name = "btnAudioBrowse"
        Me.btnAudioBrowse.Size = New System.Drawing.Size(90, 38)
        Me.btnAudioBrowse.TabIndex = 136
        Me.btnAudioBrowse.Text = "Browse"
        Me.btnAudioBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnAudioAddSave
        '
        Me.btnAudioAddSave.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnAudioAddSave.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnAudioAddSave.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnAudioAddSave.Enabled = False
        Me.btnAudioAddSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAudioAddSave.Image = WinResourceFile.ss_sub_save_add
        Me.btnAudioAddSave.Location = New System.Drawing.Point(388, 59)
        Me.btnAudioAddSave.Name = "btnAudioAddSave"
        Me.btnAudioAddSave.Size = New System.Drawing.Size(90, 38)
        Me.btnAudioAddSave.TabIndex = 135
        Me.btnAudioAddSave.Text = "Save / Add"
        Me.btnAudioAddSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAudioAddSave.UseVisualStyleBackColor = True
        '
        'frmAudioBrowse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(490, 241)
        Me.Controls.Add(Me.btnAudioBrowse)
        Me.Controls.Add(Me.btnAudioAddSave)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmAudioBrowse"
        Me.Text = "audio browse"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.wmPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.GroupBox
    Friend WithEvents lblAudioConversationDate As System.Windows.Forms.Label
    Friend WithEvents dtpAudioConversationDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblAudioDescription As System.Windows.Forms.Label
    Friend WithEvents txtAudioDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblAudioName As System.Windows.Forms.Label
    Friend WithEvents txtAudioName As System.Windows.Forms.TextBox
    Friend WithEvents wmPlayer As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents btnAudioBrowse As System.Windows.Forms.Button
    Friend WithEvents btnAudioAddSave As System.Windows.Forms.Button
End Class
