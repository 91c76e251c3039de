Partial Class frmHeadOfficeReturnDetail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHeadOfficeReturnDetail))
        Me.pnlDetail = New System.Windows.Forms.Panel()
        Me.pnlDetailMain = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.dgSRItem = New System.Windows.Forms.DataGridView()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.dgSRDetail = New System.Windows.Forms.DataGridView()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblReceivingSite = New System.Windows.Forms.Label()
        Me.pnlSearchFilter = New System.Windows.Forms.Panel()
        Me.lblTrackableNumber = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbTrackableFormat = New System.Windows.Forms.ComboBox()
        Me.txtTrackableNumber = New System.Windows.Forms.TextBox()
        Me.tbxBarCode = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tbxProductName = New System.Windows.Forms.TextBox()
        Me.tbxProductCode = New System.Windows.Forms.TextBox()
        Me.cbxSelectedOnly = New System.Windows.Forms.CheckBox()
        Me.cbxAllProducts = New System.Windows.Forms.CheckBox()
        Me.lblReturnSite = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.pnlDetail.SuspendLayout()
        Me.pnlDetailMain.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.dgSRItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.dgSRDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFooter.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlSearchFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlDetail
        '
        Me.pnlDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlDetail.BackColor = System.Drawing.Color.Transparent
        Me.pnlDetail.Controls.Add(Me.pnlDetailMain)
        Me.pnlDetail.Location = New System.Drawing.Point(-37, 10)
        Me.pnlDetail.Name = "pnlDetail"
        Me.pnlDetail.Size = New System.Drawing.Size(820, 611)
        Me.pnlDetail.TabIndex = 1
        '
        'pnlDetailMain
        '
        Me.pnlDetailMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlDetailMain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlDetailMain.Controls.Add(Me.Panel1)
        Me.pnlDetailMain.Controls.Add(Me.pnlFooter)
        Me.pnlDetailMain.Controls.Add(Me.GroupBox2)
        Me.pnlDetailMain.Location = New System.Drawing.Point(50, 5)
        Me.pnlDetailMain.Name = "pnlDetailMain"
        Me.pnlDetailMain.Size = New System.Drawing.Size(767, 608)
        Me.pnlDetailMain.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Splitter1)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 176)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.Panel1.Size = New System.Drawing.Size(767, 381)
        Me.Panel1.TabIndex = 21
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.dgSRItem)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 188)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(767, 183)
        Me.Panel3.TabIndex = 24
        '
        'dgSRItem
        '
        Me.dgSRItem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSRItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgSRItem.Location = New System.Drawing.Point(0, 0)
        Me.dgSRItem.Name = "dgSRItem"
        Me.dgSRItem.Size = New System.Drawing.Size(767, 183)
        Me.dgSRItem.TabIndex = 20
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 183)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(767, 5)
        Me.Splitter1.TabIndex = 23
        Me.Splitter1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dgSRDetail)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 10)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(767, 173)
        Me.Panel2.TabIndex = 22
        '
        'dgSRDetail
        '
        Me.dgSRDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSRDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgSRDetail.Location = New System.Drawing.Point(0, 0)
        Me.dgSRDetail.Name = "dgSRDetail"
        Me.dgSRDetail.Size = New System.Drawing.Size(767, 173)
        Me.dgSRDetail.TabIndex = 19
        '
        'pnlFooter
        '
        Me.pnlFooter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlFooter.Controls.Add(Me.GroupBox3)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Controls.Add(Me.btnCancel)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 557)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(767, 51)
        Me.pnlFooter.TabIndex = 17
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox3.Location = New System.Drawing.Point(-6, 1)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(779, 1)
        Me.GroupBox3.TabIndex = 221
        Me.GroupBox3.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Image = WinResourceFile.exit_24x24
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnClose.Location = New System.Drawing.Point(676, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "C&lose"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Image = WinResourceFile.undo_24x24
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(583, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lblReceivingSite)
        Me.GroupBox2.Controls.Add(Me.pnlSearchFilter)
        Me.GroupBox2.Controls.Add(Me.cbxSelectedOnly)
        Me.GroupBox2.Controls.Add(Me.cbxAllProducts)
        Me.GroupBox2.Controls.Add(Me.lblReturnSite)
        Me.GroupBox2.Controls.Add(Me.btnSearch)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(767, 176)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(-6, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(779, 1)
        Me.GroupBox1.TabIndex = 220
        Me.GroupBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(468, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "Receiving Site:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(12, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 37
        Me.Label2.Text = "Returning Site:"
        '
        'lblReceivingSite
        '
        Me.lblReceivingSite.BackColor = System.Drawing.Color.Transparent
        Me.lblReceivingSite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceivingSite.Location = New System.Drawing.Point(581, 16)
        Me.lblReceivingSite.Name = "lblReceivingSite"
        Me.lblReceivingSite.Size = New System.Drawing.Size(180, 16)
        Me.lblReceivingSite.TabIndex = 35
        Me.lblReceivingSite.Text = "Receiving Site:"
        '
        'pnlSearchFilter
        '
        Me.pnlSearchFilter.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearchFilter.Controls.Add(Me.lblTrackableNumber)
        Me.pnlSearchFilter.Controls.Add(Me.Label1)
        Me.pnlSearchFilter.Controls.Add(Me.cmbTrackableFormat)
        Me.pnlSearchFilter.Controls.Add(Me.txtTrackableNumber)
        Me.pnlSearchFilter.Controls.Add(Me.tbxBarCode)
        Me.pnlSearchFilter.Controls.Add(Me.Label16)
        Me.pnlSearchFilter.Controls.Add(Me.Label13)
        Me.pnlSearchFilter.Controls.Add(Me.Label15)
        Me.pnlSearchFilter.Controls.Add(Me.tbxProductName)
        Me.pnlSearchFilter.Controls.Add(Me.tbxProductCode)
        Me.pnlSearchFilter.Location = New System.Drawing.Point(1, 35)
        Me.pnlSearchFilter.Name = "pnlSearchFilter"
        Me.pnlSearchFilter.Size = New System.Drawing.Size(762, 87)
        Me.pnlSearchFilter.TabIndex = 30
        '
        'lblTrackableNumber
        '
        Me.lblTrackableNumber.AutoSize = True
        Me.lblTrackableNumber.Location = New System.Drawing.Point(468, 33)
        Me.lblTrackableNumber.Name = "lblTrackableNumber"
        Me.lblTrackableNumber.Size = New System.Drawing.Size(97, 13)
        Me.lblTrackableNumber.TabIndex = 36
        Me.lblTrackableNumber.Text = "Trackable Number:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(468, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Trackable Format:"
        '
        'cmbTrackableFormat
        '
        Me.cmbTrackableFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrackableFormat.Location = New System.Drawing.Point(581, 3)
        Me.cmbTrackableFormat.Name = "cmbTrackableFormat"
        Me.cmbTrackableFormat.Size = New System.Drawing.Size(180, 21)
        Me.cmbTrackableFormat.TabIndex = 34
        '
        'txtTrackableNumber
        '
        Me.txtTrackableNumber.Enabled = False
        Me.txtTrackableNumber.Location = New System.Drawing.Point(581, 30)
        Me.txtTrackableNumber.Name = "txtTrackableNumber"
        Me.txtTrackableNumber.Size = New System.Drawing.Size(180, 21)
        Me.txtTrackableNumber.TabIndex = 32
        '
        'tbxBarCode
        '
        Me.tbxBarCode.Location = New System.Drawing.Point(106, 58)
        Me.tbxBarCode.Name = "tbxBarCode"
        Me.tbxBarCode.Size = New System.Drawing.Size(180, 21)
        Me.tbxBarCode.TabIndex = 31
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(12, 61)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 14)
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "Bar Code:"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(12, 6)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 14)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Product Name:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(12, 34)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 16)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "Product Code:"
        '
        'tbxProductName
        '
        Me.tbxProductName.Location = New System.Drawing.Point(106, 3)
        Me.tbxProductName.Name = "tbxProductName"
        Me.tbxProductName.Size = New System.Drawing.Size(180, 21)
        Me.tbxProductName.TabIndex = 14
        '
        'tbxProductCode
        '
        Me.tbxProductCode.Location = New System.Drawing.Point(106, 31)
        Me.tbxProductCode.Name = "tbxProductCode"
        Me.tbxProductCode.Size = New System.Drawing.Size(180, 21)
        Me.tbxProductCode.TabIndex = 15
        '
        'cbxSelectedOnly
        '
        Me.cbxSelectedOnly.CheckAlign = System.Drawing.ContentAlignment.BottomRight
        Me.cbxSelectedOnly.Image = WinResourceFile.funnel_preferences
        Me.cbxSelectedOnly.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cbxSelectedOnly.Location = New System.Drawing.Point(370, 126)
        Me.cbxSelectedOnly.Name = "cbxSelectedOnly"
        Me.cbxSelectedOnly.Size = New System.Drawing.Size(128, 51)
        Me.cbxSelectedOnly.TabIndex = 18
        Me.cbxSelectedOnly.Text = "Selected Items Only"
        Me.cbxSelectedOnly.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cbxAllProducts
        '
        Me.cbxAllProducts.CheckAlign = System.Drawing.ContentAlignment.BottomRight
        Me.cbxAllProducts.Image = WinResourceFile.funnel_delete
        Me.cbxAllProducts.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cbxAllProducts.Location = New System.Drawing.Point(189, 126)
        Me.cbxAllProducts.Name = "cbxAllProducts"
        Me.cbxAllProducts.Size = New System.Drawing.Size(128, 51)
        Me.cbxAllProducts.TabIndex = 17
        Me.cbxAllProducts.Text = "Remove Filter"
        Me.cbxAllProducts.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblReturnSite
        '
        Me.lblReturnSite.BackColor = System.Drawing.Color.Transparent
        Me.lblReturnSite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReturnSite.Location = New System.Drawing.Point(106, 16)
        Me.lblReturnSite.Name = "lblReturnSite"
        Me.lblReturnSite.Size = New System.Drawing.Size(185, 16)
        Me.lblReturnSite.TabIndex = 34
        Me.lblReturnSite.Text = "Returning Site:"
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSearch.Location = New System.Drawing.Point(672, 124)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 12
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(344, 103)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(8, 27)
        Me.Label17.TabIndex = 11
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(24, 114)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(8, 26)
        Me.Label14.TabIndex = 5
        '
        'frmHeadOfficeReturnDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(796, 630)
        Me.Controls.Add(Me.pnlDetail)
        Me.MinimizeBox = False
        Me.Name = "frmHeadOfficeReturnDetail"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "head office return detail"
        Me.pnlDetail.ResumeLayout(False)
        Me.pnlDetailMain.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.dgSRItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.dgSRDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFooter.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pnlSearchFilter.ResumeLayout(False)
        Me.pnlSearchFilter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblReceivingSite As System.Windows.Forms.Label
    Friend WithEvents lblReturnSite As System.Windows.Forms.Label
    Friend WithEvents pnlSearchFilter As System.Windows.Forms.Panel
    Friend WithEvents cmbTrackableFormat As System.Windows.Forms.ComboBox
    Friend WithEvents txtTrackableNumber As System.Windows.Forms.TextBox
    Friend WithEvents tbxBarCode As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblTrackableNumber As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dgSRItem As System.Windows.Forms.DataGridView
    Friend WithEvents dgSRDetail As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlDetail As System.Windows.Forms.Panel
    Friend WithEvents pnlDetailMain As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbxAllProducts As System.Windows.Forms.CheckBox
    Friend WithEvents tbxProductCode As System.Windows.Forms.TextBox
    Friend WithEvents tbxProductName As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents cbxSelectedOnly As System.Windows.Forms.CheckBox

End Class
