<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCallView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCallView))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblCampaign = New System.Windows.Forms.LinkLabel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.cmbCallType = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbCallResult = New System.Windows.Forms.ComboBox
        Me.liblProspect = New System.Windows.Forms.LinkLabel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtpCallBack = New System.Windows.Forms.DateTimePicker
        Me.chkAhowAllocated = New System.Windows.Forms.CheckBox
        Me.dgvCallView = New System.Windows.Forms.DataGridView
        Me.Button1 = New System.Windows.Forms.Button
        Me.btnAudioBrowse = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker
        Me.PnlGridDisplay = New System.Windows.Forms.GroupBox
        Me.btnDateSearch = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvCallView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlGridDisplay.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.lblCampaign)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtNote)
        Me.GroupBox1.Controls.Add(Me.cmbCallType)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cbCallResult)
        Me.GroupBox1.Controls.Add(Me.liblProspect)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.dtpCallBack)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(590, 163)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        '
        'lblCampaign
        '
        Me.lblCampaign.Location = New System.Drawing.Point(108, 64)
        Me.lblCampaign.Name = "lblCampaign"
        Me.lblCampaign.Size = New System.Drawing.Size(141, 13)
        Me.lblCampaign.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(9, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Campaign:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(9, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Call Type:"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(363, 30)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(210, 58)
        Me.txtNote.TabIndex = 11
        '
        'cmbCallType
        '
        Me.cmbCallType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCallType.Enabled = False
        Me.cmbCallType.FormattingEnabled = True
        Me.cmbCallType.Items.AddRange(New Object() {"In Bounded"})
        Me.cmbCallType.Location = New System.Drawing.Point(108, 27)
        Me.cmbCallType.Name = "cmbCallType"
        Me.cmbCallType.Size = New System.Drawing.Size(141, 21)
        Me.cmbCallType.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(297, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Note:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(9, 95)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Prospect:"
        '
        'cbCallResult
        '
        Me.cbCallResult.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCallResult.FormattingEnabled = True
        Me.cbCallResult.Items.AddRange(New Object() {"In Bounded"})
        Me.cbCallResult.Location = New System.Drawing.Point(364, 120)
        Me.cbCallResult.Name = "cbCallResult"
        Me.cbCallResult.Size = New System.Drawing.Size(141, 21)
        Me.cbCallResult.TabIndex = 9
        '
        'liblProspect
        '
        Me.liblProspect.BackColor = System.Drawing.Color.Transparent
        Me.liblProspect.Location = New System.Drawing.Point(108, 95)
        Me.liblProspect.Name = "liblProspect"
        Me.liblProspect.Size = New System.Drawing.Size(141, 13)
        Me.liblProspect.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(297, 125)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Call Result:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(9, 123)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Date:"
        '
        'dtpCallBack
        '
        Me.dtpCallBack.Checked = False
        Me.dtpCallBack.CustomFormat = "dd/MMM/yyyy"
        Me.dtpCallBack.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCallBack.Location = New System.Drawing.Point(108, 120)
        Me.dtpCallBack.Name = "dtpCallBack"
        Me.dtpCallBack.ShowCheckBox = True
        Me.dtpCallBack.Size = New System.Drawing.Size(141, 21)
        Me.dtpCallBack.TabIndex = 7
        '
        'chkAhowAllocated
        '
        Me.chkAhowAllocated.AutoSize = True
        Me.chkAhowAllocated.BackColor = System.Drawing.Color.Transparent
        Me.chkAhowAllocated.Location = New System.Drawing.Point(9, 41)
        Me.chkAhowAllocated.Name = "chkAhowAllocated"
        Me.chkAhowAllocated.Size = New System.Drawing.Size(110, 17)
        Me.chkAhowAllocated.TabIndex = 18
        Me.chkAhowAllocated.Text = "Show unallocated"
        Me.chkAhowAllocated.UseVisualStyleBackColor = False
        '
        'dgvCallView
        '
        Me.dgvCallView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCallView.Location = New System.Drawing.Point(9, 64)
        Me.dgvCallView.Name = "dgvCallView"
        Me.dgvCallView.Size = New System.Drawing.Size(561, 136)
        Me.dgvCallView.TabIndex = 17
        '
        'Button1
        '
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Image = WinResourceFile.audio32x32
        Me.Button1.Location = New System.Drawing.Point(576, 106)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 38)
        Me.Button1.TabIndex = 192
        Me.Button1.Text = "Listen"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnAudioBrowse
        '
        Me.btnAudioBrowse.BackgroundImage = CType(resources.GetObject("btnAudioBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnAudioBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAudioBrowse.Image = WinResourceFile.ss_sub_browse
        Me.btnAudioBrowse.Location = New System.Drawing.Point(576, 64)
        Me.btnAudioBrowse.Name = "btnAudioBrowse"
        Me.btnAudioBrowse.Size = New System.Drawing.Size(90, 38)
        Me.btnAudioBrowse.TabIndex = 189
        Me.btnAudioBrowse.Text = "Browse"
        Me.btnAudioBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(495, 387)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 21
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(591, 387)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 20
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(9, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Start Date:"
        '
        'dtpStartDate
        '
        Me.dtpStartDate.Checked = False
        Me.dtpStartDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartDate.Location = New System.Drawing.Point(105, 16)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.ShowCheckBox = True
        Me.dtpStartDate.Size = New System.Drawing.Size(141, 21)
        Me.dtpStartDate.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(297, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 13)
        Me.Label8.TabIndex = 193
        Me.Label8.Text = "End Date:"
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Checked = False
        Me.dtpEndDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEndDate.Location = New System.Drawing.Point(360, 16)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.ShowCheckBox = True
        Me.dtpEndDate.Size = New System.Drawing.Size(141, 21)
        Me.dtpEndDate.TabIndex = 194
        '
        'PnlGridDisplay
        '
        Me.PnlGridDisplay.BackColor = System.Drawing.Color.Transparent
        Me.PnlGridDisplay.Controls.Add(Me.btnDateSearch)
        Me.PnlGridDisplay.Controls.Add(Me.dgvCallView)
        Me.PnlGridDisplay.Controls.Add(Me.dtpEndDate)
        Me.PnlGridDisplay.Controls.Add(Me.Button1)
        Me.PnlGridDisplay.Controls.Add(Me.chkAhowAllocated)
        Me.PnlGridDisplay.Controls.Add(Me.btnAudioBrowse)
        Me.PnlGridDisplay.Controls.Add(Me.Label8)
        Me.PnlGridDisplay.Controls.Add(Me.dtpStartDate)
        Me.PnlGridDisplay.Controls.Add(Me.Label7)
        Me.PnlGridDisplay.Location = New System.Drawing.Point(15, 165)
        Me.PnlGridDisplay.Name = "PnlGridDisplay"
        Me.PnlGridDisplay.Size = New System.Drawing.Size(675, 206)
        Me.PnlGridDisplay.TabIndex = 195
        Me.PnlGridDisplay.TabStop = False
        '
        'btnDateSearch
        '
        Me.btnDateSearch.BackgroundImage = CType(resources.GetObject("btnDateSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnDateSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDateSearch.Image = WinResourceFile.search
        Me.btnDateSearch.Location = New System.Drawing.Point(522, 14)
        Me.btnDateSearch.Name = "btnDateSearch"
        Me.btnDateSearch.Size = New System.Drawing.Size(25, 23)
        Me.btnDateSearch.TabIndex = 195
        Me.btnDateSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Location = New System.Drawing.Point(15, 380)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(671, 1)
        Me.GroupBox2.TabIndex = 234
        Me.GroupBox2.TabStop = False
        '
        'frmCallView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(697, 432)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PnlGridDisplay)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmCallView"
        Me.Text = "call view"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvCallView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlGridDisplay.ResumeLayout(False)
        Me.PnlGridDisplay.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents cmbCallType As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbCallResult As System.Windows.Forms.ComboBox
    Friend WithEvents liblProspect As System.Windows.Forms.LinkLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpCallBack As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkAhowAllocated As System.Windows.Forms.CheckBox
    Friend WithEvents dgvCallView As System.Windows.Forms.DataGridView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnAudioBrowse As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents PnlGridDisplay As System.Windows.Forms.GroupBox
    Friend WithEvents btnDateSearch As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCampaign As System.Windows.Forms.LinkLabel
End Class
