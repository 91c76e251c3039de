<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDespatchSearch
    Inherits frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDespatchSearch))
        Me.pnlSimple = New System.Windows.Forms.Panel()
        Me.txtCustomerDealerName = New System.Windows.Forms.TextBox()
        Me.lblCustomerDealer = New System.Windows.Forms.Label()
        Me.lblPostalDeliveryRef = New System.Windows.Forms.Label()
        Me.txtPostalDeliveryRef = New System.Windows.Forms.TextBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.cboChannel = New System.Windows.Forms.ComboBox()
        Me.lblChannel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCourierTrackingNo = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblStockTransferReference = New System.Windows.Forms.Label()
        Me.txtStockTransferReference = New System.Windows.Forms.TextBox()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboReceivingSite = New System.Windows.Forms.ComboBox()
        Me.cboSendingSite = New System.Windows.Forms.ComboBox()
        Me.cboDespatchStatus = New System.Windows.Forms.ComboBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.lblReceivingSite = New System.Windows.Forms.Label()
        Me.lblSendingSite = New System.Windows.Forms.Label()
        Me.lblDespatch = New System.Windows.Forms.Label()
        Me.txtDespatch = New System.Windows.Forms.TextBox()
        Me.pnlAction = New System.Windows.Forms.Panel()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dgResult = New System.Windows.Forms.DataGrid()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.dgvResult = New System.Windows.Forms.DataGridView()
        Me.pnlSimple.SuspendLayout()
        Me.pnlAction.SuspendLayout()
        CType(Me.dgResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.dgvResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlSimple
        '
        Me.pnlSimple.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlSimple.Controls.Add(Me.txtCustomerDealerName)
        Me.pnlSimple.Controls.Add(Me.lblCustomerDealer)
        Me.pnlSimple.Controls.Add(Me.lblPostalDeliveryRef)
        Me.pnlSimple.Controls.Add(Me.txtPostalDeliveryRef)
        Me.pnlSimple.Controls.Add(Me.btnClear)
        Me.pnlSimple.Controls.Add(Me.cboChannel)
        Me.pnlSimple.Controls.Add(Me.lblChannel)
        Me.pnlSimple.Controls.Add(Me.Label1)
        Me.pnlSimple.Controls.Add(Me.txtCourierTrackingNo)
        Me.pnlSimple.Controls.Add(Me.GroupBox2)
        Me.pnlSimple.Controls.Add(Me.lblStockTransferReference)
        Me.pnlSimple.Controls.Add(Me.txtStockTransferReference)
        Me.pnlSimple.Controls.Add(Me.dtpTo)
        Me.pnlSimple.Controls.Add(Me.Label2)
        Me.pnlSimple.Controls.Add(Me.dtpFrom)
        Me.pnlSimple.Controls.Add(Me.Label3)
        Me.pnlSimple.Controls.Add(Me.cboReceivingSite)
        Me.pnlSimple.Controls.Add(Me.cboSendingSite)
        Me.pnlSimple.Controls.Add(Me.cboDespatchStatus)
        Me.pnlSimple.Controls.Add(Me.lblStatus)
        Me.pnlSimple.Controls.Add(Me.btnSearch)
        Me.pnlSimple.Controls.Add(Me.lblReceivingSite)
        Me.pnlSimple.Controls.Add(Me.lblSendingSite)
        Me.pnlSimple.Controls.Add(Me.lblDespatch)
        Me.pnlSimple.Controls.Add(Me.txtDespatch)
        Me.pnlSimple.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSimple.Location = New System.Drawing.Point(0, 0)
        Me.pnlSimple.Name = "pnlSimple"
        Me.pnlSimple.Size = New System.Drawing.Size(774, 152)
        Me.pnlSimple.TabIndex = 0
        '
        'txtCustomerDealerName
        '
        Me.txtCustomerDealerName.Location = New System.Drawing.Point(113, 116)
        Me.txtCustomerDealerName.MaxLength = 50
        Me.txtCustomerDealerName.Name = "txtCustomerDealerName"
        Me.txtCustomerDealerName.Size = New System.Drawing.Size(184, 21)
        Me.txtCustomerDealerName.TabIndex = 4
        Me.txtCustomerDealerName.Visible = False
        '
        'lblCustomerDealer
        '
        Me.lblCustomerDealer.Location = New System.Drawing.Point(10, 118)
        Me.lblCustomerDealer.Name = "lblCustomerDealer"
        Me.lblCustomerDealer.Size = New System.Drawing.Size(99, 17)
        Me.lblCustomerDealer.TabIndex = 261
        Me.lblCustomerDealer.Text = "Customer/Dealer:"
        Me.lblCustomerDealer.Visible = False
        '
        'lblPostalDeliveryRef
        '
        Me.lblPostalDeliveryRef.AutoSize = True
        Me.lblPostalDeliveryRef.Location = New System.Drawing.Point(313, 37)
        Me.lblPostalDeliveryRef.Name = "lblPostalDeliveryRef"
        Me.lblPostalDeliveryRef.Size = New System.Drawing.Size(135, 13)
        Me.lblPostalDeliveryRef.TabIndex = 260
        Me.lblPostalDeliveryRef.Text = "Postal Delivery Reference:"
        Me.lblPostalDeliveryRef.Visible = False
        '
        'txtPostalDeliveryRef
        '
        Me.txtPostalDeliveryRef.Location = New System.Drawing.Point(448, 36)
        Me.txtPostalDeliveryRef.MaxLength = 50
        Me.txtPostalDeliveryRef.Name = "txtPostalDeliveryRef"
        Me.txtPostalDeliveryRef.Size = New System.Drawing.Size(184, 21)
        Me.txtPostalDeliveryRef.TabIndex = 6
        Me.txtPostalDeliveryRef.Visible = False
        '
        'btnClear
        '
        Me.btnClear.BackgroundImage = CType(resources.GetObject("btnClear.BackgroundImage"), System.Drawing.Image)
        Me.btnClear.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClear.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClear.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Image = CType(resources.GetObject("btnClear.Image"), System.Drawing.Image)
        Me.btnClear.Location = New System.Drawing.Point(672, 53)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(90, 38)
        Me.btnClear.TabIndex = 12
        Me.btnClear.Text = "Clear"
        Me.btnClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'cboChannel
        '
        Me.cboChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChannel.Location = New System.Drawing.Point(448, 115)
        Me.cboChannel.Name = "cboChannel"
        Me.cboChannel.Size = New System.Drawing.Size(184, 21)
        Me.cboChannel.TabIndex = 6
        '
        'lblChannel
        '
        Me.lblChannel.AutoSize = True
        Me.lblChannel.Location = New System.Drawing.Point(319, 116)
        Me.lblChannel.Name = "lblChannel"
        Me.lblChannel.Size = New System.Drawing.Size(50, 13)
        Me.lblChannel.TabIndex = 84
        Me.lblChannel.Text = "Channel:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(313, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 13)
        Me.Label1.TabIndex = 82
        Me.Label1.Text = "Courier Tracking No:"
        '
        'txtCourierTrackingNo
        '
        Me.txtCourierTrackingNo.Location = New System.Drawing.Point(448, 88)
        Me.txtCourierTrackingNo.MaxLength = 50
        Me.txtCourierTrackingNo.Name = "txtCourierTrackingNo"
        Me.txtCourierTrackingNo.Size = New System.Drawing.Size(184, 21)
        Me.txtCourierTrackingNo.TabIndex = 9
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(10, 143)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(752, 1)
        Me.GroupBox2.TabIndex = 80
        Me.GroupBox2.TabStop = False
        '
        'lblStockTransferReference
        '
        Me.lblStockTransferReference.AutoSize = True
        Me.lblStockTransferReference.Location = New System.Drawing.Point(313, 10)
        Me.lblStockTransferReference.Name = "lblStockTransferReference"
        Me.lblStockTransferReference.Size = New System.Drawing.Size(101, 13)
        Me.lblStockTransferReference.TabIndex = 79
        Me.lblStockTransferReference.Text = "Stock Transfer Ref:"
        '
        'txtStockTransferReference
        '
        Me.txtStockTransferReference.Location = New System.Drawing.Point(448, 10)
        Me.txtStockTransferReference.MaxLength = 50
        Me.txtStockTransferReference.Name = "txtStockTransferReference"
        Me.txtStockTransferReference.Size = New System.Drawing.Size(184, 21)
        Me.txtStockTransferReference.TabIndex = 5
        '
        'dtpTo
        '
        Me.dtpTo.CustomFormat = "dd/MMM/yyyy"
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTo.Location = New System.Drawing.Point(448, 62)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.ShowCheckBox = True
        Me.dtpTo.Size = New System.Drawing.Size(184, 21)
        Me.dtpTo.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(313, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 76
        Me.Label2.Text = "Date To:"
        '
        'dtpFrom
        '
        Me.dtpFrom.CustomFormat = "dd/MMM/yyyy"
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFrom.Location = New System.Drawing.Point(113, 63)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.ShowCheckBox = True
        Me.dtpFrom.Size = New System.Drawing.Size(184, 21)
        Me.dtpFrom.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 74
        Me.Label3.Text = "Date From:"
        '
        'cboReceivingSite
        '
        Me.cboReceivingSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReceivingSite.Location = New System.Drawing.Point(448, 36)
        Me.cboReceivingSite.Name = "cboReceivingSite"
        Me.cboReceivingSite.Size = New System.Drawing.Size(184, 21)
        Me.cboReceivingSite.TabIndex = 7
        '
        'cboSendingSite
        '
        Me.cboSendingSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSendingSite.Location = New System.Drawing.Point(113, 36)
        Me.cboSendingSite.Name = "cboSendingSite"
        Me.cboSendingSite.Size = New System.Drawing.Size(184, 21)
        Me.cboSendingSite.TabIndex = 1
        '
        'cboDespatchStatus
        '
        Me.cboDespatchStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDespatchStatus.Location = New System.Drawing.Point(113, 89)
        Me.cboDespatchStatus.Name = "cboDespatchStatus"
        Me.cboDespatchStatus.Size = New System.Drawing.Size(184, 21)
        Me.cboDespatchStatus.TabIndex = 3
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(10, 88)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(47, 17)
        Me.lblStatus.TabIndex = 70
        Me.lblStatus.Text = "Status:"
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(672, 10)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 11
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblReceivingSite
        '
        Me.lblReceivingSite.AutoSize = True
        Me.lblReceivingSite.Location = New System.Drawing.Point(313, 36)
        Me.lblReceivingSite.Name = "lblReceivingSite"
        Me.lblReceivingSite.Size = New System.Drawing.Size(78, 13)
        Me.lblReceivingSite.TabIndex = 5
        Me.lblReceivingSite.Text = "Receiving Site:"
        '
        'lblSendingSite
        '
        Me.lblSendingSite.AutoSize = True
        Me.lblSendingSite.Location = New System.Drawing.Point(10, 36)
        Me.lblSendingSite.Name = "lblSendingSite"
        Me.lblSendingSite.Size = New System.Drawing.Size(70, 13)
        Me.lblSendingSite.TabIndex = 3
        Me.lblSendingSite.Text = "Sending Site:"
        '
        'lblDespatch
        '
        Me.lblDespatch.AutoSize = True
        Me.lblDespatch.Location = New System.Drawing.Point(10, 10)
        Me.lblDespatch.Name = "lblDespatch"
        Me.lblDespatch.Size = New System.Drawing.Size(76, 13)
        Me.lblDespatch.TabIndex = 1
        Me.lblDespatch.Text = "Despatch Ref:"
        '
        'txtDespatch
        '
        Me.txtDespatch.Location = New System.Drawing.Point(113, 10)
        Me.txtDespatch.MaxLength = 50
        Me.txtDespatch.Name = "txtDespatch"
        Me.txtDespatch.Size = New System.Drawing.Size(184, 21)
        Me.txtDespatch.TabIndex = 0
        '
        'pnlAction
        '
        Me.pnlAction.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlAction.Controls.Add(Me.lblCount)
        Me.pnlAction.Controls.Add(Me.GroupBox1)
        Me.pnlAction.Controls.Add(Me.dgResult)
        Me.pnlAction.Controls.Add(Me.btnSelect)
        Me.pnlAction.Controls.Add(Me.btnClose)
        Me.pnlAction.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlAction.Location = New System.Drawing.Point(0, 438)
        Me.pnlAction.Name = "pnlAction"
        Me.pnlAction.Size = New System.Drawing.Size(774, 69)
        Me.pnlAction.TabIndex = 2
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblCount.Location = New System.Drawing.Point(14, 4)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(0, 13)
        Me.lblCount.TabIndex = 19
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(10, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(752, 1)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'dgResult
        '
        Me.dgResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgResult.CaptionVisible = False
        Me.dgResult.DataMember = ""
        Me.dgResult.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgResult.Location = New System.Drawing.Point(13, 34)
        Me.dgResult.Name = "dgResult"
        Me.dgResult.Size = New System.Drawing.Size(551, 19)
        Me.dgResult.TabIndex = 0
        Me.dgResult.Visible = False
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.BackgroundImage = CType(resources.GetObject("btnSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnSelect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelect.Image = WinResourceFile.ss_sub_ok
        Me.btnSelect.Location = New System.Drawing.Point(578, 24)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnSelect.TabIndex = 13
        Me.btnSelect.Text = "Select"
        Me.btnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(674, 23)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 14
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel2
        '
        Me.Panel2.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel2.Controls.Add(Me.dgvResult)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 152)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(774, 286)
        Me.Panel2.TabIndex = 1
        '
        'dgvResult
        '
        Me.dgvResult.AllowUserToAddRows = False
        Me.dgvResult.AllowUserToDeleteRows = False
        Me.dgvResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvResult.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResult.Location = New System.Drawing.Point(13, 6)
        Me.dgvResult.Name = "dgvResult"
        Me.dgvResult.ReadOnly = True
        Me.dgvResult.Size = New System.Drawing.Size(749, 274)
        Me.dgvResult.TabIndex = 1
        '
        'frmDespatchSearch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(774, 507)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnlAction)
        Me.Controls.Add(Me.pnlSimple)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(782, 500)
        Me.Name = "frmDespatchSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmDespatchSearch"
        Me.pnlSimple.ResumeLayout(False)
        Me.pnlSimple.PerformLayout()
        Me.pnlAction.ResumeLayout(False)
        Me.pnlAction.PerformLayout()
        CType(Me.dgResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.dgvResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlSimple As System.Windows.Forms.Panel
    Friend WithEvents txtDespatch As System.Windows.Forms.TextBox
    Friend WithEvents lblDespatch As System.Windows.Forms.Label
    Friend WithEvents lblSendingSite As System.Windows.Forms.Label
    Friend WithEvents lblReceivingSite As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents pnlAction As System.Windows.Forms.Panel
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dgResult As System.Windows.Forms.DataGrid
    Friend WithEvents cboDespatchStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents cboReceivingSite As System.Windows.Forms.ComboBox
    Friend WithEvents cboSendingSite As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblStockTransferReference As System.Windows.Forms.Label
    Friend WithEvents txtStockTransferReference As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCourierTrackingNo As System.Windows.Forms.TextBox
    Friend WithEvents cboChannel As System.Windows.Forms.ComboBox
    Friend WithEvents lblChannel As System.Windows.Forms.Label
    Friend WithEvents dgvResult As System.Windows.Forms.DataGridView
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents lblPostalDeliveryRef As System.Windows.Forms.Label
    Friend WithEvents txtPostalDeliveryRef As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomerDealer As System.Windows.Forms.Label
    Friend WithEvents txtCustomerDealerName As System.Windows.Forms.TextBox
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
End Class
