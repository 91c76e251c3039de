<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocBrowse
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocBrowse))
        Me.pnlMain = New System.Windows.Forms.GroupBox()
        Me.lblAudioConversationDate = New System.Windows.Forms.Label()
        Me.dtpDocConversationDate = New System.Windows.Forms.DateTimePicker()
        Me.lblAudioDescription = New System.Windows.Forms.Label()
        Me.txtAudioDescription = New System.Windows.Forms.TextBox()
        Me.lblAudioName = New System.Windows.Forms.Label()
        Me.txtAudioName = New System.Windows.Forms.TextBox()
        Me.btnDocBrowse = New System.Windows.Forms.Button()
        Me.btnDocAddSave = New System.Windows.Forms.Button()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.lblAudioConversationDate)
        Me.pnlMain.Controls.Add(Me.dtpDocConversationDate)
        Me.pnlMain.Controls.Add(Me.lblAudioDescription)
        Me.pnlMain.Controls.Add(Me.txtAudioDescription)
        Me.pnlMain.Controls.Add(Me.lblAudioName)
        Me.pnlMain.Controls.Add(Me.txtAudioName)
        Me.pnlMain.Location = New System.Drawing.Point(13, 13)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(365, 155)
        Me.pnlMain.TabIndex = 0
        Me.pnlMain.TabStop = False
        '
        'lblAudioConversationDate
        '
        Me.lblAudioConversationDate.BackColor = System.Drawing.Color.Transparent
        Me.lblAudioConversationDate.Location = New System.Drawing.Point(8, 113)
        Me.lblAudioConversationDate.Name = "lblAudioConversationDate"
        Me.lblAudioConversationDate.Size = New System.Drawing.Size(93, 26)
        Me.lblAudioConversationDate.TabIndex = 141
        Me.lblAudioConversationDate.Text = "Regarding Date:"
        '
        'dtpDocConversationDate
        '
        Me.dtpDocConversationDate.Checked = False
        Me.dtpDocConversationDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpDocConversationDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDocConversationDate.Location = New System.Drawing.Point(111, 113)
        Me.dtpDocConversationDate.Name = "dtpDocConversationDate"
        Me.dtpDocConversationDate.ShowCheckBox = True
        Me.dtpDocConversationDate.Size = New System.Drawing.Size(179, 21)
        Me.dtpDocConversationDate.TabIndex = 140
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
        Me.txtAudioDescription.Location = New System.Drawing.Point(111, 44)
        Me.txtAudioDescription.Multiline = True
        Me.txtAudioDescription.Name = "txtAudioDescription"
        Me.txtAudioDescription.Size = New System.Drawing.Size(235, 66)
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
        Me.txtAudioName.Location = New System.Drawing.Point(111, 14)
        Me.txtAudioName.Name = "txtAudioName"
        Me.txtAudioName.Size = New System.Drawing.Size(235, 21)
        Me.txtAudioName.TabIndex = 137
        '
        'btnDocBrowse
        '
        Me.btnDocBrowse.BackgroundImage = CType(resources.GetObject("btnDocBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnDocBrowse.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDocBrowse.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDocBrowse.Image = WinResourceFile.ss_sub_browse
        Me.btnDocBrowse.Location = New System.Drawing.Point(388, 17)
        Me.btnDocBrowse.Name = "btnDocBrowse"
        Me.btnDocBrowse.Size = New System.Drawing.Size(90, 38)
        Me.btnDocBrowse.TabIndex = 136
        Me.btnDocBrowse.Text = "Browse"
        Me.btnDocBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnDocAddSave
        '
        Me.btnDocAddSave.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnDocAddSave.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnDocAddSave.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnDocAddSave.Enabled = False
        Me.btnDocAddSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDocAddSave.Image = WinResourceFile.ss_sub_save_add
        Me.btnDocAddSave.Location = New System.Drawing.Point(388, 59)
        Me.btnDocAddSave.Name = "btnDocAddSave"
        Me.btnDocAddSave.Size = New System.Drawing.Size(90, 38)
        Me.btnDocAddSave.TabIndex = 135
        Me.btnDocAddSave.Text = "Save / Add"
        Me.btnDocAddSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDocAddSave.UseVisualStyleBackColor = True
        '
        'frmDocBrowse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(490, 186)
        Me.Controls.Add(Me.btnDocBrowse)
        Me.Controls.Add(Me.btnDocAddSave)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmDocBrowse"
        Me.Text = "document browse"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.GroupBox
    Friend WithEvents lblAudioConversationDate As System.Windows.Forms.Label
    Friend WithEvents dtpDocConversationDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblAudioDescription As System.Windows.Forms.Label
    Friend WithEvents txtAudioDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblAudioName As System.Windows.Forms.Label
    Friend WithEvents txtAudioName As System.Windows.Forms.TextBox
    Friend WithEvents btnDocBrowse As System.Windows.Forms.Button
    Friend WithEvents btnDocAddSave As System.Windows.Forms.Button
End Class
