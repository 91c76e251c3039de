<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSupplierDespatchSimple
    Inherits frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSupplierDespatchSimple))
        Me.dgvDespatchedItems = New System.Windows.Forms.DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbLocation2 = New System.Windows.Forms.ComboBox()
        Me.lblQuantity = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dgvSelectItems = New System.Windows.Forms.DataGridView()
        Me.cmbLocation1 = New System.Windows.Forms.ComboBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.lblOutstanding = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.lblDespatched = New System.Windows.Forms.Label()
        Me.lblReturned = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtScan = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlDespatchedItems = New System.Windows.Forms.Panel()
        Me.pnlSelectQuantity = New System.Windows.Forms.Panel()
        Me.lblBinbulk = New System.Windows.Forms.Label()
        Me.cmbbinBulkNT = New System.Windows.Forms.ComboBox()
        Me.txtQuantity = New callarel.NumericTextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.lblAvailable = New System.Windows.Forms.Label()
        Me.pnlSelectItems = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        CType(Me.dgvDespatchedItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSelectItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.pnlDespatchedItems.SuspendLayout()
        Me.pnlSelectQuantity.SuspendLayout()
        Me.pnlSelectItems.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvDespatchedItems
        '
        Me.dgvDespatchedItems.Location = New System.Drawing.Point(5, 3)
        Me.dgvDespatchedItems.Name = "dgvDespatchedItems"
        Me.dgvDespatchedItems.Size = New System.Drawing.Size(555, 135)
        Me.dgvDespatchedItems.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 209
        Me.Label5.Text = "Location:"
        '
        'cmbLocation2
        '
        Me.cmbLocation2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation2.FormattingEnabled = True
        Me.cmbLocation2.Location = New System.Drawing.Point(109, 3)
        Me.cmbLocation2.Name = "cmbLocation2"
        Me.cmbLocation2.Size = New System.Drawing.Size(198, 21)
        Me.cmbLocation2.TabIndex = 0
        '
        'lblQuantity
        '
        Me.lblQuantity.BackColor = System.Drawing.Color.Transparent
        Me.lblQuantity.Location = New System.Drawing.Point(5, 57)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(53, 13)
        Me.lblQuantity.TabIndex = 211
        Me.lblQuantity.Text = "Quantity:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(5, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 13)
        Me.Label6.TabIndex = 208
        Me.Label6.Text = "Location:"
        Me.Label6.Visible = False
        '
        'dgvSelectItems
        '
        Me.dgvSelectItems.Location = New System.Drawing.Point(5, 5)
        Me.dgvSelectItems.Name = "dgvSelectItems"
        Me.dgvSelectItems.Size = New System.Drawing.Size(555, 138)
        Me.dgvSelectItems.TabIndex = 1
        '
        'cmbLocation1
        '
        Me.cmbLocation1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation1.FormattingEnabled = True
        Me.cmbLocation1.Location = New System.Drawing.Point(109, 5)
        Me.cmbLocation1.Name = "cmbLocation1"
        Me.cmbLocation1.Size = New System.Drawing.Size(198, 21)
        Me.cmbLocation1.TabIndex = 0
        Me.cmbLocation1.Visible = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = Global.callarel.My.MySettings.Default.PanelBackColor
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.exit_24x24
        Me.btnClose.Location = New System.Drawing.Point(475, 299)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = Global.callarel.My.MySettings.Default.PanelBackColor
        Me.Panel1.Controls.Add(Me.btnPrevious)
        Me.Panel1.Controls.Add(Me.btnNext)
        Me.Panel1.Controls.Add(Me.lblOutstanding)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.lblProductName)
        Me.Panel1.Controls.Add(Me.lblDespatched)
        Me.Panel1.Controls.Add(Me.lblReturned)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtScan)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(575, 127)
        Me.Panel1.TabIndex = 0
        '
        'btnPrevious
        '
        Me.btnPrevious.BackColor = System.Drawing.Color.Transparent
        Me.btnPrevious.BackgroundImage = CType(resources.GetObject("btnPrevious.BackgroundImage"), System.Drawing.Image)
        Me.btnPrevious.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrevious.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnPrevious.Image = WinResourceFile.ss_sub_previous
        Me.btnPrevious.Location = New System.Drawing.Point(379, 83)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(90, 38)
        Me.btnPrevious.TabIndex = 211
        Me.btnPrevious.Text = "Previous"
        Me.btnPrevious.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrevious.UseVisualStyleBackColor = False
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.BackgroundImage = CType(resources.GetObject("btnNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNext.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNext.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnNext.Image = WinResourceFile.ss_sub_next
        Me.btnNext.Location = New System.Drawing.Point(475, 83)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(90, 38)
        Me.btnNext.TabIndex = 210
        Me.btnNext.Text = "Next"
        Me.btnNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'lblOutstanding
        '
        Me.lblOutstanding.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutstanding.Location = New System.Drawing.Point(293, 70)
        Me.lblOutstanding.Name = "lblOutstanding"
        Me.lblOutstanding.Size = New System.Drawing.Size(63, 21)
        Me.lblOutstanding.TabIndex = 207
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(201, 70)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 13)
        Me.Label8.TabIndex = 206
        Me.Label8.Text = "Outstanding:"
        '
        'lblProductName
        '
        Me.lblProductName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductName.Location = New System.Drawing.Point(109, 44)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(454, 21)
        Me.lblProductName.TabIndex = 203
        '
        'lblDespatched
        '
        Me.lblDespatched.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDespatched.Location = New System.Drawing.Point(109, 96)
        Me.lblDespatched.Name = "lblDespatched"
        Me.lblDespatched.Size = New System.Drawing.Size(63, 21)
        Me.lblDespatched.TabIndex = 205
        '
        'lblReturned
        '
        Me.lblReturned.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReturned.Location = New System.Drawing.Point(109, 70)
        Me.lblReturned.Name = "lblReturned"
        Me.lblReturned.Size = New System.Drawing.Size(63, 21)
        Me.lblReturned.TabIndex = 204
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(11, 34)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(556, 1)
        Me.GroupBox2.TabIndex = 34
        Me.GroupBox2.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(10, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 13)
        Me.Label4.TabIndex = 200
        Me.Label4.Text = "Product Name:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(10, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 13)
        Me.Label3.TabIndex = 202
        Me.Label3.Text = "Despatched:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(10, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 201
        Me.Label2.Text = "Returned:"
        '
        'txtScan
        '
        Me.txtScan.Location = New System.Drawing.Point(109, 7)
        Me.txtScan.Name = "txtScan"
        Me.txtScan.Size = New System.Drawing.Size(182, 21)
        Me.txtScan.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Scan Item:"
        '
        'pnlDespatchedItems
        '
        Me.pnlDespatchedItems.BackColor = Global.callarel.My.MySettings.Default.PanelBackColor
        Me.pnlDespatchedItems.Controls.Add(Me.dgvDespatchedItems)
        Me.pnlDespatchedItems.Location = New System.Drawing.Point(5, 133)
        Me.pnlDespatchedItems.Name = "pnlDespatchedItems"
        Me.pnlDespatchedItems.Size = New System.Drawing.Size(570, 152)
        Me.pnlDespatchedItems.TabIndex = 2
        '
        'pnlSelectQuantity
        '
        Me.pnlSelectQuantity.BackColor = Global.callarel.My.MySettings.Default.PanelBackColor
        Me.pnlSelectQuantity.Controls.Add(Me.lblBinbulk)
        Me.pnlSelectQuantity.Controls.Add(Me.cmbbinBulkNT)
        Me.pnlSelectQuantity.Controls.Add(Me.txtQuantity)
        Me.pnlSelectQuantity.Controls.Add(Me.Label33)
        Me.pnlSelectQuantity.Controls.Add(Me.Label5)
        Me.pnlSelectQuantity.Controls.Add(Me.lblQuantity)
        Me.pnlSelectQuantity.Controls.Add(Me.lblAvailable)
        Me.pnlSelectQuantity.Controls.Add(Me.cmbLocation2)
        Me.pnlSelectQuantity.Location = New System.Drawing.Point(5, 133)
        Me.pnlSelectQuantity.Name = "pnlSelectQuantity"
        Me.pnlSelectQuantity.Size = New System.Drawing.Size(570, 152)
        Me.pnlSelectQuantity.TabIndex = 3
        '
        'lblBinbulk
        '
        Me.lblBinbulk.AutoSize = True
        Me.lblBinbulk.BackColor = System.Drawing.Color.Transparent
        Me.lblBinbulk.Location = New System.Drawing.Point(313, 8)
        Me.lblBinbulk.Name = "lblBinbulk"
        Me.lblBinbulk.Size = New System.Drawing.Size(48, 13)
        Me.lblBinbulk.TabIndex = 215
        Me.lblBinbulk.Text = "Bin/Bulk:"
        '
        'cmbbinBulkNT
        '
        Me.cmbbinBulkNT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbbinBulkNT.FormattingEnabled = True
        Me.cmbbinBulkNT.Location = New System.Drawing.Point(364, 3)
        Me.cmbbinBulkNT.Name = "cmbbinBulkNT"
        Me.cmbbinBulkNT.Size = New System.Drawing.Size(194, 21)
        Me.cmbbinBulkNT.TabIndex = 216
        '
        'txtQuantity
        '
        Me.txtQuantity.Location = New System.Drawing.Point(109, 53)
        Me.txtQuantity.MaxLength = 4
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(61, 21)
        Me.txtQuantity.TabIndex = 1
        Me.txtQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Location = New System.Drawing.Point(3, 33)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(54, 13)
        Me.Label33.TabIndex = 210
        Me.Label33.Text = "Available:"
        '
        'lblAvailable
        '
        Me.lblAvailable.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvailable.Location = New System.Drawing.Point(106, 29)
        Me.lblAvailable.Name = "lblAvailable"
        Me.lblAvailable.Size = New System.Drawing.Size(63, 21)
        Me.lblAvailable.TabIndex = 212
        '
        'pnlSelectItems
        '
        Me.pnlSelectItems.BackColor = Global.callarel.My.MySettings.Default.PanelBackColor
        Me.pnlSelectItems.Controls.Add(Me.Label6)
        Me.pnlSelectItems.Controls.Add(Me.cmbLocation1)
        Me.pnlSelectItems.Controls.Add(Me.dgvSelectItems)
        Me.pnlSelectItems.Location = New System.Drawing.Point(5, 133)
        Me.pnlSelectItems.Name = "pnlSelectItems"
        Me.pnlSelectItems.Size = New System.Drawing.Size(570, 152)
        Me.pnlSelectItems.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(5, 291)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(562, 1)
        Me.GroupBox1.TabIndex = 208
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'btnOK
        '
        Me.btnOK.BackColor = Global.callarel.My.MySettings.Default.PanelBackColor
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = WinResourceFile.ss_sub_ok
        Me.btnOK.Location = New System.Drawing.Point(380, 299)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 209
        Me.btnOK.Text = "Ok"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.BackColor = System.Drawing.Color.Transparent
        Me.chkSelectAll.Location = New System.Drawing.Point(5, 299)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(69, 17)
        Me.chkSelectAll.TabIndex = 210
        Me.chkSelectAll.Text = "Select All"
        Me.chkSelectAll.UseVisualStyleBackColor = False
        '
        'frmSupplierDespatchSimple
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(575, 345)
        Me.Controls.Add(Me.chkSelectAll)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.pnlSelectQuantity)
        Me.Controls.Add(Me.pnlDespatchedItems)
        Me.Controls.Add(Me.pnlSelectItems)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSupplierDespatchSimple"
        Me.Text = "despatch item"
        CType(Me.dgvDespatchedItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSelectItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlDespatchedItems.ResumeLayout(False)
        Me.pnlSelectQuantity.ResumeLayout(False)
        Me.pnlSelectQuantity.PerformLayout()
        Me.pnlSelectItems.ResumeLayout(False)
        Me.pnlSelectItems.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtScan As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvDespatchedItems As System.Windows.Forms.DataGridView
    Friend WithEvents lblQuantity As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents cmbLocation2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dgvSelectItems As System.Windows.Forms.DataGridView
    Friend WithEvents cmbLocation1 As System.Windows.Forms.ComboBox
    Friend WithEvents pnlDespatchedItems As System.Windows.Forms.Panel
    Friend WithEvents pnlSelectQuantity As System.Windows.Forms.Panel
    Friend WithEvents pnlSelectItems As System.Windows.Forms.Panel
    Friend WithEvents lblReturned As System.Windows.Forms.Label
    Friend WithEvents lblDespatched As System.Windows.Forms.Label
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents lblAvailable As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents lblOutstanding As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtQuantity As NumericTextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents lblBinbulk As System.Windows.Forms.Label
    Friend WithEvents cmbbinBulkNT As System.Windows.Forms.ComboBox
    Friend WithEvents chkSelectAll As CheckBox
End Class
