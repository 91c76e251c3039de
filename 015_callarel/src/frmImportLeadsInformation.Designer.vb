<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportLeadsInformation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportLeadsInformation))
        Me.btnFile = New System.Windows.Forms.Button
        Me.lblLeadSource = New System.Windows.Forms.Label
        Me.txtLeadSource = New System.Windows.Forms.TextBox
        Me.pnlButtons = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.gpLeadsMode = New System.Windows.Forms.GroupBox
        Me.rbReplaceSuspectedDuplicates = New System.Windows.Forms.RadioButton
        Me.rbRejectSuspectedDuplicates = New System.Windows.Forms.RadioButton
        Me.rbViewSuspectedDuplicates = New System.Windows.Forms.RadioButton
        Me.txtNoOfLeads = New System.Windows.Forms.TextBox
        Me.lblNoOfLeads = New System.Windows.Forms.Label
        Me.txtNotes = New System.Windows.Forms.RichTextBox
        Me.lblNotes = New System.Windows.Forms.Label
        Me.lblImportName = New System.Windows.Forms.Label
        Me.txtImportName = New System.Windows.Forms.TextBox
        Me.pnlButtons.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.gpLeadsMode.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFile
        '
        Me.btnFile.BackgroundImage = CType(resources.GetObject("btnFile.BackgroundImage"), System.Drawing.Image)
        Me.btnFile.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnFile.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnFile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFile.Image = CType(WinResourceFile.ss_sub_browse_16, System.Drawing.Image)
        Me.btnFile.Location = New System.Drawing.Point(420, 15)
        Me.btnFile.Name = "btnFile"
        Me.btnFile.Size = New System.Drawing.Size(31, 21)
        Me.btnFile.TabIndex = 171
        Me.btnFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblLeadSource
        '
        Me.lblLeadSource.AutoSize = True
        Me.lblLeadSource.Location = New System.Drawing.Point(105, 18)
        Me.lblLeadSource.Name = "lblLeadSource"
        Me.lblLeadSource.Size = New System.Drawing.Size(70, 13)
        Me.lblLeadSource.TabIndex = 1
        Me.lblLeadSource.Text = "Lead Source:"
        '
        'txtLeadSource
        '
        Me.txtLeadSource.Location = New System.Drawing.Point(185, 15)
        Me.txtLeadSource.Name = "txtLeadSource"
        Me.txtLeadSource.ReadOnly = True
        Me.txtLeadSource.Size = New System.Drawing.Size(230, 21)
        Me.txtLeadSource.TabIndex = 0
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.Color.Transparent
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnBack)
        Me.pnlButtons.Controls.Add(Me.btnNext)
        Me.pnlButtons.Location = New System.Drawing.Point(12, 369)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(669, 60)
        Me.pnlButtons.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = CType(WinResourceFile.ss_sub_cancel_main, System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(565, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 155
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnBack
        '
        Me.btnBack.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnBack.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnBack.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.Location = New System.Drawing.Point(13, 10)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(90, 38)
        Me.btnBack.TabIndex = 154
        Me.btnBack.Text = "Back"
        Me.btnBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnNext
        '
        Me.btnNext.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNext.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnNext.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.Location = New System.Drawing.Point(109, 10)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(90, 38)
        Me.btnNext.TabIndex = 153
        Me.btnNext.Text = "Next"
        Me.btnNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.gpLeadsMode)
        Me.pnlMain.Controls.Add(Me.txtNoOfLeads)
        Me.pnlMain.Controls.Add(Me.lblNoOfLeads)
        Me.pnlMain.Controls.Add(Me.txtNotes)
        Me.pnlMain.Controls.Add(Me.lblNotes)
        Me.pnlMain.Controls.Add(Me.lblImportName)
        Me.pnlMain.Controls.Add(Me.txtImportName)
        Me.pnlMain.Controls.Add(Me.btnFile)
        Me.pnlMain.Controls.Add(Me.lblLeadSource)
        Me.pnlMain.Controls.Add(Me.txtLeadSource)
        Me.pnlMain.Location = New System.Drawing.Point(12, 12)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlMain.Size = New System.Drawing.Size(669, 351)
        Me.pnlMain.TabIndex = 2
        '
        'gpLeadsMode
        '
        Me.gpLeadsMode.Controls.Add(Me.rbReplaceSuspectedDuplicates)
        Me.gpLeadsMode.Controls.Add(Me.rbRejectSuspectedDuplicates)
        Me.gpLeadsMode.Controls.Add(Me.rbViewSuspectedDuplicates)
        Me.gpLeadsMode.Location = New System.Drawing.Point(185, 242)
        Me.gpLeadsMode.Name = "gpLeadsMode"
        Me.gpLeadsMode.Size = New System.Drawing.Size(200, 78)
        Me.gpLeadsMode.TabIndex = 184
        Me.gpLeadsMode.TabStop = False
        '
        'rbReplaceSuspectedDuplicates
        '
        Me.rbReplaceSuspectedDuplicates.AutoSize = True
        Me.rbReplaceSuspectedDuplicates.Location = New System.Drawing.Point(3, 57)
        Me.rbReplaceSuspectedDuplicates.Name = "rbReplaceSuspectedDuplicates"
        Me.rbReplaceSuspectedDuplicates.Size = New System.Drawing.Size(182, 17)
        Me.rbReplaceSuspectedDuplicates.TabIndex = 2
        Me.rbReplaceSuspectedDuplicates.TabStop = True
        Me.rbReplaceSuspectedDuplicates.Text = "Replace All Suspected Duplicates"
        Me.rbReplaceSuspectedDuplicates.UseVisualStyleBackColor = True
        '
        'rbRejectSuspectedDuplicates
        '
        Me.rbRejectSuspectedDuplicates.AutoSize = True
        Me.rbRejectSuspectedDuplicates.Location = New System.Drawing.Point(3, 33)
        Me.rbRejectSuspectedDuplicates.Name = "rbRejectSuspectedDuplicates"
        Me.rbRejectSuspectedDuplicates.Size = New System.Drawing.Size(175, 17)
        Me.rbRejectSuspectedDuplicates.TabIndex = 1
        Me.rbRejectSuspectedDuplicates.TabStop = True
        Me.rbRejectSuspectedDuplicates.Text = "Reject All Suspected Duplicates"
        Me.rbRejectSuspectedDuplicates.UseVisualStyleBackColor = True
        '
        'rbViewSuspectedDuplicates
        '
        Me.rbViewSuspectedDuplicates.AutoSize = True
        Me.rbViewSuspectedDuplicates.Location = New System.Drawing.Point(3, 10)
        Me.rbViewSuspectedDuplicates.Name = "rbViewSuspectedDuplicates"
        Me.rbViewSuspectedDuplicates.Size = New System.Drawing.Size(152, 17)
        Me.rbViewSuspectedDuplicates.TabIndex = 0
        Me.rbViewSuspectedDuplicates.TabStop = True
        Me.rbViewSuspectedDuplicates.Text = "View Suspected Duplicates"
        Me.rbViewSuspectedDuplicates.UseVisualStyleBackColor = True
        '
        'txtNoOfLeads
        '
        Me.txtNoOfLeads.Location = New System.Drawing.Point(185, 220)
        Me.txtNoOfLeads.Name = "txtNoOfLeads"
        Me.txtNoOfLeads.ReadOnly = True
        Me.txtNoOfLeads.Size = New System.Drawing.Size(106, 21)
        Me.txtNoOfLeads.TabIndex = 183
        '
        'lblNoOfLeads
        '
        Me.lblNoOfLeads.AutoSize = True
        Me.lblNoOfLeads.Location = New System.Drawing.Point(105, 220)
        Me.lblNoOfLeads.Name = "lblNoOfLeads"
        Me.lblNoOfLeads.Size = New System.Drawing.Size(70, 13)
        Me.lblNoOfLeads.TabIndex = 182
        Me.lblNoOfLeads.Text = "No Of Leads:"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(185, 75)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(470, 135)
        Me.txtNotes.TabIndex = 181
        Me.txtNotes.Text = ""
        '
        'lblNotes
        '
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Location = New System.Drawing.Point(106, 79)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(39, 13)
        Me.lblNotes.TabIndex = 180
        Me.lblNotes.Text = "Notes:"
        '
        'lblImportName
        '
        Me.lblImportName.AutoSize = True
        Me.lblImportName.Location = New System.Drawing.Point(105, 48)
        Me.lblImportName.Name = "lblImportName"
        Me.lblImportName.Size = New System.Drawing.Size(73, 13)
        Me.lblImportName.TabIndex = 179
        Me.lblImportName.Text = "Import Name:"
        '
        'txtImportName
        '
        Me.txtImportName.Location = New System.Drawing.Point(185, 45)
        Me.txtImportName.Name = "txtImportName"
        Me.txtImportName.Size = New System.Drawing.Size(230, 21)
        Me.txtImportName.TabIndex = 178
        '
        'frmImportLeadsInformation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(695, 443)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "frmImportLeadsInformation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Leads - Information"
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.gpLeadsMode.ResumeLayout(False)
        Me.gpLeadsMode.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnFile As System.Windows.Forms.Button
    Friend WithEvents lblLeadSource As System.Windows.Forms.Label
    Friend WithEvents txtLeadSource As System.Windows.Forms.TextBox
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblImportName As System.Windows.Forms.Label
    Friend WithEvents txtImportName As System.Windows.Forms.TextBox
    Friend WithEvents txtNotes As System.Windows.Forms.RichTextBox
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents lblNoOfLeads As System.Windows.Forms.Label
    Friend WithEvents gpLeadsMode As System.Windows.Forms.GroupBox
    Friend WithEvents rbReplaceSuspectedDuplicates As System.Windows.Forms.RadioButton
    Friend WithEvents rbRejectSuspectedDuplicates As System.Windows.Forms.RadioButton
    Friend WithEvents rbViewSuspectedDuplicates As System.Windows.Forms.RadioButton
    Friend WithEvents txtNoOfLeads As System.Windows.Forms.TextBox
End Class
