<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDashboardConfig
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDashboardConfig))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmbSortBy = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.btnTodayFontColour = New System.Windows.Forms.Button
        Me.btnDetailFontColour = New System.Windows.Forms.Button
        Me.btnHeaderFontColour = New System.Windows.Forms.Button
        Me.txtTodayFontColour = New System.Windows.Forms.TextBox
        Me.txtDetailFontColour = New System.Windows.Forms.TextBox
        Me.txtHeaderFontColour = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.btnRestore = New System.Windows.Forms.Button
        Me.cmbSite = New System.Windows.Forms.ComboBox
        Me.txtBottomGridCaption = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtTopGridCaption = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.btnAlternative2 = New System.Windows.Forms.Button
        Me.btnAlternative1 = New System.Windows.Forms.Button
        Me.btnToday = New System.Windows.Forms.Button
        Me.btnBottomDetail = New System.Windows.Forms.Button
        Me.btnTopDetail = New System.Windows.Forms.Button
        Me.btnTopHeader = New System.Windows.Forms.Button
        Me.txtAlternative2 = New System.Windows.Forms.TextBox
        Me.txtAlternative1 = New System.Windows.Forms.TextBox
        Me.txtToday = New System.Windows.Forms.TextBox
        Me.txtBottomDetail = New System.Windows.Forms.TextBox
        Me.txtTopDetail = New System.Windows.Forms.TextBox
        Me.txtTopHeader = New System.Windows.Forms.TextBox
        Me.chkShowGP = New System.Windows.Forms.CheckBox
        Me.chkShowWeekend = New System.Windows.Forms.CheckBox
        Me.txtPageRefreshTime = New System.Windows.Forms.TextBox
        Me.txtRefreshTime = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel1.Controls.Add(Me.cmbSortBy)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.btnTodayFontColour)
        Me.Panel1.Controls.Add(Me.btnDetailFontColour)
        Me.Panel1.Controls.Add(Me.btnHeaderFontColour)
        Me.Panel1.Controls.Add(Me.txtTodayFontColour)
        Me.Panel1.Controls.Add(Me.txtDetailFontColour)
        Me.Panel1.Controls.Add(Me.txtHeaderFontColour)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.btnRestore)
        Me.Panel1.Controls.Add(Me.cmbSite)
        Me.Panel1.Controls.Add(Me.txtBottomGridCaption)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.txtTopGridCaption)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.btnAlternative2)
        Me.Panel1.Controls.Add(Me.btnAlternative1)
        Me.Panel1.Controls.Add(Me.btnToday)
        Me.Panel1.Controls.Add(Me.btnBottomDetail)
        Me.Panel1.Controls.Add(Me.btnTopDetail)
        Me.Panel1.Controls.Add(Me.btnTopHeader)
        Me.Panel1.Controls.Add(Me.txtAlternative2)
        Me.Panel1.Controls.Add(Me.txtAlternative1)
        Me.Panel1.Controls.Add(Me.txtToday)
        Me.Panel1.Controls.Add(Me.txtBottomDetail)
        Me.Panel1.Controls.Add(Me.txtTopDetail)
        Me.Panel1.Controls.Add(Me.txtTopHeader)
        Me.Panel1.Controls.Add(Me.chkShowGP)
        Me.Panel1.Controls.Add(Me.chkShowWeekend)
        Me.Panel1.Controls.Add(Me.txtPageRefreshTime)
        Me.Panel1.Controls.Add(Me.txtRefreshTime)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(494, 285)
        Me.Panel1.TabIndex = 0
        '
        'cmbSortBy
        '
        Me.cmbSortBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSortBy.FormattingEnabled = True
        Me.cmbSortBy.Location = New System.Drawing.Point(128, 132)
        Me.cmbSortBy.Name = "cmbSortBy"
        Me.cmbSortBy.Size = New System.Drawing.Size(160, 21)
        Me.cmbSortBy.TabIndex = 330
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(-2, 140)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(97, 13)
        Me.Label17.TabIndex = 329
        Me.Label17.Text = "Sort by GP Option:"
        '
        'btnTodayFontColour
        '
        Me.btnTodayFontColour.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTodayFontColour.BackgroundImage = CType(resources.GetObject("btnTodayFontColour.BackgroundImage"), System.Drawing.Image)
        Me.btnTodayFontColour.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnTodayFontColour.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnTodayFontColour.Image = WinResourceFile.ss_sub_configuration_16
        Me.btnTodayFontColour.Location = New System.Drawing.Point(467, 211)
        Me.btnTodayFontColour.Name = "btnTodayFontColour"
        Me.btnTodayFontColour.Size = New System.Drawing.Size(25, 21)
        Me.btnTodayFontColour.TabIndex = 325
        '
        'btnDetailFontColour
        '
        Me.btnDetailFontColour.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDetailFontColour.BackgroundImage = CType(resources.GetObject("btnDetailFontColour.BackgroundImage"), System.Drawing.Image)
        Me.btnDetailFontColour.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDetailFontColour.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDetailFontColour.Image = WinResourceFile.ss_sub_configuration_16
        Me.btnDetailFontColour.Location = New System.Drawing.Point(467, 185)
        Me.btnDetailFontColour.Name = "btnDetailFontColour"
        Me.btnDetailFontColour.Size = New System.Drawing.Size(25, 21)
        Me.btnDetailFontColour.TabIndex = 323
        '
        'btnHeaderFontColour
        '
        Me.btnHeaderFontColour.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHeaderFontColour.BackgroundImage = CType(resources.GetObject("btnHeaderFontColour.BackgroundImage"), System.Drawing.Image)
        Me.btnHeaderFontColour.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnHeaderFontColour.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnHeaderFontColour.Image = WinResourceFile.ss_sub_configuration_16
        Me.btnHeaderFontColour.Location = New System.Drawing.Point(467, 159)
        Me.btnHeaderFontColour.Name = "btnHeaderFontColour"
        Me.btnHeaderFontColour.Size = New System.Drawing.Size(25, 21)
        Me.btnHeaderFontColour.TabIndex = 321
        '
        'txtTodayFontColour
        '
        Me.txtTodayFontColour.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTodayFontColour.BackColor = System.Drawing.Color.White
        Me.txtTodayFontColour.Location = New System.Drawing.Point(424, 210)
        Me.txtTodayFontColour.Name = "txtTodayFontColour"
        Me.txtTodayFontColour.ReadOnly = True
        Me.txtTodayFontColour.Size = New System.Drawing.Size(37, 21)
        Me.txtTodayFontColour.TabIndex = 324
        '
        'txtDetailFontColour
        '
        Me.txtDetailFontColour.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDetailFontColour.BackColor = System.Drawing.Color.White
        Me.txtDetailFontColour.Location = New System.Drawing.Point(424, 184)
        Me.txtDetailFontColour.Name = "txtDetailFontColour"
        Me.txtDetailFontColour.ReadOnly = True
        Me.txtDetailFontColour.Size = New System.Drawing.Size(37, 21)
        Me.txtDetailFontColour.TabIndex = 322
        '
        'txtHeaderFontColour
        '
        Me.txtHeaderFontColour.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHeaderFontColour.BackColor = System.Drawing.Color.White
        Me.txtHeaderFontColour.Location = New System.Drawing.Point(424, 158)
        Me.txtHeaderFontColour.Name = "txtHeaderFontColour"
        Me.txtHeaderFontColour.ReadOnly = True
        Me.txtHeaderFontColour.Size = New System.Drawing.Size(37, 21)
        Me.txtHeaderFontColour.TabIndex = 320
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(317, 214)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(100, 13)
        Me.Label14.TabIndex = 328
        Me.Label14.Text = "Today Font Colour:"
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(317, 188)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(97, 13)
        Me.Label15.TabIndex = 327
        Me.Label15.Text = "Detail Font Colour:"
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(317, 162)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(105, 13)
        Me.Label16.TabIndex = 326
        Me.Label16.Text = "Header Font Colour:"
        '
        'btnRestore
        '
        Me.btnRestore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRestore.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnRestore.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRestore.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRestore.Image = WinResourceFile._01_act_recent
        Me.btnRestore.Location = New System.Drawing.Point(308, 246)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(90, 38)
        Me.btnRestore.TabIndex = 319
        Me.btnRestore.Text = "Restore Default"
        Me.btnRestore.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnRestore.UseVisualStyleBackColor = True
        '
        'cmbSite
        '
        Me.cmbSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSite.FormattingEnabled = True
        Me.cmbSite.Location = New System.Drawing.Point(128, 105)
        Me.cmbSite.Name = "cmbSite"
        Me.cmbSite.Size = New System.Drawing.Size(160, 21)
        Me.cmbSite.TabIndex = 318
        '
        'txtBottomGridCaption
        '
        Me.txtBottomGridCaption.Location = New System.Drawing.Point(128, 185)
        Me.txtBottomGridCaption.MaxLength = 15
        Me.txtBottomGridCaption.Name = "txtBottomGridCaption"
        Me.txtBottomGridCaption.Size = New System.Drawing.Size(160, 21)
        Me.txtBottomGridCaption.TabIndex = 316
        Me.txtBottomGridCaption.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(-2, 189)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(107, 13)
        Me.Label13.TabIndex = 317
        Me.Label13.Text = "Bottom Grid Caption:"
        Me.Label13.Visible = False
        '
        'txtTopGridCaption
        '
        Me.txtTopGridCaption.Location = New System.Drawing.Point(128, 159)
        Me.txtTopGridCaption.MaxLength = 15
        Me.txtTopGridCaption.Name = "txtTopGridCaption"
        Me.txtTopGridCaption.Size = New System.Drawing.Size(160, 21)
        Me.txtTopGridCaption.TabIndex = 314
        Me.txtTopGridCaption.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(-3, 163)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(91, 13)
        Me.Label12.TabIndex = 315
        Me.Label12.Text = "Top Grid Caption:"
        Me.Label12.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(-2, 109)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 13)
        Me.Label11.TabIndex = 313
        Me.Label11.Text = "Site:"
        '
        'btnAlternative2
        '
        Me.btnAlternative2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAlternative2.BackgroundImage = CType(resources.GetObject("btnAlternative2.BackgroundImage"), System.Drawing.Image)
        Me.btnAlternative2.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAlternative2.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAlternative2.Image = WinResourceFile.ss_sub_configuration_16
        Me.btnAlternative2.Location = New System.Drawing.Point(467, 133)
        Me.btnAlternative2.Name = "btnAlternative2"
        Me.btnAlternative2.Size = New System.Drawing.Size(25, 21)
        Me.btnAlternative2.TabIndex = 15
        '
        'btnAlternative1
        '
        Me.btnAlternative1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAlternative1.BackgroundImage = CType(resources.GetObject("btnAlternative1.BackgroundImage"), System.Drawing.Image)
        Me.btnAlternative1.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAlternative1.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAlternative1.Image = WinResourceFile.ss_sub_configuration_16
        Me.btnAlternative1.Location = New System.Drawing.Point(467, 107)
        Me.btnAlternative1.Name = "btnAlternative1"
        Me.btnAlternative1.Size = New System.Drawing.Size(25, 21)
        Me.btnAlternative1.TabIndex = 13
        '
        'btnToday
        '
        Me.btnToday.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnToday.BackgroundImage = CType(resources.GetObject("btnToday.BackgroundImage"), System.Drawing.Image)
        Me.btnToday.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnToday.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnToday.Image = WinResourceFile.ss_sub_configuration_16
        Me.btnToday.Location = New System.Drawing.Point(467, 81)
        Me.btnToday.Name = "btnToday"
        Me.btnToday.Size = New System.Drawing.Size(25, 21)
        Me.btnToday.TabIndex = 11
        '
        'btnBottomDetail
        '
        Me.btnBottomDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBottomDetail.BackgroundImage = CType(resources.GetObject("btnBottomDetail.BackgroundImage"), System.Drawing.Image)
        Me.btnBottomDetail.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnBottomDetail.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnBottomDetail.Image = WinResourceFile.ss_sub_configuration_16
        Me.btnBottomDetail.Location = New System.Drawing.Point(467, 55)
        Me.btnBottomDetail.Name = "btnBottomDetail"
        Me.btnBottomDetail.Size = New System.Drawing.Size(25, 21)
        Me.btnBottomDetail.TabIndex = 9
        '
        'btnTopDetail
        '
        Me.btnTopDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTopDetail.BackgroundImage = CType(resources.GetObject("btnTopDetail.BackgroundImage"), System.Drawing.Image)
        Me.btnTopDetail.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnTopDetail.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnTopDetail.Image = WinResourceFile.ss_sub_configuration_16
        Me.btnTopDetail.Location = New System.Drawing.Point(467, 29)
        Me.btnTopDetail.Name = "btnTopDetail"
        Me.btnTopDetail.Size = New System.Drawing.Size(25, 21)
        Me.btnTopDetail.TabIndex = 7
        '
        'btnTopHeader
        '
        Me.btnTopHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTopHeader.BackgroundImage = CType(resources.GetObject("btnTopHeader.BackgroundImage"), System.Drawing.Image)
        Me.btnTopHeader.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnTopHeader.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnTopHeader.Image = WinResourceFile.ss_sub_configuration_16
        Me.btnTopHeader.Location = New System.Drawing.Point(467, 3)
        Me.btnTopHeader.Name = "btnTopHeader"
        Me.btnTopHeader.Size = New System.Drawing.Size(25, 21)
        Me.btnTopHeader.TabIndex = 5
        '
        'txtAlternative2
        '
        Me.txtAlternative2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAlternative2.BackColor = System.Drawing.Color.White
        Me.txtAlternative2.Location = New System.Drawing.Point(424, 132)
        Me.txtAlternative2.Name = "txtAlternative2"
        Me.txtAlternative2.ReadOnly = True
        Me.txtAlternative2.Size = New System.Drawing.Size(37, 21)
        Me.txtAlternative2.TabIndex = 14
        '
        'txtAlternative1
        '
        Me.txtAlternative1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAlternative1.BackColor = System.Drawing.Color.White
        Me.txtAlternative1.Location = New System.Drawing.Point(424, 106)
        Me.txtAlternative1.Name = "txtAlternative1"
        Me.txtAlternative1.ReadOnly = True
        Me.txtAlternative1.Size = New System.Drawing.Size(37, 21)
        Me.txtAlternative1.TabIndex = 12
        '
        'txtToday
        '
        Me.txtToday.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtToday.BackColor = System.Drawing.Color.White
        Me.txtToday.Location = New System.Drawing.Point(424, 80)
        Me.txtToday.Name = "txtToday"
        Me.txtToday.ReadOnly = True
        Me.txtToday.Size = New System.Drawing.Size(37, 21)
        Me.txtToday.TabIndex = 10
        '
        'txtBottomDetail
        '
        Me.txtBottomDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBottomDetail.BackColor = System.Drawing.Color.White
        Me.txtBottomDetail.Location = New System.Drawing.Point(424, 54)
        Me.txtBottomDetail.Name = "txtBottomDetail"
        Me.txtBottomDetail.ReadOnly = True
        Me.txtBottomDetail.Size = New System.Drawing.Size(37, 21)
        Me.txtBottomDetail.TabIndex = 8
        '
        'txtTopDetail
        '
        Me.txtTopDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTopDetail.BackColor = System.Drawing.Color.White
        Me.txtTopDetail.Location = New System.Drawing.Point(424, 28)
        Me.txtTopDetail.Name = "txtTopDetail"
        Me.txtTopDetail.ReadOnly = True
        Me.txtTopDetail.Size = New System.Drawing.Size(37, 21)
        Me.txtTopDetail.TabIndex = 6
        '
        'txtTopHeader
        '
        Me.txtTopHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTopHeader.BackColor = System.Drawing.Color.White
        Me.txtTopHeader.Location = New System.Drawing.Point(424, 2)
        Me.txtTopHeader.Name = "txtTopHeader"
        Me.txtTopHeader.ReadOnly = True
        Me.txtTopHeader.Size = New System.Drawing.Size(37, 21)
        Me.txtTopHeader.TabIndex = 4
        '
        'chkShowGP
        '
        Me.chkShowGP.AutoSize = True
        Me.chkShowGP.Location = New System.Drawing.Point(128, 80)
        Me.chkShowGP.Name = "chkShowGP"
        Me.chkShowGP.Size = New System.Drawing.Size(15, 14)
        Me.chkShowGP.TabIndex = 3
        Me.chkShowGP.UseVisualStyleBackColor = True
        '
        'chkShowWeekend
        '
        Me.chkShowWeekend.AutoSize = True
        Me.chkShowWeekend.Location = New System.Drawing.Point(128, 57)
        Me.chkShowWeekend.Name = "chkShowWeekend"
        Me.chkShowWeekend.Size = New System.Drawing.Size(15, 14)
        Me.chkShowWeekend.TabIndex = 2
        Me.chkShowWeekend.UseVisualStyleBackColor = True
        '
        'txtPageRefreshTime
        '
        Me.txtPageRefreshTime.Location = New System.Drawing.Point(128, 29)
        Me.txtPageRefreshTime.MaxLength = 3
        Me.txtPageRefreshTime.Name = "txtPageRefreshTime"
        Me.txtPageRefreshTime.Size = New System.Drawing.Size(100, 21)
        Me.txtPageRefreshTime.TabIndex = 1
        '
        'txtRefreshTime
        '
        Me.txtRefreshTime.Location = New System.Drawing.Point(128, 3)
        Me.txtRefreshTime.MaxLength = 3
        Me.txtRefreshTime.Name = "txtRefreshTime"
        Me.txtRefreshTime.Size = New System.Drawing.Size(100, 21)
        Me.txtRefreshTime.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(317, 136)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(107, 13)
        Me.Label9.TabIndex = 311
        Me.Label9.Text = "Alternative Colour 2:"
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(317, 110)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(107, 13)
        Me.Label10.TabIndex = 310
        Me.Label10.Text = "Alternative Colour 1:"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(317, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 13)
        Me.Label5.TabIndex = 309
        Me.Label5.Text = "Today:"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(317, 58)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(97, 13)
        Me.Label6.TabIndex = 308
        Me.Label6.Text = "Bottom Grid Detail:"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(317, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 13)
        Me.Label7.TabIndex = 307
        Me.Label7.Text = "Top Grid Detail:"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(317, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 13)
        Me.Label8.TabIndex = 306
        Me.Label8.Text = "Top Grid Header:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(1, 239)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(499, 1)
        Me.GroupBox1.TabIndex = 305
        Me.GroupBox1.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Image = WinResourceFile.ss_sub_ok
        Me.btnOK.Location = New System.Drawing.Point(213, 246)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 16
        Me.btnOK.Text = "OK"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_cancel
        Me.btnCancel.Location = New System.Drawing.Point(403, 246)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(-2, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 298
        Me.Label4.Text = "Show GP:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(-2, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 13)
        Me.Label3.TabIndex = 297
        Me.Label3.Text = "Show Weekends:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(-2, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 13)
        Me.Label2.TabIndex = 296
        Me.Label2.Text = "Page Refresh Time (sec):"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(-2, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 13)
        Me.Label1.TabIndex = 295
        Me.Label1.Text = "Refesh Time (min):"
        '
        'frmDashboardConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(514, 305)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDashboardConfig"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "configuration"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkShowGP As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowWeekend As System.Windows.Forms.CheckBox
    Friend WithEvents txtPageRefreshTime As System.Windows.Forms.TextBox
    Friend WithEvents txtRefreshTime As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents txtAlternative2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAlternative1 As System.Windows.Forms.TextBox
    Friend WithEvents txtToday As System.Windows.Forms.TextBox
    Friend WithEvents txtBottomDetail As System.Windows.Forms.TextBox
    Friend WithEvents txtTopDetail As System.Windows.Forms.TextBox
    Friend WithEvents txtTopHeader As System.Windows.Forms.TextBox
    Friend WithEvents btnAlternative2 As System.Windows.Forms.Button
    Friend WithEvents btnAlternative1 As System.Windows.Forms.Button
    Friend WithEvents btnToday As System.Windows.Forms.Button
    Friend WithEvents btnBottomDetail As System.Windows.Forms.Button
    Friend WithEvents btnTopDetail As System.Windows.Forms.Button
    Friend WithEvents btnTopHeader As System.Windows.Forms.Button
    Friend WithEvents cmbSite As System.Windows.Forms.ComboBox
    Friend WithEvents txtBottomGridCaption As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtTopGridCaption As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnTodayFontColour As System.Windows.Forms.Button
    Friend WithEvents btnDetailFontColour As System.Windows.Forms.Button
    Friend WithEvents btnHeaderFontColour As System.Windows.Forms.Button
    Friend WithEvents txtTodayFontColour As System.Windows.Forms.TextBox
    Friend WithEvents txtDetailFontColour As System.Windows.Forms.TextBox
    Friend WithEvents txtHeaderFontColour As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents cmbSortBy As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
End Class
