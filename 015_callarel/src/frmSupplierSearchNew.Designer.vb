<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSupplierSearchNew
    Inherits callarel.frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSupplierSearchNew))
        Me.chkIncludeinactive = New System.Windows.Forms.CheckBox()
        Me.cmbProductCategory = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbDepartment = New System.Windows.Forms.ComboBox()
        Me.pnlDetail = New System.Windows.Forms.Panel()
        Me.pnlSearchStatus = New System.Windows.Forms.Panel()
        Me.lblSearchResults = New System.Windows.Forms.Label()
        Me.dgvResults = New System.Windows.Forms.DataGridView()
        Me.cmbSupplierType = New System.Windows.Forms.ComboBox()
        Me.ToolTip1 = New Calritro.View.Common.ToolTip()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.lblMnufacturer = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lnkDisplayMode = New System.Windows.Forms.LinkLabel()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.txtSearchString = New System.Windows.Forms.TextBox()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.pnlAdvance = New System.Windows.Forms.Panel()
        Me.pnlSimple = New System.Windows.Forms.Panel()
        Me.pnlDetail.SuspendLayout()
        Me.pnlSearchStatus.SuspendLayout()
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.pnlAdvance.SuspendLayout()
        Me.pnlSimple.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkIncludeinactive
        '
        Me.chkIncludeinactive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIncludeinactive.Checked = True
        Me.chkIncludeinactive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeinactive.Location = New System.Drawing.Point(422, 7)
        Me.chkIncludeinactive.Name = "chkIncludeinactive"
        Me.chkIncludeinactive.Size = New System.Drawing.Size(102, 22)
        Me.chkIncludeinactive.TabIndex = 95
        Me.chkIncludeinactive.Text = "Active:"
        '
        'cmbProductCategory
        '
        Me.cmbProductCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProductCategory.FormattingEnabled = True
        Me.cmbProductCategory.Location = New System.Drawing.Point(105, 33)
        Me.cmbProductCategory.Name = "cmbProductCategory"
        Me.cmbProductCategory.Size = New System.Drawing.Size(275, 21)
        Me.cmbProductCategory.TabIndex = 91
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(0, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 13)
        Me.Label3.TabIndex = 92
        Me.Label3.Text = "Product Category:"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(710, 7)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 43
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSelect.BackgroundImage = CType(resources.GetObject("btnSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnSelect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelect.Image = WinResourceFile.ss_sub_ok
        Me.btnSelect.Location = New System.Drawing.Point(614, 7)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnSelect.TabIndex = 42
        Me.btnSelect.Text = "Select"
        Me.btnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(800, 1)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        '
        'cmbDepartment
        '
        Me.cmbDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDepartment.Location = New System.Drawing.Point(105, 8)
        Me.cmbDepartment.Name = "cmbDepartment"
        Me.cmbDepartment.Size = New System.Drawing.Size(275, 21)
        Me.cmbDepartment.TabIndex = 16
        '
        'pnlDetail
        '
        Me.pnlDetail.BackColor = System.Drawing.Color.Transparent
        Me.pnlDetail.Controls.Add(Me.pnlSearchStatus)
        Me.pnlDetail.Controls.Add(Me.dgvResults)
        Me.pnlDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetail.Location = New System.Drawing.Point(10, 147)
        Me.pnlDetail.Name = "pnlDetail"
        Me.pnlDetail.Size = New System.Drawing.Size(800, 269)
        Me.pnlDetail.TabIndex = 7
        '
        'pnlSearchStatus
        '
        Me.pnlSearchStatus.Controls.Add(Me.lblSearchResults)
        Me.pnlSearchStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSearchStatus.Location = New System.Drawing.Point(0, 251)
        Me.pnlSearchStatus.Name = "pnlSearchStatus"
        Me.pnlSearchStatus.Size = New System.Drawing.Size(800, 18)
        Me.pnlSearchStatus.TabIndex = 4
        '
        'lblSearchResults
        '
        Me.lblSearchResults.AutoSize = True
        Me.lblSearchResults.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSearchResults.Location = New System.Drawing.Point(0, 0)
        Me.lblSearchResults.Name = "lblSearchResults"
        Me.lblSearchResults.Size = New System.Drawing.Size(98, 13)
        Me.lblSearchResults.TabIndex = 2
        Me.lblSearchResults.Text = "2 Supplier(s) found"
        '
        'dgvResults
        '
        Me.dgvResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvResults.Location = New System.Drawing.Point(0, 0)
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.Size = New System.Drawing.Size(800, 269)
        Me.dgvResults.TabIndex = 0
        '
        'cmbSupplierType
        '
        Me.cmbSupplierType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupplierType.FormattingEnabled = True
        Me.cmbSupplierType.Location = New System.Drawing.Point(510, 33)
        Me.cmbSupplierType.Name = "cmbSupplierType"
        Me.cmbSupplierType.Size = New System.Drawing.Size(275, 21)
        Me.cmbSupplierType.TabIndex = 110
        '
        'btnNew
        '
        Me.btnNew.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Image = WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(0, 6)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 45
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnNew, "Use this function to create new product")
        '
        'lblMnufacturer
        '
        Me.lblMnufacturer.AutoSize = True
        Me.lblMnufacturer.Location = New System.Drawing.Point(422, 37)
        Me.lblMnufacturer.Name = "lblMnufacturer"
        Me.lblMnufacturer.Size = New System.Drawing.Size(76, 13)
        Me.lblMnufacturer.TabIndex = 106
        Me.lblMnufacturer.Text = "Supplier Type:"
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.Location = New System.Drawing.Point(400, 9)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 20
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(219, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "(Search by Reference, Name or Description)"
        '
        'lnkDisplayMode
        '
        Me.lnkDisplayMode.AutoSize = True
        Me.lnkDisplayMode.Location = New System.Drawing.Point(399, 52)
        Me.lnkDisplayMode.Name = "lnkDisplayMode"
        Me.lnkDisplayMode.Size = New System.Drawing.Size(40, 13)
        Me.lnkDisplayMode.TabIndex = 21
        Me.lnkDisplayMode.TabStop = True
        Me.lnkDisplayMode.Text = "Normal"
        '
        'lblDepartment
        '
        Me.lblDepartment.Location = New System.Drawing.Point(0, 8)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(111, 21)
        Me.lblDepartment.TabIndex = 17
        Me.lblDepartment.Text = "Product Department:"
        '
        'txtSearchString
        '
        Me.txtSearchString.Location = New System.Drawing.Point(2, 18)
        Me.txtSearchString.Name = "txtSearchString"
        Me.txtSearchString.Size = New System.Drawing.Size(378, 21)
        Me.txtSearchString.TabIndex = 0
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.Controls.Add(Me.btnNew)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.btnSelect)
        Me.pnlBottom.Controls.Add(Me.GroupBox1)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(10, 416)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(800, 51)
        Me.pnlBottom.TabIndex = 6
        '
        'pnlAdvance
        '
        Me.pnlAdvance.BackColor = System.Drawing.Color.Transparent
        Me.pnlAdvance.Controls.Add(Me.cmbSupplierType)
        Me.pnlAdvance.Controls.Add(Me.lblMnufacturer)
        Me.pnlAdvance.Controls.Add(Me.chkIncludeinactive)
        Me.pnlAdvance.Controls.Add(Me.cmbProductCategory)
        Me.pnlAdvance.Controls.Add(Me.Label3)
        Me.pnlAdvance.Controls.Add(Me.cmbDepartment)
        Me.pnlAdvance.Controls.Add(Me.lblDepartment)
        Me.pnlAdvance.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAdvance.Location = New System.Drawing.Point(10, 78)
        Me.pnlAdvance.Name = "pnlAdvance"
        Me.pnlAdvance.Size = New System.Drawing.Size(800, 69)
        Me.pnlAdvance.TabIndex = 5
        '
        'pnlSimple
        '
        Me.pnlSimple.BackColor = System.Drawing.Color.Transparent
        Me.pnlSimple.Controls.Add(Me.lnkDisplayMode)
        Me.pnlSimple.Controls.Add(Me.btnSearch)
        Me.pnlSimple.Controls.Add(Me.Label1)
        Me.pnlSimple.Controls.Add(Me.txtSearchString)
        Me.pnlSimple.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSimple.Location = New System.Drawing.Point(10, 10)
        Me.pnlSimple.Name = "pnlSimple"
        Me.pnlSimple.Size = New System.Drawing.Size(800, 68)
        Me.pnlSimple.TabIndex = 4
        '
        'frmSupplierSearchNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(820, 477)
        Me.Controls.Add(Me.pnlDetail)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlAdvance)
        Me.Controls.Add(Me.pnlSimple)
        Me.Name = "frmSupplierSearchNew"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "frmSupplierSearchNew"
        Me.pnlDetail.ResumeLayout(False)
        Me.pnlSearchStatus.ResumeLayout(False)
        Me.pnlSearchStatus.PerformLayout()
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlAdvance.ResumeLayout(False)
        Me.pnlAdvance.PerformLayout()
        Me.pnlSimple.ResumeLayout(False)
        Me.pnlSimple.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkIncludeinactive As System.Windows.Forms.CheckBox
    Friend WithEvents cmbProductCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents pnlDetail As System.Windows.Forms.Panel
    Friend WithEvents pnlSearchStatus As System.Windows.Forms.Panel
    Friend WithEvents lblSearchResults As System.Windows.Forms.Label
    Friend WithEvents dgvResults As System.Windows.Forms.DataGridView
    Friend WithEvents cmbSupplierType As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents lblMnufacturer As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lnkDisplayMode As System.Windows.Forms.LinkLabel
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents txtSearchString As System.Windows.Forms.TextBox
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlAdvance As System.Windows.Forms.Panel
    Friend WithEvents pnlSimple As System.Windows.Forms.Panel
End Class
