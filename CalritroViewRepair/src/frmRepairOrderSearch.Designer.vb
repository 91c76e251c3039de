<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRepairOrderSearch
    Inherits Common.frmBase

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
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRepairOrderSearch))
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pnlSearchStatus = New System.Windows.Forms.Panel
        Me.lnkSelectNone = New System.Windows.Forms.LinkLabel
        Me.lnkSelectAll = New System.Windows.Forms.LinkLabel
        Me.lnkShowAll = New System.Windows.Forms.LinkLabel
        Me.lblSearchResults = New System.Windows.Forms.Label
        Me.btnClear = New System.Windows.Forms.Button
        Me.pnldata = New System.Windows.Forms.Panel
        Me.dgvDetails = New System.Windows.Forms.DataGridView
        Me.txtMobile = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblCustomerRef = New System.Windows.Forms.Label
        Me.txtCustomerName = New System.Windows.Forms.TextBox
        Me.txtRepairOrderRef = New System.Windows.Forms.TextBox
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboEmployee = New System.Windows.Forms.ComboBox
        Me.lblDateTo = New System.Windows.Forms.Label
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker
        Me.lblDateFrom = New System.Windows.Forms.Label
        Me.pnlAdvanceSearch = New System.Windows.Forms.Panel
        Me.txtDefectNote = New System.Windows.Forms.TextBox
        Me.lblProductCode = New System.Windows.Forms.Label
        Me.lnkAdvance = New System.Windows.Forms.LinkLabel
        Me.pnlBasicSearch = New System.Windows.Forms.Panel
        Me.txtProduct = New System.Windows.Forms.TextBox
        Me.chkStartWith = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblCustomerName = New System.Windows.Forms.Label
        Me.btnSearch = New System.Windows.Forms.Button
        Me.txtTrackableNo = New System.Windows.Forms.TextBox
        Me.lblSale = New System.Windows.Forms.Label
        Me.pnlFooter.SuspendLayout()
        Me.pnlSearchStatus.SuspendLayout()
        Me.pnldata.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAdvanceSearch.SuspendLayout()
        Me.pnlBasicSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Controls.Add(Me.btnOK)
        Me.pnlFooter.Controls.Add(Me.GroupBox1)
        Me.pnlFooter.Controls.Add(Me.pnlSearchStatus)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlFooter.Location = New System.Drawing.Point(0, 453)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(969, 87)
        Me.pnlFooter.TabIndex = 44
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(876, 44)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 38
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.Location = New System.Drawing.Point(780, 44)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 37
        Me.btnOK.Text = "Select"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(1, -4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(968, 10)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        '
        'pnlSearchStatus
        '
        Me.pnlSearchStatus.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearchStatus.Controls.Add(Me.lnkSelectNone)
        Me.pnlSearchStatus.Controls.Add(Me.lnkSelectAll)
        Me.pnlSearchStatus.Controls.Add(Me.lnkShowAll)
        Me.pnlSearchStatus.Controls.Add(Me.lblSearchResults)
        Me.pnlSearchStatus.Location = New System.Drawing.Point(1, 8)
        Me.pnlSearchStatus.Name = "pnlSearchStatus"
        Me.pnlSearchStatus.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.pnlSearchStatus.Size = New System.Drawing.Size(966, 36)
        Me.pnlSearchStatus.TabIndex = 45
        '
        'lnkSelectNone
        '
        Me.lnkSelectNone.Location = New System.Drawing.Point(67, 3)
        Me.lnkSelectNone.Name = "lnkSelectNone"
        Me.lnkSelectNone.Size = New System.Drawing.Size(74, 13)
        Me.lnkSelectNone.TabIndex = 6
        Me.lnkSelectNone.TabStop = True
        Me.lnkSelectNone.Text = "Select None"
        '
        'lnkSelectAll
        '
        Me.lnkSelectAll.Location = New System.Drawing.Point(1, 3)
        Me.lnkSelectAll.Name = "lnkSelectAll"
        Me.lnkSelectAll.Size = New System.Drawing.Size(60, 13)
        Me.lnkSelectAll.TabIndex = 5
        Me.lnkSelectAll.TabStop = True
        Me.lnkSelectAll.Text = "Select All"
        '
        'lnkShowAll
        '
        Me.lnkShowAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkShowAll.Location = New System.Drawing.Point(877, 3)
        Me.lnkShowAll.Name = "lnkShowAll"
        Me.lnkShowAll.Size = New System.Drawing.Size(88, 13)
        Me.lnkShowAll.TabIndex = 3
        Me.lnkShowAll.TabStop = True
        Me.lnkShowAll.Text = "Show All"
        Me.lnkShowAll.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSearchResults
        '
        Me.lblSearchResults.Location = New System.Drawing.Point(1, 18)
        Me.lblSearchResults.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSearchResults.Name = "lblSearchResults"
        Me.lblSearchResults.Size = New System.Drawing.Size(600, 13)
        Me.lblSearchResults.TabIndex = 2
        Me.lblSearchResults.Text = "0 item(s) found, 0 items displayed."
        Me.lblSearchResults.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClear.BackgroundImage = CType(resources.GetObject("btnClear.BackgroundImage"), System.Drawing.Image)
        Me.btnClear.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClear.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Image = CType(resources.GetObject("btnClear.Image"), System.Drawing.Image)
        Me.btnClear.Location = New System.Drawing.Point(876, 9)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(90, 38)
        Me.btnClear.TabIndex = 94
        Me.btnClear.Text = "Clear"
        Me.btnClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnldata
        '
        Me.pnldata.BackColor = System.Drawing.Color.Transparent
        Me.pnldata.Controls.Add(Me.dgvDetails)
        Me.pnldata.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnldata.Location = New System.Drawing.Point(0, 182)
        Me.pnldata.Name = "pnldata"
        Me.pnldata.Size = New System.Drawing.Size(969, 271)
        Me.pnldata.TabIndex = 46
        '
        'dgvDetails
        '
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Location = New System.Drawing.Point(1, 2)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.Size = New System.Drawing.Size(966, 266)
        Me.dgvDetails.TabIndex = 20
        '
        'txtMobile
        '
        Me.txtMobile.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtMobile.Location = New System.Drawing.Point(148, 62)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(206, 21)
        Me.txtMobile.TabIndex = 25
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(4, 65)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(138, 13)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "Phone Number:"
        '
        'lblCustomerRef
        '
        Me.lblCustomerRef.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblCustomerRef.Location = New System.Drawing.Point(4, 13)
        Me.lblCustomerRef.Name = "lblCustomerRef"
        Me.lblCustomerRef.Size = New System.Drawing.Size(138, 13)
        Me.lblCustomerRef.TabIndex = 22
        Me.lblCustomerRef.Text = "Repair Order Ref.:"
        '
        'txtCustomerName
        '
        Me.txtCustomerName.Location = New System.Drawing.Point(551, 35)
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.Size = New System.Drawing.Size(206, 21)
        Me.txtCustomerName.TabIndex = 4
        '
        'txtRepairOrderRef
        '
        Me.txtRepairOrderRef.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtRepairOrderRef.Location = New System.Drawing.Point(148, 9)
        Me.txtRepairOrderRef.Name = "txtRepairOrderRef"
        Me.txtRepairOrderRef.Size = New System.Drawing.Size(206, 21)
        Me.txtRepairOrderRef.TabIndex = 0
        '
        'dtpFromDate
        '
        Me.dtpFromDate.Checked = False
        Me.dtpFromDate.CustomFormat = "dd MMM yyyy"
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFromDate.Location = New System.Drawing.Point(551, 7)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.ShowCheckBox = True
        Me.dtpFromDate.Size = New System.Drawing.Size(110, 21)
        Me.dtpFromDate.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label4.Location = New System.Drawing.Point(4, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(138, 17)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "User:"
        '
        'cboEmployee
        '
        Me.cboEmployee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEmployee.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboEmployee.Location = New System.Drawing.Point(148, 9)
        Me.cboEmployee.MaxDropDownItems = 30
        Me.cboEmployee.Name = "cboEmployee"
        Me.cboEmployee.Size = New System.Drawing.Size(206, 21)
        Me.cboEmployee.TabIndex = 9
        '
        'lblDateTo
        '
        Me.lblDateTo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblDateTo.Location = New System.Drawing.Point(386, 40)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(159, 17)
        Me.lblDateTo.TabIndex = 13
        Me.lblDateTo.Text = "Date To:"
        '
        'dtpToDate
        '
        Me.dtpToDate.Checked = False
        Me.dtpToDate.CustomFormat = "dd MMM yyyy"
        Me.dtpToDate.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpToDate.Location = New System.Drawing.Point(551, 33)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.ShowCheckBox = True
        Me.dtpToDate.Size = New System.Drawing.Size(110, 21)
        Me.dtpToDate.TabIndex = 11
        '
        'lblDateFrom
        '
        Me.lblDateFrom.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblDateFrom.Location = New System.Drawing.Point(385, 13)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(160, 17)
        Me.lblDateFrom.TabIndex = 12
        Me.lblDateFrom.Text = "Date From:"
        '
        'pnlAdvanceSearch
        '
        Me.pnlAdvanceSearch.BackColor = System.Drawing.Color.Transparent
        Me.pnlAdvanceSearch.Controls.Add(Me.txtDefectNote)
        Me.pnlAdvanceSearch.Controls.Add(Me.lblProductCode)
        Me.pnlAdvanceSearch.Controls.Add(Me.dtpFromDate)
        Me.pnlAdvanceSearch.Controls.Add(Me.Label4)
        Me.pnlAdvanceSearch.Controls.Add(Me.cboEmployee)
        Me.pnlAdvanceSearch.Controls.Add(Me.lblDateTo)
        Me.pnlAdvanceSearch.Controls.Add(Me.dtpToDate)
        Me.pnlAdvanceSearch.Controls.Add(Me.lblDateFrom)
        Me.pnlAdvanceSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAdvanceSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlAdvanceSearch.Location = New System.Drawing.Point(0, 113)
        Me.pnlAdvanceSearch.Name = "pnlAdvanceSearch"
        Me.pnlAdvanceSearch.Size = New System.Drawing.Size(969, 69)
        Me.pnlAdvanceSearch.TabIndex = 42
        Me.pnlAdvanceSearch.Visible = False
        '
        'txtDefectNote
        '
        Me.txtDefectNote.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtDefectNote.Location = New System.Drawing.Point(148, 36)
        Me.txtDefectNote.Name = "txtDefectNote"
        Me.txtDefectNote.Size = New System.Drawing.Size(206, 21)
        Me.txtDefectNote.TabIndex = 27
        '
        'lblProductCode
        '
        Me.lblProductCode.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblProductCode.Location = New System.Drawing.Point(4, 39)
        Me.lblProductCode.Name = "lblProductCode"
        Me.lblProductCode.Size = New System.Drawing.Size(138, 13)
        Me.lblProductCode.TabIndex = 28
        Me.lblProductCode.Text = "Repair Note:"
        '
        'lnkAdvance
        '
        Me.lnkAdvance.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lnkAdvance.Location = New System.Drawing.Point(1, 86)
        Me.lnkAdvance.Name = "lnkAdvance"
        Me.lnkAdvance.Size = New System.Drawing.Size(177, 18)
        Me.lnkAdvance.TabIndex = 6
        Me.lnkAdvance.TabStop = True
        Me.lnkAdvance.Text = "Advanced >>"
        '
        'pnlBasicSearch
        '
        Me.pnlBasicSearch.BackColor = System.Drawing.Color.Transparent
        Me.pnlBasicSearch.Controls.Add(Me.txtProduct)
        Me.pnlBasicSearch.Controls.Add(Me.chkStartWith)
        Me.pnlBasicSearch.Controls.Add(Me.Label1)
        Me.pnlBasicSearch.Controls.Add(Me.btnClear)
        Me.pnlBasicSearch.Controls.Add(Me.txtMobile)
        Me.pnlBasicSearch.Controls.Add(Me.Label10)
        Me.pnlBasicSearch.Controls.Add(Me.lblCustomerRef)
        Me.pnlBasicSearch.Controls.Add(Me.txtRepairOrderRef)
        Me.pnlBasicSearch.Controls.Add(Me.txtCustomerName)
        Me.pnlBasicSearch.Controls.Add(Me.lnkAdvance)
        Me.pnlBasicSearch.Controls.Add(Me.lblCustomerName)
        Me.pnlBasicSearch.Controls.Add(Me.btnSearch)
        Me.pnlBasicSearch.Controls.Add(Me.txtTrackableNo)
        Me.pnlBasicSearch.Controls.Add(Me.lblSale)
        Me.pnlBasicSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBasicSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlBasicSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlBasicSearch.Name = "pnlBasicSearch"
        Me.pnlBasicSearch.Size = New System.Drawing.Size(969, 113)
        Me.pnlBasicSearch.TabIndex = 41
        '
        'txtProduct
        '
        Me.txtProduct.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtProduct.Location = New System.Drawing.Point(551, 10)
        Me.txtProduct.Name = "txtProduct"
        Me.txtProduct.Size = New System.Drawing.Size(206, 21)
        Me.txtProduct.TabIndex = 99
        '
        'chkStartWith
        '
        Me.chkStartWith.Checked = True
        Me.chkStartWith.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStartWith.Location = New System.Drawing.Point(551, 64)
        Me.chkStartWith.Name = "chkStartWith"
        Me.chkStartWith.Size = New System.Drawing.Size(206, 17)
        Me.chkStartWith.TabIndex = 98
        Me.chkStartWith.Text = "Starts With"
        Me.chkStartWith.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(386, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(159, 17)
        Me.Label1.TabIndex = 96
        Me.Label1.Text = "Product Code / Barcode:"
        '
        'lblCustomerName
        '
        Me.lblCustomerName.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblCustomerName.Location = New System.Drawing.Point(385, 38)
        Me.lblCustomerName.Name = "lblCustomerName"
        Me.lblCustomerName.Size = New System.Drawing.Size(160, 13)
        Me.lblCustomerName.TabIndex = 11
        Me.lblCustomerName.Text = "Customer / Company Name:"
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.Location = New System.Drawing.Point(780, 8)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 18
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtTrackableNo
        '
        Me.txtTrackableNo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtTrackableNo.Location = New System.Drawing.Point(148, 35)
        Me.txtTrackableNo.Name = "txtTrackableNo"
        Me.txtTrackableNo.Size = New System.Drawing.Size(206, 21)
        Me.txtTrackableNo.TabIndex = 2
        '
        'lblSale
        '
        Me.lblSale.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblSale.Location = New System.Drawing.Point(4, 38)
        Me.lblSale.Name = "lblSale"
        Me.lblSale.Size = New System.Drawing.Size(138, 13)
        Me.lblSale.TabIndex = 18
        Me.lblSale.Text = "Trackable Number:"
        '
        'frmRepairOrderSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(969, 540)
        Me.Controls.Add(Me.pnldata)
        Me.Controls.Add(Me.pnlAdvanceSearch)
        Me.Controls.Add(Me.pnlBasicSearch)
        Me.Controls.Add(Me.pnlFooter)
        Me.Name = "frmRepairOrderSearch"
        Me.Text = "repair order search"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlSearchStatus.ResumeLayout(False)
        Me.pnldata.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAdvanceSearch.ResumeLayout(False)
        Me.pnlAdvanceSearch.PerformLayout()
        Me.pnlBasicSearch.ResumeLayout(False)
        Me.pnlBasicSearch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlFooter As Panel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents lnkSelectNone As LinkLabel
    Friend WithEvents lnkSelectAll As LinkLabel
    Friend WithEvents pnlSearchStatus As Panel
    Friend WithEvents lnkShowAll As LinkLabel
    Friend WithEvents lblSearchResults As Label
    Friend WithEvents btnClear As Button
    Friend WithEvents pnldata As Panel
    Friend WithEvents dgvDetails As DataGridView
    Friend WithEvents txtMobile As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents lblCustomerRef As Label
    Friend WithEvents txtCustomerName As TextBox
    Friend WithEvents txtRepairOrderRef As TextBox
    Friend WithEvents dtpFromDate As DateTimePicker
    Friend WithEvents Label4 As Label
    Friend WithEvents cboEmployee As ComboBox
    Friend WithEvents lblDateTo As Label
    Friend WithEvents dtpToDate As DateTimePicker
    Friend WithEvents lblDateFrom As Label
    Friend WithEvents pnlAdvanceSearch As Panel
    Friend WithEvents lnkAdvance As LinkLabel
    Friend WithEvents pnlBasicSearch As Panel
    Friend WithEvents lblCustomerName As Label
    Friend WithEvents btnSearch As Button
    Friend WithEvents txtTrackableNo As TextBox
    Friend WithEvents lblSale As Label
    Friend WithEvents btnClose As Button
    Friend WithEvents btnOK As Button
    Friend WithEvents txtDefectNote As TextBox
    Friend WithEvents lblProductCode As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents chkStartWith As CheckBox
    Friend WithEvents txtProduct As TextBox
End Class
