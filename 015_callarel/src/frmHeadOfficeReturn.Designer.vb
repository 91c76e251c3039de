Imports Calritro.View.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHeadOfficeReturn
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHeadOfficeReturn))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpGeneral = New System.Windows.Forms.TabPage()
        Me.pnlMasterMain = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCourierTrackingNo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbReceivingSite = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnSelectItems = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.btnCourier = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCourier = New System.Windows.Forms.TextBox()
        Me.dtpOrderDate = New System.Windows.Forms.DateTimePicker()
        Me.txtEmployee = New System.Windows.Forms.TextBox()
        Me.txtReference = New System.Windows.Forms.TextBox()
        Me.cmbReturnSite = New System.Windows.Forms.ComboBox()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.pnlShowCost = New System.Windows.Forms.Panel()
        Me.txtTotalValue = New CurrencyTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tpItems = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dgHRItem = New System.Windows.Forms.DataGrid()
        Me.dgHRDetail = New System.Windows.Forms.DataGrid()
        Me.tpHistory = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.dgHistory = New System.Windows.Forms.DataGrid()
        Me.pnlStatusType = New System.Windows.Forms.Panel()
        Me.btnOrderFinalised = New System.Windows.Forms.Button()
        Me.btnOrderCancelled = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TabControl1.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        Me.pnlMasterMain.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlShowCost.SuspendLayout()
        Me.tpItems.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgHRItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgHRDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpHistory.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlStatusType.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.BackColor = My.MySettings.Default.PanelBackColor
        Me.TabControl1.Controls.Add(Me.tpGeneral)
        Me.TabControl1.Controls.Add(Me.tpItems)
        Me.TabControl1.Controls.Add(Me.tpHistory)
        Me.TabControl1.Location = New System.Drawing.Point(8, 60)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(677, 372)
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
        Me.tpGeneral.Size = New System.Drawing.Size(669, 346)
        Me.tpGeneral.TabIndex = 0
        Me.tpGeneral.Text = "General"
        '
        'pnlMasterMain
        '
        Me.pnlMasterMain.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlMasterMain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlMasterMain.Controls.Add(Me.Panel3)
        Me.pnlMasterMain.Location = New System.Drawing.Point(8, 6)
        Me.pnlMasterMain.Name = "pnlMasterMain"
        Me.pnlMasterMain.Size = New System.Drawing.Size(652, 431)
        Me.pnlMasterMain.TabIndex = 20
        '
        'Panel3
        '
        Me.Panel3.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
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
        Me.Panel3.Controls.Add(Me.btnCourier)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.txtCourier)
        Me.Panel3.Controls.Add(Me.dtpOrderDate)
        Me.Panel3.Controls.Add(Me.txtEmployee)
        Me.Panel3.Controls.Add(Me.txtReference)
        Me.Panel3.Controls.Add(Me.cmbReturnSite)
        Me.Panel3.Controls.Add(Me.txtStatus)
        Me.Panel3.Controls.Add(Me.pnlShowCost)
        Me.Panel3.Location = New System.Drawing.Point(4, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(645, 328)
        Me.Panel3.TabIndex = 23
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 103)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 13)
        Me.Label9.TabIndex = 65
        Me.Label9.Text = "Courier:"
        '
        'txtCourierTrackingNo
        '
        Me.txtCourierTrackingNo.Location = New System.Drawing.Point(450, 99)
        Me.txtCourierTrackingNo.Name = "txtCourierTrackingNo"
        Me.txtCourierTrackingNo.Size = New System.Drawing.Size(185, 21)
        Me.txtCourierTrackingNo.TabIndex = 64
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 14)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Receiving Site:"
        '
        'cmbReceivingSite
        '
        Me.cmbReceivingSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReceivingSite.Location = New System.Drawing.Point(97, 72)
        Me.cmbReceivingSite.Name = "cmbReceivingSite"
        Me.cmbReceivingSite.Size = New System.Drawing.Size(190, 21)
        Me.cmbReceivingSite.TabIndex = 63
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(338, 74)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 17)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Employee:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(338, 46)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 18)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Return Status:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(338, 99)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 21)
        Me.Label5.TabIndex = 58
        Me.Label5.Text = "Courier Tracking No:"
        '
        'btnSelectItems
        '
        Me.btnSelectItems.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnSelectItems.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSelectItems.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelectItems.Image = WinResourceFile.btn_stock_select
        Me.btnSelectItems.Location = New System.Drawing.Point(546, 284)
        Me.btnSelectItems.Name = "btnSelectItems"
        Me.btnSelectItems.Size = New System.Drawing.Size(90, 38)
        Me.btnSelectItems.TabIndex = 2
        Me.btnSelectItems.Text = "Select Items"
        Me.btnSelectItems.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(338, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Reference:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Order Date:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 159)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 16)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Note:"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(97, 156)
        Me.txtNote.MaxLength = 250
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(538, 120)
        Me.txtNote.TabIndex = 27
        '
        'btnCourier
        '
        Me.btnCourier.BackgroundImage = CType(resources.GetObject("btnCourier.BackgroundImage"), System.Drawing.Image)
        Me.btnCourier.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCourier.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCourier.Image = CType(resources.GetObject("btnCourier.Image"), System.Drawing.Image)
        Me.btnCourier.Location = New System.Drawing.Point(8, 282)
        Me.btnCourier.Name = "btnCourier"
        Me.btnCourier.Size = New System.Drawing.Size(90, 38)
        Me.btnCourier.TabIndex = 23
        Me.btnCourier.Text = "Courier"
        Me.btnCourier.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCourier.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 14)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "Returning Site:"
        '
        'txtCourier
        '
        Me.txtCourier.Location = New System.Drawing.Point(97, 99)
        Me.txtCourier.Multiline = True
        Me.txtCourier.Name = "txtCourier"
        Me.txtCourier.Size = New System.Drawing.Size(190, 21)
        Me.txtCourier.TabIndex = 50
        '
        'dtpOrderDate
        '
        Me.dtpOrderDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpOrderDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOrderDate.Location = New System.Drawing.Point(97, 15)
        Me.dtpOrderDate.Name = "dtpOrderDate"
        Me.dtpOrderDate.Size = New System.Drawing.Size(190, 21)
        Me.dtpOrderDate.TabIndex = 38
        '
        'txtEmployee
        '
        Me.txtEmployee.Location = New System.Drawing.Point(450, 72)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.ReadOnly = True
        Me.txtEmployee.Size = New System.Drawing.Size(185, 21)
        Me.txtEmployee.TabIndex = 31
        '
        'txtReference
        '
        Me.txtReference.Location = New System.Drawing.Point(450, 16)
        Me.txtReference.Name = "txtReference"
        Me.txtReference.ReadOnly = True
        Me.txtReference.Size = New System.Drawing.Size(185, 21)
        Me.txtReference.TabIndex = 25
        '
        'cmbReturnSite
        '
        Me.cmbReturnSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReturnSite.Location = New System.Drawing.Point(97, 45)
        Me.cmbReturnSite.Name = "cmbReturnSite"
        Me.cmbReturnSite.Size = New System.Drawing.Size(190, 21)
        Me.cmbReturnSite.TabIndex = 61
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(450, 45)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(185, 21)
        Me.txtStatus.TabIndex = 29
        '
        'pnlShowCost
        '
        Me.pnlShowCost.Controls.Add(Me.txtTotalValue)
        Me.pnlShowCost.Controls.Add(Me.Label11)
        Me.pnlShowCost.Location = New System.Drawing.Point(314, 123)
        Me.pnlShowCost.Name = "pnlShowCost"
        Me.pnlShowCost.Size = New System.Drawing.Size(322, 27)
        Me.pnlShowCost.TabIndex = 66
        '
        'txtTotalValue
        '
        Me.txtTotalValue.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTotalValue.Location = New System.Drawing.Point(136, 3)
        Me.txtTotalValue.Name = "txtTotalValue"
        Me.txtTotalValue.ReadOnly = True
        Me.txtTotalValue.Size = New System.Drawing.Size(185, 21)
        Me.txtTotalValue.TabIndex = 55
        Me.txtTotalValue.Text = "0.0"
        Me.txtTotalValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(24, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 19)
        Me.Label11.TabIndex = 54
        Me.Label11.Text = "Total Value:"
        '
        'tpItems
        '
        Me.tpItems.BackColor = System.Drawing.Color.Transparent
        Me.tpItems.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpItems.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpItems.Controls.Add(Me.Panel1)
        Me.tpItems.Location = New System.Drawing.Point(4, 22)
        Me.tpItems.Name = "tpItems"
        Me.tpItems.Size = New System.Drawing.Size(669, 346)
        Me.tpItems.TabIndex = 1
        Me.tpItems.Text = "Returned Items"
        '
        'Panel1
        '
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.dgHRItem)
        Me.Panel1.Controls.Add(Me.dgHRDetail)
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(648, 431)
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
        Me.dgHRItem.Location = New System.Drawing.Point(7, 216)
        Me.dgHRItem.Name = "dgHRItem"
        Me.dgHRItem.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgHRItem.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgHRItem.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgHRItem.SelectionForeColor = System.Drawing.Color.White
        Me.dgHRItem.Size = New System.Drawing.Size(632, 206)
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
        Me.dgHRDetail.Size = New System.Drawing.Size(632, 202)
        Me.dgHRDetail.TabIndex = 19
        '
        'tpHistory
        '
        Me.tpHistory.BackColor = System.Drawing.Color.Transparent
        Me.tpHistory.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpHistory.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpHistory.Controls.Add(Me.Panel2)
        Me.tpHistory.Location = New System.Drawing.Point(4, 22)
        Me.tpHistory.Name = "tpHistory"
        Me.tpHistory.Size = New System.Drawing.Size(669, 346)
        Me.tpHistory.TabIndex = 2
        Me.tpHistory.Text = "History"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.dgHistory)
        Me.Panel2.Location = New System.Drawing.Point(8, 8)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(648, 431)
        Me.Panel2.TabIndex = 0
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
        Me.dgHistory.FlatMode = True
        Me.dgHistory.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dgHistory.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgHistory.GridLineColor = System.Drawing.Color.Tan
        Me.dgHistory.HeaderBackColor = System.Drawing.Color.Wheat
        Me.dgHistory.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgHistory.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.dgHistory.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.dgHistory.Location = New System.Drawing.Point(7, 7)
        Me.dgHistory.Name = "dgHistory"
        Me.dgHistory.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgHistory.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgHistory.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgHistory.SelectionForeColor = System.Drawing.Color.White
        Me.dgHistory.Size = New System.Drawing.Size(630, 327)
        Me.dgHistory.TabIndex = 2
        '
        'pnlStatusType
        '
        Me.pnlStatusType.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlStatusType.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlStatusType.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlStatusType.Controls.Add(Me.btnOrderFinalised)
        Me.pnlStatusType.Controls.Add(Me.btnOrderCancelled)
        Me.pnlStatusType.Location = New System.Drawing.Point(-1, 12)
        Me.pnlStatusType.Name = "pnlStatusType"
        Me.pnlStatusType.Size = New System.Drawing.Size(203, 46)
        Me.pnlStatusType.TabIndex = 15
        '
        'btnOrderFinalised
        '
        Me.btnOrderFinalised.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOrderFinalised.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnOrderFinalised.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOrderFinalised.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOrderFinalised.Image = WinResourceFile.btn_stock_finalise
        Me.btnOrderFinalised.Location = New System.Drawing.Point(99, 4)
        Me.btnOrderFinalised.Name = "btnOrderFinalised"
        Me.btnOrderFinalised.Size = New System.Drawing.Size(90, 38)
        Me.btnOrderFinalised.TabIndex = 0
        Me.btnOrderFinalised.Text = "Finalise Return"
        Me.btnOrderFinalised.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnOrderCancelled
        '
        Me.btnOrderCancelled.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOrderCancelled.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnOrderCancelled.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOrderCancelled.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOrderCancelled.Image = WinResourceFile.btn_stock_cancel
        Me.btnOrderCancelled.Location = New System.Drawing.Point(3, 4)
        Me.btnOrderCancelled.Name = "btnOrderCancelled"
        Me.btnOrderCancelled.Size = New System.Drawing.Size(90, 38)
        Me.btnOrderCancelled.TabIndex = 6
        Me.btnOrderCancelled.Text = "Cancel Return"
        Me.btnOrderCancelled.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.Color.Transparent
        Me.btnEdit.BackgroundImage = CType(resources.GetObject("btnEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit.Image = WinResourceFile.note_edit24x24
        Me.btnEdit.Location = New System.Drawing.Point(204, 12)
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
        Me.btnPreview.Image = WinResourceFile.ss_sub_view_fullsize
        Me.btnPreview.Location = New System.Drawing.Point(590, 12)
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
        Me.btnHelp.Location = New System.Drawing.Point(494, 12)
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
        Me.btnOpen.Location = New System.Drawing.Point(108, 12)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(90, 38)
        Me.btnOpen.TabIndex = 22
        Me.btnOpen.Text = "Open"
        Me.btnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOpen.UseVisualStyleBackColor = False
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.Transparent
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Image = WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(12, 12)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 21
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(385, 15)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "&Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Image = WinResourceFile.undo_24x24
        Me.btnCancel.Location = New System.Drawing.Point(481, 15)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.GroupBox2)
        Me.pnlFooter.Controls.Add(Me.lblInfo)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Controls.Add(Me.btnCancel)
        Me.pnlFooter.Controls.Add(Me.btnSave)
        Me.pnlFooter.Controls.Add(Me.pnlStatusType)
        Me.pnlFooter.Location = New System.Drawing.Point(8, 435)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(677, 69)
        Me.pnlFooter.TabIndex = 22
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(-17, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(700, 1)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Gainsboro
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.Color.Red
        Me.lblInfo.Location = New System.Drawing.Point(234, 30)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(14, 20)
        Me.lblInfo.TabIndex = 11
        Me.lblInfo.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Image = WinResourceFile.exit_24x24
        Me.btnClose.Location = New System.Drawing.Point(577, 15)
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
        Me.GroupBox1.Location = New System.Drawing.Point(12, 56)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(670, 1)
        Me.GroupBox1.TabIndex = 231
        Me.GroupBox1.TabStop = False
        '
        'frmHeadOfficeReturn
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.ClientSize = New System.Drawing.Size(692, 496)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnOpen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmHeadOfficeReturn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "head office return"
        Me.TabControl1.ResumeLayout(False)
        Me.tpGeneral.ResumeLayout(False)
        Me.pnlMasterMain.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.pnlShowCost.ResumeLayout(False)
        Me.pnlShowCost.PerformLayout()
        Me.tpItems.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgHRItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgHRDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpHistory.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.dgHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlStatusType.ResumeLayout(False)
        Me.pnlFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pnlMasterMain As System.Windows.Forms.Panel
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTotalValue As CurrencyTextBox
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
    Friend WithEvents btnCourier As System.Windows.Forms.Button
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
    Friend WithEvents cmbReturnSite As System.Windows.Forms.ComboBox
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
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlShowCost As System.Windows.Forms.Panel
End Class
