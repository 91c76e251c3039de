Partial Class frmOutstandingDeliveries
    Inherits frmBase

    'Form Disposed
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If

        MyBase.Dispose(disposing)

    End Sub

#Region "  Windows Form Designer generated code "

    Friend WithEvents lblCourierTrackingNumber As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents txtCourierTrackingNumber As System.Windows.Forms.TextBox
    Friend WithEvents cmbType As System.Windows.Forms.ComboBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents pnlAction As System.Windows.Forms.Panel
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents btnReceive As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblDateTo As System.Windows.Forms.Label
    Friend WithEvents dtPDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents llblAdvanced As System.Windows.Forms.LinkLabel
    Friend WithEvents lblOrderStatus As System.Windows.Forms.Label
    Friend WithEvents ddlOrderStatus As System.Windows.Forms.ComboBox
    Friend WithEvents txtOrderReference As System.Windows.Forms.TextBox
    Friend WithEvents lblOrderReference As System.Windows.Forms.Label
    Friend WithEvents cmbSupplier As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tbxProductName As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents tbxProductCode As System.Windows.Forms.TextBox
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Reference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DespatchReference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Status As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SupplierOrSite As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReceivingSite As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SystemGenerated As System.Windows.Forms.DataGridViewCheckBoxColumn
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOutstandingDeliveries))
        Me.txtCourierTrackingNumber = New System.Windows.Forms.TextBox
        Me.lblCourierTrackingNumber = New System.Windows.Forms.Label
        Me.cmbType = New System.Windows.Forms.ComboBox
        Me.lblType = New System.Windows.Forms.Label
        Me.btnSearch = New System.Windows.Forms.Button
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.tbxProductName = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.tbxProductCode = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmbSupplier = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblOrderStatus = New System.Windows.Forms.Label
        Me.ddlOrderStatus = New System.Windows.Forms.ComboBox
        Me.txtOrderReference = New System.Windows.Forms.TextBox
        Me.lblOrderReference = New System.Windows.Forms.Label
        Me.llblAdvanced = New System.Windows.Forms.LinkLabel
        Me.lblDateTo = New System.Windows.Forms.Label
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker
        Me.lblDateFrom = New System.Windows.Forms.Label
        Me.dtPDateFrom = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlAction = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblCount = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnReceive = New System.Windows.Forms.Button
        Me.pnlData = New System.Windows.Forms.Panel
        Me.dgvDetails = New System.Windows.Forms.DataGridView
        Me.Reference = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OrderDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DespatchReference = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SupplierOrSite = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ReceivingSite = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SystemGenerated = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.pnlSearch.SuspendLayout()
        Me.pnlAction.SuspendLayout()
        Me.pnlData.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCourierTrackingNumber
        '
        Me.txtCourierTrackingNumber.Location = New System.Drawing.Point(437, 1)
        Me.txtCourierTrackingNumber.Name = "txtCourierTrackingNumber"
        Me.txtCourierTrackingNumber.Size = New System.Drawing.Size(136, 21)
        Me.txtCourierTrackingNumber.TabIndex = 0
        Me.txtCourierTrackingNumber.Visible = False
        '
        'lblCourierTrackingNumber
        '
        Me.lblCourierTrackingNumber.AutoSize = True
        Me.lblCourierTrackingNumber.Location = New System.Drawing.Point(310, 5)
        Me.lblCourierTrackingNumber.Name = "lblCourierTrackingNumber"
        Me.lblCourierTrackingNumber.Size = New System.Drawing.Size(126, 13)
        Me.lblCourierTrackingNumber.TabIndex = 1
        Me.lblCourierTrackingNumber.Text = "Courier tracking number:"
        Me.lblCourierTrackingNumber.Visible = False
        '
        'cmbType
        '
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.Location = New System.Drawing.Point(92, 27)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(160, 21)
        Me.cmbType.TabIndex = 2
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(0, 31)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(66, 13)
        Me.lblType.TabIndex = 3
        Me.lblType.Text = "Order Type:"
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(605, 2)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 8
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlSearch.Controls.Add(Me.tbxProductName)
        Me.pnlSearch.Controls.Add(Me.Label13)
        Me.pnlSearch.Controls.Add(Me.Label15)
        Me.pnlSearch.Controls.Add(Me.tbxProductCode)
        Me.pnlSearch.Controls.Add(Me.GroupBox3)
        Me.pnlSearch.Controls.Add(Me.cmbSupplier)
        Me.pnlSearch.Controls.Add(Me.Label2)
        Me.pnlSearch.Controls.Add(Me.lblOrderStatus)
        Me.pnlSearch.Controls.Add(Me.ddlOrderStatus)
        Me.pnlSearch.Controls.Add(Me.txtOrderReference)
        Me.pnlSearch.Controls.Add(Me.lblOrderReference)
        Me.pnlSearch.Controls.Add(Me.llblAdvanced)
        Me.pnlSearch.Controls.Add(Me.lblDateTo)
        Me.pnlSearch.Controls.Add(Me.dtpDateTo)
        Me.pnlSearch.Controls.Add(Me.lblDateFrom)
        Me.pnlSearch.Controls.Add(Me.dtPDateFrom)
        Me.pnlSearch.Controls.Add(Me.Label1)
        Me.pnlSearch.Controls.Add(Me.lblType)
        Me.pnlSearch.Controls.Add(Me.txtCourierTrackingNumber)
        Me.pnlSearch.Controls.Add(Me.btnSearch)
        Me.pnlSearch.Controls.Add(Me.lblCourierTrackingNumber)
        Me.pnlSearch.Controls.Add(Me.cmbType)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Location = New System.Drawing.Point(10, 10)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(697, 117)
        Me.pnlSearch.TabIndex = 1
        '
        'tbxProductName
        '
        Me.tbxProductName.Location = New System.Drawing.Point(438, 53)
        Me.tbxProductName.Name = "tbxProductName"
        Me.tbxProductName.Size = New System.Drawing.Size(160, 21)
        Me.tbxProductName.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(355, 56)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 14)
        Me.Label13.TabIndex = 324
        Me.Label13.Text = "Product Name:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(0, 55)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 16)
        Me.Label15.TabIndex = 325
        Me.Label15.Text = "Product Code:"
        '
        'tbxProductCode
        '
        Me.tbxProductCode.Location = New System.Drawing.Point(92, 53)
        Me.tbxProductCode.Name = "tbxProductCode"
        Me.tbxProductCode.Size = New System.Drawing.Size(160, 21)
        Me.tbxProductCode.TabIndex = 4
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox3.Location = New System.Drawing.Point(0, 108)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(709, 1)
        Me.GroupBox3.TabIndex = 321
        Me.GroupBox3.TabStop = False
        '
        'cmbSupplier
        '
        Me.cmbSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupplier.FormattingEnabled = True
        Me.cmbSupplier.Location = New System.Drawing.Point(438, 1)
        Me.cmbSupplier.Name = "cmbSupplier"
        Me.cmbSupplier.Size = New System.Drawing.Size(160, 21)
        Me.cmbSupplier.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(355, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 205
        Me.Label2.Text = "Supplier:"
        '
        'lblOrderStatus
        '
        Me.lblOrderStatus.AutoSize = True
        Me.lblOrderStatus.Location = New System.Drawing.Point(355, 31)
        Me.lblOrderStatus.Name = "lblOrderStatus"
        Me.lblOrderStatus.Size = New System.Drawing.Size(73, 13)
        Me.lblOrderStatus.TabIndex = 35
        Me.lblOrderStatus.Text = "Order Status:"
        '
        'ddlOrderStatus
        '
        Me.ddlOrderStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlOrderStatus.Location = New System.Drawing.Point(438, 27)
        Me.ddlOrderStatus.Name = "ddlOrderStatus"
        Me.ddlOrderStatus.Size = New System.Drawing.Size(160, 21)
        Me.ddlOrderStatus.TabIndex = 3
        '
        'txtOrderReference
        '
        Me.txtOrderReference.Location = New System.Drawing.Point(92, 1)
        Me.txtOrderReference.MaxLength = 50
        Me.txtOrderReference.Name = "txtOrderReference"
        Me.txtOrderReference.Size = New System.Drawing.Size(160, 21)
        Me.txtOrderReference.TabIndex = 0
        '
        'lblOrderReference
        '
        Me.lblOrderReference.AutoSize = True
        Me.lblOrderReference.Location = New System.Drawing.Point(0, 5)
        Me.lblOrderReference.Name = "lblOrderReference"
        Me.lblOrderReference.Size = New System.Drawing.Size(92, 13)
        Me.lblOrderReference.TabIndex = 33
        Me.lblOrderReference.Text = "Order Reference:"
        '
        'llblAdvanced
        '
        Me.llblAdvanced.AutoSize = True
        Me.llblAdvanced.Enabled = False
        Me.llblAdvanced.Location = New System.Drawing.Point(3, 137)
        Me.llblAdvanced.Name = "llblAdvanced"
        Me.llblAdvanced.Size = New System.Drawing.Size(74, 13)
        Me.llblAdvanced.TabIndex = 1
        Me.llblAdvanced.TabStop = True
        Me.llblAdvanced.Text = "Advanced >>"
        Me.llblAdvanced.Visible = False
        '
        'lblDateTo
        '
        Me.lblDateTo.AutoSize = True
        Me.lblDateTo.Location = New System.Drawing.Point(355, 83)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(49, 13)
        Me.lblDateTo.TabIndex = 28
        Me.lblDateTo.Text = "Date To:"
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Checked = False
        Me.dtpDateTo.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateTo.Location = New System.Drawing.Point(438, 79)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.ShowCheckBox = True
        Me.dtpDateTo.Size = New System.Drawing.Size(160, 21)
        Me.dtpDateTo.TabIndex = 7
        '
        'lblDateFrom
        '
        Me.lblDateFrom.AutoSize = True
        Me.lblDateFrom.Location = New System.Drawing.Point(0, 83)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(61, 13)
        Me.lblDateFrom.TabIndex = 26
        Me.lblDateFrom.Text = "Date From:"
        '
        'dtPDateFrom
        '
        Me.dtPDateFrom.Checked = False
        Me.dtPDateFrom.CustomFormat = "dd/MMM/yyyy"
        Me.dtPDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtPDateFrom.Location = New System.Drawing.Point(92, 79)
        Me.dtPDateFrom.Name = "dtPDateFrom"
        Me.dtPDateFrom.ShowCheckBox = True
        Me.dtPDateFrom.Size = New System.Drawing.Size(160, 21)
        Me.dtPDateFrom.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(630, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 16)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "(Internal)"
        Me.Label1.Visible = False
        '
        'pnlAction
        '
        Me.pnlAction.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlAction.Controls.Add(Me.Label3)
        Me.pnlAction.Controls.Add(Me.lblCount)
        Me.pnlAction.Controls.Add(Me.GroupBox1)
        Me.pnlAction.Controls.Add(Me.btnClose)
        Me.pnlAction.Controls.Add(Me.btnReceive)
        Me.pnlAction.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlAction.Location = New System.Drawing.Point(10, 404)
        Me.pnlAction.Name = "pnlAction"
        Me.pnlAction.Size = New System.Drawing.Size(697, 67)
        Me.pnlAction.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label3.Location = New System.Drawing.Point(11, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(0, 13)
        Me.Label3.TabIndex = 324
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblCount.Location = New System.Drawing.Point(3, 5)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(0, 13)
        Me.lblCount.TabIndex = 323
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(-6, 21)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(709, 1)
        Me.GroupBox1.TabIndex = 322
        Me.GroupBox1.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(607, 28)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnReceive
        '
        Me.btnReceive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReceive.BackgroundImage = CType(resources.GetObject("btnReceive.BackgroundImage"), System.Drawing.Image)
        Me.btnReceive.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnReceive.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnReceive.Image = WinResourceFile.ss_sub_ok
        Me.btnReceive.Location = New System.Drawing.Point(512, 28)
        Me.btnReceive.Name = "btnReceive"
        Me.btnReceive.Size = New System.Drawing.Size(90, 38)
        Me.btnReceive.TabIndex = 0
        Me.btnReceive.Text = "Select"
        Me.btnReceive.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlData
        '
        Me.pnlData.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlData.Controls.Add(Me.dgvDetails)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Location = New System.Drawing.Point(10, 127)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(697, 277)
        Me.pnlData.TabIndex = 2
        '
        'dgvDetails
        '
        Me.dgvDetails.AllowUserToResizeRows = False
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Reference, Me.OrderDate, Me.DespatchReference, Me.Status, Me.SupplierOrSite, Me.ReceivingSite, Me.SystemGenerated})
        Me.dgvDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetails.Location = New System.Drawing.Point(0, 0)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.RowHeadersWidth = 22
        Me.dgvDetails.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDetails.Size = New System.Drawing.Size(697, 277)
        Me.dgvDetails.StandardTab = True
        Me.dgvDetails.TabIndex = 0
        '
        'Reference
        '
        Me.Reference.HeaderText = "Reference"
        Me.Reference.Name = "Reference"
        '
        'OrderDate
        '
        Me.OrderDate.HeaderText = "OrderDate"
        Me.OrderDate.Name = "OrderDate"
        '
        'DespatchReference
        '
        Me.DespatchReference.HeaderText = "Despatch Reference"
        Me.DespatchReference.Name = "DespatchReference"
        '
        'Status
        '
        Me.Status.HeaderText = "Status"
        Me.Status.Name = "Status"
        '
        'SupplierOrSite
        '
        Me.SupplierOrSite.HeaderText = "Supplier/Site"
        Me.SupplierOrSite.Name = "SupplierOrSite"
        '
        'ReceivingSite
        '
        Me.ReceivingSite.HeaderText = "ReceivingSite"
        Me.ReceivingSite.Name = "ReceivingSite"
        '
        'SystemGenerated
        '
        Me.SystemGenerated.HeaderText = "System Generated"
        Me.SystemGenerated.Name = "SystemGenerated"
        Me.SystemGenerated.ReadOnly = True
        '
        'frmOutstandingDeliveries
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(717, 481)
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.pnlAction)
        Me.Controls.Add(Me.pnlSearch)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(666, 515)
        Me.Name = "frmOutstandingDeliveries"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "outstanding deliveries"
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.pnlAction.ResumeLayout(False)
        Me.pnlAction.PerformLayout()
        Me.pnlData.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
