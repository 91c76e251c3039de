<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProspectFilter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProspectFilter))
        Me.txtQueryName = New System.Windows.Forms.TextBox
        Me.lblQueryName = New System.Windows.Forms.Label
        Me.chkIncludeCustomers = New System.Windows.Forms.RadioButton
        Me.chkIncludeLeads = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkPhone = New System.Windows.Forms.CheckBox
        Me.chkFax = New System.Windows.Forms.CheckBox
        Me.chkEmail = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtQuery = New System.Windows.Forms.RichTextBox
        Me.lblRecordCount = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnCreateCampaign = New System.Windows.Forms.Button
        Me.btnSaveQuery = New System.Windows.Forms.Button
        Me.btnNewCopy = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.chkText = New System.Windows.Forms.CheckBox
        Me.chkPost = New System.Windows.Forms.CheckBox
        Me.btnAddFilter = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnPreviewData = New System.Windows.Forms.Button
        Me.btnExportData = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtRecordFilter = New callarel.NumericTextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.chkIsInActiveCampaign = New System.Windows.Forms.CheckBox
        Me.chkInactiveCustomers = New System.Windows.Forms.CheckBox
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtQueryName
        '
        Me.txtQueryName.Location = New System.Drawing.Point(86, 12)
        Me.txtQueryName.Name = "txtQueryName"
        Me.txtQueryName.Size = New System.Drawing.Size(300, 21)
        Me.txtQueryName.TabIndex = 0
        '
        'lblQueryName
        '
        Me.lblQueryName.AutoSize = True
        Me.lblQueryName.BackColor = System.Drawing.Color.Transparent
        Me.lblQueryName.Location = New System.Drawing.Point(9, 15)
        Me.lblQueryName.Name = "lblQueryName"
        Me.lblQueryName.Size = New System.Drawing.Size(71, 13)
        Me.lblQueryName.TabIndex = 2
        Me.lblQueryName.Text = "Query Name:"
        '
        'chkIncludeCustomers
        '
        Me.chkIncludeCustomers.AutoSize = True
        Me.chkIncludeCustomers.BackColor = System.Drawing.Color.Transparent
        Me.chkIncludeCustomers.Location = New System.Drawing.Point(12, 39)
        Me.chkIncludeCustomers.Name = "chkIncludeCustomers"
        Me.chkIncludeCustomers.Size = New System.Drawing.Size(114, 17)
        Me.chkIncludeCustomers.TabIndex = 3
        Me.chkIncludeCustomers.Text = "Include Customers"
        Me.chkIncludeCustomers.UseVisualStyleBackColor = False
        '
        'chkIncludeLeads
        '
        Me.chkIncludeLeads.AutoSize = True
        Me.chkIncludeLeads.BackColor = System.Drawing.Color.Transparent
        Me.chkIncludeLeads.Location = New System.Drawing.Point(143, 39)
        Me.chkIncludeLeads.Name = "chkIncludeLeads"
        Me.chkIncludeLeads.Size = New System.Drawing.Size(91, 17)
        Me.chkIncludeLeads.TabIndex = 4
        Me.chkIncludeLeads.Text = "Include Leads"
        Me.chkIncludeLeads.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(9, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(175, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Clients With Marketing Preferences"
        '
        'chkPhone
        '
        Me.chkPhone.AutoSize = True
        Me.chkPhone.BackColor = System.Drawing.Color.Transparent
        Me.chkPhone.Location = New System.Drawing.Point(342, 62)
        Me.chkPhone.Name = "chkPhone"
        Me.chkPhone.Size = New System.Drawing.Size(56, 17)
        Me.chkPhone.TabIndex = 6
        Me.chkPhone.Text = "Phone"
        Me.chkPhone.UseVisualStyleBackColor = False
        '
        'chkFax
        '
        Me.chkFax.AutoSize = True
        Me.chkFax.BackColor = System.Drawing.Color.Transparent
        Me.chkFax.Location = New System.Drawing.Point(273, 62)
        Me.chkFax.Name = "chkFax"
        Me.chkFax.Size = New System.Drawing.Size(44, 17)
        Me.chkFax.TabIndex = 7
        Me.chkFax.Text = "Fax"
        Me.chkFax.UseVisualStyleBackColor = False
        '
        'chkEmail
        '
        Me.chkEmail.AutoSize = True
        Me.chkEmail.BackColor = System.Drawing.Color.Transparent
        Me.chkEmail.Location = New System.Drawing.Point(203, 62)
        Me.chkEmail.Name = "chkEmail"
        Me.chkEmail.Size = New System.Drawing.Size(50, 17)
        Me.chkEmail.TabIndex = 8
        Me.chkEmail.Text = "Email"
        Me.chkEmail.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(12, 115)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Query:"
        '
        'txtQuery
        '
        Me.txtQuery.BackColor = System.Drawing.Color.White
        Me.txtQuery.Location = New System.Drawing.Point(12, 133)
        Me.txtQuery.Name = "txtQuery"
        Me.txtQuery.ReadOnly = True
        Me.txtQuery.Size = New System.Drawing.Size(737, 316)
        Me.txtQuery.TabIndex = 11
        Me.txtQuery.Text = ""
        '
        'lblRecordCount
        '
        Me.lblRecordCount.BackColor = System.Drawing.Color.Transparent
        Me.lblRecordCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRecordCount.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblRecordCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecordCount.ForeColor = System.Drawing.Color.Black
        Me.lblRecordCount.Location = New System.Drawing.Point(12, 475)
        Me.lblRecordCount.Name = "lblRecordCount"
        Me.lblRecordCount.Size = New System.Drawing.Size(188, 20)
        Me.lblRecordCount.TabIndex = 12
        Me.lblRecordCount.Text = "0 matching record(s) found"
        Me.lblRecordCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(420, 479)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Retrieve Top:"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.btnCreateCampaign)
        Me.Panel1.Controls.Add(Me.btnSaveQuery)
        Me.Panel1.Controls.Add(Me.btnNewCopy)
        Me.Panel1.Controls.Add(Me.btnNew)
        Me.Panel1.Location = New System.Drawing.Point(4, 504)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(755, 56)
        Me.Panel1.TabIndex = 18
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(655, 10)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 32
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCreateCampaign
        '
        Me.btnCreateCampaign.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreateCampaign.BackgroundImage = CType(resources.GetObject("btnCreateCampaign.BackgroundImage"), System.Drawing.Image)
        Me.btnCreateCampaign.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCreateCampaign.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCreateCampaign.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCreateCampaign.Image = WinResourceFile._24_return_to_campaign1
        Me.btnCreateCampaign.Location = New System.Drawing.Point(560, 10)
        Me.btnCreateCampaign.Name = "btnCreateCampaign"
        Me.btnCreateCampaign.Size = New System.Drawing.Size(90, 38)
        Me.btnCreateCampaign.TabIndex = 31
        Me.btnCreateCampaign.Text = "Return to Campaign"
        Me.btnCreateCampaign.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSaveQuery
        '
        Me.btnSaveQuery.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveQuery.BackgroundImage = CType(resources.GetObject("btnSaveQuery.BackgroundImage"), System.Drawing.Image)
        Me.btnSaveQuery.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSaveQuery.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSaveQuery.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveQuery.Image = WinResourceFile.ss_sub_save
        Me.btnSaveQuery.Location = New System.Drawing.Point(464, 10)
        Me.btnSaveQuery.Name = "btnSaveQuery"
        Me.btnSaveQuery.Size = New System.Drawing.Size(90, 38)
        Me.btnSaveQuery.TabIndex = 30
        Me.btnSaveQuery.Text = "Save Query"
        Me.btnSaveQuery.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnNewCopy
        '
        Me.btnNewCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewCopy.BackgroundImage = CType(resources.GetObject("btnNewCopy.BackgroundImage"), System.Drawing.Image)
        Me.btnNewCopy.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewCopy.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewCopy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewCopy.Image = WinResourceFile.ss_sub_new
        Me.btnNewCopy.Location = New System.Drawing.Point(103, 10)
        Me.btnNewCopy.Name = "btnNewCopy"
        Me.btnNewCopy.Size = New System.Drawing.Size(90, 38)
        Me.btnNewCopy.TabIndex = 29
        Me.btnNewCopy.Text = "New Copy"
        Me.btnNewCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnNew
        '
        Me.btnNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Image = WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(8, 10)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 28
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'chkText
        '
        Me.chkText.AutoSize = True
        Me.chkText.BackColor = System.Drawing.Color.Transparent
        Me.chkText.Location = New System.Drawing.Point(420, 62)
        Me.chkText.Name = "chkText"
        Me.chkText.Size = New System.Drawing.Size(48, 17)
        Me.chkText.TabIndex = 23
        Me.chkText.Text = "Text"
        Me.chkText.UseVisualStyleBackColor = False
        '
        'chkPost
        '
        Me.chkPost.AutoSize = True
        Me.chkPost.BackColor = System.Drawing.Color.Transparent
        Me.chkPost.Location = New System.Drawing.Point(496, 62)
        Me.chkPost.Name = "chkPost"
        Me.chkPost.Size = New System.Drawing.Size(47, 17)
        Me.chkPost.TabIndex = 24
        Me.chkPost.Text = "Post"
        Me.chkPost.UseVisualStyleBackColor = False
        '
        'btnAddFilter
        '
        Me.btnAddFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddFilter.BackgroundImage = CType(resources.GetObject("btnAddFilter.BackgroundImage"), System.Drawing.Image)
        Me.btnAddFilter.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAddFilter.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAddFilter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddFilter.Image = WinResourceFile.funnel_add
        Me.btnAddFilter.Location = New System.Drawing.Point(658, 41)
        Me.btnAddFilter.Name = "btnAddFilter"
        Me.btnAddFilter.Size = New System.Drawing.Size(90, 38)
        Me.btnAddFilter.TabIndex = 26
        Me.btnAddFilter.Text = "Add Filter"
        Me.btnAddFilter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.BackgroundImage = CType(resources.GetObject("btnRefresh.BackgroundImage"), System.Drawing.Image)
        Me.btnRefresh.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRefresh.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRefresh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.Image = WinResourceFile.ss_main_refresh
        Me.btnRefresh.Location = New System.Drawing.Point(206, 466)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(90, 38)
        Me.btnRefresh.TabIndex = 27
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnPreviewData
        '
        Me.btnPreviewData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreviewData.BackgroundImage = CType(resources.GetObject("btnPreviewData.BackgroundImage"), System.Drawing.Image)
        Me.btnPreviewData.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPreviewData.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPreviewData.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewData.Image = WinResourceFile.ss_sub_preview
        Me.btnPreviewData.Location = New System.Drawing.Point(563, 466)
        Me.btnPreviewData.Name = "btnPreviewData"
        Me.btnPreviewData.Size = New System.Drawing.Size(90, 38)
        Me.btnPreviewData.TabIndex = 28
        Me.btnPreviewData.Text = "Preview"
        Me.btnPreviewData.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnExportData
        '
        Me.btnExportData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExportData.BackgroundImage = CType(resources.GetObject("btnExportData.BackgroundImage"), System.Drawing.Image)
        Me.btnExportData.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnExportData.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnExportData.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExportData.Image = WinResourceFile._01_act_recent
        Me.btnExportData.Location = New System.Drawing.Point(659, 466)
        Me.btnExportData.Name = "btnExportData"
        Me.btnExportData.Size = New System.Drawing.Size(90, 38)
        Me.btnExportData.TabIndex = 29
        Me.btnExportData.Text = "Export"
        Me.btnExportData.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(12, 111)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(736, 1)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(12, 457)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(736, 1)
        Me.GroupBox2.TabIndex = 31
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'txtRecordFilter
        '
        Me.txtRecordFilter.Location = New System.Drawing.Point(496, 475)
        Me.txtRecordFilter.Name = "txtRecordFilter"
        Me.txtRecordFilter.Size = New System.Drawing.Size(62, 21)
        Me.txtRecordFilter.TabIndex = 32
        Me.txtRecordFilter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.ForeColor = System.Drawing.Color.Red
        Me.Label34.Location = New System.Drawing.Point(387, 15)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(13, 13)
        Me.Label34.TabIndex = 244
        Me.Label34.Text = "*"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkIsInActiveCampaign
        '
        Me.chkIsInActiveCampaign.AutoSize = True
        Me.chkIsInActiveCampaign.BackColor = System.Drawing.Color.Transparent
        Me.chkIsInActiveCampaign.Location = New System.Drawing.Point(273, 39)
        Me.chkIsInActiveCampaign.Name = "chkIsInActiveCampaign"
        Me.chkIsInActiveCampaign.Size = New System.Drawing.Size(281, 17)
        Me.chkIsInActiveCampaign.TabIndex = 245
        Me.chkIsInActiveCampaign.Text = "Include Leads/Customers in current active campaigns"
        Me.chkIsInActiveCampaign.UseVisualStyleBackColor = False
        '
        'chkInactiveCustomers
        '
        Me.chkInactiveCustomers.AutoSize = True
        Me.chkInactiveCustomers.BackColor = System.Drawing.Color.Transparent
        Me.chkInactiveCustomers.Location = New System.Drawing.Point(12, 88)
        Me.chkInactiveCustomers.Name = "chkInactiveCustomers"
        Me.chkInactiveCustomers.Size = New System.Drawing.Size(153, 17)
        Me.chkInactiveCustomers.TabIndex = 246
        Me.chkInactiveCustomers.Text = "Include inactive customers"
        Me.chkInactiveCustomers.UseVisualStyleBackColor = False
        '
        'frmProspectFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 568)
        Me.Controls.Add(Me.chkInactiveCustomers)
        Me.Controls.Add(Me.chkIsInActiveCampaign)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.txtRecordFilter)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnExportData)
        Me.Controls.Add(Me.btnPreviewData)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnAddFilter)
        Me.Controls.Add(Me.chkPost)
        Me.Controls.Add(Me.chkText)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblRecordCount)
        Me.Controls.Add(Me.txtQuery)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkEmail)
        Me.Controls.Add(Me.chkFax)
        Me.Controls.Add(Me.chkPhone)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkIncludeLeads)
        Me.Controls.Add(Me.chkIncludeCustomers)
        Me.Controls.Add(Me.lblQueryName)
        Me.Controls.Add(Me.txtQueryName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmProspectFilter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "prospect filter"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtQueryName As System.Windows.Forms.TextBox
    Friend WithEvents lblQueryName As System.Windows.Forms.Label
    Friend WithEvents chkIncludeCustomers As System.Windows.Forms.RadioButton
    Friend WithEvents chkIncludeLeads As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkPhone As System.Windows.Forms.CheckBox
    Friend WithEvents chkFax As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmail As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtQuery As System.Windows.Forms.RichTextBox
    Friend WithEvents lblRecordCount As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkText As System.Windows.Forms.CheckBox
    Friend WithEvents chkPost As System.Windows.Forms.CheckBox
    Friend WithEvents btnAddFilter As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnPreviewData As System.Windows.Forms.Button
    Friend WithEvents btnExportData As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnCreateCampaign As System.Windows.Forms.Button
    Friend WithEvents btnSaveQuery As System.Windows.Forms.Button
    Friend WithEvents btnNewCopy As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRecordFilter As callarel.NumericTextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents chkIsInActiveCampaign As System.Windows.Forms.CheckBox
    Friend WithEvents chkInactiveCustomers As System.Windows.Forms.CheckBox
End Class
