<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRestockItem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRestockItem))
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.btnProSearch = New System.Windows.Forms.Button
        Me.btnSearch = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtTrackableDetail = New System.Windows.Forms.TextBox
        Me.cmbFilterStatus = New System.Windows.Forms.ComboBox
        Me.cmbFilterLocation = New System.Windows.Forms.ComboBox
        Me.cmbProduct = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlBody = New System.Windows.Forms.Panel
        Me.btnApply = New System.Windows.Forms.Button
        Me.chkMoveStatus = New System.Windows.Forms.CheckBox
        Me.cmbMoveStatus = New System.Windows.Forms.ComboBox
        Me.cmbMoveLocation = New System.Windows.Forms.ComboBox
        Me.chkMoveLocation = New System.Windows.Forms.CheckBox
        Me.pnlTrackableHold = New System.Windows.Forms.Panel
        Me.dgItem = New System.Windows.Forms.DataGrid
        Me.pnlNonTrackableHold = New System.Windows.Forms.Panel
        Me.itxtNonTrackableTransfer = New callarel.IntegerTextBox
        Me.itxtNonTrackableAvailable = New callarel.IntegerTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlSearch.SuspendLayout()
        Me.pnlBody.SuspendLayout()
        Me.pnlTrackableHold.SuspendLayout()
        CType(Me.dgItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNonTrackableHold.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearch.Controls.Add(Me.btnProSearch)
        Me.pnlSearch.Controls.Add(Me.btnSearch)
        Me.pnlSearch.Controls.Add(Me.GroupBox1)
        Me.pnlSearch.Controls.Add(Me.txtTrackableDetail)
        Me.pnlSearch.Controls.Add(Me.cmbFilterStatus)
        Me.pnlSearch.Controls.Add(Me.cmbFilterLocation)
        Me.pnlSearch.Controls.Add(Me.cmbProduct)
        Me.pnlSearch.Controls.Add(Me.Label4)
        Me.pnlSearch.Controls.Add(Me.Label3)
        Me.pnlSearch.Controls.Add(Me.Label2)
        Me.pnlSearch.Controls.Add(Me.Label1)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(644, 73)
        Me.pnlSearch.TabIndex = 0
        '
        'btnProSearch
        '
        Me.btnProSearch.BackgroundImage = CType(resources.GetObject("btnProSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnProSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnProSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnProSearch.Image = WinResourceFile.ss_sub_find_16
        Me.btnProSearch.Location = New System.Drawing.Point(330, 36)
        Me.btnProSearch.Name = "btnProSearch"
        Me.btnProSearch.Size = New System.Drawing.Size(25, 22)
        Me.btnProSearch.TabIndex = 6
        Me.btnProSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProSearch.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Image = WinResourceFile.ss_sub_find_16
        Me.btnSearch.Location = New System.Drawing.Point(330, 11)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(25, 22)
        Me.btnSearch.TabIndex = 1
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(644, 4)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'txtTrackableDetail
        '
        Me.txtTrackableDetail.Location = New System.Drawing.Point(119, 12)
        Me.txtTrackableDetail.Name = "txtTrackableDetail"
        Me.txtTrackableDetail.Size = New System.Drawing.Size(205, 21)
        Me.txtTrackableDetail.TabIndex = 0
        '
        'cmbFilterStatus
        '
        Me.cmbFilterStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFilterStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilterStatus.FormattingEnabled = True
        Me.cmbFilterStatus.Location = New System.Drawing.Point(456, 12)
        Me.cmbFilterStatus.Name = "cmbFilterStatus"
        Me.cmbFilterStatus.Size = New System.Drawing.Size(172, 21)
        Me.cmbFilterStatus.TabIndex = 2
        '
        'cmbFilterLocation
        '
        Me.cmbFilterLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFilterLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilterLocation.FormattingEnabled = True
        Me.cmbFilterLocation.Location = New System.Drawing.Point(456, 37)
        Me.cmbFilterLocation.Name = "cmbFilterLocation"
        Me.cmbFilterLocation.Size = New System.Drawing.Size(172, 21)
        Me.cmbFilterLocation.TabIndex = 3
        '
        'cmbProduct
        '
        Me.cmbProduct.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbProduct.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbProduct.FormattingEnabled = True
        Me.cmbProduct.Location = New System.Drawing.Point(119, 37)
        Me.cmbProduct.Name = "cmbProduct"
        Me.cmbProduct.Size = New System.Drawing.Size(205, 21)
        Me.cmbProduct.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Trackable Details :"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(367, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Item Status :"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(367, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Item Location:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Product:"
        '
        'pnlBody
        '
        Me.pnlBody.BackColor = System.Drawing.Color.Transparent
        Me.pnlBody.Controls.Add(Me.btnApply)
        Me.pnlBody.Controls.Add(Me.chkMoveStatus)
        Me.pnlBody.Controls.Add(Me.cmbMoveStatus)
        Me.pnlBody.Controls.Add(Me.cmbMoveLocation)
        Me.pnlBody.Controls.Add(Me.chkMoveLocation)
        Me.pnlBody.Controls.Add(Me.pnlTrackableHold)
        Me.pnlBody.Controls.Add(Me.pnlNonTrackableHold)
        Me.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBody.Location = New System.Drawing.Point(0, 73)
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.Padding = New System.Windows.Forms.Padding(0, 0, 10, 10)
        Me.pnlBody.Size = New System.Drawing.Size(644, 263)
        Me.pnlBody.TabIndex = 1
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.BackgroundImage = CType(resources.GetObject("btnApply.BackgroundImage"), System.Drawing.Image)
        Me.btnApply.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnApply.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnApply.Image = CType(resources.GetObject("btnApply.Image"), System.Drawing.Image)
        Me.btnApply.Location = New System.Drawing.Point(538, 99)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(90, 38)
        Me.btnApply.TabIndex = 9
        Me.btnApply.Text = "Apply"
        Me.btnApply.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'chkMoveStatus
        '
        Me.chkMoveStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMoveStatus.AutoSize = True
        Me.chkMoveStatus.Location = New System.Drawing.Point(429, 16)
        Me.chkMoveStatus.Name = "chkMoveStatus"
        Me.chkMoveStatus.Size = New System.Drawing.Size(201, 17)
        Me.chkMoveStatus.TabIndex = 5
        Me.chkMoveStatus.Text = "Change status of selected item(s) to"
        Me.chkMoveStatus.UseVisualStyleBackColor = True
        '
        'cmbMoveStatus
        '
        Me.cmbMoveStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbMoveStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMoveStatus.Enabled = False
        Me.cmbMoveStatus.FormattingEnabled = True
        Me.cmbMoveStatus.Location = New System.Drawing.Point(468, 33)
        Me.cmbMoveStatus.Name = "cmbMoveStatus"
        Me.cmbMoveStatus.Size = New System.Drawing.Size(160, 21)
        Me.cmbMoveStatus.TabIndex = 6
        '
        'cmbMoveLocation
        '
        Me.cmbMoveLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbMoveLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMoveLocation.Enabled = False
        Me.cmbMoveLocation.FormattingEnabled = True
        Me.cmbMoveLocation.Location = New System.Drawing.Point(468, 74)
        Me.cmbMoveLocation.Name = "cmbMoveLocation"
        Me.cmbMoveLocation.Size = New System.Drawing.Size(160, 21)
        Me.cmbMoveLocation.TabIndex = 8
        '
        'chkMoveLocation
        '
        Me.chkMoveLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMoveLocation.AutoSize = True
        Me.chkMoveLocation.Location = New System.Drawing.Point(429, 57)
        Me.chkMoveLocation.Name = "chkMoveLocation"
        Me.chkMoveLocation.Size = New System.Drawing.Size(147, 17)
        Me.chkMoveLocation.TabIndex = 7
        Me.chkMoveLocation.Text = "Move selected item(s) to "
        Me.chkMoveLocation.UseVisualStyleBackColor = True
        '
        'pnlTrackableHold
        '
        Me.pnlTrackableHold.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTrackableHold.Controls.Add(Me.dgItem)
        Me.pnlTrackableHold.Location = New System.Drawing.Point(0, 0)
        Me.pnlTrackableHold.Name = "pnlTrackableHold"
        Me.pnlTrackableHold.Size = New System.Drawing.Size(420, 206)
        Me.pnlTrackableHold.TabIndex = 6
        '
        'dgItem
        '
        Me.dgItem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgItem.DataMember = ""
        Me.dgItem.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgItem.Location = New System.Drawing.Point(15, 6)
        Me.dgItem.Name = "dgItem"
        Me.dgItem.Size = New System.Drawing.Size(402, 191)
        Me.dgItem.TabIndex = 0
        '
        'pnlNonTrackableHold
        '
        Me.pnlNonTrackableHold.Controls.Add(Me.itxtNonTrackableTransfer)
        Me.pnlNonTrackableHold.Controls.Add(Me.itxtNonTrackableAvailable)
        Me.pnlNonTrackableHold.Controls.Add(Me.Label6)
        Me.pnlNonTrackableHold.Controls.Add(Me.Label5)
        Me.pnlNonTrackableHold.Location = New System.Drawing.Point(4, 3)
        Me.pnlNonTrackableHold.Name = "pnlNonTrackableHold"
        Me.pnlNonTrackableHold.Size = New System.Drawing.Size(419, 82)
        Me.pnlNonTrackableHold.TabIndex = 7
        '
        'itxtNonTrackableTransfer
        '
        Me.itxtNonTrackableTransfer.Location = New System.Drawing.Point(115, 38)
        Me.itxtNonTrackableTransfer.MaxLength = 5
        Me.itxtNonTrackableTransfer.Name = "itxtNonTrackableTransfer"
        Me.itxtNonTrackableTransfer.Size = New System.Drawing.Size(67, 21)
        Me.itxtNonTrackableTransfer.TabIndex = 4
        '
        'itxtNonTrackableAvailable
        '
        Me.itxtNonTrackableAvailable.Location = New System.Drawing.Point(115, 11)
        Me.itxtNonTrackableAvailable.Name = "itxtNonTrackableAvailable"
        Me.itxtNonTrackableAvailable.ReadOnly = True
        Me.itxtNonTrackableAvailable.Size = New System.Drawing.Size(67, 21)
        Me.itxtNonTrackableAvailable.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 41)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(113, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Transfer Quantity :"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(113, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Available Quantity :"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Location = New System.Drawing.Point(0, 1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(641, 4)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Controls.Add(Me.GroupBox2)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 285)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(644, 51)
        Me.pnlFooter.TabIndex = 2
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(539, 9)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmRestockItem
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(644, 336)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlBody)
        Me.Controls.Add(Me.pnlSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmRestockItem"
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.pnlBody.ResumeLayout(False)
        Me.pnlBody.PerformLayout()
        Me.pnlTrackableHold.ResumeLayout(False)
        CType(Me.dgItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNonTrackableHold.ResumeLayout(False)
        Me.pnlNonTrackableHold.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents pnlBody As System.Windows.Forms.Panel
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbProduct As System.Windows.Forms.ComboBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents dgItem As System.Windows.Forms.DataGrid
    Friend WithEvents txtTrackableDetail As System.Windows.Forms.TextBox
    Friend WithEvents cmbFilterStatus As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFilterLocation As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbMoveLocation As System.Windows.Forms.ComboBox
    Friend WithEvents chkMoveLocation As System.Windows.Forms.CheckBox
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents chkMoveStatus As System.Windows.Forms.CheckBox
    Friend WithEvents cmbMoveStatus As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlTrackableHold As System.Windows.Forms.Panel
    Friend WithEvents pnlNonTrackableHold As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents itxtNonTrackableTransfer As callarel.IntegerTextBox
    Friend WithEvents itxtNonTrackableAvailable As callarel.IntegerTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnProSearch As System.Windows.Forms.Button
End Class
