Partial Class frmAutomatedReconciliationComStatement
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutomatedReconciliationComStatement))
        Me.btnNew = New System.Windows.Forms.Button()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.btnDispute = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtStatementRef = New System.Windows.Forms.TextBox()
        Me.dtpStatementDate = New System.Windows.Forms.DateTimePicker()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtServiceProvider = New System.Windows.Forms.TextBox()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.dtpCutOffDate = New System.Windows.Forms.DateTimePicker()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.pnlSummary = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lblCommissionPaidForThePeriod = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblUnrecognise = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblDiscrepancyCount = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblTotCount = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblCommissionPaid = New System.Windows.Forms.Label()
        Me.lblDiscrepancy = New System.Windows.Forms.Label()
        Me.lblCommissionDue = New System.Windows.Forms.Label()
        Me.txtAdvancePaid = New System.Windows.Forms.TextBox()
        Me.lblAdvancePaidCount = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtDiscrepancy = New System.Windows.Forms.TextBox()
        Me.txtCommissionPaid = New System.Windows.Forms.TextBox()
        Me.txtCommissionDue = New System.Windows.Forms.TextBox()
        Me.txtNotPaid = New System.Windows.Forms.TextBox()
        Me.lblNotPaidCount = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtFullyPaid = New System.Windows.Forms.TextBox()
        Me.lblFullyPaidCount = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtOverPaid = New System.Windows.Forms.TextBox()
        Me.lblOverPaidCount = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtUnderPaid = New System.Windows.Forms.TextBox()
        Me.lblUnderPaidCount = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtExpectedPaid = New System.Windows.Forms.TextBox()
        Me.lblExpectedPaidCount = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtTotalConnections = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.pnlBody = New System.Windows.Forms.Panel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cmbElementType = New System.Windows.Forms.ComboBox()
        Me.chkbusiness = New System.Windows.Forms.RadioButton()
        Me.chkConsumer = New System.Windows.Forms.RadioButton()
        Me.chkAll = New System.Windows.Forms.RadioButton()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.btnChangeMapping = New System.Windows.Forms.Button()
        Me.btnRejectFile = New System.Windows.Forms.Button()
        Me.btnAcceptFile = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtpMainPeriodStart = New System.Windows.Forms.DateTimePicker()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dtpMainPeriodEnd = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.clstNetwork = New System.Windows.Forms.CheckedListBox()
        Me.pnlFooter.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.pnlSummary.SuspendLayout()
        Me.pnlBody.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnNew
        '
        Me.btnNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNew.Image = Global.callarel.My.Resources.WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(306, 17)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 0
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNew.Visible = False
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.btnDispute)
        Me.pnlFooter.Controls.Add(Me.GroupBox3)
        Me.pnlFooter.Controls.Add(Me.btnCancel)
        Me.pnlFooter.Controls.Add(Me.btnNew)
        Me.pnlFooter.Controls.Add(Me.btnSave)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 408)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(601, 64)
        Me.pnlFooter.TabIndex = 2
        '
        'btnDispute
        '
        Me.btnDispute.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDispute.BackgroundImage = CType(resources.GetObject("btnDispute.BackgroundImage"), System.Drawing.Image)
        Me.btnDispute.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDispute.Enabled = False
        Me.btnDispute.Image = Global.callarel.My.Resources.WinResourceFile.ss_m_icon_Comi_disput_re
        Me.btnDispute.Location = New System.Drawing.Point(402, 17)
        Me.btnDispute.Name = "btnDispute"
        Me.btnDispute.Size = New System.Drawing.Size(90, 38)
        Me.btnDispute.TabIndex = 8
        Me.btnDispute.Text = "Resolve Disputes  "
        Me.btnDispute.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(5, 10)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(600, 1)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.Image = Global.callarel.My.Resources.WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(498, 17)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSave.Image = Global.callarel.My.Resources.WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(402, 17)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save && Close  "
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Service Provider:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(132, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Statement Reference:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(305, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(132, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Billing Date:"
        '
        'txtStatementRef
        '
        Me.txtStatementRef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStatementRef.Location = New System.Drawing.Point(128, 34)
        Me.txtStatementRef.Name = "txtStatementRef"
        Me.txtStatementRef.Size = New System.Drawing.Size(162, 21)
        Me.txtStatementRef.TabIndex = 0
        '
        'dtpStatementDate
        '
        Me.dtpStatementDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpStatementDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStatementDate.Location = New System.Drawing.Point(421, 9)
        Me.dtpStatementDate.Name = "dtpStatementDate"
        Me.dtpStatementDate.Size = New System.Drawing.Size(162, 21)
        Me.dtpStatementDate.TabIndex = 1
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearch.Image = Global.callarel.My.Resources.WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(542, 3)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 5
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.Visible = False
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(290, 35)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(13, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "*"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(5, 88)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(606, 1)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'txtServiceProvider
        '
        Me.txtServiceProvider.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtServiceProvider.Location = New System.Drawing.Point(128, 9)
        Me.txtServiceProvider.Name = "txtServiceProvider"
        Me.txtServiceProvider.ReadOnly = True
        Me.txtServiceProvider.Size = New System.Drawing.Size(162, 21)
        Me.txtServiceProvider.TabIndex = 9
        Me.txtServiceProvider.TabStop = False
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.Transparent
        Me.pnlHeader.Controls.Add(Me.dtpCutOffDate)
        Me.pnlHeader.Controls.Add(Me.Label14)
        Me.pnlHeader.Controls.Add(Me.txtDescription)
        Me.pnlHeader.Controls.Add(Me.Label11)
        Me.pnlHeader.Controls.Add(Me.txtServiceProvider)
        Me.pnlHeader.Controls.Add(Me.GroupBox1)
        Me.pnlHeader.Controls.Add(Me.Label8)
        Me.pnlHeader.Controls.Add(Me.btnSearch)
        Me.pnlHeader.Controls.Add(Me.dtpStatementDate)
        Me.pnlHeader.Controls.Add(Me.txtStatementRef)
        Me.pnlHeader.Controls.Add(Me.Label3)
        Me.pnlHeader.Controls.Add(Me.Label2)
        Me.pnlHeader.Controls.Add(Me.Label1)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(601, 96)
        Me.pnlHeader.TabIndex = 0
        '
        'dtpCutOffDate
        '
        Me.dtpCutOffDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpCutOffDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCutOffDate.Location = New System.Drawing.Point(128, 60)
        Me.dtpCutOffDate.Name = "dtpCutOffDate"
        Me.dtpCutOffDate.Size = New System.Drawing.Size(162, 21)
        Me.dtpCutOffDate.TabIndex = 12
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(12, 62)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(132, 16)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "Cut Off Date:"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(421, 35)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(162, 21)
        Me.txtDescription.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(305, 37)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(132, 16)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Statement Description:"
        '
        'pnlSummary
        '
        Me.pnlSummary.BackColor = System.Drawing.Color.Transparent
        Me.pnlSummary.Controls.Add(Me.Label28)
        Me.pnlSummary.Controls.Add(Me.lblCommissionPaidForThePeriod)
        Me.pnlSummary.Controls.Add(Me.Label31)
        Me.pnlSummary.Controls.Add(Me.lblUnrecognise)
        Me.pnlSummary.Controls.Add(Me.Label29)
        Me.pnlSummary.Controls.Add(Me.Label26)
        Me.pnlSummary.Controls.Add(Me.Label25)
        Me.pnlSummary.Controls.Add(Me.lblDiscrepancyCount)
        Me.pnlSummary.Controls.Add(Me.Label27)
        Me.pnlSummary.Controls.Add(Me.lblTotCount)
        Me.pnlSummary.Controls.Add(Me.Label23)
        Me.pnlSummary.Controls.Add(Me.lblCommissionPaid)
        Me.pnlSummary.Controls.Add(Me.lblDiscrepancy)
        Me.pnlSummary.Controls.Add(Me.lblCommissionDue)
        Me.pnlSummary.Controls.Add(Me.txtAdvancePaid)
        Me.pnlSummary.Controls.Add(Me.lblAdvancePaidCount)
        Me.pnlSummary.Controls.Add(Me.Label24)
        Me.pnlSummary.Controls.Add(Me.Label18)
        Me.pnlSummary.Controls.Add(Me.Label21)
        Me.pnlSummary.Controls.Add(Me.Label22)
        Me.pnlSummary.Controls.Add(Me.txtDiscrepancy)
        Me.pnlSummary.Controls.Add(Me.txtCommissionPaid)
        Me.pnlSummary.Controls.Add(Me.txtCommissionDue)
        Me.pnlSummary.Controls.Add(Me.txtNotPaid)
        Me.pnlSummary.Controls.Add(Me.lblNotPaidCount)
        Me.pnlSummary.Controls.Add(Me.Label16)
        Me.pnlSummary.Controls.Add(Me.txtFullyPaid)
        Me.pnlSummary.Controls.Add(Me.lblFullyPaidCount)
        Me.pnlSummary.Controls.Add(Me.Label20)
        Me.pnlSummary.Controls.Add(Me.txtOverPaid)
        Me.pnlSummary.Controls.Add(Me.lblOverPaidCount)
        Me.pnlSummary.Controls.Add(Me.Label19)
        Me.pnlSummary.Controls.Add(Me.txtUnderPaid)
        Me.pnlSummary.Controls.Add(Me.lblUnderPaidCount)
        Me.pnlSummary.Controls.Add(Me.Label17)
        Me.pnlSummary.Controls.Add(Me.txtExpectedPaid)
        Me.pnlSummary.Controls.Add(Me.lblExpectedPaidCount)
        Me.pnlSummary.Controls.Add(Me.Label15)
        Me.pnlSummary.Controls.Add(Me.txtTotalConnections)
        Me.pnlSummary.Controls.Add(Me.Label12)
        Me.pnlSummary.Controls.Add(Me.Label13)
        Me.pnlSummary.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSummary.Location = New System.Drawing.Point(0, 258)
        Me.pnlSummary.Name = "pnlSummary"
        Me.pnlSummary.Size = New System.Drawing.Size(601, 150)
        Me.pnlSummary.TabIndex = 3
        Me.pnlSummary.Visible = False
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(258, 5)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(164, 16)
        Me.Label28.TabIndex = 50
        Me.Label28.Text = "(Paid in this statement)"
        '
        'lblCommissionPaidForThePeriod
        '
        Me.lblCommissionPaidForThePeriod.Location = New System.Drawing.Point(162, 47)
        Me.lblCommissionPaidForThePeriod.Name = "lblCommissionPaidForThePeriod"
        Me.lblCommissionPaidForThePeriod.Size = New System.Drawing.Size(90, 16)
        Me.lblCommissionPaidForThePeriod.TabIndex = 49
        Me.lblCommissionPaidForThePeriod.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(37, 5)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(120, 16)
        Me.Label31.TabIndex = 48
        Me.Label31.Text = "Total Commission Paid:"
        '
        'lblUnrecognise
        '
        Me.lblUnrecognise.Location = New System.Drawing.Point(162, 68)
        Me.lblUnrecognise.Name = "lblUnrecognise"
        Me.lblUnrecognise.Size = New System.Drawing.Size(90, 16)
        Me.lblUnrecognise.TabIndex = 47
        Me.lblUnrecognise.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(37, 68)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(128, 16)
        Me.Label29.TabIndex = 46
        Me.Label29.Text = "Unrecognised Payments:"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(258, 47)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(164, 16)
        Me.Label26.TabIndex = 45
        Me.Label26.Text = "(Paid for the main period)"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(258, 26)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(189, 16)
        Me.Label25.TabIndex = 44
        Me.Label25.Text = "(Due for the main period)"
        '
        'lblDiscrepancyCount
        '
        Me.lblDiscrepancyCount.Location = New System.Drawing.Point(263, 131)
        Me.lblDiscrepancyCount.Name = "lblDiscrepancyCount"
        Me.lblDiscrepancyCount.Size = New System.Drawing.Size(107, 16)
        Me.lblDiscrepancyCount.TabIndex = 43
        Me.lblDiscrepancyCount.Text = "Total Connections:"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(37, 131)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(178, 16)
        Me.Label27.TabIndex = 42
        Me.Label27.Text = "Connections with discrepancy: "
        '
        'lblTotCount
        '
        Me.lblTotCount.Location = New System.Drawing.Point(263, 110)
        Me.lblTotCount.Name = "lblTotCount"
        Me.lblTotCount.Size = New System.Drawing.Size(82, 16)
        Me.lblTotCount.TabIndex = 41
        Me.lblTotCount.Text = "Total Connections:"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(37, 110)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(253, 16)
        Me.Label23.TabIndex = 40
        Me.Label23.Text = "Total connections / disconnections Processed: "
        '
        'lblCommissionPaid
        '
        Me.lblCommissionPaid.Location = New System.Drawing.Point(162, 5)
        Me.lblCommissionPaid.Name = "lblCommissionPaid"
        Me.lblCommissionPaid.Size = New System.Drawing.Size(90, 16)
        Me.lblCommissionPaid.TabIndex = 39
        Me.lblCommissionPaid.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDiscrepancy
        '
        Me.lblDiscrepancy.Location = New System.Drawing.Point(162, 89)
        Me.lblDiscrepancy.Name = "lblDiscrepancy"
        Me.lblDiscrepancy.Size = New System.Drawing.Size(90, 16)
        Me.lblDiscrepancy.TabIndex = 38
        Me.lblDiscrepancy.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCommissionDue
        '
        Me.lblCommissionDue.Location = New System.Drawing.Point(162, 26)
        Me.lblCommissionDue.Name = "lblCommissionDue"
        Me.lblCommissionDue.Size = New System.Drawing.Size(90, 16)
        Me.lblCommissionDue.TabIndex = 37
        Me.lblCommissionDue.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtAdvancePaid
        '
        Me.txtAdvancePaid.Location = New System.Drawing.Point(489, 120)
        Me.txtAdvancePaid.Name = "txtAdvancePaid"
        Me.txtAdvancePaid.ReadOnly = True
        Me.txtAdvancePaid.Size = New System.Drawing.Size(93, 21)
        Me.txtAdvancePaid.TabIndex = 36
        Me.txtAdvancePaid.TabStop = False
        Me.txtAdvancePaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAdvancePaid.Visible = False
        '
        'lblAdvancePaidCount
        '
        Me.lblAdvancePaidCount.Location = New System.Drawing.Point(377, 122)
        Me.lblAdvancePaidCount.Name = "lblAdvancePaidCount"
        Me.lblAdvancePaidCount.Size = New System.Drawing.Size(113, 16)
        Me.lblAdvancePaidCount.TabIndex = 35
        Me.lblAdvancePaidCount.Visible = False
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(351, 122)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(132, 16)
        Me.Label24.TabIndex = 34
        Me.Label24.Text = "Advance Paid:"
        Me.Label24.Visible = False
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(37, 89)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(99, 16)
        Me.Label18.TabIndex = 33
        Me.Label18.Text = "Discrepancy:"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(37, 47)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(99, 16)
        Me.Label21.TabIndex = 32
        Me.Label21.Text = "Commission Paid:"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(37, 26)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(99, 16)
        Me.Label22.TabIndex = 31
        Me.Label22.Text = "Commission Due:"
        '
        'txtDiscrepancy
        '
        Me.txtDiscrepancy.Location = New System.Drawing.Point(139, 63)
        Me.txtDiscrepancy.Name = "txtDiscrepancy"
        Me.txtDiscrepancy.ReadOnly = True
        Me.txtDiscrepancy.Size = New System.Drawing.Size(93, 21)
        Me.txtDiscrepancy.TabIndex = 30
        Me.txtDiscrepancy.TabStop = False
        Me.txtDiscrepancy.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDiscrepancy.Visible = False
        '
        'txtCommissionPaid
        '
        Me.txtCommissionPaid.Location = New System.Drawing.Point(139, 37)
        Me.txtCommissionPaid.Name = "txtCommissionPaid"
        Me.txtCommissionPaid.ReadOnly = True
        Me.txtCommissionPaid.Size = New System.Drawing.Size(93, 21)
        Me.txtCommissionPaid.TabIndex = 29
        Me.txtCommissionPaid.TabStop = False
        Me.txtCommissionPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionPaid.Visible = False
        '
        'txtCommissionDue
        '
        Me.txtCommissionDue.Location = New System.Drawing.Point(139, 11)
        Me.txtCommissionDue.Name = "txtCommissionDue"
        Me.txtCommissionDue.ReadOnly = True
        Me.txtCommissionDue.Size = New System.Drawing.Size(93, 21)
        Me.txtCommissionDue.TabIndex = 28
        Me.txtCommissionDue.TabStop = False
        Me.txtCommissionDue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionDue.Visible = False
        '
        'txtNotPaid
        '
        Me.txtNotPaid.Location = New System.Drawing.Point(489, 146)
        Me.txtNotPaid.Name = "txtNotPaid"
        Me.txtNotPaid.ReadOnly = True
        Me.txtNotPaid.Size = New System.Drawing.Size(93, 21)
        Me.txtNotPaid.TabIndex = 27
        Me.txtNotPaid.TabStop = False
        Me.txtNotPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNotPaid.Visible = False
        '
        'lblNotPaidCount
        '
        Me.lblNotPaidCount.Location = New System.Drawing.Point(377, 148)
        Me.lblNotPaidCount.Name = "lblNotPaidCount"
        Me.lblNotPaidCount.Size = New System.Drawing.Size(113, 16)
        Me.lblNotPaidCount.TabIndex = 26
        Me.lblNotPaidCount.Visible = False
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(351, 148)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(132, 16)
        Me.Label16.TabIndex = 25
        Me.Label16.Text = "Not Paid:"
        Me.Label16.Visible = False
        '
        'txtFullyPaid
        '
        Me.txtFullyPaid.Location = New System.Drawing.Point(489, 94)
        Me.txtFullyPaid.Name = "txtFullyPaid"
        Me.txtFullyPaid.ReadOnly = True
        Me.txtFullyPaid.Size = New System.Drawing.Size(93, 21)
        Me.txtFullyPaid.TabIndex = 24
        Me.txtFullyPaid.TabStop = False
        Me.txtFullyPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFullyPaid.Visible = False
        '
        'lblFullyPaidCount
        '
        Me.lblFullyPaidCount.Location = New System.Drawing.Point(379, 71)
        Me.lblFullyPaidCount.Name = "lblFullyPaidCount"
        Me.lblFullyPaidCount.Size = New System.Drawing.Size(113, 16)
        Me.lblFullyPaidCount.TabIndex = 23
        Me.lblFullyPaidCount.Visible = False
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(351, 96)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(132, 16)
        Me.Label20.TabIndex = 22
        Me.Label20.Text = "Fully Paid:"
        Me.Label20.Visible = False
        '
        'txtOverPaid
        '
        Me.txtOverPaid.Location = New System.Drawing.Point(489, 68)
        Me.txtOverPaid.Name = "txtOverPaid"
        Me.txtOverPaid.ReadOnly = True
        Me.txtOverPaid.Size = New System.Drawing.Size(93, 21)
        Me.txtOverPaid.TabIndex = 21
        Me.txtOverPaid.TabStop = False
        Me.txtOverPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOverPaid.Visible = False
        '
        'lblOverPaidCount
        '
        Me.lblOverPaidCount.Location = New System.Drawing.Point(379, 47)
        Me.lblOverPaidCount.Name = "lblOverPaidCount"
        Me.lblOverPaidCount.Size = New System.Drawing.Size(113, 16)
        Me.lblOverPaidCount.TabIndex = 20
        Me.lblOverPaidCount.Visible = False
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(351, 71)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(132, 16)
        Me.Label19.TabIndex = 19
        Me.Label19.Text = "Over Paid:"
        Me.Label19.Visible = False
        '
        'txtUnderPaid
        '
        Me.txtUnderPaid.Location = New System.Drawing.Point(489, 42)
        Me.txtUnderPaid.Name = "txtUnderPaid"
        Me.txtUnderPaid.ReadOnly = True
        Me.txtUnderPaid.Size = New System.Drawing.Size(93, 21)
        Me.txtUnderPaid.TabIndex = 18
        Me.txtUnderPaid.TabStop = False
        Me.txtUnderPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUnderPaid.Visible = False
        '
        'lblUnderPaidCount
        '
        Me.lblUnderPaidCount.Location = New System.Drawing.Point(128, 61)
        Me.lblUnderPaidCount.Name = "lblUnderPaidCount"
        Me.lblUnderPaidCount.Size = New System.Drawing.Size(113, 16)
        Me.lblUnderPaidCount.TabIndex = 17
        Me.lblUnderPaidCount.Visible = False
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(351, 45)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(132, 16)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "Under Paid:"
        Me.Label17.Visible = False
        '
        'txtExpectedPaid
        '
        Me.txtExpectedPaid.Location = New System.Drawing.Point(489, 16)
        Me.txtExpectedPaid.Name = "txtExpectedPaid"
        Me.txtExpectedPaid.ReadOnly = True
        Me.txtExpectedPaid.Size = New System.Drawing.Size(93, 21)
        Me.txtExpectedPaid.TabIndex = 15
        Me.txtExpectedPaid.TabStop = False
        Me.txtExpectedPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpectedPaid.Visible = False
        '
        'lblExpectedPaidCount
        '
        Me.lblExpectedPaidCount.Location = New System.Drawing.Point(128, 35)
        Me.lblExpectedPaidCount.Name = "lblExpectedPaidCount"
        Me.lblExpectedPaidCount.Size = New System.Drawing.Size(113, 16)
        Me.lblExpectedPaidCount.TabIndex = 14
        Me.lblExpectedPaidCount.Visible = False
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(351, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(132, 16)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "Expected Paid:"
        Me.Label15.Visible = False
        '
        'txtTotalConnections
        '
        Me.txtTotalConnections.Location = New System.Drawing.Point(128, 7)
        Me.txtTotalConnections.Name = "txtTotalConnections"
        Me.txtTotalConnections.ReadOnly = True
        Me.txtTotalConnections.Size = New System.Drawing.Size(93, 21)
        Me.txtTotalConnections.TabIndex = 12
        Me.txtTotalConnections.TabStop = False
        Me.txtTotalConnections.Visible = False
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(12, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(132, 16)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "Summary"
        Me.Label12.Visible = False
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(12, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(132, 16)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Total Connections:"
        Me.Label13.Visible = False
        '
        'pnlBody
        '
        Me.pnlBody.BackColor = System.Drawing.Color.Transparent
        Me.pnlBody.Controls.Add(Me.Label32)
        Me.pnlBody.Controls.Add(Me.cmbElementType)
        Me.pnlBody.Controls.Add(Me.chkbusiness)
        Me.pnlBody.Controls.Add(Me.chkConsumer)
        Me.pnlBody.Controls.Add(Me.chkAll)
        Me.pnlBody.Controls.Add(Me.Label30)
        Me.pnlBody.Controls.Add(Me.btnChangeMapping)
        Me.pnlBody.Controls.Add(Me.btnRejectFile)
        Me.pnlBody.Controls.Add(Me.btnAcceptFile)
        Me.pnlBody.Controls.Add(Me.Label10)
        Me.pnlBody.Controls.Add(Me.txtFileName)
        Me.pnlBody.Controls.Add(Me.Label9)
        Me.pnlBody.Controls.Add(Me.Label4)
        Me.pnlBody.Controls.Add(Me.dtpMainPeriodStart)
        Me.pnlBody.Controls.Add(Me.txtNotes)
        Me.pnlBody.Controls.Add(Me.Label7)
        Me.pnlBody.Controls.Add(Me.Label6)
        Me.pnlBody.Controls.Add(Me.dtpMainPeriodEnd)
        Me.pnlBody.Controls.Add(Me.Label5)
        Me.pnlBody.Controls.Add(Me.clstNetwork)
        Me.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBody.Location = New System.Drawing.Point(0, 96)
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.Size = New System.Drawing.Size(601, 162)
        Me.pnlBody.TabIndex = 4
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(12, 224)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(96, 16)
        Me.Label32.TabIndex = 16
        Me.Label32.Text = "Element Type:"
        '
        'cmbElementType
        '
        Me.cmbElementType.FormattingEnabled = True
        Me.cmbElementType.Location = New System.Drawing.Point(128, 219)
        Me.cmbElementType.Name = "cmbElementType"
        Me.cmbElementType.Size = New System.Drawing.Size(217, 21)
        Me.cmbElementType.TabIndex = 15
        '
        'chkbusiness
        '
        Me.chkbusiness.AutoSize = True
        Me.chkbusiness.Location = New System.Drawing.Point(279, 246)
        Me.chkbusiness.Name = "chkbusiness"
        Me.chkbusiness.Size = New System.Drawing.Size(66, 17)
        Me.chkbusiness.TabIndex = 14
        Me.chkbusiness.Text = "Business"
        Me.chkbusiness.UseVisualStyleBackColor = True
        '
        'chkConsumer
        '
        Me.chkConsumer.AutoSize = True
        Me.chkConsumer.Location = New System.Drawing.Point(187, 245)
        Me.chkConsumer.Name = "chkConsumer"
        Me.chkConsumer.Size = New System.Drawing.Size(73, 17)
        Me.chkConsumer.TabIndex = 13
        Me.chkConsumer.Text = "Consumer"
        Me.chkConsumer.UseVisualStyleBackColor = True
        '
        'chkAll
        '
        Me.chkAll.AutoSize = True
        Me.chkAll.Checked = True
        Me.chkAll.Location = New System.Drawing.Point(128, 246)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(36, 17)
        Me.chkAll.TabIndex = 12
        Me.chkAll.TabStop = True
        Me.chkAll.Text = "All"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(12, 248)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(72, 13)
        Me.Label30.TabIndex = 11
        Me.Label30.Text = "BusinessType"
        '
        'btnChangeMapping
        '
        Me.btnChangeMapping.BackgroundImage = CType(resources.GetObject("btnChangeMapping.BackgroundImage"), System.Drawing.Image)
        Me.btnChangeMapping.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnChangeMapping.Image = Global.callarel.My.Resources.WinResourceFile.ss_sub_change_mapping
        Me.btnChangeMapping.Location = New System.Drawing.Point(320, 269)
        Me.btnChangeMapping.Name = "btnChangeMapping"
        Me.btnChangeMapping.Size = New System.Drawing.Size(90, 38)
        Me.btnChangeMapping.TabIndex = 6
        Me.btnChangeMapping.Text = "Change Mapping"
        Me.btnChangeMapping.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnRejectFile
        '
        Me.btnRejectFile.BackgroundImage = CType(resources.GetObject("btnRejectFile.BackgroundImage"), System.Drawing.Image)
        Me.btnRejectFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRejectFile.Image = Global.callarel.My.Resources.WinResourceFile.ss_sub_rejectfile
        Me.btnRejectFile.Location = New System.Drawing.Point(224, 269)
        Me.btnRejectFile.Name = "btnRejectFile"
        Me.btnRejectFile.Size = New System.Drawing.Size(90, 38)
        Me.btnRejectFile.TabIndex = 5
        Me.btnRejectFile.Text = "Reject File"
        Me.btnRejectFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnAcceptFile
        '
        Me.btnAcceptFile.BackgroundImage = CType(resources.GetObject("btnAcceptFile.BackgroundImage"), System.Drawing.Image)
        Me.btnAcceptFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAcceptFile.Image = Global.callarel.My.Resources.WinResourceFile.ss_sub_acceptfile
        Me.btnAcceptFile.Location = New System.Drawing.Point(128, 269)
        Me.btnAcceptFile.Name = "btnAcceptFile"
        Me.btnAcceptFile.Size = New System.Drawing.Size(90, 38)
        Me.btnAcceptFile.TabIndex = 4
        Me.btnAcceptFile.Text = "Accept File "
        Me.btnAcceptFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(12, 194)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 16)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "File Name:"
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(128, 189)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.ReadOnly = True
        Me.txtFileName.Size = New System.Drawing.Size(455, 21)
        Me.txtFileName.TabIndex = 9
        Me.txtFileName.TabStop = False
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(470, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(13, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "*"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Networks Covered:"
        '
        'dtpMainPeriodStart
        '
        Me.dtpMainPeriodStart.CustomFormat = "dd/MMM/yyyy"
        Me.dtpMainPeriodStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMainPeriodStart.Location = New System.Drawing.Point(128, 110)
        Me.dtpMainPeriodStart.Name = "dtpMainPeriodStart"
        Me.dtpMainPeriodStart.Size = New System.Drawing.Size(162, 21)
        Me.dtpMainPeriodStart.TabIndex = 1
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(128, 136)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(454, 48)
        Me.txtNotes.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(294, 116)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(12, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "-"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 139)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Notes:"
        '
        'dtpMainPeriodEnd
        '
        Me.dtpMainPeriodEnd.CustomFormat = "dd/MMM/yyyy"
        Me.dtpMainPeriodEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMainPeriodEnd.Location = New System.Drawing.Point(308, 110)
        Me.dtpMainPeriodEnd.Name = "dtpMainPeriodEnd"
        Me.dtpMainPeriodEnd.Size = New System.Drawing.Size(162, 21)
        Me.dtpMainPeriodEnd.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(132, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Main Period Covered:"
        '
        'clstNetwork
        '
        Me.clstNetwork.CheckOnClick = True
        Me.clstNetwork.ColumnWidth = 165
        Me.clstNetwork.FormattingEnabled = True
        Me.clstNetwork.Location = New System.Drawing.Point(128, 5)
        Me.clstNetwork.MultiColumn = True
        Me.clstNetwork.Name = "clstNetwork"
        Me.clstNetwork.Size = New System.Drawing.Size(342, 100)
        Me.clstNetwork.TabIndex = 0
        '
        'frmAutomatedReconciliationComStatement
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(601, 472)
        Me.Controls.Add(Me.pnlBody)
        Me.Controls.Add(Me.pnlSummary)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 433)
        Me.Name = "frmAutomatedReconciliationComStatement"
        Me.Text = "commission statement"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlSummary.ResumeLayout(False)
        Me.pnlSummary.PerformLayout()
        Me.pnlBody.ResumeLayout(False)
        Me.pnlBody.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
