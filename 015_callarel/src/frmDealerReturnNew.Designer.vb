<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDealerReturnNew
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDealerReturnNew))
        Me.pnlHeaderMain = New System.Windows.Forms.Panel
        Me.txtGRANo = New System.Windows.Forms.TextBox
        Me.lnklblDealer = New System.Windows.Forms.LinkLabel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.chkGRAIssued = New System.Windows.Forms.CheckBox
        Me.chkCreditNoteRaised = New System.Windows.Forms.CheckBox
        Me.chkReceived = New System.Windows.Forms.CheckBox
        Me.dtpAuthorizationIssued = New System.Windows.Forms.DateTimePicker
        Me.dtpRequestSubmitted = New System.Windows.Forms.DateTimePicker
        Me.lblDealerReturnStatus = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtRequestSubmittedBy = New System.Windows.Forms.TextBox
        Me.btnDealersearch = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbCourier = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.cmbDespatchMethod = New System.Windows.Forms.ComboBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.pnlFooterMain = New System.Windows.Forms.Panel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnNote = New System.Windows.Forms.Button
        Me.btnCancelGRA = New System.Windows.Forms.Button
        Me.btnSaveNew = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnComplete = New System.Windows.Forms.Button
        Me.pnlActions = New System.Windows.Forms.Panel
        Me.Label26 = New System.Windows.Forms.Label
        Me.btnSearch = New System.Windows.Forms.Button
        Me.txtScanItem = New System.Windows.Forms.TextBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.dgvAuthorize = New System.Windows.Forms.DataGridView
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.btnIncreaseQty = New System.Windows.Forms.Button
        Me.btnDecreaseQty = New System.Windows.Forms.Button
        Me.pnlHeaderMain.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlFooterMain.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.pnlActions.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.dgvAuthorize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlHeaderMain
        '
        Me.pnlHeaderMain.BackColor = Global.callarel.My.MySettings.Default.PanelBackColor
        Me.pnlHeaderMain.Controls.Add(Me.txtGRANo)
        Me.pnlHeaderMain.Controls.Add(Me.lnklblDealer)
        Me.pnlHeaderMain.Controls.Add(Me.Panel3)
        Me.pnlHeaderMain.Controls.Add(Me.dtpAuthorizationIssued)
        Me.pnlHeaderMain.Controls.Add(Me.dtpRequestSubmitted)
        Me.pnlHeaderMain.Controls.Add(Me.lblDealerReturnStatus)
        Me.pnlHeaderMain.Controls.Add(Me.Label2)
        Me.pnlHeaderMain.Controls.Add(Me.txtRequestSubmittedBy)
        Me.pnlHeaderMain.Controls.Add(Me.btnDealersearch)
        Me.pnlHeaderMain.Controls.Add(Me.Label1)
        Me.pnlHeaderMain.Controls.Add(Me.Label4)
        Me.pnlHeaderMain.Controls.Add(Me.cmbCourier)
        Me.pnlHeaderMain.Controls.Add(Me.Label19)
        Me.pnlHeaderMain.Controls.Add(Me.Label20)
        Me.pnlHeaderMain.Controls.Add(Me.Label21)
        Me.pnlHeaderMain.Controls.Add(Me.cmbDespatchMethod)
        Me.pnlHeaderMain.Controls.Add(Me.Label22)
        Me.pnlHeaderMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderMain.Location = New System.Drawing.Point(10, 64)
        Me.pnlHeaderMain.Name = "pnlHeaderMain"
        Me.pnlHeaderMain.Size = New System.Drawing.Size(899, 156)
        Me.pnlHeaderMain.TabIndex = 3
        '
        'txtGRANo
        '
        Me.txtGRANo.BackColor = System.Drawing.SystemColors.Window
        Me.txtGRANo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGRANo.Location = New System.Drawing.Point(172, 50)
        Me.txtGRANo.Name = "txtGRANo"
        Me.txtGRANo.ReadOnly = True
        Me.txtGRANo.Size = New System.Drawing.Size(160, 20)
        Me.txtGRANo.TabIndex = 299
        '
        'lnklblDealer
        '
        Me.lnklblDealer.AutoSize = True
        Me.lnklblDealer.BackColor = System.Drawing.Color.Transparent
        Me.lnklblDealer.Location = New System.Drawing.Point(169, 27)
        Me.lnklblDealer.Name = "lnklblDealer"
        Me.lnklblDealer.Size = New System.Drawing.Size(73, 13)
        Me.lnklblDealer.TabIndex = 298
        Me.lnklblDealer.TabStop = True
        Me.lnklblDealer.Text = "Please Select "
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.chkGRAIssued)
        Me.Panel3.Controls.Add(Me.chkCreditNoteRaised)
        Me.Panel3.Controls.Add(Me.chkReceived)
        Me.Panel3.Location = New System.Drawing.Point(0, 128)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(898, 19)
        Me.Panel3.TabIndex = 290
        '
        'chkGRAIssued
        '
        Me.chkGRAIssued.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkGRAIssued.AutoSize = True
        Me.chkGRAIssued.Location = New System.Drawing.Point(614, 1)
        Me.chkGRAIssued.Name = "chkGRAIssued"
        Me.chkGRAIssued.Size = New System.Drawing.Size(82, 17)
        Me.chkGRAIssued.TabIndex = 297
        Me.chkGRAIssued.TabStop = False
        Me.chkGRAIssued.Text = "GRA Issued"
        Me.chkGRAIssued.UseVisualStyleBackColor = True
        '
        'chkCreditNoteRaised
        '
        Me.chkCreditNoteRaised.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCreditNoteRaised.AutoSize = True
        Me.chkCreditNoteRaised.Location = New System.Drawing.Point(776, 1)
        Me.chkCreditNoteRaised.Name = "chkCreditNoteRaised"
        Me.chkCreditNoteRaised.Size = New System.Drawing.Size(116, 17)
        Me.chkCreditNoteRaised.TabIndex = 289
        Me.chkCreditNoteRaised.TabStop = False
        Me.chkCreditNoteRaised.Text = "Credit Note Raised"
        Me.chkCreditNoteRaised.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCreditNoteRaised.UseVisualStyleBackColor = True
        '
        'chkReceived
        '
        Me.chkReceived.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkReceived.AutoSize = True
        Me.chkReceived.Location = New System.Drawing.Point(701, 1)
        Me.chkReceived.Name = "chkReceived"
        Me.chkReceived.Size = New System.Drawing.Size(70, 17)
        Me.chkReceived.TabIndex = 287
        Me.chkReceived.TabStop = False
        Me.chkReceived.Text = "Received"
        Me.chkReceived.ThreeState = True
        Me.chkReceived.UseVisualStyleBackColor = True
        '
        'dtpAuthorizationIssued
        '
        Me.dtpAuthorizationIssued.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpAuthorizationIssued.CustomFormat = "dd/MMM/yyyy"
        Me.dtpAuthorizationIssued.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAuthorizationIssued.Location = New System.Drawing.Point(668, 23)
        Me.dtpAuthorizationIssued.Name = "dtpAuthorizationIssued"
        Me.dtpAuthorizationIssued.Size = New System.Drawing.Size(119, 21)
        Me.dtpAuthorizationIssued.TabIndex = 0
        '
        'dtpRequestSubmitted
        '
        Me.dtpRequestSubmitted.CustomFormat = "dd/MMM/yyyy"
        Me.dtpRequestSubmitted.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpRequestSubmitted.Location = New System.Drawing.Point(172, 75)
        Me.dtpRequestSubmitted.Name = "dtpRequestSubmitted"
        Me.dtpRequestSubmitted.Size = New System.Drawing.Size(160, 21)
        Me.dtpRequestSubmitted.TabIndex = 1
        Me.dtpRequestSubmitted.Value = New Date(2007, 9, 17, 0, 0, 0, 0)
        '
        'lblDealerReturnStatus
        '
        Me.lblDealerReturnStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDealerReturnStatus.Font = Global.callarel.My.MySettings.Default.LabelCompleteFont
        Me.lblDealerReturnStatus.ForeColor = Global.callarel.My.MySettings.Default.LabelCompleteForeColor
        Me.lblDealerReturnStatus.Location = New System.Drawing.Point(637, 97)
        Me.lblDealerReturnStatus.Name = "lblDealerReturnStatus"
        Me.lblDealerReturnStatus.Size = New System.Drawing.Size(261, 25)
        Me.lblDealerReturnStatus.TabIndex = 294
        Me.lblDealerReturnStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 105)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(115, 13)
        Me.Label2.TabIndex = 285
        Me.Label2.Text = "Request Submitted By:"
        '
        'txtRequestSubmittedBy
        '
        Me.txtRequestSubmittedBy.BackColor = System.Drawing.SystemColors.Window
        Me.txtRequestSubmittedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRequestSubmittedBy.Location = New System.Drawing.Point(172, 102)
        Me.txtRequestSubmittedBy.Name = "txtRequestSubmittedBy"
        Me.txtRequestSubmittedBy.Size = New System.Drawing.Size(248, 20)
        Me.txtRequestSubmittedBy.TabIndex = 3
        '
        'btnDealersearch
        '
        Me.btnDealersearch.BackgroundImage = CType(resources.GetObject("btnDealersearch.BackgroundImage"), System.Drawing.Image)
        Me.btnDealersearch.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDealersearch.Enabled = False
        Me.btnDealersearch.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnDealersearch.Image = WinResourceFile.businessman_find24x24
        Me.btnDealersearch.Location = New System.Drawing.Point(330, 6)
        Me.btnDealersearch.Name = "btnDealersearch"
        Me.btnDealersearch.Size = New System.Drawing.Size(90, 38)
        Me.btnDealersearch.TabIndex = 5
        Me.btnDealersearch.Text = "Select Dealer"
        Me.btnDealersearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDealersearch.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 203
        Me.Label1.Text = "GRA No.:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(117, 13)
        Me.Label4.TabIndex = 201
        Me.Label4.Text = "Request Submitted On:"
        '
        'cmbCourier
        '
        Me.cmbCourier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCourier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCourier.FormattingEnabled = True
        Me.cmbCourier.Location = New System.Drawing.Point(668, 76)
        Me.cmbCourier.Name = "cmbCourier"
        Me.cmbCourier.Size = New System.Drawing.Size(230, 21)
        Me.cmbCourier.TabIndex = 4
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(478, 79)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(43, 13)
        Me.Label19.TabIndex = 234
        Me.Label19.Text = "Courier:"
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(478, 27)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(122, 13)
        Me.Label20.TabIndex = 205
        Me.Label20.Text = "Authorisation Issued On:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(3, 27)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(41, 13)
        Me.Label21.TabIndex = 235
        Me.Label21.Text = "Dealer:"
        '
        'cmbDespatchMethod
        '
        Me.cmbDespatchMethod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDespatchMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDespatchMethod.FormattingEnabled = True
        Me.cmbDespatchMethod.Location = New System.Drawing.Point(668, 49)
        Me.cmbDespatchMethod.Name = "cmbDespatchMethod"
        Me.cmbDespatchMethod.Size = New System.Drawing.Size(230, 21)
        Me.cmbDespatchMethod.TabIndex = 2
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(478, 53)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(95, 13)
        Me.Label22.TabIndex = 233
        Me.Label22.Text = "Despatch Method:"
        '
        'Panel1
        '
        Me.Panel1.BackColor = Global.callarel.My.MySettings.Default.PanelBackColor
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.btnNew)
        Me.Panel1.Controls.Add(Me.btnPrint)
        Me.Panel1.Controls.Add(Me.btnOpen)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(899, 54)
        Me.Panel1.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 44)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(899, 10)
        Me.Panel2.TabIndex = 302
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(899, 1)
        Me.GroupBox2.TabIndex = 233
        Me.GroupBox2.TabStop = False
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.Image = WinResourceFile.disk_blue1
        Me.Button2.Location = New System.Drawing.Point(822, 536)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(90, 38)
        Me.Button2.TabIndex = 191
        Me.Button2.Text = "Save"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.UseWaitCursor = True
        Me.Button2.Visible = False
        '
        'Button1
        '
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.Image = WinResourceFile.delete2
        Me.Button1.Location = New System.Drawing.Point(875, 532)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 38)
        Me.Button1.TabIndex = 250
        Me.Button1.Text = "Remove Item"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'btnNew
        '
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Image = WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(0, 1)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 0
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.BackgroundImage = CType(resources.GetObject("btnPrint.BackgroundImage"), System.Drawing.Image)
        Me.btnPrint.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrint.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnPrint.Image = WinResourceFile.ss_sub_preview
        Me.btnPrint.Location = New System.Drawing.Point(809, 1)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(90, 38)
        Me.btnPrint.TabIndex = 3
        Me.btnPrint.Text = "Preview"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnOpen
        '
        Me.btnOpen.BackgroundImage = CType(resources.GetObject("btnOpen.BackgroundImage"), System.Drawing.Image)
        Me.btnOpen.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOpen.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnOpen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpen.Image = WinResourceFile.folder_out_24x24
        Me.btnOpen.Location = New System.Drawing.Point(95, 1)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(90, 38)
        Me.btnOpen.TabIndex = 1
        Me.btnOpen.Text = "Open"
        Me.btnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlFooterMain
        '
        Me.pnlFooterMain.BackColor = Global.callarel.My.MySettings.Default.PanelBackColor
        Me.pnlFooterMain.Controls.Add(Me.Panel9)
        Me.pnlFooterMain.Controls.Add(Me.btnNote)
        Me.pnlFooterMain.Controls.Add(Me.btnCancelGRA)
        Me.pnlFooterMain.Controls.Add(Me.btnSaveNew)
        Me.pnlFooterMain.Controls.Add(Me.GroupBox1)
        Me.pnlFooterMain.Controls.Add(Me.GroupBox4)
        Me.pnlFooterMain.Controls.Add(Me.btnCancel)
        Me.pnlFooterMain.Controls.Add(Me.btnClose)
        Me.pnlFooterMain.Controls.Add(Me.btnComplete)
        Me.pnlFooterMain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooterMain.Location = New System.Drawing.Point(10, 535)
        Me.pnlFooterMain.Name = "pnlFooterMain"
        Me.pnlFooterMain.Size = New System.Drawing.Size(899, 56)
        Me.pnlFooterMain.TabIndex = 5
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox3)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(899, 10)
        Me.Panel9.TabIndex = 295
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Black
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(0, 9)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(899, 1)
        Me.GroupBox3.TabIndex = 233
        Me.GroupBox3.TabStop = False
        '
        'btnNote
        '
        Me.btnNote.BackgroundImage = CType(resources.GetObject("btnNote.BackgroundImage"), System.Drawing.Image)
        Me.btnNote.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNote.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnNote.Image = WinResourceFile.note24x24
        Me.btnNote.Location = New System.Drawing.Point(95, 18)
        Me.btnNote.Name = "btnNote"
        Me.btnNote.Size = New System.Drawing.Size(90, 38)
        Me.btnNote.TabIndex = 294
        Me.btnNote.Text = "Note"
        Me.btnNote.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNote.UseVisualStyleBackColor = True
        '
        'btnCancelGRA
        '
        Me.btnCancelGRA.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancelGRA.BackgroundImage = CType(resources.GetObject("btnCancelGRA.BackgroundImage"), System.Drawing.Image)
        Me.btnCancelGRA.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancelGRA.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnCancelGRA.Image = WinResourceFile.document_stop1
        Me.btnCancelGRA.Location = New System.Drawing.Point(0, 16)
        Me.btnCancelGRA.Name = "btnCancelGRA"
        Me.btnCancelGRA.Size = New System.Drawing.Size(90, 38)
        Me.btnCancelGRA.TabIndex = 293
        Me.btnCancelGRA.Text = "Cancel GRA"
        Me.btnCancelGRA.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancelGRA.UseVisualStyleBackColor = True
        '
        'btnSaveNew
        '
        Me.btnSaveNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveNew.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSaveNew.BackgroundImage = CType(resources.GetObject("btnSaveNew.BackgroundImage"), System.Drawing.Image)
        Me.btnSaveNew.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSaveNew.Enabled = False
        Me.btnSaveNew.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnSaveNew.Image = WinResourceFile.ss_sub_save
        Me.btnSaveNew.Location = New System.Drawing.Point(618, 18)
        Me.btnSaveNew.Name = "btnSaveNew"
        Me.btnSaveNew.Size = New System.Drawing.Size(90, 38)
        Me.btnSaveNew.TabIndex = 292
        Me.btnSaveNew.Text = "Save"
        Me.btnSaveNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSaveNew.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = Global.callarel.My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(-33, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(966, 1)
        Me.GroupBox1.TabIndex = 291
        Me.GroupBox1.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Location = New System.Drawing.Point(459, 117)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(247, 7)
        Me.GroupBox4.TabIndex = 231
        Me.GroupBox4.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_cancel_main
        Me.btnCancel.Location = New System.Drawing.Point(714, 18)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(809, 18)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnComplete
        '
        Me.btnComplete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComplete.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnComplete.BackgroundImage = CType(resources.GetObject("btnComplete.BackgroundImage"), System.Drawing.Image)
        Me.btnComplete.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnComplete.Enabled = False
        Me.btnComplete.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnComplete.Image = WinResourceFile.ss_sub_complete
        Me.btnComplete.Location = New System.Drawing.Point(522, 18)
        Me.btnComplete.Name = "btnComplete"
        Me.btnComplete.Size = New System.Drawing.Size(90, 38)
        Me.btnComplete.TabIndex = 0
        Me.btnComplete.Text = "Complete && Save"
        Me.btnComplete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnComplete.UseVisualStyleBackColor = True
        '
        'pnlActions
        '
        Me.pnlActions.BackColor = Global.callarel.My.MySettings.Default.PanelBackColor
        Me.pnlActions.Controls.Add(Me.Label26)
        Me.pnlActions.Controls.Add(Me.btnSearch)
        Me.pnlActions.Controls.Add(Me.txtScanItem)
        Me.pnlActions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlActions.Location = New System.Drawing.Point(10, 489)
        Me.pnlActions.Name = "pnlActions"
        Me.pnlActions.Size = New System.Drawing.Size(899, 46)
        Me.pnlActions.TabIndex = 6
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(3, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(101, 13)
        Me.Label26.TabIndex = 2
        Me.Label26.Text = "Scan/Enter Item"
        '
        'btnSearch
        '
        Me.btnSearch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.Enabled = False
        Me.btnSearch.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Image = WinResourceFile.ss_sub_select_product
        Me.btnSearch.Location = New System.Drawing.Point(162, 5)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 1
        Me.btnSearch.Text = "Search Item"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'txtScanItem
        '
        Me.txtScanItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScanItem.Location = New System.Drawing.Point(2, 17)
        Me.txtScanItem.Name = "txtScanItem"
        Me.txtScanItem.Size = New System.Drawing.Size(154, 21)
        Me.txtScanItem.TabIndex = 0
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.dgvAuthorize)
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(10, 220)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(899, 269)
        Me.Panel4.TabIndex = 7
        '
        'dgvAuthorize
        '
        Me.dgvAuthorize.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAuthorize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvAuthorize.Location = New System.Drawing.Point(0, 0)
        Me.dgvAuthorize.Name = "dgvAuthorize"
        Me.dgvAuthorize.Size = New System.Drawing.Size(849, 269)
        Me.dgvAuthorize.TabIndex = 247
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.btnIncreaseQty)
        Me.Panel5.Controls.Add(Me.btnDecreaseQty)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(849, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(50, 269)
        Me.Panel5.TabIndex = 246
        '
        'btnIncreaseQty
        '
        Me.btnIncreaseQty.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnIncreaseQty.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnIncreaseQty.Image = WinResourceFile.ss_sub_add
        Me.btnIncreaseQty.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnIncreaseQty.Location = New System.Drawing.Point(8, 0)
        Me.btnIncreaseQty.Name = "btnIncreaseQty"
        Me.btnIncreaseQty.Size = New System.Drawing.Size(42, 34)
        Me.btnIncreaseQty.TabIndex = 0
        Me.btnIncreaseQty.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnDecreaseQty
        '
        Me.btnDecreaseQty.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDecreaseQty.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnDecreaseQty.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDecreaseQty.Image = WinResourceFile.ss_sub_minus
        Me.btnDecreaseQty.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnDecreaseQty.Location = New System.Drawing.Point(8, 40)
        Me.btnDecreaseQty.Name = "btnDecreaseQty"
        Me.btnDecreaseQty.Size = New System.Drawing.Size(42, 34)
        Me.btnDecreaseQty.TabIndex = 1
        Me.btnDecreaseQty.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'frmDealerReturnNew
        '
        Me.ClientSize = New System.Drawing.Size(919, 601)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.pnlActions)
        Me.Controls.Add(Me.pnlFooterMain)
        Me.Controls.Add(Me.pnlHeaderMain)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmDealerReturnNew"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlHeaderMain.ResumeLayout(False)
        Me.pnlHeaderMain.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.pnlFooterMain.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.pnlActions.ResumeLayout(False)
        Me.pnlActions.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        CType(Me.dgvAuthorize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlHeaderMain As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents chkGRAIssued As System.Windows.Forms.CheckBox
    Friend WithEvents chkCreditNoteRaised As System.Windows.Forms.CheckBox
    Friend WithEvents chkReceived As System.Windows.Forms.CheckBox
    Friend WithEvents dtpAuthorizationIssued As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpRequestSubmitted As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDealerReturnStatus As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRequestSubmittedBy As System.Windows.Forms.TextBox
    Friend WithEvents btnDealersearch As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbCourier As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmbDespatchMethod As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents lnklblDealer As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlFooterMain As System.Windows.Forms.Panel
    Friend WithEvents btnSaveNew As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnComplete As System.Windows.Forms.Button
    Friend WithEvents btnNote As System.Windows.Forms.Button
    Friend WithEvents btnCancelGRA As System.Windows.Forms.Button
    Friend WithEvents pnlActions As System.Windows.Forms.Panel
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtScanItem As System.Windows.Forms.TextBox
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents dgvAuthorize As System.Windows.Forms.DataGridView
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents btnIncreaseQty As System.Windows.Forms.Button
    Friend WithEvents btnDecreaseQty As System.Windows.Forms.Button
    Friend WithEvents txtGRANo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
