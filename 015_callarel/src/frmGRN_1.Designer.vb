Partial Class frmGRN_1
    Inherits callarel.frmBase

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents pnlPO As System.Windows.Forms.Panel
    Friend WithEvents pnlCommon As System.Windows.Forms.Panel
    Friend WithEvents txtPO As System.Windows.Forms.TextBox
    Friend WithEvents txtOrderStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblOrder As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents DespatchRef As System.Windows.Forms.Label
    Friend WithEvents txtDespatchReference As System.Windows.Forms.TextBox
    Friend WithEvents txtSupplier As System.Windows.Forms.TextBox
    Friend WithEvents dtpDespatch As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtCourier As System.Windows.Forms.TextBox
    Friend WithEvents txtDespatchNote As System.Windows.Forms.TextBox
    Friend WithEvents txtInvoiceNo As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblSupplier As System.Windows.Forms.Label
    Friend WithEvents pnlDespatch As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDespatchRef As System.Windows.Forms.TextBox
    Friend WithEvents txtDespatchNo As System.Windows.Forms.TextBox
    Friend WithEvents txtDespatchedSite As System.Windows.Forms.TextBox
    Friend WithEvents txtDespatchInvoiceNo As System.Windows.Forms.TextBox
    Friend WithEvents txtDespatchCourier As System.Windows.Forms.TextBox
    Friend WithEvents dtpDespatchDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtReceivedValue As callarel.CurrencyTextBox
