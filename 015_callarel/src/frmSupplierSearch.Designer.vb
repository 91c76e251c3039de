<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSupplierSearch
#Region "Windows Form Designer generated code "

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnSelect As System.Windows.Forms.Button
	Friend WithEvents llAdvance As System.Windows.Forms.LinkLabel
	Friend WithEvents btnSearch As System.Windows.Forms.Button
	Friend WithEvents pnlAdvancedSearch As System.Windows.Forms.Panel
	Friend WithEvents dgSupplierDetails As System.Windows.Forms.DataGrid
	Friend WithEvents lblAccountCode As System.Windows.Forms.Label
	Friend WithEvents lblSuppliedProductCode As System.Windows.Forms.Label
	Friend WithEvents lblSuppliedProductName As System.Windows.Forms.Label
	Friend WithEvents lblCountry As System.Windows.Forms.Label
	Friend WithEvents lblTown As System.Windows.Forms.Label
	Friend WithEvents lblPostCode As System.Windows.Forms.Label
	Friend WithEvents pnlSearch As System.Windows.Forms.Panel
	Friend WithEvents lblSupplierCategory As System.Windows.Forms.Label
	Friend WithEvents lblReference As System.Windows.Forms.Label
	Friend WithEvents lblSupplierType As System.Windows.Forms.Label
	Friend WithEvents lblName As System.Windows.Forms.Label
	Friend WithEvents txtName As System.Windows.Forms.TextBox
	Friend WithEvents txtReference As System.Windows.Forms.TextBox
	Friend WithEvents cboSupplierType As System.Windows.Forms.ComboBox
	Friend WithEvents cboSupplierCategory As System.Windows.Forms.ComboBox
	Friend WithEvents txtAccountCode As System.Windows.Forms.TextBox
	Friend WithEvents chkIncludeInactive As System.Windows.Forms.CheckBox
	Friend WithEvents txtSupplierProductCode As System.Windows.Forms.TextBox
	Friend WithEvents txtSupplierProductName As System.Windows.Forms.TextBox
	Friend WithEvents txtTown As System.Windows.Forms.TextBox
	Friend WithEvents txtPostCode As System.Windows.Forms.TextBox
	Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
	Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSupplierSearch))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnSelect = New System.Windows.Forms.Button
        Me.llAdvance = New System.Windows.Forms.LinkLabel
        Me.dgSupplierDetails = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.btnSearch = New System.Windows.Forms.Button
        Me.pnlAdvancedSearch = New System.Windows.Forms.Panel
        Me.chkIncludeInactive = New System.Windows.Forms.CheckBox
        Me.txtPostCode = New System.Windows.Forms.TextBox
        Me.txtTown = New System.Windows.Forms.TextBox
        Me.txtSupplierProductName = New System.Windows.Forms.TextBox
        Me.txtSupplierProductCode = New System.Windows.Forms.TextBox
        Me.txtAccountCode = New System.Windows.Forms.TextBox
        Me.cboCountry = New System.Windows.Forms.ComboBox
        Me.lblPostCode = New System.Windows.Forms.Label
        Me.lblTown = New System.Windows.Forms.Label
        Me.lblCountry = New System.Windows.Forms.Label
        Me.lblSuppliedProductName = New System.Windows.Forms.Label
        Me.lblSuppliedProductCode = New System.Windows.Forms.Label
        Me.lblAccountCode = New System.Windows.Forms.Label
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.cboSupplierCategory = New System.Windows.Forms.ComboBox
        Me.cboSupplierType = New System.Windows.Forms.ComboBox
        Me.txtReference = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblSupplierCategory = New System.Windows.Forms.Label
        Me.lblReference = New System.Windows.Forms.Label
        Me.lblSupplierType = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        CType(Me.dgSupplierDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAdvancedSearch.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.ImageIndex = 11
        Me.btnCancel.ImageList = Me.ImageList1
        Me.btnCancel.Location = New System.Drawing.Point(624, 392)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 48)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(24, 24)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelect.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSelect.ImageIndex = 1
        Me.btnSelect.ImageList = Me.ImageList1
        Me.btnSelect.Location = New System.Drawing.Point(544, 392)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(64, 48)
        Me.btnSelect.TabIndex = 16
        Me.btnSelect.Text = "Select"
        Me.btnSelect.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'llAdvance
        '
        Me.llAdvance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llAdvance.Location = New System.Drawing.Point(8, 80)
        Me.llAdvance.Name = "llAdvance"
        Me.llAdvance.Size = New System.Drawing.Size(360, 16)
        Me.llAdvance.TabIndex = 5
        Me.llAdvance.TabStop = True
        Me.llAdvance.Text = "Advanced >>"
        '
        'dgSupplierDetails
        '
        Me.dgSupplierDetails.AllowSorting = False
        Me.dgSupplierDetails.AlternatingBackColor = System.Drawing.Color.GhostWhite
        Me.dgSupplierDetails.BackColor = System.Drawing.Color.GhostWhite
        Me.dgSupplierDetails.BackgroundColor = System.Drawing.Color.Lavender
        Me.dgSupplierDetails.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgSupplierDetails.CaptionBackColor = System.Drawing.Color.RoyalBlue
        Me.dgSupplierDetails.CaptionForeColor = System.Drawing.Color.White
        Me.dgSupplierDetails.CaptionText = "Supplier Details"
        Me.dgSupplierDetails.DataMember = ""
        Me.dgSupplierDetails.FlatMode = True
        Me.dgSupplierDetails.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dgSupplierDetails.ForeColor = System.Drawing.Color.MidnightBlue
        Me.dgSupplierDetails.GridLineColor = System.Drawing.Color.RoyalBlue
        Me.dgSupplierDetails.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.dgSupplierDetails.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgSupplierDetails.HeaderForeColor = System.Drawing.Color.Lavender
        Me.dgSupplierDetails.LinkColor = System.Drawing.Color.Teal
        Me.dgSupplierDetails.Location = New System.Drawing.Point(8, 216)
        Me.dgSupplierDetails.Name = "dgSupplierDetails"
        Me.dgSupplierDetails.ParentRowsBackColor = System.Drawing.Color.Lavender
        Me.dgSupplierDetails.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.dgSupplierDetails.ReadOnly = True
        Me.dgSupplierDetails.SelectionBackColor = System.Drawing.Color.Teal
        Me.dgSupplierDetails.SelectionForeColor = System.Drawing.Color.PaleGreen
        Me.dgSupplierDetails.Size = New System.Drawing.Size(680, 168)
        Me.dgSupplierDetails.TabIndex = 15
        Me.dgSupplierDetails.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AllowSorting = False
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.Color.GhostWhite
        Me.DataGridTableStyle1.BackColor = System.Drawing.Color.GhostWhite
        Me.DataGridTableStyle1.DataGrid = Me.dgSupplierDetails
        Me.DataGridTableStyle1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.DataGridTableStyle1.GridLineColor = System.Drawing.Color.RoyalBlue
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.Color.Lavender
        Me.DataGridTableStyle1.LinkColor = System.Drawing.Color.Teal
        Me.DataGridTableStyle1.MappingName = ""
        Me.DataGridTableStyle1.SelectionBackColor = System.Drawing.Color.Teal
        Me.DataGridTableStyle1.SelectionForeColor = System.Drawing.Color.PaleGreen
        '
        'btnSearch
        '
        Me.btnSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.ImageIndex = 26
        Me.btnSearch.ImageList = Me.ImageList1
        Me.btnSearch.Location = New System.Drawing.Point(612, 8)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(80, 32)
        Me.btnSearch.TabIndex = 14
        Me.btnSearch.Text = "Search"
        '
        'pnlAdvancedSearch
        '
        Me.pnlAdvancedSearch.AccessibleDescription = ""
        Me.pnlAdvancedSearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAdvancedSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAdvancedSearch.Controls.Add(Me.chkIncludeInactive)
        Me.pnlAdvancedSearch.Controls.Add(Me.txtPostCode)
        Me.pnlAdvancedSearch.Controls.Add(Me.txtTown)
        Me.pnlAdvancedSearch.Controls.Add(Me.txtSupplierProductName)
        Me.pnlAdvancedSearch.Controls.Add(Me.txtSupplierProductCode)
        Me.pnlAdvancedSearch.Controls.Add(Me.txtAccountCode)
        Me.pnlAdvancedSearch.Controls.Add(Me.cboCountry)
        Me.pnlAdvancedSearch.Controls.Add(Me.lblPostCode)
        Me.pnlAdvancedSearch.Controls.Add(Me.lblTown)
        Me.pnlAdvancedSearch.Controls.Add(Me.lblCountry)
        Me.pnlAdvancedSearch.Controls.Add(Me.lblSuppliedProductName)
        Me.pnlAdvancedSearch.Controls.Add(Me.lblSuppliedProductCode)
        Me.pnlAdvancedSearch.Controls.Add(Me.lblAccountCode)
        Me.pnlAdvancedSearch.Location = New System.Drawing.Point(8, 96)
        Me.pnlAdvancedSearch.Name = "pnlAdvancedSearch"
        Me.pnlAdvancedSearch.Size = New System.Drawing.Size(680, 112)
        Me.pnlAdvancedSearch.TabIndex = 6
        '
        'chkIncludeInactive
        '
        Me.chkIncludeInactive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIncludeInactive.Location = New System.Drawing.Point(8, 32)
        Me.chkIncludeInactive.Name = "chkIncludeInactive"
        Me.chkIncludeInactive.Size = New System.Drawing.Size(160, 16)
        Me.chkIncludeInactive.TabIndex = 8
        Me.chkIncludeInactive.Text = "Include Inactive :"
        '
        'txtPostCode
        '
        Me.txtPostCode.Location = New System.Drawing.Point(480, 56)
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(192, 20)
        Me.txtPostCode.TabIndex = 13
        Me.txtPostCode.Text = ""
        '
        'txtTown
        '
        Me.txtTown.Location = New System.Drawing.Point(480, 32)
        Me.txtTown.Name = "txtTown"
        Me.txtTown.Size = New System.Drawing.Size(192, 20)
        Me.txtTown.TabIndex = 12
        Me.txtTown.Text = ""
        '
        'txtSupplierProductName
        '
        Me.txtSupplierProductName.Location = New System.Drawing.Point(152, 80)
        Me.txtSupplierProductName.Name = "txtSupplierProductName"
        Me.txtSupplierProductName.Size = New System.Drawing.Size(256, 20)
        Me.txtSupplierProductName.TabIndex = 10
        Me.txtSupplierProductName.Text = ""
        '
        'txtSupplierProductCode
        '
        Me.txtSupplierProductCode.Location = New System.Drawing.Point(152, 56)
        Me.txtSupplierProductCode.Name = "txtSupplierProductCode"
        Me.txtSupplierProductCode.Size = New System.Drawing.Size(256, 20)
        Me.txtSupplierProductCode.TabIndex = 9
        Me.txtSupplierProductCode.Text = ""
        '
        'txtAccountCode
        '
        Me.txtAccountCode.Location = New System.Drawing.Point(152, 8)
        Me.txtAccountCode.Name = "txtAccountCode"
        Me.txtAccountCode.Size = New System.Drawing.Size(256, 20)
        Me.txtAccountCode.TabIndex = 7
        Me.txtAccountCode.Text = ""
        '
        'cboCountry
        '
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.Location = New System.Drawing.Point(480, 8)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(192, 21)
        Me.cboCountry.TabIndex = 11
        '
        'lblPostCode
        '
        Me.lblPostCode.Location = New System.Drawing.Point(416, 56)
        Me.lblPostCode.Name = "lblPostCode"
        Me.lblPostCode.Size = New System.Drawing.Size(64, 16)
        Me.lblPostCode.TabIndex = 6
        Me.lblPostCode.Text = "Post Code :"
        '
        'lblTown
        '
        Me.lblTown.Location = New System.Drawing.Point(416, 32)
        Me.lblTown.Name = "lblTown"
        Me.lblTown.Size = New System.Drawing.Size(64, 16)
        Me.lblTown.TabIndex = 5
        Me.lblTown.Text = "Town :"
        '
        'lblCountry
        '
        Me.lblCountry.Location = New System.Drawing.Point(416, 8)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(64, 16)
        Me.lblCountry.TabIndex = 4
        Me.lblCountry.Text = "Country :"
        '
        'lblSuppliedProductName
        '
        Me.lblSuppliedProductName.Location = New System.Drawing.Point(8, 80)
        Me.lblSuppliedProductName.Name = "lblSuppliedProductName"
        Me.lblSuppliedProductName.Size = New System.Drawing.Size(136, 16)
        Me.lblSuppliedProductName.TabIndex = 3
        Me.lblSuppliedProductName.Text = "Supplied Product Name :"
        '
        'lblSuppliedProductCode
        '
        Me.lblSuppliedProductCode.Location = New System.Drawing.Point(8, 56)
        Me.lblSuppliedProductCode.Name = "lblSuppliedProductCode"
        Me.lblSuppliedProductCode.Size = New System.Drawing.Size(136, 16)
        Me.lblSuppliedProductCode.TabIndex = 2
        Me.lblSuppliedProductCode.Text = "Supplied Product Code :"
        '
        'lblAccountCode
        '
        Me.lblAccountCode.Location = New System.Drawing.Point(8, 8)
        Me.lblAccountCode.Name = "lblAccountCode"
        Me.lblAccountCode.Size = New System.Drawing.Size(136, 16)
        Me.lblAccountCode.TabIndex = 0
        Me.lblAccountCode.Text = "Account Code :"
        '
        'pnlSearch
        '
        Me.pnlSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSearch.Controls.Add(Me.cboSupplierCategory)
        Me.pnlSearch.Controls.Add(Me.cboSupplierType)
        Me.pnlSearch.Controls.Add(Me.txtReference)
        Me.pnlSearch.Controls.Add(Me.txtName)
        Me.pnlSearch.Controls.Add(Me.lblSupplierCategory)
        Me.pnlSearch.Controls.Add(Me.lblReference)
        Me.pnlSearch.Controls.Add(Me.lblSupplierType)
        Me.pnlSearch.Controls.Add(Me.lblName)
        Me.pnlSearch.Location = New System.Drawing.Point(8, 8)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(600, 64)
        Me.pnlSearch.TabIndex = 25
        '
        'cboSupplierCategory
        '
        Me.cboSupplierCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSupplierCategory.Location = New System.Drawing.Point(432, 32)
        Me.cboSupplierCategory.Name = "cboSupplierCategory"
        Me.cboSupplierCategory.Size = New System.Drawing.Size(160, 21)
        Me.cboSupplierCategory.TabIndex = 4
        '
        'cboSupplierType
        '
        Me.cboSupplierType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSupplierType.Location = New System.Drawing.Point(432, 8)
        Me.cboSupplierType.Name = "cboSupplierType"
        Me.cboSupplierType.Size = New System.Drawing.Size(160, 21)
        Me.cboSupplierType.TabIndex = 3
        '
        'txtReference
        '
        Me.txtReference.Location = New System.Drawing.Point(72, 32)
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(256, 20)
        Me.txtReference.TabIndex = 2
        Me.txtReference.Text = ""
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(72, 8)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(256, 20)
        Me.txtName.TabIndex = 1
        Me.txtName.Text = ""
        '
        'lblSupplierCategory
        '
        Me.lblSupplierCategory.Location = New System.Drawing.Point(336, 32)
        Me.lblSupplierCategory.Name = "lblSupplierCategory"
        Me.lblSupplierCategory.Size = New System.Drawing.Size(104, 16)
        Me.lblSupplierCategory.TabIndex = 28
        Me.lblSupplierCategory.Text = "Supplier Category :"
        '
        'lblReference
        '
        Me.lblReference.Location = New System.Drawing.Point(8, 32)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(64, 16)
        Me.lblReference.TabIndex = 27
        Me.lblReference.Text = "Reference :"
        '
        'lblSupplierType
        '
        Me.lblSupplierType.Location = New System.Drawing.Point(336, 8)
        Me.lblSupplierType.Name = "lblSupplierType"
        Me.lblSupplierType.Size = New System.Drawing.Size(80, 16)
        Me.lblSupplierType.TabIndex = 26
        Me.lblSupplierType.Text = "Supplier Type :"
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(8, 8)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(64, 16)
        Me.lblName.TabIndex = 25
        Me.lblName.Text = "Name :"
        '
        'frmSupplierSearch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(696, 445)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.llAdvance)
        Me.Controls.Add(Me.dgSupplierDetails)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.pnlAdvancedSearch)
        Me.Name = "frmSupplierSearch"
        Me.Text = "Supplier Search"
        CType(Me.dgSupplierDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAdvancedSearch.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
