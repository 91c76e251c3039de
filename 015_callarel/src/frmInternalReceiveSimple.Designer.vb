<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInternalReceiveSimple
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInternalReceiveSimple))
        Me.pnlMiddle = New System.Windows.Forms.Panel
        Me.btnReceive = New System.Windows.Forms.Button
        Me.lblPrice = New System.Windows.Forms.Label
        Me.txtReceivingPrice = New System.Windows.Forms.TextBox
        Me.btnReceiveAll = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblReceived = New System.Windows.Forms.Label
        Me.lblOrdered = New System.Windows.Forms.Label
        Me.lblProductName = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtQuantity = New System.Windows.Forms.TextBox
        Me.lblQuantity = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnAdvanceOption = New System.Windows.Forms.Button
        Me.cmbLocation = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtScanBarcode = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlTrackable = New System.Windows.Forms.Panel
        Me.pnlTrackableGrid = New System.Windows.Forms.Panel
        Me.dgvTrackableInfo = New System.Windows.Forms.DataGridView
        Me.TrackableFormat = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Value = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pnlTrackableError = New System.Windows.Forms.Panel
        Me.lblErrorMsg = New System.Windows.Forms.Label
        Me.pnlMiddle.SuspendLayout()
        Me.pnlTrackable.SuspendLayout()
        Me.pnlTrackableGrid.SuspendLayout()
        CType(Me.dgvTrackableInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTrackableError.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMiddle
        '
        Me.pnlMiddle.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlMiddle.Controls.Add(Me.pnlTrackable)
        Me.pnlMiddle.Controls.Add(Me.btnReceive)
        Me.pnlMiddle.Controls.Add(Me.lblPrice)
        Me.pnlMiddle.Controls.Add(Me.txtReceivingPrice)
        Me.pnlMiddle.Controls.Add(Me.btnReceiveAll)
        Me.pnlMiddle.Controls.Add(Me.GroupBox3)
        Me.pnlMiddle.Controls.Add(Me.lblReceived)
        Me.pnlMiddle.Controls.Add(Me.lblOrdered)
        Me.pnlMiddle.Controls.Add(Me.lblProductName)
        Me.pnlMiddle.Controls.Add(Me.btnOK)
        Me.pnlMiddle.Controls.Add(Me.txtQuantity)
        Me.pnlMiddle.Controls.Add(Me.lblQuantity)
        Me.pnlMiddle.Controls.Add(Me.btnClose)
        Me.pnlMiddle.Controls.Add(Me.btnAdvanceOption)
        Me.pnlMiddle.Controls.Add(Me.cmbLocation)
        Me.pnlMiddle.Controls.Add(Me.Label6)
        Me.pnlMiddle.Controls.Add(Me.Label5)
        Me.pnlMiddle.Controls.Add(Me.GroupBox2)
        Me.pnlMiddle.Controls.Add(Me.btnNext)
        Me.pnlMiddle.Controls.Add(Me.btnPrevious)
        Me.pnlMiddle.Controls.Add(Me.GroupBox1)
        Me.pnlMiddle.Controls.Add(Me.Label4)
        Me.pnlMiddle.Controls.Add(Me.Label3)
        Me.pnlMiddle.Controls.Add(Me.Label2)
        Me.pnlMiddle.Controls.Add(Me.txtScanBarcode)
        Me.pnlMiddle.Controls.Add(Me.Label1)
        Me.pnlMiddle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMiddle.Location = New System.Drawing.Point(10, 10)
        Me.pnlMiddle.Name = "pnlMiddle"
        Me.pnlMiddle.Size = New System.Drawing.Size(381, 392)
        Me.pnlMiddle.TabIndex = 0
        '
        'btnReceive
        '
        Me.btnReceive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReceive.BackgroundImage = CType(resources.GetObject("btnReceive.BackgroundImage"), System.Drawing.Image)
        Me.btnReceive.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnReceive.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnReceive.Image = WinResourceFile.ss_sub_receive_product
        Me.btnReceive.Location = New System.Drawing.Point(5, 353)
        Me.btnReceive.Name = "btnReceive"
        Me.btnReceive.Size = New System.Drawing.Size(90, 38)
        Me.btnReceive.TabIndex = 7
        Me.btnReceive.Text = "Receive"
        Me.btnReceive.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnReceive.UseVisualStyleBackColor = True
        '
        'lblPrice
        '
        Me.lblPrice.BackColor = System.Drawing.Color.Transparent
        Me.lblPrice.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrice.Location = New System.Drawing.Point(89, 175)
        Me.lblPrice.MinimumSize = New System.Drawing.Size(125, 21)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(125, 21)
        Me.lblPrice.TabIndex = 323
        Me.lblPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtReceivingPrice
        '
        Me.txtReceivingPrice.Location = New System.Drawing.Point(89, 178)
        Me.txtReceivingPrice.MaxLength = 9
        Me.txtReceivingPrice.Name = "txtReceivingPrice"
        Me.txtReceivingPrice.ReadOnly = True
        Me.txtReceivingPrice.Size = New System.Drawing.Size(126, 21)
        Me.txtReceivingPrice.TabIndex = 322
        Me.txtReceivingPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtReceivingPrice.Visible = False
        '
        'btnReceiveAll
        '
        Me.btnReceiveAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReceiveAll.BackgroundImage = CType(resources.GetObject("btnReceiveAll.BackgroundImage"), System.Drawing.Image)
        Me.btnReceiveAll.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnReceiveAll.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnReceiveAll.Image = WinResourceFile.ss_sub_receive_all
        Me.btnReceiveAll.Location = New System.Drawing.Point(100, 353)
        Me.btnReceiveAll.Name = "btnReceiveAll"
        Me.btnReceiveAll.Size = New System.Drawing.Size(90, 38)
        Me.btnReceiveAll.TabIndex = 8
        Me.btnReceiveAll.Text = "Receive All"
        Me.btnReceiveAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnReceiveAll.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox3.Location = New System.Drawing.Point(0, 346)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(381, 1)
        Me.GroupBox3.TabIndex = 320
        Me.GroupBox3.TabStop = False
        '
        'lblReceived
        '
        Me.lblReceived.BackColor = System.Drawing.Color.Transparent
        Me.lblReceived.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceived.Location = New System.Drawing.Point(89, 112)
        Me.lblReceived.Name = "lblReceived"
        Me.lblReceived.Size = New System.Drawing.Size(40, 21)
        Me.lblReceived.TabIndex = 319
        Me.lblReceived.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOrdered
        '
        Me.lblOrdered.BackColor = System.Drawing.Color.Transparent
        Me.lblOrdered.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrdered.Location = New System.Drawing.Point(89, 86)
        Me.lblOrdered.Name = "lblOrdered"
        Me.lblOrdered.Size = New System.Drawing.Size(40, 21)
        Me.lblOrdered.TabIndex = 318
        Me.lblOrdered.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProductName
        '
        Me.lblProductName.BackColor = System.Drawing.Color.Transparent
        Me.lblProductName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductName.Location = New System.Drawing.Point(89, 39)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(292, 42)
        Me.lblProductName.TabIndex = 7
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.Location = New System.Drawing.Point(216, 202)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(24, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOK.Visible = False
        '
        'txtQuantity
        '
        Me.txtQuantity.Location = New System.Drawing.Point(89, 203)
        Me.txtQuantity.MaxLength = 4
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(126, 21)
        Me.txtQuantity.TabIndex = 4
        Me.txtQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblQuantity
        '
        Me.lblQuantity.AutoSize = True
        Me.lblQuantity.BackColor = System.Drawing.Color.Transparent
        Me.lblQuantity.Location = New System.Drawing.Point(0, 206)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(53, 13)
        Me.lblQuantity.TabIndex = 316
        Me.lblQuantity.Text = "Quantity:"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(290, 353)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnAdvanceOption
        '
        Me.btnAdvanceOption.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAdvanceOption.BackgroundImage = CType(resources.GetObject("btnAdvanceOption.BackgroundImage"), System.Drawing.Image)
        Me.btnAdvanceOption.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAdvanceOption.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAdvanceOption.Image = WinResourceFile.ss_sub_advance
        Me.btnAdvanceOption.Location = New System.Drawing.Point(195, 353)
        Me.btnAdvanceOption.Name = "btnAdvanceOption"
        Me.btnAdvanceOption.Size = New System.Drawing.Size(90, 38)
        Me.btnAdvanceOption.TabIndex = 9
        Me.btnAdvanceOption.Text = "Advanced Options"
        Me.btnAdvanceOption.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAdvanceOption.UseVisualStyleBackColor = True
        '
        'cmbLocation
        '
        Me.cmbLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation.FormattingEnabled = True
        Me.cmbLocation.Location = New System.Drawing.Point(89, 149)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(292, 21)
        Me.cmbLocation.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(0, 179)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 13)
        Me.Label6.TabIndex = 315
        Me.Label6.Text = "Receiving Price:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(0, 149)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 314
        Me.Label5.Text = "Location:"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Location = New System.Drawing.Point(0, 30)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(381, 1)
        Me.GroupBox2.TabIndex = 313
        Me.GroupBox2.TabStop = False
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.BackgroundImage = CType(resources.GetObject("btnNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNext.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNext.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNext.Image = WinResourceFile.ss_sub_next
        Me.btnNext.Location = New System.Drawing.Point(290, 101)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(90, 38)
        Me.btnNext.TabIndex = 2
        Me.btnNext.Text = "Next"
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNext.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'btnPrevious
        '
        Me.btnPrevious.BackColor = System.Drawing.Color.Transparent
        Me.btnPrevious.BackgroundImage = CType(resources.GetObject("btnPrevious.BackgroundImage"), System.Drawing.Image)
        Me.btnPrevious.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrevious.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPrevious.Image = WinResourceFile.ss_sub_previous
        Me.btnPrevious.Location = New System.Drawing.Point(195, 101)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(90, 38)
        Me.btnPrevious.TabIndex = 1
        Me.btnPrevious.Text = "Previous"
        Me.btnPrevious.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrevious.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(0, 141)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(381, 1)
        Me.GroupBox1.TabIndex = 312
        Me.GroupBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(0, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 13)
        Me.Label4.TabIndex = 310
        Me.Label4.Text = "Product Name:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(0, 116)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 303
        Me.Label3.Text = "Received:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(0, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 301
        Me.Label2.Text = "Ordered:"
        '
        'txtScanBarcode
        '
        Me.txtScanBarcode.Location = New System.Drawing.Point(89, 2)
        Me.txtScanBarcode.MaxLength = 50
        Me.txtScanBarcode.Name = "txtScanBarcode"
        Me.txtScanBarcode.Size = New System.Drawing.Size(126, 21)
        Me.txtScanBarcode.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(0, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 299
        Me.Label1.Text = "Scan Barcode:"
        '
        'pnlTrackable
        '
        Me.pnlTrackable.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlTrackable.Controls.Add(Me.pnlTrackableGrid)
        Me.pnlTrackable.Controls.Add(Me.pnlTrackableError)
        Me.pnlTrackable.Location = New System.Drawing.Point(0, 202)
        Me.pnlTrackable.Name = "pnlTrackable"
        Me.pnlTrackable.Size = New System.Drawing.Size(380, 143)
        Me.pnlTrackable.TabIndex = 324
        '
        'pnlTrackableGrid
        '
        Me.pnlTrackableGrid.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlTrackableGrid.Controls.Add(Me.dgvTrackableInfo)
        Me.pnlTrackableGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTrackableGrid.Location = New System.Drawing.Point(0, 0)
        Me.pnlTrackableGrid.Name = "pnlTrackableGrid"
        Me.pnlTrackableGrid.Size = New System.Drawing.Size(380, 118)
        Me.pnlTrackableGrid.TabIndex = 9
        '
        'dgvTrackableInfo
        '
        Me.dgvTrackableInfo.AllowUserToAddRows = False
        Me.dgvTrackableInfo.AllowUserToDeleteRows = False
        Me.dgvTrackableInfo.AllowUserToResizeColumns = False
        Me.dgvTrackableInfo.AllowUserToResizeRows = False
        Me.dgvTrackableInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTrackableInfo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TrackableFormat, Me.Value})
        Me.dgvTrackableInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTrackableInfo.Location = New System.Drawing.Point(0, 0)
        Me.dgvTrackableInfo.Name = "dgvTrackableInfo"
        Me.dgvTrackableInfo.RowHeadersVisible = False
        Me.dgvTrackableInfo.RowHeadersWidth = 22
        Me.dgvTrackableInfo.Size = New System.Drawing.Size(380, 118)
        Me.dgvTrackableInfo.TabIndex = 7
        '
        'TrackableFormat
        '
        Me.TrackableFormat.HeaderText = "Trackable Format"
        Me.TrackableFormat.Name = "TrackableFormat"
        Me.TrackableFormat.Width = 150
        '
        'Value
        '
        Me.Value.HeaderText = "Value"
        Me.Value.Name = "Value"
        Me.Value.Width = 200
        '
        'pnlTrackableError
        '
        Me.pnlTrackableError.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlTrackableError.Controls.Add(Me.lblErrorMsg)
        Me.pnlTrackableError.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlTrackableError.Location = New System.Drawing.Point(0, 118)
        Me.pnlTrackableError.Name = "pnlTrackableError"
        Me.pnlTrackableError.Size = New System.Drawing.Size(380, 25)
        Me.pnlTrackableError.TabIndex = 8
        '
        'lblErrorMsg
        '
        Me.lblErrorMsg.AutoSize = True
        Me.lblErrorMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblErrorMsg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblErrorMsg.ForeColor = System.Drawing.Color.Red
        Me.lblErrorMsg.Location = New System.Drawing.Point(0, 3)
        Me.lblErrorMsg.Name = "lblErrorMsg"
        Me.lblErrorMsg.Size = New System.Drawing.Size(0, 13)
        Me.lblErrorMsg.TabIndex = 302
        '
        'frmInternalReceiveSimple
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(401, 412)
        Me.Controls.Add(Me.pnlMiddle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(407, 444)
        Me.Name = "frmInternalReceiveSimple"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "receive item"
        Me.pnlMiddle.ResumeLayout(False)
        Me.pnlMiddle.PerformLayout()
        Me.pnlTrackable.ResumeLayout(False)
        Me.pnlTrackableGrid.ResumeLayout(False)
        CType(Me.dgvTrackableInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTrackableError.ResumeLayout(False)
        Me.pnlTrackableError.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMiddle As System.Windows.Forms.Panel
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents txtReceivingPrice As System.Windows.Forms.TextBox
    Friend WithEvents btnReceiveAll As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblReceived As System.Windows.Forms.Label
    Friend WithEvents lblOrdered As System.Windows.Forms.Label
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtQuantity As System.Windows.Forms.TextBox
    Friend WithEvents lblQuantity As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnAdvanceOption As System.Windows.Forms.Button
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtScanBarcode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnReceive As System.Windows.Forms.Button
    Friend WithEvents pnlTrackable As System.Windows.Forms.Panel
    Friend WithEvents pnlTrackableGrid As System.Windows.Forms.Panel
    Friend WithEvents dgvTrackableInfo As System.Windows.Forms.DataGridView
    Friend WithEvents TrackableFormat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Value As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlTrackableError As System.Windows.Forms.Panel
    Friend WithEvents lblErrorMsg As System.Windows.Forms.Label
End Class