#Region "Windows Form Designer generated code"
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtGRNStatus As System.Windows.Forms.TextBox
    Friend WithEvents dgReceivedTrackableDetail As System.Windows.Forms.DataGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGRN_1))
        Me.tbGRN = New System.Windows.Forms.TabControl
        Me.tpGeneral = New System.Windows.Forms.TabPage
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.txtReceivedValue = New callarel.CurrencyTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlData = New System.Windows.Forms.Panel
        Me.pnlCommon = New System.Windows.Forms.Panel
        Me.txtPO = New System.Windows.Forms.TextBox
        Me.txtOrderStatus = New System.Windows.Forms.TextBox
        Me.lblOrder = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.pnlDespatch = New System.Windows.Forms.Panel
        Me.txtDespatchNo = New System.Windows.Forms.TextBox
        Me.dtpDespatchDate = New System.Windows.Forms.DateTimePicker
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDespatchInvoiceNo = New System.Windows.Forms.TextBox
        Me.txtDespatchRef = New System.Windows.Forms.TextBox
        Me.txtDespatchedSite = New System.Windows.Forms.TextBox
        Me.txtDespatchCourier = New System.Windows.Forms.TextBox
        Me.pnlPO = New System.Windows.Forms.Panel
        Me.DespatchRef = New System.Windows.Forms.Label
        Me.txtDespatchReference = New System.Windows.Forms.TextBox
        Me.txtSupplier = New System.Windows.Forms.TextBox
        Me.dtpDespatch = New System.Windows.Forms.DateTimePicker
        Me.txtCourier = New System.Windows.Forms.TextBox
        Me.txtDespatchNote = New System.Windows.Forms.TextBox
        Me.txtInvoiceNo = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblSupplier = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.btnReceiveGoods = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.dtpExpected = New System.Windows.Forms.DateTimePicker
        Me.dtpReceived = New System.Windows.Forms.DateTimePicker
        Me.txtReceivedAt = New System.Windows.Forms.TextBox
        Me.txtEmployee = New System.Windows.Forms.TextBox
        Me.txtGRNStatus = New System.Windows.Forms.TextBox
        Me.txtReference = New System.Windows.Forms.TextBox
        Me.txtReceivedProducts = New System.Windows.Forms.TextBox
        Me.btnFinalise = New System.Windows.Forms.Button
        Me.tpReceived = New System.Windows.Forms.TabPage
        Me.dgReceivedTrackableDetail = New System.Windows.Forms.DataGrid
        Me.dgReceivedItems = New System.Windows.Forms.DataGrid
        Me.tpHistory = New System.Windows.Forms.TabPage
        Me.dgHistory = New System.Windows.Forms.DataGrid
        Me.btnClose = New System.Windows.Forms.Button
        Me.tbGRN.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlData.SuspendLayout()
        Me.pnlCommon.SuspendLayout()
        Me.pnlDespatch.SuspendLayout()
        Me.pnlPO.SuspendLayout()
        Me.tpReceived.SuspendLayout()
        CType(Me.dgReceivedTrackableDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgReceivedItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpHistory.SuspendLayout()
        CType(Me.dgHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbGRN
        '
        Me.tbGRN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbGRN.Controls.Add(Me.tpGeneral)
        Me.tbGRN.Controls.Add(Me.tpReceived)
        Me.tbGRN.Controls.Add(Me.tpHistory)
        Me.tbGRN.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbGRN.Location = New System.Drawing.Point(8, 12)
        Me.tbGRN.Name = "tbGRN"
        Me.tbGRN.SelectedIndex = 0
        Me.tbGRN.Size = New System.Drawing.Size(713, 456)
        Me.tbGRN.TabIndex = 0
        '
        'tpGeneral
        '
        Me.tpGeneral.Controls.Add(Me.pnlMain)
        Me.tpGeneral.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tpGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Size = New System.Drawing.Size(705, 430)
        Me.tpGeneral.TabIndex = 0
        Me.tpGeneral.Text = "General"
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.Controls.Add(Me.txtReceivedValue)
        Me.pnlMain.Controls.Add(Me.Label1)
        Me.pnlMain.Controls.Add(Me.pnlData)
        Me.pnlMain.Controls.Add(Me.GroupBox1)
        Me.pnlMain.Controls.Add(Me.btnNew)
        Me.pnlMain.Controls.Add(Me.btnOpen)
        Me.pnlMain.Controls.Add(Me.btnEdit)
        Me.pnlMain.Controls.Add(Me.btnPreview)
        Me.pnlMain.Controls.Add(Me.btnHelp)
        Me.pnlMain.Controls.Add(Me.Label9)
        Me.pnlMain.Controls.Add(Me.Label10)
        Me.pnlMain.Controls.Add(Me.Label20)
        Me.pnlMain.Controls.Add(Me.Label11)
        Me.pnlMain.Controls.Add(Me.Label12)
        Me.pnlMain.Controls.Add(Me.Label13)
        Me.pnlMain.Controls.Add(Me.Label14)
        Me.pnlMain.Controls.Add(Me.Label15)
        Me.pnlMain.Controls.Add(Me.btnReceiveGoods)
        Me.pnlMain.Controls.Add(Me.btnCancel)
        Me.pnlMain.Controls.Add(Me.btnSave)
        Me.pnlMain.Controls.Add(Me.dtpExpected)
        Me.pnlMain.Controls.Add(Me.dtpReceived)
        Me.pnlMain.Controls.Add(Me.txtReceivedAt)
        Me.pnlMain.Controls.Add(Me.txtEmployee)
        Me.pnlMain.Controls.Add(Me.txtGRNStatus)
        Me.pnlMain.Controls.Add(Me.txtReference)
        Me.pnlMain.Controls.Add(Me.txtReceivedProducts)
        Me.pnlMain.Controls.Add(Me.btnFinalise)
        Me.pnlMain.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlMain.Location = New System.Drawing.Point(8, 8)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(686, 413)
        Me.pnlMain.TabIndex = 3
        '
        'txtReceivedValue
        '
        Me.txtReceivedValue.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtReceivedValue.Location = New System.Drawing.Point(487, 267)
        Me.txtReceivedValue.Name = "txtReceivedValue"
        Me.txtReceivedValue.ReadOnly = True
        Me.txtReceivedValue.Size = New System.Drawing.Size(183, 21)
        Me.txtReceivedValue.TabIndex = 75
        Me.txtReceivedValue.Text = "0.0"
        Me.txtReceivedValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(356, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(4, 216)
        Me.Label1.TabIndex = 74
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.pnlCommon)
        Me.pnlData.Controls.Add(Me.Label8)
        Me.pnlData.Controls.Add(Me.txtNote)
        Me.pnlData.Controls.Add(Me.pnlDespatch)
        Me.pnlData.Controls.Add(Me.pnlPO)
        Me.pnlData.Location = New System.Drawing.Point(3, 80)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(347, 310)
        Me.pnlData.TabIndex = 17
        '
        'pnlCommon
        '
        Me.pnlCommon.Controls.Add(Me.txtPO)
        Me.pnlCommon.Controls.Add(Me.txtOrderStatus)
        Me.pnlCommon.Controls.Add(Me.lblOrder)
        Me.pnlCommon.Controls.Add(Me.lblStatus)
        Me.pnlCommon.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCommon.Location = New System.Drawing.Point(0, 0)
        Me.pnlCommon.Name = "pnlCommon"
        Me.pnlCommon.Size = New System.Drawing.Size(347, 57)
        Me.pnlCommon.TabIndex = 76
        '
        'txtPO
        '
        Me.txtPO.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPO.Location = New System.Drawing.Point(130, 9)
        Me.txtPO.Name = "txtPO"
        Me.txtPO.ReadOnly = True
        Me.txtPO.Size = New System.Drawing.Size(176, 21)
        Me.txtPO.TabIndex = 17
        Me.txtPO.TabStop = False
        '
        'txtOrderStatus
        '
        Me.txtOrderStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderStatus.Location = New System.Drawing.Point(130, 34)
        Me.txtOrderStatus.Name = "txtOrderStatus"
        Me.txtOrderStatus.ReadOnly = True
        Me.txtOrderStatus.Size = New System.Drawing.Size(145, 21)
        Me.txtOrderStatus.TabIndex = 18
        Me.txtOrderStatus.TabStop = False
        '
        'lblOrder
        '
        Me.lblOrder.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrder.Location = New System.Drawing.Point(4, 11)
        Me.lblOrder.Name = "lblOrder"
        Me.lblOrder.Size = New System.Drawing.Size(120, 16)
        Me.lblOrder.TabIndex = 15
        Me.lblOrder.Text = "Purchase Order :"
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(4, 36)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(120, 16)
        Me.lblStatus.TabIndex = 16
        Me.lblStatus.Text = "Order Status :"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(4, 216)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 16)
        Me.Label8.TabIndex = 75
        Me.Label8.Text = "Note :"
        '
        'txtNote
        '
        Me.txtNote.Enabled = False
        Me.txtNote.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNote.Location = New System.Drawing.Point(53, 213)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ReadOnly = True
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtNote.Size = New System.Drawing.Size(291, 56)
        Me.txtNote.TabIndex = 3
        '
        'pnlDespatch
        '
        Me.pnlDespatch.Controls.Add(Me.txtDespatchNo)
        Me.pnlDespatch.Controls.Add(Me.dtpDespatchDate)
        Me.pnlDespatch.Controls.Add(Me.Label19)
        Me.pnlDespatch.Controls.Add(Me.Label18)
        Me.pnlDespatch.Controls.Add(Me.Label17)
        Me.pnlDespatch.Controls.Add(Me.Label16)
        Me.pnlDespatch.Controls.Add(Me.Label3)
        Me.pnlDespatch.Controls.Add(Me.Label2)
        Me.pnlDespatch.Controls.Add(Me.txtDespatchInvoiceNo)
        Me.pnlDespatch.Controls.Add(Me.txtDespatchRef)
        Me.pnlDespatch.Controls.Add(Me.txtDespatchedSite)
        Me.pnlDespatch.Controls.Add(Me.txtDespatchCourier)
        Me.pnlDespatch.Location = New System.Drawing.Point(1, 57)
        Me.pnlDespatch.Name = "pnlDespatch"
        Me.pnlDespatch.Size = New System.Drawing.Size(337, 154)
        Me.pnlDespatch.TabIndex = 78
        '
        'txtDespatchNo
        '
        Me.txtDespatchNo.Location = New System.Drawing.Point(130, 29)
        Me.txtDespatchNo.Name = "txtDespatchNo"
        Me.txtDespatchNo.ReadOnly = True
        Me.txtDespatchNo.Size = New System.Drawing.Size(145, 21)
        Me.txtDespatchNo.TabIndex = 0
        '
        'dtpDespatchDate
        '
        Me.dtpDespatchDate.Enabled = False
        Me.dtpDespatchDate.Location = New System.Drawing.Point(130, 54)
        Me.dtpDespatchDate.Name = "dtpDespatchDate"
        Me.dtpDespatchDate.Size = New System.Drawing.Size(145, 21)
        Me.dtpDespatchDate.TabIndex = 0
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(4, 133)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(107, 13)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Invoice Number :"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(4, 108)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(107, 13)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "Courier :"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(4, 83)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(118, 13)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Despatch Reference :"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(4, 58)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(124, 13)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "Despatched Date :"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(4, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(125, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Despatch Note Number :"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Despatched Site :"
        '
        'txtDespatchInvoiceNo
        '
        Me.txtDespatchInvoiceNo.Enabled = False
        Me.txtDespatchInvoiceNo.Location = New System.Drawing.Point(130, 129)
        Me.txtDespatchInvoiceNo.Name = "txtDespatchInvoiceNo"
        Me.txtDespatchInvoiceNo.ReadOnly = True
        Me.txtDespatchInvoiceNo.Size = New System.Drawing.Size(145, 21)
        Me.txtDespatchInvoiceNo.TabIndex = 2
        '
        'txtDespatchRef
        '
        Me.txtDespatchRef.Location = New System.Drawing.Point(130, 79)
        Me.txtDespatchRef.Name = "txtDespatchRef"
        Me.txtDespatchRef.ReadOnly = True
        Me.txtDespatchRef.Size = New System.Drawing.Size(145, 21)
        Me.txtDespatchRef.TabIndex = 0
        '
        'txtDespatchedSite
        '
        Me.txtDespatchedSite.Location = New System.Drawing.Point(130, 4)
        Me.txtDespatchedSite.Name = "txtDespatchedSite"
        Me.txtDespatchedSite.ReadOnly = True
        Me.txtDespatchedSite.Size = New System.Drawing.Size(145, 21)
        Me.txtDespatchedSite.TabIndex = 0
        '
        'txtDespatchCourier
        '
        Me.txtDespatchCourier.Enabled = False
        Me.txtDespatchCourier.Location = New System.Drawing.Point(130, 104)
        Me.txtDespatchCourier.Name = "txtDespatchCourier"
        Me.txtDespatchCourier.ReadOnly = True
        Me.txtDespatchCourier.Size = New System.Drawing.Size(145, 21)
        Me.txtDespatchCourier.TabIndex = 1
        '
        'pnlPO
        '
        Me.pnlPO.Controls.Add(Me.DespatchRef)
        Me.pnlPO.Controls.Add(Me.txtDespatchReference)
        Me.pnlPO.Controls.Add(Me.txtSupplier)
        Me.pnlPO.Controls.Add(Me.dtpDespatch)
        Me.pnlPO.Controls.Add(Me.txtCourier)
        Me.pnlPO.Controls.Add(Me.txtDespatchNote)
        Me.pnlPO.Controls.Add(Me.txtInvoiceNo)
        Me.pnlPO.Controls.Add(Me.Label7)
        Me.pnlPO.Controls.Add(Me.Label6)
        Me.pnlPO.Controls.Add(Me.Label5)
        Me.pnlPO.Controls.Add(Me.Label4)
        Me.pnlPO.Controls.Add(Me.lblSupplier)
        Me.pnlPO.Location = New System.Drawing.Point(0, 56)
        Me.pnlPO.Name = "pnlPO"
        Me.pnlPO.Size = New System.Drawing.Size(321, 154)
        Me.pnlPO.TabIndex = 77
        '
        'DespatchRef
        '
        Me.DespatchRef.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DespatchRef.Location = New System.Drawing.Point(4, 81)
        Me.DespatchRef.Name = "DespatchRef"
        Me.DespatchRef.Size = New System.Drawing.Size(120, 16)
        Me.DespatchRef.TabIndex = 23
        Me.DespatchRef.Text = "Despatch Reference :"
        '
        'txtDespatchReference
        '
        Me.txtDespatchReference.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDespatchReference.Location = New System.Drawing.Point(129, 79)
        Me.txtDespatchReference.Name = "txtDespatchReference"
        Me.txtDespatchReference.Size = New System.Drawing.Size(145, 21)
        Me.txtDespatchReference.TabIndex = 2
        '
        'txtSupplier
        '
        Me.txtSupplier.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSupplier.Location = New System.Drawing.Point(129, 4)
        Me.txtSupplier.Name = "txtSupplier"
        Me.txtSupplier.ReadOnly = True
        Me.txtSupplier.Size = New System.Drawing.Size(145, 21)
        Me.txtSupplier.TabIndex = 26
        Me.txtSupplier.TabStop = False
        '
        'dtpDespatch
        '
        Me.dtpDespatch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDespatch.Location = New System.Drawing.Point(129, 54)
        Me.dtpDespatch.Name = "dtpDespatch"
        Me.dtpDespatch.Size = New System.Drawing.Size(145, 21)
        Me.dtpDespatch.TabIndex = 1
        '
        'txtCourier
        '
        Me.txtCourier.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCourier.Location = New System.Drawing.Point(129, 104)
        Me.txtCourier.Name = "txtCourier"
        Me.txtCourier.Size = New System.Drawing.Size(145, 21)
        Me.txtCourier.TabIndex = 3
        '
        'txtDespatchNote
        '
        Me.txtDespatchNote.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDespatchNote.Location = New System.Drawing.Point(129, 29)
        Me.txtDespatchNote.Name = "txtDespatchNote"
        Me.txtDespatchNote.Size = New System.Drawing.Size(145, 21)
        Me.txtDespatchNote.TabIndex = 0
        '
        'txtInvoiceNo
        '
        Me.txtInvoiceNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvoiceNo.Location = New System.Drawing.Point(129, 129)
        Me.txtInvoiceNo.Name = "txtInvoiceNo"
        Me.txtInvoiceNo.Size = New System.Drawing.Size(145, 21)
        Me.txtInvoiceNo.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(4, 131)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 16)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Invoice No :"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 106)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 16)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Courier :"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 16)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Despatch Date :"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(126, 16)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Despatch Note Number :"
        '
        'lblSupplier
        '
        Me.lblSupplier.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupplier.Location = New System.Drawing.Point(4, 6)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(120, 16)
        Me.lblSupplier.TabIndex = 20
        Me.lblSupplier.Text = "Supplier :"
        '
        'GroupBox1
        '
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 68)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(662, 6)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        '
        'btnNew
        '
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Image = CType(resources.GetObject("btnNew.Image"), System.Drawing.Image)
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNew.Location = New System.Drawing.Point(8, 8)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(64, 56)
        Me.btnNew.TabIndex = 0
        Me.btnNew.Text = "New"
        Me.btnNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnOpen
        '
        Me.btnOpen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOpen.Location = New System.Drawing.Point(88, 8)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(64, 56)
        Me.btnOpen.TabIndex = 1
        Me.btnOpen.Text = "Open"
        Me.btnOpen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnEdit
        '
        Me.btnEdit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEdit.Location = New System.Drawing.Point(168, 8)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(64, 56)
        Me.btnEdit.TabIndex = 2
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnPreview
        '
        Me.btnPreview.Enabled = False
        Me.btnPreview.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreview.Image = CType(resources.GetObject("btnPreview.Image"), System.Drawing.Image)
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPreview.Location = New System.Drawing.Point(606, 8)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(64, 56)
        Me.btnPreview.TabIndex = 6
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnHelp
        '
        Me.btnHelp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.Location = New System.Drawing.Point(486, 8)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(64, 56)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "Help"
        Me.btnHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnHelp.Visible = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(371, 90)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(109, 16)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Received at :"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(371, 116)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(109, 16)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Employee :"
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(372, 167)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(109, 16)
        Me.Label20.TabIndex = 10
        Me.Label20.Text = "GRN Status :"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(371, 142)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(109, 16)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Reference :"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(371, 193)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(109, 16)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Expected Date :"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(371, 218)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(109, 16)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Received Date :"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(371, 243)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(109, 16)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Received Products :"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(371, 269)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(109, 16)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "Received Value :"
        '
        'btnReceiveGoods
        '
        Me.btnReceiveGoods.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReceiveGoods.Image = CType(resources.GetObject("btnReceiveGoods.Image"), System.Drawing.Image)
        Me.btnReceiveGoods.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnReceiveGoods.Location = New System.Drawing.Point(510, 292)
        Me.btnReceiveGoods.Name = "btnReceiveGoods"
        Me.btnReceiveGoods.Size = New System.Drawing.Size(160, 56)
        Me.btnReceiveGoods.TabIndex = 6
        Me.btnReceiveGoods.Text = "Receive Goods"
        Me.btnReceiveGoods.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(606, 353)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 56)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(466, 353)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(64, 56)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'dtpExpected
        '
        Me.dtpExpected.Enabled = False
        Me.dtpExpected.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpExpected.Location = New System.Drawing.Point(486, 191)
        Me.dtpExpected.Name = "dtpExpected"
        Me.dtpExpected.Size = New System.Drawing.Size(184, 21)
        Me.dtpExpected.TabIndex = 12
        '
        'dtpReceived
        '
        Me.dtpReceived.Enabled = False
        Me.dtpReceived.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpReceived.Location = New System.Drawing.Point(486, 216)
        Me.dtpReceived.Name = "dtpReceived"
        Me.dtpReceived.Size = New System.Drawing.Size(184, 21)
        Me.dtpReceived.TabIndex = 12
        '
        'txtReceivedAt
        '
        Me.txtReceivedAt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReceivedAt.Location = New System.Drawing.Point(486, 88)
        Me.txtReceivedAt.Name = "txtReceivedAt"
        Me.txtReceivedAt.ReadOnly = True
        Me.txtReceivedAt.Size = New System.Drawing.Size(184, 21)
        Me.txtReceivedAt.TabIndex = 14
        Me.txtReceivedAt.TabStop = False
        '
        'txtEmployee
        '
        Me.txtEmployee.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmployee.Location = New System.Drawing.Point(486, 114)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.ReadOnly = True
        Me.txtEmployee.Size = New System.Drawing.Size(184, 21)
        Me.txtEmployee.TabIndex = 14
        Me.txtEmployee.TabStop = False
        '
        'txtGRNStatus
        '
        Me.txtGRNStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGRNStatus.Location = New System.Drawing.Point(487, 165)
        Me.txtGRNStatus.Name = "txtGRNStatus"
        Me.txtGRNStatus.ReadOnly = True
        Me.txtGRNStatus.Size = New System.Drawing.Size(184, 21)
        Me.txtGRNStatus.TabIndex = 14
        Me.txtGRNStatus.TabStop = False
        '
        'txtReference
        '
        Me.txtReference.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReference.Location = New System.Drawing.Point(486, 140)
        Me.txtReference.Name = "txtReference"
        Me.txtReference.ReadOnly = True
        Me.txtReference.Size = New System.Drawing.Size(184, 21)
        Me.txtReference.TabIndex = 14
        Me.txtReference.TabStop = False
        '
        'txtReceivedProducts
        '
        Me.txtReceivedProducts.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReceivedProducts.Location = New System.Drawing.Point(486, 241)
        Me.txtReceivedProducts.Name = "txtReceivedProducts"
        Me.txtReceivedProducts.ReadOnly = True
        Me.txtReceivedProducts.Size = New System.Drawing.Size(184, 21)
        Me.txtReceivedProducts.TabIndex = 14
        Me.txtReceivedProducts.TabStop = False
        Me.txtReceivedProducts.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnFinalise
        '
        Me.btnFinalise.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFinalise.Image = CType(resources.GetObject("btnFinalise.Image"), System.Drawing.Image)
        Me.btnFinalise.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFinalise.Location = New System.Drawing.Point(536, 353)
        Me.btnFinalise.Name = "btnFinalise"
        Me.btnFinalise.Size = New System.Drawing.Size(64, 56)
        Me.btnFinalise.TabIndex = 8
        Me.btnFinalise.Text = "Finalise"
        Me.btnFinalise.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'tpReceived
        '
        Me.tpReceived.Controls.Add(Me.dgReceivedTrackableDetail)
        Me.tpReceived.Controls.Add(Me.dgReceivedItems)
        Me.tpReceived.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tpReceived.Location = New System.Drawing.Point(4, 22)
        Me.tpReceived.Name = "tpReceived"
        Me.tpReceived.Size = New System.Drawing.Size(705, 430)
        Me.tpReceived.TabIndex = 1
        Me.tpReceived.Text = "Received Goods"
        '
        'dgReceivedTrackableDetail
        '
        Me.dgReceivedTrackableDetail.AlternatingBackColor = System.Drawing.Color.OldLace
        Me.dgReceivedTrackableDetail.BackColor = System.Drawing.Color.OldLace
        Me.dgReceivedTrackableDetail.BackgroundColor = System.Drawing.Color.Tan
        Me.dgReceivedTrackableDetail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgReceivedTrackableDetail.CaptionBackColor = System.Drawing.Color.SaddleBrown
        Me.dgReceivedTrackableDetail.CaptionForeColor = System.Drawing.Color.OldLace
        Me.dgReceivedTrackableDetail.DataMember = ""
        Me.dgReceivedTrackableDetail.FlatMode = True
        Me.dgReceivedTrackableDetail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgReceivedTrackableDetail.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgReceivedTrackableDetail.GridLineColor = System.Drawing.Color.Tan
        Me.dgReceivedTrackableDetail.HeaderBackColor = System.Drawing.Color.Wheat
        Me.dgReceivedTrackableDetail.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgReceivedTrackableDetail.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.dgReceivedTrackableDetail.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.dgReceivedTrackableDetail.Location = New System.Drawing.Point(8, 266)
        Me.dgReceivedTrackableDetail.Name = "dgReceivedTrackableDetail"
        Me.dgReceivedTrackableDetail.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgReceivedTrackableDetail.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgReceivedTrackableDetail.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgReceivedTrackableDetail.SelectionForeColor = System.Drawing.Color.White
        Me.dgReceivedTrackableDetail.Size = New System.Drawing.Size(694, 154)
        Me.dgReceivedTrackableDetail.TabIndex = 1
        '
        'dgReceivedItems
        '
        Me.dgReceivedItems.AlternatingBackColor = System.Drawing.Color.OldLace
        Me.dgReceivedItems.BackColor = System.Drawing.Color.OldLace
        Me.dgReceivedItems.BackgroundColor = System.Drawing.Color.Tan
        Me.dgReceivedItems.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgReceivedItems.CaptionBackColor = System.Drawing.Color.SaddleBrown
        Me.dgReceivedItems.CaptionForeColor = System.Drawing.Color.OldLace
        Me.dgReceivedItems.DataMember = ""
        Me.dgReceivedItems.FlatMode = True
        Me.dgReceivedItems.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgReceivedItems.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgReceivedItems.GridLineColor = System.Drawing.Color.Tan
        Me.dgReceivedItems.HeaderBackColor = System.Drawing.Color.Wheat
        Me.dgReceivedItems.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgReceivedItems.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.dgReceivedItems.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.dgReceivedItems.Location = New System.Drawing.Point(8, 8)
        Me.dgReceivedItems.Name = "dgReceivedItems"
        Me.dgReceivedItems.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgReceivedItems.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgReceivedItems.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgReceivedItems.SelectionForeColor = System.Drawing.Color.White
        Me.dgReceivedItems.Size = New System.Drawing.Size(694, 412)
        Me.dgReceivedItems.TabIndex = 0
        '
        'tpHistory
        '
        Me.tpHistory.Controls.Add(Me.dgHistory)
        Me.tpHistory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tpHistory.Location = New System.Drawing.Point(4, 22)
        Me.tpHistory.Name = "tpHistory"
        Me.tpHistory.Size = New System.Drawing.Size(705, 430)
        Me.tpHistory.TabIndex = 2
        Me.tpHistory.Text = "History"
        '
        'dgHistory
        '
        Me.dgHistory.AlternatingBackColor = System.Drawing.Color.OldLace
        Me.dgHistory.BackColor = System.Drawing.Color.OldLace
        Me.dgHistory.BackgroundColor = System.Drawing.Color.Tan
        Me.dgHistory.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgHistory.CaptionBackColor = System.Drawing.Color.SaddleBrown
        Me.dgHistory.CaptionForeColor = System.Drawing.Color.OldLace
        Me.dgHistory.DataMember = ""
        Me.dgHistory.FlatMode = True
        Me.dgHistory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgHistory.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgHistory.GridLineColor = System.Drawing.Color.Tan
        Me.dgHistory.HeaderBackColor = System.Drawing.Color.Wheat
        Me.dgHistory.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgHistory.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.dgHistory.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.dgHistory.Location = New System.Drawing.Point(8, 8)
        Me.dgHistory.Name = "dgHistory"
        Me.dgHistory.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgHistory.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgHistory.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgHistory.SelectionForeColor = System.Drawing.Color.White
        Me.dgHistory.Size = New System.Drawing.Size(694, 432)
        Me.dgHistory.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(645, 474)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(72, 40)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmGRN_1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 17)
        Me.ClientSize = New System.Drawing.Size(729, 520)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.tbGRN)
        Me.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmGRN_1"
        Me.Text = "frmGRN_1"
        Me.tbGRN.ResumeLayout(False)
        Me.tpGeneral.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.pnlData.ResumeLayout(False)
        Me.pnlData.PerformLayout()
        Me.pnlCommon.ResumeLayout(False)
        Me.pnlCommon.PerformLayout()
        Me.pnlDespatch.ResumeLayout(False)
        Me.pnlDespatch.PerformLayout()
        Me.pnlPO.ResumeLayout(False)
        Me.pnlPO.PerformLayout()
        Me.tpReceived.ResumeLayout(False)
        CType(Me.dgReceivedTrackableDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgReceivedItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpHistory.ResumeLayout(False)
        CType(Me.dgHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbGRN As System.Windows.Forms.TabControl
    Friend WithEvents tpGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tpReceived As System.Windows.Forms.TabPage
    Friend WithEvents tpHistory As System.Windows.Forms.TabPage
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnReceiveGoods As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents dtpExpected As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpReceived As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtReceivedAt As System.Windows.Forms.TextBox
    Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
    Friend WithEvents txtReference As System.Windows.Forms.TextBox
    Friend WithEvents txtReceivedProducts As System.Windows.Forms.TextBox
    Friend WithEvents btnFinalise As System.Windows.Forms.Button
    Friend WithEvents dgReceivedItems As System.Windows.Forms.DataGrid
    Friend WithEvents dgHistory As System.Windows.Forms.DataGrid

#End Region

End Class
