<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmStockReturnGRN
    Inherits callarel.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pnlMasterMain As System.Windows.Forms.Panel
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTotalValue As callarel.CurrencyTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCourier As System.Windows.Forms.TextBox
    Friend WithEvents dtpOrderDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
    Friend WithEvents txtReference As System.Windows.Forms.TextBox
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents pnlStatusType As System.Windows.Forms.Panel
    Friend WithEvents btnOrderCancelled As System.Windows.Forms.Button
    Friend WithEvents btnOrderFinalised As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgHRItem As System.Windows.Forms.DataGrid
    Friend WithEvents dgHRDetail As System.Windows.Forms.DataGrid
    Friend WithEvents btnSelectItems As System.Windows.Forms.Button
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents tpGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tpItems As System.Windows.Forms.TabPage
    Friend WithEvents tpHistory As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dgHistory As System.Windows.Forms.DataGrid
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbReceivingSite As System.Windows.Forms.ComboBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents txtCourierTrackingNo As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtReturnSite As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtReturnReference As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtTransferStatus As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlShowCost As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txtReturnDate As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStockReturnGRN))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tpGeneral = New System.Windows.Forms.TabPage
        Me.pnlMasterMain = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtTransferStatus = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtReturnDate = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.txtReturnReference = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtReturnSite = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtCourierTrackingNo = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbReceivingSite = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnSelectItems = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.txtTotalValue = New callarel.CurrencyTextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCourier = New System.Windows.Forms.TextBox
        Me.dtpOrderDate = New System.Windows.Forms.DateTimePicker
        Me.txtEmployee = New System.Windows.Forms.TextBox
        Me.txtReference = New System.Windows.Forms.TextBox
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.cmbLocation = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.tpItems = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dgHRItem = New System.Windows.Forms.DataGrid
        Me.dgHRDetail = New System.Windows.Forms.DataGrid
        Me.tpHistory = New System.Windows.Forms.TabPage
        Me.dgHistory = New System.Windows.Forms.DataGrid
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pnlStatusType = New System.Windows.Forms.Panel
        Me.btnOrderFinalised = New System.Windows.Forms.Button
        Me.btnOrderCancelled = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblInfo = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pnlShowCost = New System.Windows.Forms.Panel
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.TabControl1.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        Me.pnlMasterMain.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.tpItems.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgHRItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgHRDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpHistory.SuspendLayout()
        CType(Me.dgHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlStatusType.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlShowCost.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpGeneral)
        Me.TabControl1.Controls.Add(Me.tpItems)
        Me.TabControl1.Controls.Add(Me.tpHistory)
        Me.TabControl1.Location = New System.Drawing.Point(8, 59)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(738, 414)
        Me.TabControl1.TabIndex = 21
        '
        'tpGeneral
        '
        Me.tpGeneral.BackColor = System.Drawing.Color.Transparent
        Me.tpGeneral.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpGeneral.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpGeneral.Controls.Add(Me.pnlMasterMain)
        Me.tpGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Size = New System.Drawing.Size(730, 388)
        Me.tpGeneral.TabIndex = 0
        Me.tpGeneral.Text = "General"
        '
        'pnlMasterMain
        '
        Me.pnlMasterMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMasterMain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlMasterMain.Controls.Add(Me.Panel3)
        Me.pnlMasterMain.Location = New System.Drawing.Point(8, 8)
        Me.pnlMasterMain.Name = "pnlMasterMain"
        Me.pnlMasterMain.Size = New System.Drawing.Size(713, 373)
        Me.pnlMasterMain.TabIndex = 20
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.txtTransferStatus)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.txtReturnDate)
        Me.Panel3.Controls.Add(Me.txtReturnReference)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.txtReturnSite)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.txtCourierTrackingNo)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.cmbReceivingSite)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.btnSelectItems)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.txtNote)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.txtCourier)
        Me.Panel3.Controls.Add(Me.dtpOrderDate)
        Me.Panel3.Controls.Add(Me.txtEmployee)
        Me.Panel3.Controls.Add(Me.txtReference)
        Me.Panel3.Controls.Add(Me.txtStatus)
        Me.Panel3.Controls.Add(Me.cmbLocation)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel3.Location = New System.Drawing.Point(8, 1)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(695, 369)
        Me.Panel3.TabIndex = 23
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(17, 95)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(86, 13)
        Me.Label14.TabIndex = 74
        Me.Label14.Text = "Transfer Status:"
        '
        'txtTransferStatus
        '
        Me.txtTransferStatus.Location = New System.Drawing.Point(132, 91)
        Me.txtTransferStatus.Name = "txtTransferStatus"
        Me.txtTransferStatus.ReadOnly = True
        Me.txtTransferStatus.Size = New System.Drawing.Size(202, 21)
        Me.txtTransferStatus.TabIndex = 73
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(17, 67)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(82, 13)
        Me.Label13.TabIndex = 72
        Me.Label13.Text = "Returned Date:"
        '
        'txtReturnDate
        '
        Me.txtReturnDate.Location = New System.Drawing.Point(132, 63)
        Me.txtReturnDate.Name = "txtReturnDate"
        Me.txtReturnDate.ReadOnly = True
        Me.txtReturnDate.Size = New System.Drawing.Size(202, 21)
        Me.txtReturnDate.TabIndex = 71
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(20, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 13)
        Me.Label12.TabIndex = 70
        Me.Label12.Text = "Received Products:"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(134, 1)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(185, 21)
        Me.TextBox1.TabIndex = 69
        '
        'txtReturnReference
        '
        Me.txtReturnReference.Location = New System.Drawing.Point(132, 9)
        Me.txtReturnReference.Name = "txtReturnReference"
        Me.txtReturnReference.ReadOnly = True
        Me.txtReturnReference.Size = New System.Drawing.Size(202, 21)
        Me.txtReturnReference.TabIndex = 68
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(19, 13)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(97, 13)
        Me.Label10.TabIndex = 67
        Me.Label10.Text = "Return Reference:"
        '
        'txtReturnSite
        '
        Me.txtReturnSite.Location = New System.Drawing.Point(132, 36)
        Me.txtReturnSite.Name = "txtReturnSite"
        Me.txtReturnSite.ReadOnly = True
        Me.txtReturnSite.Size = New System.Drawing.Size(202, 21)
        Me.txtReturnSite.TabIndex = 66
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(384, 67)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 13)
        Me.Label9.TabIndex = 65
        Me.Label9.Text = "Courier:"
        '
        'txtCourierTrackingNo
        '
        Me.txtCourierTrackingNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCourierTrackingNo.Location = New System.Drawing.Point(498, 91)
        Me.txtCourierTrackingNo.Name = "txtCourierTrackingNo"
        Me.txtCourierTrackingNo.ReadOnly = True
        Me.txtCourierTrackingNo.Size = New System.Drawing.Size(185, 21)
        Me.txtCourierTrackingNo.TabIndex = 64
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(17, 120)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 14)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Receiving Site:"
        '
        'cmbReceivingSite
        '
        Me.cmbReceivingSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReceivingSite.Location = New System.Drawing.Point(132, 117)
        Me.cmbReceivingSite.Name = "cmbReceivingSite"
        Me.cmbReceivingSite.Size = New System.Drawing.Size(202, 21)
        Me.cmbReceivingSite.TabIndex = 63
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.Location = New System.Drawing.Point(384, 119)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(81, 17)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Employee:"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Location = New System.Drawing.Point(384, 37)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 18)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "GRN Status:"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(384, 94)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(114, 14)
        Me.Label5.TabIndex = 58
        Me.Label5.Text = "Courier Tracking No:"
        '
        'btnSelectItems
        '
        Me.btnSelectItems.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectItems.BackgroundImage = CType(resources.GetObject("btnSelectItems.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectItems.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSelectItems.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelectItems.Image = WinResourceFile.ss_sub_receive_product
        Me.btnSelectItems.Location = New System.Drawing.Point(593, 329)
        Me.btnSelectItems.Name = "btnSelectItems"
        Me.btnSelectItems.Size = New System.Drawing.Size(90, 38)
        Me.btnSelectItems.TabIndex = 2
        Me.btnSelectItems.Text = "Receive Items"
        Me.btnSelectItems.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(384, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Reference:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(17, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Received Date:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(17, 192)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 16)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Note:"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(131, 195)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(552, 131)
        Me.txtNote.TabIndex = 27
        '
        'txtTotalValue
        '
        Me.txtTotalValue.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTotalValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalValue.Location = New System.Drawing.Point(134, 2)
        Me.txtTotalValue.Name = "txtTotalValue"
        Me.txtTotalValue.ReadOnly = True
        Me.txtTotalValue.Size = New System.Drawing.Size(185, 21)
        Me.txtTotalValue.TabIndex = 55
        Me.txtTotalValue.Text = "0.0"
        Me.txtTotalValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.Location = New System.Drawing.Point(20, 3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(97, 19)
        Me.Label11.TabIndex = 54
        Me.Label11.Text = "Received Value:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(19, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 14)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "Returning Site:"
        '
        'txtCourier
        '
        Me.txtCourier.Location = New System.Drawing.Point(498, 63)
        Me.txtCourier.Multiline = True
        Me.txtCourier.Name = "txtCourier"
        Me.txtCourier.ReadOnly = True
        Me.txtCourier.Size = New System.Drawing.Size(185, 21)
        Me.txtCourier.TabIndex = 50
        '
        'dtpOrderDate
        '
        Me.dtpOrderDate.Location = New System.Drawing.Point(132, 143)
        Me.dtpOrderDate.Name = "dtpOrderDate"
        Me.dtpOrderDate.Size = New System.Drawing.Size(202, 21)
        Me.dtpOrderDate.TabIndex = 38
        '
        'txtEmployee
        '
        Me.txtEmployee.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmployee.Location = New System.Drawing.Point(498, 117)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.ReadOnly = True
        Me.txtEmployee.Size = New System.Drawing.Size(185, 21)
        Me.txtEmployee.TabIndex = 31
        '
        'txtReference
        '
        Me.txtReference.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReference.Location = New System.Drawing.Point(498, 9)
        Me.txtReference.Name = "txtReference"
        Me.txtReference.ReadOnly = True
        Me.txtReference.Size = New System.Drawing.Size(185, 21)
        Me.txtReference.TabIndex = 25
        '
        'txtStatus
        '
        Me.txtStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStatus.Location = New System.Drawing.Point(498, 36)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(185, 21)
        Me.txtStatus.TabIndex = 29
        '
        'cmbLocation
        '
        Me.cmbLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation.Location = New System.Drawing.Point(132, 143)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(202, 21)
        Me.cmbLocation.TabIndex = 75
        Me.cmbLocation.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(17, 144)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(51, 13)
        Me.Label15.TabIndex = 76
        Me.Label15.Text = "Location:"
        Me.Label15.Visible = False
        '
        'tpItems
        '
        Me.tpItems.BackColor = System.Drawing.Color.Transparent
        Me.tpItems.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpItems.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpItems.Controls.Add(Me.Panel1)
        Me.tpItems.Location = New System.Drawing.Point(4, 22)
        Me.tpItems.Name = "tpItems"
        Me.tpItems.Size = New System.Drawing.Size(730, 388)
        Me.tpItems.TabIndex = 1
        Me.tpItems.Text = "Received Items"
        '
        'Panel1
        '
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.dgHRItem)
        Me.Panel1.Controls.Add(Me.dgHRDetail)
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(709, 377)
        Me.Panel1.TabIndex = 0
        '
        'dgHRItem
        '
        Me.dgHRItem.AlternatingBackColor = System.Drawing.Color.OldLace
        Me.dgHRItem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgHRItem.BackColor = System.Drawing.Color.OldLace
        Me.dgHRItem.BackgroundColor = System.Drawing.Color.Tan
        Me.dgHRItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dgHRItem.CaptionBackColor = System.Drawing.Color.SaddleBrown
        Me.dgHRItem.CaptionForeColor = System.Drawing.Color.OldLace
        Me.dgHRItem.DataMember = ""
        Me.dgHRItem.FlatMode = True
        Me.dgHRItem.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dgHRItem.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgHRItem.GridLineColor = System.Drawing.Color.Tan
        Me.dgHRItem.HeaderBackColor = System.Drawing.Color.Wheat
        Me.dgHRItem.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgHRItem.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.dgHRItem.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.dgHRItem.Location = New System.Drawing.Point(7, 213)
        Me.dgHRItem.Name = "dgHRItem"
        Me.dgHRItem.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgHRItem.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgHRItem.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgHRItem.SelectionForeColor = System.Drawing.Color.White
        Me.dgHRItem.Size = New System.Drawing.Size(695, 161)
        Me.dgHRItem.TabIndex = 20
        '
        'dgHRDetail
        '
        Me.dgHRDetail.AlternatingBackColor = System.Drawing.Color.OldLace
        Me.dgHRDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgHRDetail.BackColor = System.Drawing.Color.OldLace
        Me.dgHRDetail.BackgroundColor = System.Drawing.Color.Tan
        Me.dgHRDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dgHRDetail.CaptionBackColor = System.Drawing.Color.SaddleBrown
        Me.dgHRDetail.CaptionForeColor = System.Drawing.Color.OldLace
        Me.dgHRDetail.DataMember = ""
        Me.dgHRDetail.FlatMode = True
        Me.dgHRDetail.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dgHRDetail.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgHRDetail.GridLineColor = System.Drawing.Color.Tan
        Me.dgHRDetail.HeaderBackColor = System.Drawing.Color.Wheat
        Me.dgHRDetail.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgHRDetail.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.dgHRDetail.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.dgHRDetail.Location = New System.Drawing.Point(7, 7)
        Me.dgHRDetail.Name = "dgHRDetail"
        Me.dgHRDetail.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgHRDetail.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgHRDetail.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgHRDetail.SelectionForeColor = System.Drawing.Color.White
        Me.dgHRDetail.Size = New System.Drawing.Size(695, 186)
        Me.dgHRDetail.TabIndex = 19
        '
        'tpHistory
        '
        Me.tpHistory.BackColor = System.Drawing.Color.Transparent
        Me.tpHistory.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpHistory.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpHistory.Controls.Add(Me.dgHistory)
        Me.tpHistory.Controls.Add(Me.Panel2)
        Me.tpHistory.Location = New System.Drawing.Point(4, 22)
        Me.tpHistory.Name = "tpHistory"
        Me.tpHistory.Size = New System.Drawing.Size(730, 388)
        Me.tpHistory.TabIndex = 2
        Me.tpHistory.Text = "History"
        '
        'dgHistory
        '
        Me.dgHistory.AlternatingBackColor = System.Drawing.Color.OldLace
        Me.dgHistory.BackColor = System.Drawing.Color.OldLace
        Me.dgHistory.BackgroundColor = System.Drawing.Color.Tan
        Me.dgHistory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dgHistory.CaptionBackColor = System.Drawing.Color.SaddleBrown
        Me.dgHistory.CaptionForeColor = System.Drawing.Color.OldLace
        Me.dgHistory.DataMember = ""
        Me.dgHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgHistory.FlatMode = True
        Me.dgHistory.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dgHistory.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgHistory.GridLineColor = System.Drawing.Color.Tan
        Me.dgHistory.HeaderBackColor = System.Drawing.Color.Wheat
        Me.dgHistory.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgHistory.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.dgHistory.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.dgHistory.Location = New System.Drawing.Point(0, 0)
        Me.dgHistory.Name = "dgHistory"
        Me.dgHistory.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgHistory.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgHistory.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgHistory.SelectionForeColor = System.Drawing.Color.White
        Me.dgHistory.Size = New System.Drawing.Size(730, 388)
        Me.dgHistory.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.Location = New System.Drawing.Point(8, 8)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(10, 377)
        Me.Panel2.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(462, 11)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "&Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Image = WinResourceFile.undo_24x24
        Me.btnCancel.Location = New System.Drawing.Point(555, 11)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlStatusType
        '
        Me.pnlStatusType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStatusType.Controls.Add(Me.btnOrderFinalised)
        Me.pnlStatusType.Controls.Add(Me.btnOrderCancelled)
        Me.pnlStatusType.Location = New System.Drawing.Point(-3, 0)
        Me.pnlStatusType.Name = "pnlStatusType"
        Me.pnlStatusType.Size = New System.Drawing.Size(194, 49)
        Me.pnlStatusType.TabIndex = 15
        '
        'btnOrderFinalised
        '
        Me.btnOrderFinalised.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOrderFinalised.BackgroundImage = CType(resources.GetObject("btnOrderFinalised.BackgroundImage"), System.Drawing.Image)
        Me.btnOrderFinalised.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOrderFinalised.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOrderFinalised.Image = WinResourceFile.ss_sub_complete
        Me.btnOrderFinalised.Location = New System.Drawing.Point(3, 8)
        Me.btnOrderFinalised.Name = "btnOrderFinalised"
        Me.btnOrderFinalised.Size = New System.Drawing.Size(90, 38)
        Me.btnOrderFinalised.TabIndex = 0
        Me.btnOrderFinalised.Text = "Finalise Receive"
        Me.btnOrderFinalised.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnOrderCancelled
        '
        Me.btnOrderCancelled.BackgroundImage = CType(resources.GetObject("btnOrderCancelled.BackgroundImage"), System.Drawing.Image)
        Me.btnOrderCancelled.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOrderCancelled.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOrderCancelled.Image = WinResourceFile.ss_sub_reject
        Me.btnOrderCancelled.Location = New System.Drawing.Point(99, 8)
        Me.btnOrderCancelled.Name = "btnOrderCancelled"
        Me.btnOrderCancelled.Size = New System.Drawing.Size(90, 38)
        Me.btnOrderCancelled.TabIndex = 6
        Me.btnOrderCancelled.Text = "Cancel Receive"
        Me.btnOrderCancelled.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.Color.Transparent
        Me.btnEdit.BackgroundImage = CType(resources.GetObject("btnEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit.Image = WinResourceFile.ss_sub_edit
        Me.btnEdit.Location = New System.Drawing.Point(198, 12)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(90, 38)
        Me.btnEdit.TabIndex = 18
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'btnPreview
        '
        Me.btnPreview.BackColor = System.Drawing.Color.Transparent
        Me.btnPreview.BackgroundImage = CType(resources.GetObject("btnPreview.BackgroundImage"), System.Drawing.Image)
        Me.btnPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreview.Image = WinResourceFile.ss_sub_preview
        Me.btnPreview.Location = New System.Drawing.Point(656, 11)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(90, 38)
        Me.btnPreview.TabIndex = 20
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPreview.UseVisualStyleBackColor = False
        '
        'btnHelp
        '
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.BackgroundImage = CType(resources.GetObject("btnHelp.BackgroundImage"), System.Drawing.Image)
        Me.btnHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHelp.Image = WinResourceFile.help
        Me.btnHelp.Location = New System.Drawing.Point(403, 12)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(90, 38)
        Me.btnHelp.TabIndex = 19
        Me.btnHelp.Text = "Help"
        Me.btnHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnHelp.UseVisualStyleBackColor = False
        Me.btnHelp.Visible = False
        '
        'btnOpen
        '
        Me.btnOpen.BackColor = System.Drawing.Color.Transparent
        Me.btnOpen.BackgroundImage = CType(resources.GetObject("btnOpen.BackgroundImage"), System.Drawing.Image)
        Me.btnOpen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOpen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOpen.Image = WinResourceFile.ss_sub_open
        Me.btnOpen.Location = New System.Drawing.Point(104, 12)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(90, 38)
        Me.btnOpen.TabIndex = 22
        Me.btnOpen.Tag = "2"
        Me.btnOpen.Text = "Open"
        Me.btnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOpen.UseVisualStyleBackColor = False
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.Transparent
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNew.Image = WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(10, 12)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 21
        Me.btnNew.Tag = "1"
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlFooter.Controls.Add(Me.GroupBox2)
        Me.pnlFooter.Controls.Add(Me.lblInfo)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Controls.Add(Me.btnCancel)
        Me.pnlFooter.Controls.Add(Me.btnSave)
        Me.pnlFooter.Controls.Add(Me.pnlStatusType)
        Me.pnlFooter.Location = New System.Drawing.Point(8, 481)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(738, 66)
        Me.pnlFooter.TabIndex = 22
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Location = New System.Drawing.Point(2, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(735, 1)
        Me.GroupBox2.TabIndex = 234
        Me.GroupBox2.TabStop = False
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Gainsboro
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.Color.Red
        Me.lblInfo.Location = New System.Drawing.Point(212, 23)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(40, 20)
        Me.lblInfo.TabIndex = 11
        Me.lblInfo.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Image = WinResourceFile.exit_24x24
        Me.btnClose.Location = New System.Drawing.Point(648, 11)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(10, 55)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(735, 1)
        Me.GroupBox1.TabIndex = 233
        Me.GroupBox1.TabStop = False
        '
        'pnlShowCost
        '
        Me.pnlShowCost.Controls.Add(Me.txtTotalValue)
        Me.pnlShowCost.Controls.Add(Me.Label11)
        Me.pnlShowCost.Location = New System.Drawing.Point(3, 3)
        Me.pnlShowCost.Name = "pnlShowCost"
        Me.pnlShowCost.Size = New System.Drawing.Size(323, 24)
        Me.pnlShowCost.TabIndex = 77
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlShowCost)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel4)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(361, 138)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(330, 55)
        Me.FlowLayoutPanel1.TabIndex = 78
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.TextBox1)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Location = New System.Drawing.Point(3, 33)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(323, 24)
        Me.Panel4.TabIndex = 78
        '
        'frmStockReturnGRN
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(753, 543)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnOpen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "frmStockReturnGRN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "receive stock"
        Me.TabControl1.ResumeLayout(False)
        Me.tpGeneral.ResumeLayout(False)
        Me.pnlMasterMain.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.tpItems.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgHRItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgHRDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpHistory.ResumeLayout(False)
        CType(Me.dgHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlStatusType.ResumeLayout(False)
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlShowCost.ResumeLayout(False)
        Me.pnlShowCost.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
