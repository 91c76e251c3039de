<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSupplierReturn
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
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pnlMasterMain As System.Windows.Forms.Panel
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents gbxMasterMain As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCourier As System.Windows.Forms.TextBox
    Friend WithEvents dtpOrderDate As System.Windows.Forms.DateTimePicker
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
    Friend WithEvents dgSRItem As System.Windows.Forms.DataGrid
    Friend WithEvents dgSRDetail As System.Windows.Forms.DataGrid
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSupplierReturn))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tpGeneral = New System.Windows.Forms.TabPage
        Me.pnlMasterMain = New System.Windows.Forms.Panel
        Me.gbxMasterMain = New System.Windows.Forms.GroupBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.tcStatus = New System.Windows.Forms.TabControl
        Me.tpReturn = New System.Windows.Forms.TabPage
        Me.pnlReturnNote = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtTotalValue = New callarel.CurrencyTextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtEmployee = New System.Windows.Forms.TextBox
        Me.txtReference = New System.Windows.Forms.TextBox
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.tpCredit = New System.Windows.Forms.TabPage
        Me.pnlCreditNote = New System.Windows.Forms.Panel
        Me.txtCreditNoteTotal = New callarel.CurrencyTextBox
        Me.txtCreditNoteReference = New System.Windows.Forms.TextBox
        Me.lblCNTotal = New System.Windows.Forms.Label
        Me.lblCNReference = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmbPostReturnStatus = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtSupplierAuthorisationReference = New System.Windows.Forms.TextBox
        Me.txtCourierTrackingNo = New System.Windows.Forms.TextBox
        Me.cmbSupplier = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnSelectItems = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCourier = New System.Windows.Forms.TextBox
        Me.dtpOrderDate = New System.Windows.Forms.DateTimePicker
        Me.cmbReturnSite = New System.Windows.Forms.ComboBox
        Me.pnlStatusType = New System.Windows.Forms.Panel
        Me.btnOrderFinalised = New System.Windows.Forms.Button
        Me.btnOrderCancelled = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.tpItems = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dgSRDetail = New System.Windows.Forms.DataGrid
        Me.dgSRItem = New System.Windows.Forms.DataGrid
        Me.tpHistory = New System.Windows.Forms.TabPage
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dgHistory = New System.Windows.Forms.DataGrid
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.lblInfo = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        Me.pnlMasterMain.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.tcStatus.SuspendLayout()
        Me.tpReturn.SuspendLayout()
        Me.pnlReturnNote.SuspendLayout()
        Me.tpCredit.SuspendLayout()
        Me.pnlCreditNote.SuspendLayout()
        Me.pnlStatusType.SuspendLayout()
        Me.tpItems.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgSRDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgSRItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpHistory.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpGeneral)
        Me.TabControl1.Controls.Add(Me.tpItems)
        Me.TabControl1.Controls.Add(Me.tpHistory)
        Me.TabControl1.Location = New System.Drawing.Point(5, 6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(700, 493)
        Me.TabControl1.TabIndex = 21
        '
        'tpGeneral
        '
        Me.tpGeneral.Controls.Add(Me.pnlMasterMain)
        Me.tpGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Size = New System.Drawing.Size(692, 467)
        Me.tpGeneral.TabIndex = 0
        Me.tpGeneral.Text = "General"
        '
        'pnlMasterMain
        '
        Me.pnlMasterMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMasterMain.Controls.Add(Me.gbxMasterMain)
        Me.pnlMasterMain.Controls.Add(Me.Panel3)
        Me.pnlMasterMain.Controls.Add(Me.btnEdit)
        Me.pnlMasterMain.Controls.Add(Me.btnPreview)
        Me.pnlMasterMain.Controls.Add(Me.btnHelp)
        Me.pnlMasterMain.Controls.Add(Me.btnOpen)
        Me.pnlMasterMain.Controls.Add(Me.btnNew)
        Me.pnlMasterMain.Location = New System.Drawing.Point(8, 8)
        Me.pnlMasterMain.Name = "pnlMasterMain"
        Me.pnlMasterMain.Size = New System.Drawing.Size(675, 450)
        Me.pnlMasterMain.TabIndex = 20
        '
        'gbxMasterMain
        '
        Me.gbxMasterMain.Location = New System.Drawing.Point(30, 76)
        Me.gbxMasterMain.Name = "gbxMasterMain"
        Me.gbxMasterMain.Size = New System.Drawing.Size(606, 5)
        Me.gbxMasterMain.TabIndex = 17
        Me.gbxMasterMain.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.tcStatus)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.txtSupplierAuthorisationReference)
        Me.Panel3.Controls.Add(Me.txtCourierTrackingNo)
        Me.Panel3.Controls.Add(Me.cmbSupplier)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.btnSelectItems)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.txtNote)
        Me.Panel3.Controls.Add(Me.btnSave)
        Me.Panel3.Controls.Add(Me.btnCancel)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.txtCourier)
        Me.Panel3.Controls.Add(Me.dtpOrderDate)
        Me.Panel3.Controls.Add(Me.cmbReturnSite)
        Me.Panel3.Controls.Add(Me.pnlStatusType)
        Me.Panel3.Location = New System.Drawing.Point(9, 87)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(659, 356)
        Me.Panel3.TabIndex = 23
        '
        'tcStatus
        '
        Me.tcStatus.Controls.Add(Me.tpReturn)
        Me.tcStatus.Controls.Add(Me.tpCredit)
        Me.tcStatus.Location = New System.Drawing.Point(335, 3)
        Me.tcStatus.Multiline = True
        Me.tcStatus.Name = "tcStatus"
        Me.tcStatus.SelectedIndex = 0
        Me.tcStatus.Size = New System.Drawing.Size(303, 224)
        Me.tcStatus.TabIndex = 67
        '
        'tpReturn
        '
        Me.tpReturn.Controls.Add(Me.pnlReturnNote)
        Me.tpReturn.Location = New System.Drawing.Point(4, 22)
        Me.tpReturn.Name = "tpReturn"
        Me.tpReturn.Padding = New System.Windows.Forms.Padding(3)
        Me.tpReturn.Size = New System.Drawing.Size(295, 198)
        Me.tpReturn.TabIndex = 0
        Me.tpReturn.Text = "Return Note"
        Me.tpReturn.UseVisualStyleBackColor = True
        '
        'pnlReturnNote
        '
        Me.pnlReturnNote.Controls.Add(Me.Label8)
        Me.pnlReturnNote.Controls.Add(Me.Label7)
        Me.pnlReturnNote.Controls.Add(Me.Label3)
        Me.pnlReturnNote.Controls.Add(Me.txtTotalValue)
        Me.pnlReturnNote.Controls.Add(Me.Label11)
        Me.pnlReturnNote.Controls.Add(Me.txtEmployee)
        Me.pnlReturnNote.Controls.Add(Me.txtReference)
        Me.pnlReturnNote.Controls.Add(Me.txtStatus)
        Me.pnlReturnNote.Location = New System.Drawing.Point(6, 7)
        Me.pnlReturnNote.Name = "pnlReturnNote"
        Me.pnlReturnNote.Size = New System.Drawing.Size(282, 183)
        Me.pnlReturnNote.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(14, 95)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 17)
        Me.Label8.TabIndex = 61
        Me.Label8.Text = "Employee:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(14, 61)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 18)
        Me.Label7.TabIndex = 60
        Me.Label7.Text = "Status:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(14, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 17)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "Reference:"
        '
        'txtTotalValue
        '
        Me.txtTotalValue.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTotalValue.Location = New System.Drawing.Point(91, 131)
        Me.txtTotalValue.Name = "txtTotalValue"
        Me.txtTotalValue.ReadOnly = True
        Me.txtTotalValue.Size = New System.Drawing.Size(176, 21)
        Me.txtTotalValue.TabIndex = 66
        Me.txtTotalValue.Text = "0.0"
        Me.txtTotalValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(13, 134)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 19)
        Me.Label11.TabIndex = 65
        Me.Label11.Text = "Total Value:"
        '
        'txtEmployee
        '
        Me.txtEmployee.Location = New System.Drawing.Point(91, 92)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.ReadOnly = True
        Me.txtEmployee.Size = New System.Drawing.Size(176, 21)
        Me.txtEmployee.TabIndex = 64
        '
        'txtReference
        '
        Me.txtReference.Location = New System.Drawing.Point(91, 20)
        Me.txtReference.Name = "txtReference"
        Me.txtReference.ReadOnly = True
        Me.txtReference.Size = New System.Drawing.Size(176, 21)
        Me.txtReference.TabIndex = 62
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(91, 58)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(176, 21)
        Me.txtStatus.TabIndex = 63
        '
        'tpCredit
        '
        Me.tpCredit.Controls.Add(Me.pnlCreditNote)
        Me.tpCredit.Location = New System.Drawing.Point(4, 22)
        Me.tpCredit.Name = "tpCredit"
        Me.tpCredit.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCredit.Size = New System.Drawing.Size(295, 198)
        Me.tpCredit.TabIndex = 1
        Me.tpCredit.Text = "Credit Note"
        Me.tpCredit.UseVisualStyleBackColor = True
        '
        'pnlCreditNote
        '
        Me.pnlCreditNote.Controls.Add(Me.txtCreditNoteTotal)
        Me.pnlCreditNote.Controls.Add(Me.txtCreditNoteReference)
        Me.pnlCreditNote.Controls.Add(Me.lblCNTotal)
        Me.pnlCreditNote.Controls.Add(Me.lblCNReference)
        Me.pnlCreditNote.Controls.Add(Me.Label12)
        Me.pnlCreditNote.Controls.Add(Me.cmbPostReturnStatus)
        Me.pnlCreditNote.Location = New System.Drawing.Point(6, 6)
        Me.pnlCreditNote.Name = "pnlCreditNote"
        Me.pnlCreditNote.Size = New System.Drawing.Size(282, 183)
        Me.pnlCreditNote.TabIndex = 0
        '
        'txtCreditNoteTotal
        '
        Me.txtCreditNoteTotal.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCreditNoteTotal.Location = New System.Drawing.Point(100, 117)
        Me.txtCreditNoteTotal.Name = "txtCreditNoteTotal"
        Me.txtCreditNoteTotal.Size = New System.Drawing.Size(171, 21)
        Me.txtCreditNoteTotal.TabIndex = 5
        Me.txtCreditNoteTotal.Text = "0.0"
        Me.txtCreditNoteTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCreditNoteReference
        '
        Me.txtCreditNoteReference.Location = New System.Drawing.Point(101, 80)
        Me.txtCreditNoteReference.Name = "txtCreditNoteReference"
        Me.txtCreditNoteReference.Size = New System.Drawing.Size(170, 21)
        Me.txtCreditNoteReference.TabIndex = 4
        '
        'lblCNTotal
        '
        Me.lblCNTotal.AutoSize = True
        Me.lblCNTotal.Location = New System.Drawing.Point(11, 120)
        Me.lblCNTotal.Name = "lblCNTotal"
        Me.lblCNTotal.Size = New System.Drawing.Size(56, 13)
        Me.lblCNTotal.TabIndex = 3
        Me.lblCNTotal.Text = "C/N Total:"
        '
        'lblCNReference
        '
        Me.lblCNReference.AutoSize = True
        Me.lblCNReference.Location = New System.Drawing.Point(11, 83)
        Me.lblCNReference.Name = "lblCNReference"
        Me.lblCNReference.Size = New System.Drawing.Size(82, 13)
        Me.lblCNReference.TabIndex = 2
        Me.lblCNReference.Text = "C/N Reference:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(11, 49)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(63, 13)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "C/N Status:"
        '
        'cmbPostReturnStatus
        '
        Me.cmbPostReturnStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPostReturnStatus.FormattingEnabled = True
        Me.cmbPostReturnStatus.Location = New System.Drawing.Point(100, 46)
        Me.cmbPostReturnStatus.Name = "cmbPostReturnStatus"
        Me.cmbPostReturnStatus.Size = New System.Drawing.Size(171, 21)
        Me.cmbPostReturnStatus.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.AllowDrop = True
        Me.Label10.Location = New System.Drawing.Point(17, 105)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 28)
        Me.Label10.TabIndex = 66
        Me.Label10.Text = "Authorisation Code:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(17, 169)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 30)
        Me.Label5.TabIndex = 68
        Me.Label5.Text = "Courier Tracking Number:"
        '
        'txtSupplierAuthorisationReference
        '
        Me.txtSupplierAuthorisationReference.Location = New System.Drawing.Point(104, 105)
        Me.txtSupplierAuthorisationReference.Name = "txtSupplierAuthorisationReference"
        Me.txtSupplierAuthorisationReference.Size = New System.Drawing.Size(197, 21)
        Me.txtSupplierAuthorisationReference.TabIndex = 65
        '
        'txtCourierTrackingNo
        '
        Me.txtCourierTrackingNo.Location = New System.Drawing.Point(104, 169)
        Me.txtCourierTrackingNo.Name = "txtCourierTrackingNo"
        Me.txtCourierTrackingNo.Size = New System.Drawing.Size(195, 21)
        Me.txtCourierTrackingNo.TabIndex = 67
        '
        'cmbSupplier
        '
        Me.cmbSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupplier.FormattingEnabled = True
        Me.cmbSupplier.Location = New System.Drawing.Point(105, 41)
        Me.cmbSupplier.Name = "cmbSupplier"
        Me.cmbSupplier.Size = New System.Drawing.Size(195, 21)
        Me.cmbSupplier.TabIndex = 64
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(17, 44)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 13)
        Me.Label9.TabIndex = 63
        Me.Label9.Text = "Supplier:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 140)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Courier:"
        '
        'btnSelectItems
        '
        Me.btnSelectItems.Image = WinResourceFile.btn_stock_select
        Me.btnSelectItems.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSelectItems.Location = New System.Drawing.Point(343, 233)
        Me.btnSelectItems.Name = "btnSelectItems"
        Me.btnSelectItems.Size = New System.Drawing.Size(172, 54)
        Me.btnSelectItems.TabIndex = 2
        Me.btnSelectItems.Text = "Select Items"
        Me.btnSelectItems.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(18, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Order Date:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(17, 215)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 16)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Note:"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(104, 212)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(195, 135)
        Me.txtNote.TabIndex = 27
        '
        'btnSave
        '
        Me.btnSave.Image = WinResourceFile.disk_blue1
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(343, 293)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(81, 54)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "&Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnCancel
        '
        Me.btnCancel.Image = WinResourceFile.undo
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(434, 293)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(81, 54)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(17, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 14)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "Site:"
        '
        'txtCourier
        '
        Me.txtCourier.Location = New System.Drawing.Point(104, 137)
        Me.txtCourier.Multiline = True
        Me.txtCourier.Name = "txtCourier"
        Me.txtCourier.Size = New System.Drawing.Size(196, 21)
        Me.txtCourier.TabIndex = 50
        '
        'dtpOrderDate
        '
        Me.dtpOrderDate.Location = New System.Drawing.Point(105, 73)
        Me.dtpOrderDate.Name = "dtpOrderDate"
        Me.dtpOrderDate.Size = New System.Drawing.Size(196, 21)
        Me.dtpOrderDate.TabIndex = 38
        '
        'cmbReturnSite
        '
        Me.cmbReturnSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReturnSite.Location = New System.Drawing.Point(104, 9)
        Me.cmbReturnSite.Name = "cmbReturnSite"
        Me.cmbReturnSite.Size = New System.Drawing.Size(195, 21)
        Me.cmbReturnSite.TabIndex = 61
        '
        'pnlStatusType
        '
        Me.pnlStatusType.Controls.Add(Me.btnOrderFinalised)
        Me.pnlStatusType.Controls.Add(Me.btnOrderCancelled)
        Me.pnlStatusType.Location = New System.Drawing.Point(538, 233)
        Me.pnlStatusType.Name = "pnlStatusType"
        Me.pnlStatusType.Size = New System.Drawing.Size(100, 120)
        Me.pnlStatusType.TabIndex = 15
        '
        'btnOrderFinalised
        '
        Me.btnOrderFinalised.Image = WinResourceFile.btn_stock_finalise
        Me.btnOrderFinalised.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOrderFinalised.Location = New System.Drawing.Point(3, 60)
        Me.btnOrderFinalised.Name = "btnOrderFinalised"
        Me.btnOrderFinalised.Size = New System.Drawing.Size(86, 54)
        Me.btnOrderFinalised.TabIndex = 0
        Me.btnOrderFinalised.Text = "Finalise Return"
        Me.btnOrderFinalised.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnOrderCancelled
        '
        Me.btnOrderCancelled.Image = WinResourceFile.btn_stock_cancel
        Me.btnOrderCancelled.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOrderCancelled.Location = New System.Drawing.Point(3, 0)
        Me.btnOrderCancelled.Name = "btnOrderCancelled"
        Me.btnOrderCancelled.Size = New System.Drawing.Size(86, 54)
        Me.btnOrderCancelled.TabIndex = 6
        Me.btnOrderCancelled.Text = "Cancel Return"
        Me.btnOrderCancelled.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnEdit
        '
        Me.btnEdit.Image = WinResourceFile.note_edit
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEdit.Location = New System.Drawing.Point(222, 14)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(86, 54)
        Me.btnEdit.TabIndex = 18
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnPreview
        '
        Me.btnPreview.Image = WinResourceFile.text_view
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPreview.Location = New System.Drawing.Point(550, 14)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(86, 54)
        Me.btnPreview.TabIndex = 20
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnHelp
        '
        Me.btnHelp.Image = WinResourceFile.help2
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.Location = New System.Drawing.Point(344, 16)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(86, 54)
        Me.btnHelp.TabIndex = 19
        Me.btnHelp.Text = "Help"
        Me.btnHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnHelp.Visible = False
        '
        'btnOpen
        '
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOpen.Location = New System.Drawing.Point(126, 14)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(86, 54)
        Me.btnOpen.TabIndex = 22
        Me.btnOpen.Text = "Open"
        Me.btnOpen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnNew
        '
        Me.btnNew.Image = WinResourceFile.note_add
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNew.Location = New System.Drawing.Point(30, 14)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(86, 54)
        Me.btnNew.TabIndex = 21
        Me.btnNew.Text = "New"
        Me.btnNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'tpItems
        '
        Me.tpItems.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpItems.Controls.Add(Me.Panel1)
        Me.tpItems.Location = New System.Drawing.Point(4, 22)
        Me.tpItems.Name = "tpItems"
        Me.tpItems.Size = New System.Drawing.Size(692, 467)
        Me.tpItems.TabIndex = 1
        Me.tpItems.Text = "Returned Items"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.dgSRDetail)
        Me.Panel1.Controls.Add(Me.dgSRItem)
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(648, 431)
        Me.Panel1.TabIndex = 21
        '
        'dgSRDetail
        '
        Me.dgSRDetail.AlternatingBackColor = System.Drawing.Color.OldLace
        Me.dgSRDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgSRDetail.BackColor = System.Drawing.Color.OldLace
        Me.dgSRDetail.BackgroundColor = System.Drawing.Color.Tan
        Me.dgSRDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dgSRDetail.CaptionBackColor = System.Drawing.Color.SaddleBrown
        Me.dgSRDetail.CaptionForeColor = System.Drawing.Color.OldLace
        Me.dgSRDetail.DataMember = ""
        Me.dgSRDetail.FlatMode = True
        Me.dgSRDetail.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dgSRDetail.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgSRDetail.GridLineColor = System.Drawing.Color.Tan
        Me.dgSRDetail.HeaderBackColor = System.Drawing.Color.Wheat
        Me.dgSRDetail.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgSRDetail.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.dgSRDetail.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.dgSRDetail.Location = New System.Drawing.Point(7, 7)
        Me.dgSRDetail.Name = "dgSRDetail"
        Me.dgSRDetail.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgSRDetail.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgSRDetail.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgSRDetail.SelectionForeColor = System.Drawing.Color.White
        Me.dgSRDetail.Size = New System.Drawing.Size(630, 204)
        Me.dgSRDetail.TabIndex = 19
        '
        'dgSRItem
        '
        Me.dgSRItem.AlternatingBackColor = System.Drawing.Color.OldLace
        Me.dgSRItem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgSRItem.BackColor = System.Drawing.Color.OldLace
        Me.dgSRItem.BackgroundColor = System.Drawing.Color.Tan
        Me.dgSRItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dgSRItem.CaptionBackColor = System.Drawing.Color.SaddleBrown
        Me.dgSRItem.CaptionForeColor = System.Drawing.Color.OldLace
        Me.dgSRItem.DataMember = ""
        Me.dgSRItem.FlatMode = True
        Me.dgSRItem.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dgSRItem.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgSRItem.GridLineColor = System.Drawing.Color.Tan
        Me.dgSRItem.HeaderBackColor = System.Drawing.Color.Wheat
        Me.dgSRItem.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgSRItem.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.dgSRItem.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.dgSRItem.Location = New System.Drawing.Point(7, 218)
        Me.dgSRItem.Name = "dgSRItem"
        Me.dgSRItem.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgSRItem.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgSRItem.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgSRItem.SelectionForeColor = System.Drawing.Color.White
        Me.dgSRItem.Size = New System.Drawing.Size(630, 202)
        Me.dgSRItem.TabIndex = 20
        '
        'tpHistory
        '
        Me.tpHistory.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpHistory.Controls.Add(Me.Panel2)
        Me.tpHistory.Location = New System.Drawing.Point(4, 22)
        Me.tpHistory.Name = "tpHistory"
        Me.tpHistory.Size = New System.Drawing.Size(692, 467)
        Me.tpHistory.TabIndex = 2
        Me.tpHistory.Text = "History"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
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
        Me.dgHistory.Size = New System.Drawing.Size(630, 413)
        Me.dgHistory.TabIndex = 2
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.lblInfo)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Location = New System.Drawing.Point(9, 501)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(666, 61)
        Me.pnlFooter.TabIndex = 22
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Gainsboro
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.Color.Red
        Me.lblInfo.Location = New System.Drawing.Point(9, 18)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(542, 20)
        Me.lblInfo.TabIndex = 13
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnClose.Location = New System.Drawing.Point(560, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(86, 54)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'frmSupplierReturn
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(710, 564)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmSupplierReturn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "supplier return"
        Me.TabControl1.ResumeLayout(False)
        Me.tpGeneral.ResumeLayout(False)
        Me.pnlMasterMain.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.tcStatus.ResumeLayout(False)
        Me.tpReturn.ResumeLayout(False)
        Me.pnlReturnNote.ResumeLayout(False)
        Me.pnlReturnNote.PerformLayout()
        Me.tpCredit.ResumeLayout(False)
        Me.pnlCreditNote.ResumeLayout(False)
        Me.pnlCreditNote.PerformLayout()
        Me.pnlStatusType.ResumeLayout(False)
        Me.tpItems.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgSRDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgSRItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpHistory.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.dgHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtSupplierAuthorisationReference As System.Windows.Forms.TextBox
    Friend WithEvents tcStatus As System.Windows.Forms.TabControl
    Friend WithEvents tpReturn As System.Windows.Forms.TabPage
    Friend WithEvents tpCredit As System.Windows.Forms.TabPage
    Friend WithEvents pnlReturnNote As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCourierTrackingNo As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalValue As callarel.CurrencyTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
    Friend WithEvents txtReference As System.Windows.Forms.TextBox
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents pnlCreditNote As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbPostReturnStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblCNTotal As System.Windows.Forms.Label
    Friend WithEvents lblCNReference As System.Windows.Forms.Label
    Friend WithEvents txtCreditNoteTotal As callarel.CurrencyTextBox
    Friend WithEvents txtCreditNoteReference As System.Windows.Forms.TextBox
    Friend WithEvents cmbSupplier As System.Windows.Forms.ComboBox
End Class
