<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaleSearch
	Inherits callarel.frmBase

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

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

	Private components As System.ComponentModel.IContainer

	Friend WithEvents pnlBasicSearch As System.Windows.Forms.Panel
    Friend WithEvents pnlAdvanceSearch As System.Windows.Forms.Panel
	Friend WithEvents pnlFooter As System.Windows.Forms.Panel
	Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents lblDateTo As System.Windows.Forms.Label
    Friend WithEvents lblDateFrom As System.Windows.Forms.Label
    Friend WithEvents dtpToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents llAdvance As System.Windows.Forms.LinkLabel
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblSite As System.Windows.Forms.Label
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents cboSite As System.Windows.Forms.ComboBox
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblInvoice As System.Windows.Forms.Label
    Friend WithEvents lblSale As System.Windows.Forms.Label
    Friend WithEvents txtInvoiceRef As System.Windows.Forms.TextBox
    Friend WithEvents txtSaleRef As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCustomername As System.Windows.Forms.TextBox
    Friend WithEvents txtPostCode As System.Windows.Forms.TextBox
    Friend WithEvents txtTrackableDetails As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMobileNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dgResult As System.Windows.Forms.DataGridView
    Friend WithEvents lblProductBarCode As System.Windows.Forms.Label
    Friend WithEvents txtProductBarCode As System.Windows.Forms.TextBox
    Friend WithEvents cboEmployee As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSaleSearch))
        Me.pnlBasicSearch = New System.Windows.Forms.Panel
        Me.lblProductBarCode = New System.Windows.Forms.Label
        Me.txtProductBarCode = New System.Windows.Forms.TextBox
        Me.txtMobileNumber = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.llAdvance = New System.Windows.Forms.LinkLabel
        Me.lblInvoice = New System.Windows.Forms.Label
        Me.txtInvoiceRef = New System.Windows.Forms.TextBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.txtSaleRef = New System.Windows.Forms.TextBox
        Me.lblSale = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtPostCode = New System.Windows.Forms.TextBox
        Me.txtTrackableDetails = New System.Windows.Forms.TextBox
        Me.pnlAdvanceSearch = New System.Windows.Forms.Panel
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboEmployee = New System.Windows.Forms.ComboBox
        Me.txtCustomername = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblSite = New System.Windows.Forms.Label
        Me.cboStatus = New System.Windows.Forms.ComboBox
        Me.cboSite = New System.Windows.Forms.ComboBox
        Me.lblDateTo = New System.Windows.Forms.Label
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker
        Me.lblDateFrom = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.btnSelect = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pnlData = New System.Windows.Forms.Panel
        Me.dgResult = New System.Windows.Forms.DataGridView
        Me.pnlBasicSearch.SuspendLayout()
        Me.pnlAdvanceSearch.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlData.SuspendLayout()
        CType(Me.dgResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBasicSearch
        '
        Me.pnlBasicSearch.BackColor = System.Drawing.Color.Transparent
        Me.pnlBasicSearch.Controls.Add(Me.lblProductBarCode)
        Me.pnlBasicSearch.Controls.Add(Me.txtProductBarCode)
        Me.pnlBasicSearch.Controls.Add(Me.txtMobileNumber)
        Me.pnlBasicSearch.Controls.Add(Me.Label5)
        Me.pnlBasicSearch.Controls.Add(Me.llAdvance)
        Me.pnlBasicSearch.Controls.Add(Me.lblInvoice)
        Me.pnlBasicSearch.Controls.Add(Me.txtInvoiceRef)
        Me.pnlBasicSearch.Controls.Add(Me.btnSearch)
        Me.pnlBasicSearch.Controls.Add(Me.txtSaleRef)
        Me.pnlBasicSearch.Controls.Add(Me.lblSale)
        Me.pnlBasicSearch.Controls.Add(Me.Label1)
        Me.pnlBasicSearch.Controls.Add(Me.Label2)
        Me.pnlBasicSearch.Controls.Add(Me.txtPostCode)
        Me.pnlBasicSearch.Controls.Add(Me.txtTrackableDetails)
        Me.pnlBasicSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBasicSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlBasicSearch.Location = New System.Drawing.Point(10, 10)
        Me.pnlBasicSearch.Name = "pnlBasicSearch"
        Me.pnlBasicSearch.Size = New System.Drawing.Size(700, 101)
        Me.pnlBasicSearch.TabIndex = 0
        '
        'lblProductBarCode
        '
        Me.lblProductBarCode.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblProductBarCode.Location = New System.Drawing.Point(328, 58)
        Me.lblProductBarCode.Name = "lblProductBarCode"
        Me.lblProductBarCode.Size = New System.Drawing.Size(98, 18)
        Me.lblProductBarCode.TabIndex = 22
        Me.lblProductBarCode.Text = "Product Bar Code :"
        '
        'txtProductBarCode
        '
        Me.txtProductBarCode.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtProductBarCode.Location = New System.Drawing.Point(431, 55)
        Me.txtProductBarCode.Name = "txtProductBarCode"
        Me.txtProductBarCode.Size = New System.Drawing.Size(160, 21)
        Me.txtProductBarCode.TabIndex = 21
        '
        'txtMobileNumber
        '
        Me.txtMobileNumber.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtMobileNumber.Location = New System.Drawing.Point(128, 55)
        Me.txtMobileNumber.Name = "txtMobileNumber"
        Me.txtMobileNumber.Size = New System.Drawing.Size(160, 21)
        Me.txtMobileNumber.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(9, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(117, 18)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Mobile Number :"
        '
        'llAdvance
        '
        Me.llAdvance.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.llAdvance.Location = New System.Drawing.Point(8, 81)
        Me.llAdvance.Name = "llAdvance"
        Me.llAdvance.Size = New System.Drawing.Size(177, 18)
        Me.llAdvance.TabIndex = 19
        Me.llAdvance.TabStop = True
        Me.llAdvance.Text = "Advanced Search >>"
        '
        'lblInvoice
        '
        Me.lblInvoice.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblInvoice.Location = New System.Drawing.Point(8, 11)
        Me.lblInvoice.Name = "lblInvoice"
        Me.lblInvoice.Size = New System.Drawing.Size(112, 17)
        Me.lblInvoice.TabIndex = 18
        Me.lblInvoice.Text = "Invoice Reference :"
        '
        'txtInvoiceRef
        '
        Me.txtInvoiceRef.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtInvoiceRef.Location = New System.Drawing.Point(128, 9)
        Me.txtInvoiceRef.Name = "txtInvoiceRef"
        Me.txtInvoiceRef.Size = New System.Drawing.Size(160, 21)
        Me.txtInvoiceRef.TabIndex = 0
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(604, 9)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 20
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtSaleRef
        '
        Me.txtSaleRef.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtSaleRef.Location = New System.Drawing.Point(128, 32)
        Me.txtSaleRef.Name = "txtSaleRef"
        Me.txtSaleRef.Size = New System.Drawing.Size(160, 21)
        Me.txtSaleRef.TabIndex = 1
        '
        'lblSale
        '
        Me.lblSale.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblSale.Location = New System.Drawing.Point(8, 34)
        Me.lblSale.Name = "lblSale"
        Me.lblSale.Size = New System.Drawing.Size(118, 18)
        Me.lblSale.TabIndex = 18
        Me.lblSale.Text = "Sale Order Reference :"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(328, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 17)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Post Code :"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(328, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 18)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Trackable Details :"
        '
        'txtPostCode
        '
        Me.txtPostCode.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtPostCode.Location = New System.Drawing.Point(432, 9)
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(160, 21)
        Me.txtPostCode.TabIndex = 6
        '
        'txtTrackableDetails
        '
        Me.txtTrackableDetails.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtTrackableDetails.Location = New System.Drawing.Point(432, 32)
        Me.txtTrackableDetails.Name = "txtTrackableDetails"
        Me.txtTrackableDetails.Size = New System.Drawing.Size(160, 21)
        Me.txtTrackableDetails.TabIndex = 7
        '
        'pnlAdvanceSearch
        '
        Me.pnlAdvanceSearch.BackColor = System.Drawing.Color.Transparent
        Me.pnlAdvanceSearch.Controls.Add(Me.dtpFromDate)
        Me.pnlAdvanceSearch.Controls.Add(Me.Label4)
        Me.pnlAdvanceSearch.Controls.Add(Me.cboEmployee)
        Me.pnlAdvanceSearch.Controls.Add(Me.txtCustomername)
        Me.pnlAdvanceSearch.Controls.Add(Me.lblStatus)
        Me.pnlAdvanceSearch.Controls.Add(Me.lblSite)
        Me.pnlAdvanceSearch.Controls.Add(Me.cboStatus)
        Me.pnlAdvanceSearch.Controls.Add(Me.cboSite)
        Me.pnlAdvanceSearch.Controls.Add(Me.lblDateTo)
        Me.pnlAdvanceSearch.Controls.Add(Me.dtpToDate)
        Me.pnlAdvanceSearch.Controls.Add(Me.lblDateFrom)
        Me.pnlAdvanceSearch.Controls.Add(Me.Label3)
        Me.pnlAdvanceSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAdvanceSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlAdvanceSearch.Location = New System.Drawing.Point(10, 111)
        Me.pnlAdvanceSearch.Name = "pnlAdvanceSearch"
        Me.pnlAdvanceSearch.Size = New System.Drawing.Size(700, 83)
        Me.pnlAdvanceSearch.TabIndex = 1
        Me.pnlAdvanceSearch.Visible = False
        '
        'dtpFromDate
        '
        Me.dtpFromDate.CustomFormat = "dd MMM yyyy"
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFromDate.Location = New System.Drawing.Point(432, 29)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(160, 21)
        Me.dtpFromDate.TabIndex = 18
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label4.Location = New System.Drawing.Point(326, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 17)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Employee :"
        '
        'cboEmployee
        '
        Me.cboEmployee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEmployee.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboEmployee.Location = New System.Drawing.Point(432, 7)
        Me.cboEmployee.MaxDropDownItems = 100
        Me.cboEmployee.Name = "cboEmployee"
        Me.cboEmployee.Size = New System.Drawing.Size(160, 21)
        Me.cboEmployee.TabIndex = 8
        '
        'txtCustomername
        '
        Me.txtCustomername.Location = New System.Drawing.Point(128, 6)
        Me.txtCustomername.Name = "txtCustomername"
        Me.txtCustomername.Size = New System.Drawing.Size(160, 21)
        Me.txtCustomername.TabIndex = 3
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblStatus.Location = New System.Drawing.Point(8, 54)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(56, 17)
        Me.lblStatus.TabIndex = 12
        Me.lblStatus.Text = "Status :"
        '
        'lblSite
        '
        Me.lblSite.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblSite.Location = New System.Drawing.Point(8, 31)
        Me.lblSite.Name = "lblSite"
        Me.lblSite.Size = New System.Drawing.Size(64, 17)
        Me.lblSite.TabIndex = 11
        Me.lblSite.Text = "Site :"
        '
        'cboStatus
        '
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboStatus.Location = New System.Drawing.Point(128, 52)
        Me.cboStatus.MaxDropDownItems = 100
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(160, 21)
        Me.cboStatus.TabIndex = 5
        '
        'cboSite
        '
        Me.cboSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSite.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboSite.Location = New System.Drawing.Point(128, 29)
        Me.cboSite.MaxDropDownItems = 100
        Me.cboSite.Name = "cboSite"
        Me.cboSite.Size = New System.Drawing.Size(160, 21)
        Me.cboSite.TabIndex = 4
        '
        'lblDateTo
        '
        Me.lblDateTo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblDateTo.Location = New System.Drawing.Point(326, 54)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(56, 17)
        Me.lblDateTo.TabIndex = 13
        Me.lblDateTo.Text = "Date To :"
        '
        'dtpToDate
        '
        Me.dtpToDate.Checked = False
        Me.dtpToDate.CustomFormat = "dd MMM yyyy"
        Me.dtpToDate.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpToDate.Location = New System.Drawing.Point(432, 52)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(160, 21)
        Me.dtpToDate.TabIndex = 10
        '
        'lblDateFrom
        '
        Me.lblDateFrom.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblDateFrom.Location = New System.Drawing.Point(326, 31)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(80, 17)
        Me.lblDateFrom.TabIndex = 12
        Me.lblDateFrom.Text = "Date From :"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(8, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 17)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Customer/Dealer :"
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.btnSelect)
        Me.pnlFooter.Controls.Add(Me.btnCancel)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlFooter.Location = New System.Drawing.Point(10, 388)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(700, 68)
        Me.pnlFooter.TabIndex = 2
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSelect.BackgroundImage = CType(resources.GetObject("btnSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnSelect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelect.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSelect.Image = WinResourceFile.ss_sub_ok
        Me.btnSelect.Location = New System.Drawing.Point(508, 6)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnSelect.TabIndex = 13
        Me.btnSelect.Text = "Select"
        Me.btnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(604, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlData
        '
        Me.pnlData.BackColor = System.Drawing.Color.Transparent
        Me.pnlData.Controls.Add(Me.dgResult)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlData.Location = New System.Drawing.Point(10, 194)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(700, 194)
        Me.pnlData.TabIndex = 3
        '
        'dgResult
        '
        Me.dgResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgResult.Location = New System.Drawing.Point(0, 0)
        Me.dgResult.Name = "dgResult"
        Me.dgResult.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgResult.Size = New System.Drawing.Size(700, 194)
        Me.dgResult.TabIndex = 0
        '
        'frmSaleSearch
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(720, 466)
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlAdvanceSearch)
        Me.Controls.Add(Me.pnlBasicSearch)
        Me.MinimumSize = New System.Drawing.Size(728, 500)
        Me.Name = "frmSaleSearch"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "frmSaleSearch"
        Me.pnlBasicSearch.ResumeLayout(False)
        Me.pnlBasicSearch.PerformLayout()
        Me.pnlAdvanceSearch.ResumeLayout(False)
        Me.pnlAdvanceSearch.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        CType(Me.dgResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
