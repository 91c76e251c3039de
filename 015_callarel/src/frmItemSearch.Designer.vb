<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItemSearch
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
    Friend WithEvents pannel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlSearchCriteria As System.Windows.Forms.Panel
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents lnkAdvance As System.Windows.Forms.LinkLabel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtSearchText As System.Windows.Forms.TextBox
    Friend WithEvents cmbSearchField As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSearchOption As System.Windows.Forms.ComboBox
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents dgSearchResult As System.Windows.Forms.DataGrid
    Friend WithEvents optItemName As System.Windows.Forms.RadioButton
    Friend WithEvents optSupplier As System.Windows.Forms.RadioButton
    Friend WithEvents optBarcode As System.Windows.Forms.RadioButton
    Friend WithEvents optItemID As System.Windows.Forms.RadioButton
    Friend WithEvents optStockType As System.Windows.Forms.RadioButton
    Friend WithEvents optDescription As System.Windows.Forms.RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmItemSearch))
        Me.pannel2 = New System.Windows.Forms.Panel
        Me.dgSearchResult = New System.Windows.Forms.DataGrid
        Me.btnUp = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.btnDown = New System.Windows.Forms.Button
        Me.pnlSearchCriteria = New System.Windows.Forms.Panel
        Me.optSupplier = New System.Windows.Forms.RadioButton
        Me.optBarcode = New System.Windows.Forms.RadioButton
        Me.optItemName = New System.Windows.Forms.RadioButton
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.lnkAdvance = New System.Windows.Forms.LinkLabel
        Me.txtSearchText = New System.Windows.Forms.TextBox
        Me.cmbSearchField = New System.Windows.Forms.ComboBox
        Me.cmbSearchOption = New System.Windows.Forms.ComboBox
        Me.optItemID = New System.Windows.Forms.RadioButton
        Me.optStockType = New System.Windows.Forms.RadioButton
        Me.optDescription = New System.Windows.Forms.RadioButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblInfo = New System.Windows.Forms.Label
        Me.btnSelect = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.pannel2.SuspendLayout()
        CType(Me.dgSearchResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearchCriteria.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pannel2
        '
        Me.pannel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pannel2.Controls.Add(Me.dgSearchResult)
        Me.pannel2.Controls.Add(Me.btnUp)
        Me.pannel2.Controls.Add(Me.Button2)
        Me.pannel2.Controls.Add(Me.btnDown)
        Me.pannel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pannel2.Location = New System.Drawing.Point(0, 84)
        Me.pannel2.Name = "pannel2"
        Me.pannel2.Size = New System.Drawing.Size(872, 386)
        Me.pannel2.TabIndex = 0
        '
        'dgSearchResult
        '
        Me.dgSearchResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgSearchResult.DataMember = ""
        Me.dgSearchResult.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgSearchResult.Location = New System.Drawing.Point(12, 12)
        Me.dgSearchResult.Name = "dgSearchResult"
        Me.dgSearchResult.Size = New System.Drawing.Size(766, 264)
        Me.dgSearchResult.TabIndex = 2
        '
        'btnUp
        '
        Me.btnUp.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUp.Image = CType(resources.GetObject("btnUp.Image"), System.Drawing.Image)
        Me.btnUp.Location = New System.Drawing.Point(794, 85)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(56, 40)
        Me.btnUp.TabIndex = 1
        '
        'Button2
        '
        Me.Button2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(794, 133)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(56, 40)
        Me.Button2.TabIndex = 1
        '
        'btnDown
        '
        Me.btnDown.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDown.Image = CType(resources.GetObject("btnDown.Image"), System.Drawing.Image)
        Me.btnDown.Location = New System.Drawing.Point(794, 181)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(56, 40)
        Me.btnDown.TabIndex = 1
        '
        'pnlSearchCriteria
        '
        Me.pnlSearchCriteria.Controls.Add(Me.optSupplier)
        Me.pnlSearchCriteria.Controls.Add(Me.optBarcode)
        Me.pnlSearchCriteria.Controls.Add(Me.optItemName)
        Me.pnlSearchCriteria.Controls.Add(Me.CheckBox1)
        Me.pnlSearchCriteria.Controls.Add(Me.btnSearch)
        Me.pnlSearchCriteria.Controls.Add(Me.lnkAdvance)
        Me.pnlSearchCriteria.Controls.Add(Me.txtSearchText)
        Me.pnlSearchCriteria.Controls.Add(Me.cmbSearchField)
        Me.pnlSearchCriteria.Controls.Add(Me.cmbSearchOption)
        Me.pnlSearchCriteria.Controls.Add(Me.optItemID)
        Me.pnlSearchCriteria.Controls.Add(Me.optStockType)
        Me.pnlSearchCriteria.Controls.Add(Me.optDescription)
        Me.pnlSearchCriteria.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearchCriteria.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSearchCriteria.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearchCriteria.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearchCriteria.Name = "pnlSearchCriteria"
        Me.pnlSearchCriteria.Size = New System.Drawing.Size(872, 84)
        Me.pnlSearchCriteria.TabIndex = 1
        '
        'optSupplier
        '
        Me.optSupplier.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSupplier.Location = New System.Drawing.Point(133, 85)
        Me.optSupplier.Name = "optSupplier"
        Me.optSupplier.Size = New System.Drawing.Size(100, 16)
        Me.optSupplier.TabIndex = 12
        Me.optSupplier.Text = "Supplier"
        '
        'optBarcode
        '
        Me.optBarcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optBarcode.Location = New System.Drawing.Point(16, 56)
        Me.optBarcode.Name = "optBarcode"
        Me.optBarcode.Size = New System.Drawing.Size(100, 16)
        Me.optBarcode.TabIndex = 11
        Me.optBarcode.Text = "Barcode"
        '
        'optItemName
        '
        Me.optItemName.Checked = True
        Me.optItemName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optItemName.Location = New System.Drawing.Point(133, 56)
        Me.optItemName.Name = "optItemName"
        Me.optItemName.Size = New System.Drawing.Size(100, 16)
        Me.optItemName.TabIndex = 10
        Me.optItemName.TabStop = True
        Me.optItemName.Text = "Item name"
        '
        'CheckBox1
        '
        Me.CheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(512, 54)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(144, 20)
        Me.CheckBox1.TabIndex = 9
        Me.CheckBox1.Text = "Search within results"
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.Location = New System.Drawing.Point(788, 12)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(72, 56)
        Me.btnSearch.TabIndex = 8
        '
        'lnkAdvance
        '
        Me.lnkAdvance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkAdvance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkAdvance.Location = New System.Drawing.Point(664, 56)
        Me.lnkAdvance.Name = "lnkAdvance"
        Me.lnkAdvance.Size = New System.Drawing.Size(112, 16)
        Me.lnkAdvance.TabIndex = 7
        Me.lnkAdvance.TabStop = True
        Me.lnkAdvance.Text = "Advanced  >>"
        '
        'txtSearchText
        '
        Me.txtSearchText.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchText.Location = New System.Drawing.Point(176, 15)
        Me.txtSearchText.Name = "txtSearchText"
        Me.txtSearchText.Size = New System.Drawing.Size(232, 23)
        Me.txtSearchText.TabIndex = 6
        Me.txtSearchText.Text = ""
        '
        'cmbSearchField
        '
        Me.cmbSearchField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSearchField.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSearchField.ItemHeight = 16
        Me.cmbSearchField.Location = New System.Drawing.Point(12, 15)
        Me.cmbSearchField.Name = "cmbSearchField"
        Me.cmbSearchField.Size = New System.Drawing.Size(148, 24)
        Me.cmbSearchField.TabIndex = 4
        '
        'cmbSearchOption
        '
        Me.cmbSearchOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSearchOption.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSearchOption.ItemHeight = 16
        Me.cmbSearchOption.Location = New System.Drawing.Point(424, 15)
        Me.cmbSearchOption.Name = "cmbSearchOption"
        Me.cmbSearchOption.Size = New System.Drawing.Size(144, 24)
        Me.cmbSearchOption.TabIndex = 5
        '
        'optItemID
        '
        Me.optItemID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optItemID.Location = New System.Drawing.Point(250, 56)
        Me.optItemID.Name = "optItemID"
        Me.optItemID.Size = New System.Drawing.Size(100, 16)
        Me.optItemID.TabIndex = 10
        Me.optItemID.Text = "Item ID"
        '
        'optStockType
        '
        Me.optStockType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optStockType.Location = New System.Drawing.Point(16, 85)
        Me.optStockType.Name = "optStockType"
        Me.optStockType.Size = New System.Drawing.Size(100, 16)
        Me.optStockType.TabIndex = 11
        Me.optStockType.Text = "Stock type"
        '
        'optDescription
        '
        Me.optDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDescription.Location = New System.Drawing.Point(367, 56)
        Me.optDescription.Name = "optDescription"
        Me.optDescription.Size = New System.Drawing.Size(96, 16)
        Me.optDescription.TabIndex = 12
        Me.optDescription.Text = "Description"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblInfo)
        Me.Panel2.Controls.Add(Me.btnSelect)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 366)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(872, 104)
        Me.Panel2.TabIndex = 2
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblInfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(0, 80)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(872, 24)
        Me.lblInfo.TabIndex = 3
        Me.lblInfo.Text = "lblInfo"
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelect.Image = CType(resources.GetObject("btnSelect.Image"), System.Drawing.Image)
        Me.btnSelect.Location = New System.Drawing.Point(704, 12)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(72, 56)
        Me.btnSelect.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(788, 12)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(72, 56)
        Me.btnClose.TabIndex = 0
        '
        'frmItemSearch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(872, 470)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pannel2)
        Me.Controls.Add(Me.pnlSearchCriteria)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(880, 504)
        Me.Name = "frmItemSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Item search"
        Me.pannel2.ResumeLayout(False)
        CType(Me.dgSearchResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearchCriteria.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
