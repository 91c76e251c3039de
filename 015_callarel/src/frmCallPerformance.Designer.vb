<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCallPerformance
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
        Dim pnlFooter As System.Windows.Forms.TableLayoutPanel
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCallPerformance))
        Me.lnkCancelledSales = New System.Windows.Forms.LinkLabel()
        Me.lnkCompletedSales = New System.Windows.Forms.LinkLabel()
        Me.lnkNoOfCalls = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lnkSalesTaken = New System.Windows.Forms.LinkLabel()
        Me.lnkReturnedSales = New System.Windows.Forms.LinkLabel()
        Me.rbnNone = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbnUserGroup = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblCampaignName = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rbnSite = New System.Windows.Forms.RadioButton()
        Me.btnCampaignSearch = New System.Windows.Forms.Button()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.dgvResults = New System.Windows.Forms.DataGridView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblPeriod = New System.Windows.Forms.Label()
        Me.cbPeriod = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbNetwork = New System.Windows.Forms.ComboBox()
        pnlFooter = New System.Windows.Forms.TableLayoutPanel()
        pnlFooter.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        pnlFooter.BackColor = System.Drawing.Color.GhostWhite
        pnlFooter.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        pnlFooter.ColumnCount = 8
        pnlFooter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        pnlFooter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 195.0!))
        pnlFooter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        pnlFooter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        pnlFooter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        pnlFooter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        pnlFooter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        pnlFooter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 54.0!))
        pnlFooter.Controls.Add(Me.lnkCancelledSales, 5, 0)
        pnlFooter.Controls.Add(Me.lnkCompletedSales, 4, 0)
        pnlFooter.Controls.Add(Me.lnkNoOfCalls, 2, 0)
        pnlFooter.Controls.Add(Me.Label5, 1, 0)
        pnlFooter.Controls.Add(Me.lnkSalesTaken, 3, 0)
        pnlFooter.Controls.Add(Me.lnkReturnedSales, 6, 0)
        pnlFooter.Location = New System.Drawing.Point(16, 427)
        pnlFooter.Name = "pnlFooter"
        pnlFooter.RowCount = 1
        pnlFooter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        pnlFooter.Size = New System.Drawing.Size(780, 28)
        pnlFooter.TabIndex = 193
        '
        'lnkCancelledSales
        '
        Me.lnkCancelledSales.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkCancelledSales.AutoSize = True
        Me.lnkCancelledSales.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkCancelledSales.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkCancelledSales.LinkColor = System.Drawing.Color.Black
        Me.lnkCancelledSales.Location = New System.Drawing.Point(552, 1)
        Me.lnkCancelledSales.Name = "lnkCancelledSales"
        Me.lnkCancelledSales.Size = New System.Drawing.Size(114, 26)
        Me.lnkCancelledSales.TabIndex = 173
        Me.lnkCancelledSales.TabStop = True
        Me.lnkCancelledSales.Text = "0"
        Me.lnkCancelledSales.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lnkCompletedSales
        '
        Me.lnkCompletedSales.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkCompletedSales.AutoSize = True
        Me.lnkCompletedSales.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkCompletedSales.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkCompletedSales.LinkColor = System.Drawing.Color.Black
        Me.lnkCompletedSales.Location = New System.Drawing.Point(431, 1)
        Me.lnkCompletedSales.Name = "lnkCompletedSales"
        Me.lnkCompletedSales.Size = New System.Drawing.Size(114, 26)
        Me.lnkCompletedSales.TabIndex = 171
        Me.lnkCompletedSales.TabStop = True
        Me.lnkCompletedSales.Text = "0"
        Me.lnkCompletedSales.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lnkNoOfCalls
        '
        Me.lnkNoOfCalls.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkNoOfCalls.AutoSize = True
        Me.lnkNoOfCalls.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkNoOfCalls.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkNoOfCalls.LinkColor = System.Drawing.Color.Black
        Me.lnkNoOfCalls.Location = New System.Drawing.Point(271, 1)
        Me.lnkNoOfCalls.Name = "lnkNoOfCalls"
        Me.lnkNoOfCalls.Size = New System.Drawing.Size(73, 26)
        Me.lnkNoOfCalls.TabIndex = 170
        Me.lnkNoOfCalls.TabStop = True
        Me.lnkNoOfCalls.Text = "0"
        Me.lnkNoOfCalls.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(75, 1)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(189, 26)
        Me.Label5.TabIndex = 169
        Me.Label5.Text = "Total"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkSalesTaken
        '
        Me.lnkSalesTaken.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkSalesTaken.AutoSize = True
        Me.lnkSalesTaken.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSalesTaken.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkSalesTaken.LinkColor = System.Drawing.Color.Black
        Me.lnkSalesTaken.Location = New System.Drawing.Point(351, 1)
        Me.lnkSalesTaken.Name = "lnkSalesTaken"
        Me.lnkSalesTaken.Size = New System.Drawing.Size(73, 26)
        Me.lnkSalesTaken.TabIndex = 179
        Me.lnkSalesTaken.TabStop = True
        Me.lnkSalesTaken.Text = "0"
        Me.lnkSalesTaken.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lnkReturnedSales
        '
        Me.lnkReturnedSales.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkReturnedSales.AutoSize = True
        Me.lnkReturnedSales.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkReturnedSales.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkReturnedSales.LinkColor = System.Drawing.Color.Black
        Me.lnkReturnedSales.Location = New System.Drawing.Point(673, 1)
        Me.lnkReturnedSales.Name = "lnkReturnedSales"
        Me.lnkReturnedSales.Size = New System.Drawing.Size(104, 26)
        Me.lnkReturnedSales.TabIndex = 180
        Me.lnkReturnedSales.TabStop = True
        Me.lnkReturnedSales.Text = "0"
        Me.lnkReturnedSales.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbnNone
        '
        Me.rbnNone.AutoSize = True
        Me.rbnNone.Location = New System.Drawing.Point(271, 69)
        Me.rbnNone.Name = "rbnNone"
        Me.rbnNone.Size = New System.Drawing.Size(50, 17)
        Me.rbnNone.TabIndex = 187
        Me.rbnNone.TabStop = True
        Me.rbnNone.Text = "None"
        Me.rbnNone.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(530, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 13)
        Me.Label2.TabIndex = 186
        Me.Label2.Text = "To:"
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(678, 53)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(87, 38)
        Me.btnSearch.TabIndex = 7
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(380, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 185
        Me.Label1.Text = "From:"
        '
        'rbnUserGroup
        '
        Me.rbnUserGroup.AutoSize = True
        Me.rbnUserGroup.Location = New System.Drawing.Point(154, 69)
        Me.rbnUserGroup.Name = "rbnUserGroup"
        Me.rbnUserGroup.Size = New System.Drawing.Size(79, 17)
        Me.rbnUserGroup.TabIndex = 6
        Me.rbnUserGroup.TabStop = True
        Me.rbnUserGroup.Text = "User Group"
        Me.rbnUserGroup.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(0, 1)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(805, 1)
        Me.GroupBox3.TabIndex = 156
        Me.GroupBox3.TabStop = False
        '
        'lblCampaignName
        '
        Me.lblCampaignName.BackColor = System.Drawing.Color.Transparent
        Me.lblCampaignName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCampaignName.Location = New System.Drawing.Point(-2, 0)
        Me.lblCampaignName.Name = "lblCampaignName"
        Me.lblCampaignName.Size = New System.Drawing.Size(236, 21)
        Me.lblCampaignName.TabIndex = 188
        Me.lblCampaignName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.lblCampaignName)
        Me.Panel1.Location = New System.Drawing.Point(78, 13)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(236, 23)
        Me.Panel1.TabIndex = 189
        '
        'rbnSite
        '
        Me.rbnSite.AutoSize = True
        Me.rbnSite.Location = New System.Drawing.Point(78, 69)
        Me.rbnSite.Name = "rbnSite"
        Me.rbnSite.Size = New System.Drawing.Size(43, 17)
        Me.rbnSite.TabIndex = 5
        Me.rbnSite.TabStop = True
        Me.rbnSite.Text = "Site"
        Me.rbnSite.UseVisualStyleBackColor = True
        '
        'btnCampaignSearch
        '
        Me.btnCampaignSearch.BackgroundImage = CType(resources.GetObject("btnCampaignSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnCampaignSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCampaignSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCampaignSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCampaignSearch.Image = WinResourceFile.ss_sub_find
        Me.btnCampaignSearch.Location = New System.Drawing.Point(320, 13)
        Me.btnCampaignSearch.Name = "btnCampaignSearch"
        Me.btnCampaignSearch.Size = New System.Drawing.Size(35, 21)
        Me.btnCampaignSearch.TabIndex = 1
        Me.btnCampaignSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'dtpTo
        '
        Me.dtpTo.CustomFormat = "dd/MMM/yyyy"
        Me.dtpTo.Enabled = False
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTo.Location = New System.Drawing.Point(557, 42)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(106, 21)
        Me.dtpTo.TabIndex = 4
        '
        'dtpFrom
        '
        Me.dtpFrom.CustomFormat = "dd/MMM/yyyy"
        Me.dtpFrom.Enabled = False
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFrom.Location = New System.Drawing.Point(417, 42)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(106, 21)
        Me.dtpFrom.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(6, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 178
        Me.Label4.Text = "Group By:"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Black
        Me.GroupBox4.Location = New System.Drawing.Point(9, 1)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(912, 1)
        Me.GroupBox4.TabIndex = 180
        Me.GroupBox4.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(4, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 174
        Me.Label3.Text = "Campaign:"
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.GroupBox4)
        Me.Panel3.Controls.Add(Me.GroupBox3)
        Me.Panel3.Controls.Add(Me.btnClose)
        Me.Panel3.Location = New System.Drawing.Point(4, 459)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(810, 54)
        Me.Panel3.TabIndex = 192
        '
        'btnClose
        '
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(705, 7)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(87, 38)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'dgvResults
        '
        Me.dgvResults.AllowUserToAddRows = False
        Me.dgvResults.AllowUserToDeleteRows = False
        Me.dgvResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResults.Location = New System.Drawing.Point(16, 111)
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.ReadOnly = True
        Me.dgvResults.RowHeadersWidth = 22
        Me.dgvResults.Size = New System.Drawing.Size(780, 316)
        Me.dgvResults.TabIndex = 189
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(16, 99)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(781, 1)
        Me.GroupBox2.TabIndex = 191
        Me.GroupBox2.TabStop = False
        '
        'lblPeriod
        '
        Me.lblPeriod.AutoSize = True
        Me.lblPeriod.BackColor = System.Drawing.Color.Transparent
        Me.lblPeriod.Location = New System.Drawing.Point(4, 45)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(41, 13)
        Me.lblPeriod.TabIndex = 168
        Me.lblPeriod.Text = "Period:"
        '
        'cbPeriod
        '
        Me.cbPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPeriod.Location = New System.Drawing.Point(78, 42)
        Me.cbPeriod.Name = "cbPeriod"
        Me.cbPeriod.Size = New System.Drawing.Size(236, 21)
        Me.cbPeriod.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.cmbNetwork)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.rbnNone)
        Me.GroupBox1.Controls.Add(Me.rbnSite)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.btnSearch)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.rbnUserGroup)
        Me.GroupBox1.Controls.Add(Me.btnCampaignSearch)
        Me.GroupBox1.Controls.Add(Me.dtpTo)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.dtpFrom)
        Me.GroupBox1.Controls.Add(Me.lblPeriod)
        Me.GroupBox1.Controls.Add(Me.cbPeriod)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(782, 97)
        Me.GroupBox1.TabIndex = 190
        Me.GroupBox1.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(364, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 13)
        Me.Label6.TabIndex = 195
        Me.Label6.Text = "Network:"
        '
        'cmbNetwork
        '
        Me.cmbNetwork.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNetwork.FormattingEnabled = True
        Me.cmbNetwork.Location = New System.Drawing.Point(417, 13)
        Me.cmbNetwork.Name = "cmbNetwork"
        Me.cmbNetwork.Size = New System.Drawing.Size(180, 21)
        Me.cmbNetwork.TabIndex = 196
        '
        'frmCallPerformance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(814, 516)
        Me.Controls.Add(pnlFooter)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.dgvResults)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmCallPerformance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "call performance"
        pnlFooter.ResumeLayout(False)
        pnlFooter.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rbnNone As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rbnUserGroup As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCampaignName As System.Windows.Forms.Label
    Friend WithEvents lnkCancelledSales As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCompletedSales As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkNoOfCalls As System.Windows.Forms.LinkLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lnkSalesTaken As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkReturnedSales As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rbnSite As System.Windows.Forms.RadioButton
    Friend WithEvents btnCampaignSearch As System.Windows.Forms.Button
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents dgvResults As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents cbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbNetwork As System.Windows.Forms.ComboBox
End Class
