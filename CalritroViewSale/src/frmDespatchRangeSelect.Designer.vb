Partial Class frmDespatchRangeSelect
    Inherits Calritro.View.Common.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDespatchRangeSelect))
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.lblOutstanding = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblDespatched = New System.Windows.Forms.Label
        Me.lblPicked = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblProduct = New System.Windows.Forms.Label
        Me.pnlTopSeperator = New System.Windows.Forms.Panel
        Me.lblSeperator = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtQuantity = New System.Windows.Forms.TextBox
        Me.txtEndingSerial = New System.Windows.Forms.TextBox
        Me.rdoEndSerial = New System.Windows.Forms.RadioButton
        Me.rdoQty = New System.Windows.Forms.RadioButton
        Me.btnSearch = New System.Windows.Forms.Button
        Me.txtStartingSerial = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboTrackableFormat = New System.Windows.Forms.ComboBox
        Me.lblTrackableFormat = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnSearchWithinResult = New System.Windows.Forms.Button
        Me.txtFindSerial = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnAddToDespatch = New System.Windows.Forms.Button
        Me.btnAddToDespatchAndClose = New System.Windows.Forms.Button
        Me.pnlSelectOptions = New System.Windows.Forms.Panel
        Me.lblSelectedQty = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblSearchedQty = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.chkSelectAll = New System.Windows.Forms.CheckBox
        Me.pnlCenter = New System.Windows.Forms.Panel
        Me.dgvDetails = New System.Windows.Forms.DataGridView
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.pnlTop.SuspendLayout()
        Me.pnlTopSeperator.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlSelectOptions.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.pnlCenter.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.lblOutstanding)
        Me.pnlTop.Controls.Add(Me.Label8)
        Me.pnlTop.Controls.Add(Me.lblDespatched)
        Me.pnlTop.Controls.Add(Me.lblPicked)
        Me.pnlTop.Controls.Add(Me.Label3)
        Me.pnlTop.Controls.Add(Me.Label2)
        Me.pnlTop.Controls.Add(Me.lblProduct)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(486, 63)
        Me.pnlTop.TabIndex = 0
        '
        'lblOutstanding
        '
        Me.lblOutstanding.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutstanding.Location = New System.Drawing.Point(241, 41)
        Me.lblOutstanding.Name = "lblOutstanding"
        Me.lblOutstanding.Size = New System.Drawing.Size(63, 21)
        Me.lblOutstanding.TabIndex = 213
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(165, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 13)
        Me.Label8.TabIndex = 212
        Me.Label8.Text = "Outstanding:"
        '
        'lblDespatched
        '
        Me.lblDespatched.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDespatched.Location = New System.Drawing.Point(413, 41)
        Me.lblDespatched.Name = "lblDespatched"
        Me.lblDespatched.Size = New System.Drawing.Size(60, 21)
        Me.lblDespatched.TabIndex = 211
        '
        'lblPicked
        '
        Me.lblPicked.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicked.Location = New System.Drawing.Point(70, 41)
        Me.lblPicked.Name = "lblPicked"
        Me.lblPicked.Size = New System.Drawing.Size(63, 21)
        Me.lblPicked.TabIndex = 210
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(337, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 13)
        Me.Label3.TabIndex = 209
        Me.Label3.Text = "Despatched:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(9, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 208
        Me.Label2.Text = "Allocated:"
        '
        'lblProduct
        '
        Me.lblProduct.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduct.Location = New System.Drawing.Point(9, 9)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(464, 21)
        Me.lblProduct.TabIndex = 1
        Me.lblProduct.Text = "Product"
        '
        'pnlTopSeperator
        '
        Me.pnlTopSeperator.BackColor = System.Drawing.Color.Transparent
        Me.pnlTopSeperator.Controls.Add(Me.lblSeperator)
        Me.pnlTopSeperator.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTopSeperator.Location = New System.Drawing.Point(0, 63)
        Me.pnlTopSeperator.Name = "pnlTopSeperator"
        Me.pnlTopSeperator.Size = New System.Drawing.Size(486, 10)
        Me.pnlTopSeperator.TabIndex = 1
        '
        'lblSeperator
        '
        Me.lblSeperator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSeperator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeperator.Location = New System.Drawing.Point(7, 4)
        Me.lblSeperator.Name = "lblSeperator"
        Me.lblSeperator.Size = New System.Drawing.Size(475, 2)
        Me.lblSeperator.TabIndex = 23
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.txtQuantity)
        Me.Panel1.Controls.Add(Me.txtEndingSerial)
        Me.Panel1.Controls.Add(Me.rdoEndSerial)
        Me.Panel1.Controls.Add(Me.rdoQty)
        Me.Panel1.Controls.Add(Me.btnSearch)
        Me.Panel1.Controls.Add(Me.txtStartingSerial)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cboTrackableFormat)
        Me.Panel1.Controls.Add(Me.lblTrackableFormat)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 73)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(486, 110)
        Me.Panel1.TabIndex = 2
        '
        'txtQuantity
        '
        Me.txtQuantity.Enabled = False
        Me.txtQuantity.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtQuantity.Location = New System.Drawing.Point(133, 61)
        Me.txtQuantity.MaxLength = 50
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(79, 21)
        Me.txtQuantity.TabIndex = 3
        '
        'txtEndingSerial
        '
        Me.txtEndingSerial.Enabled = False
        Me.txtEndingSerial.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtEndingSerial.Location = New System.Drawing.Point(133, 88)
        Me.txtEndingSerial.MaxLength = 50
        Me.txtEndingSerial.Name = "txtEndingSerial"
        Me.txtEndingSerial.Size = New System.Drawing.Size(233, 21)
        Me.txtEndingSerial.TabIndex = 5
        '
        'rdoEndSerial
        '
        Me.rdoEndSerial.AutoSize = True
        Me.rdoEndSerial.Location = New System.Drawing.Point(35, 88)
        Me.rdoEndSerial.Name = "rdoEndSerial"
        Me.rdoEndSerial.Size = New System.Drawing.Size(90, 17)
        Me.rdoEndSerial.TabIndex = 4
        Me.rdoEndSerial.Text = "Ending Serial:"
        Me.rdoEndSerial.UseVisualStyleBackColor = True
        '
        'rdoQty
        '
        Me.rdoQty.Location = New System.Drawing.Point(35, 61)
        Me.rdoQty.Name = "rdoQty"
        Me.rdoQty.Size = New System.Drawing.Size(76, 18)
        Me.rdoQty.TabIndex = 2
        Me.rdoQty.Text = "Quantity:"
        Me.rdoQty.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Image = Global.Calritro.View.Sale.My.Resources.Resources.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(383, 6)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 6
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'txtStartingSerial
        '
        Me.txtStartingSerial.Location = New System.Drawing.Point(133, 34)
        Me.txtStartingSerial.Name = "txtStartingSerial"
        Me.txtStartingSerial.Size = New System.Drawing.Size(233, 21)
        Me.txtStartingSerial.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Starting Serial:"
        '
        'cboTrackableFormat
        '
        Me.cboTrackableFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrackableFormat.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboTrackableFormat.Location = New System.Drawing.Point(133, 7)
        Me.cboTrackableFormat.MaxDropDownItems = 100
        Me.cboTrackableFormat.Name = "cboTrackableFormat"
        Me.cboTrackableFormat.Size = New System.Drawing.Size(233, 21)
        Me.cboTrackableFormat.TabIndex = 0
        '
        'lblTrackableFormat
        '
        Me.lblTrackableFormat.Location = New System.Drawing.Point(9, 10)
        Me.lblTrackableFormat.Name = "lblTrackableFormat"
        Me.lblTrackableFormat.Size = New System.Drawing.Size(115, 13)
        Me.lblTrackableFormat.TabIndex = 8
        Me.lblTrackableFormat.Text = "Trackable Format:"
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(7, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(475, 2)
        Me.Label4.TabIndex = 23
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 183)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(486, 10)
        Me.Panel2.TabIndex = 3
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.btnSearchWithinResult)
        Me.Panel3.Controls.Add(Me.txtFindSerial)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 193)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(486, 31)
        Me.Panel3.TabIndex = 4
        '
        'btnSearchWithinResult
        '
        Me.btnSearchWithinResult.BackgroundImage = CType(resources.GetObject("btnSearchWithinResult.BackgroundImage"), System.Drawing.Image)
        Me.btnSearchWithinResult.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearchWithinResult.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchWithinResult.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSearchWithinResult.Image = Global.Calritro.View.Sale.My.Resources.Resources.ss_sub_browse_16
        Me.btnSearchWithinResult.Location = New System.Drawing.Point(383, 6)
        Me.btnSearchWithinResult.Name = "btnSearchWithinResult"
        Me.btnSearchWithinResult.Size = New System.Drawing.Size(25, 22)
        Me.btnSearchWithinResult.TabIndex = 1
        Me.btnSearchWithinResult.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtFindSerial
        '
        Me.txtFindSerial.Location = New System.Drawing.Point(133, 6)
        Me.txtFindSerial.Name = "txtFindSerial"
        Me.txtFindSerial.Size = New System.Drawing.Size(233, 21)
        Me.txtFindSerial.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(115, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Find Serial:"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 224)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(486, 10)
        Me.Panel4.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(7, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(475, 2)
        Me.Label6.TabIndex = 23
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlBottom.Controls.Add(Me.btnAddToDespatch)
        Me.pnlBottom.Controls.Add(Me.btnAddToDespatchAndClose)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 551)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(486, 53)
        Me.pnlBottom.TabIndex = 11
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Image = Global.Calritro.View.Sale.My.Resources.Resources.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(383, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnAddToDespatch
        '
        Me.btnAddToDespatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddToDespatch.BackgroundImage = CType(resources.GetObject("btnAddToDespatch.BackgroundImage"), System.Drawing.Image)
        Me.btnAddToDespatch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAddToDespatch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddToDespatch.Image = Global.Calritro.View.Sale.My.Resources.Resources.ss_sub_despatch_select
        Me.btnAddToDespatch.Location = New System.Drawing.Point(158, 6)
        Me.btnAddToDespatch.Name = "btnAddToDespatch"
        Me.btnAddToDespatch.Size = New System.Drawing.Size(90, 38)
        Me.btnAddToDespatch.TabIndex = 0
        Me.btnAddToDespatch.Text = "Add to Despatch"
        Me.btnAddToDespatch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAddToDespatch.UseVisualStyleBackColor = True
        '
        'btnAddToDespatchAndClose
        '
        Me.btnAddToDespatchAndClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddToDespatchAndClose.BackgroundImage = CType(resources.GetObject("btnAddToDespatchAndClose.BackgroundImage"), System.Drawing.Image)
        Me.btnAddToDespatchAndClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAddToDespatchAndClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddToDespatchAndClose.Image = Global.Calritro.View.Sale.My.Resources.Resources.ss_m_icon_Site_Despatch
        Me.btnAddToDespatchAndClose.Location = New System.Drawing.Point(254, 6)
        Me.btnAddToDespatchAndClose.Name = "btnAddToDespatchAndClose"
        Me.btnAddToDespatchAndClose.Size = New System.Drawing.Size(123, 38)
        Me.btnAddToDespatchAndClose.TabIndex = 1
        Me.btnAddToDespatchAndClose.Text = "Add to Despatch and Close"
        Me.btnAddToDespatchAndClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAddToDespatchAndClose.UseVisualStyleBackColor = True
        '
        'pnlSelectOptions
        '
        Me.pnlSelectOptions.BackColor = System.Drawing.Color.Transparent
        Me.pnlSelectOptions.Controls.Add(Me.lblSelectedQty)
        Me.pnlSelectOptions.Controls.Add(Me.Label11)
        Me.pnlSelectOptions.Controls.Add(Me.lblSearchedQty)
        Me.pnlSelectOptions.Controls.Add(Me.Label9)
        Me.pnlSelectOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSelectOptions.Location = New System.Drawing.Point(0, 508)
        Me.pnlSelectOptions.Name = "pnlSelectOptions"
        Me.pnlSelectOptions.Size = New System.Drawing.Size(486, 33)
        Me.pnlSelectOptions.TabIndex = 9
        '
        'lblSelectedQty
        '
        Me.lblSelectedQty.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedQty.Location = New System.Drawing.Point(298, 6)
        Me.lblSelectedQty.Name = "lblSelectedQty"
        Me.lblSelectedQty.Size = New System.Drawing.Size(63, 21)
        Me.lblSelectedQty.TabIndex = 214
        Me.lblSelectedQty.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(195, 7)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(97, 13)
        Me.Label11.TabIndex = 213
        Me.Label11.Text = "Selected Quantity:"
        Me.Label11.Visible = False
        '
        'lblSearchedQty
        '
        Me.lblSearchedQty.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchedQty.Location = New System.Drawing.Point(119, 6)
        Me.lblSearchedQty.Name = "lblSearchedQty"
        Me.lblSearchedQty.Size = New System.Drawing.Size(63, 21)
        Me.lblSearchedQty.TabIndex = 212
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(12, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(101, 13)
        Me.Label9.TabIndex = 211
        Me.Label9.Text = "Searched Quantity:"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.Label12)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 541)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(486, 10)
        Me.Panel5.TabIndex = 10
        '
        'Label12
        '
        Me.Label12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(7, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(475, 2)
        Me.Label12.TabIndex = 23
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.Transparent
        Me.Panel9.Controls.Add(Me.chkSelectAll)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel9.Location = New System.Drawing.Point(0, 478)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(486, 20)
        Me.Panel9.TabIndex = 7
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.BackColor = System.Drawing.Color.Transparent
        Me.chkSelectAll.Location = New System.Drawing.Point(12, 0)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(69, 17)
        Me.chkSelectAll.TabIndex = 0
        Me.chkSelectAll.Text = "Select All"
        Me.chkSelectAll.UseVisualStyleBackColor = False
        '
        'pnlCenter
        '
        Me.pnlCenter.BackColor = System.Drawing.Color.Transparent
        Me.pnlCenter.Controls.Add(Me.dgvDetails)
        Me.pnlCenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCenter.Location = New System.Drawing.Point(0, 234)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.Size = New System.Drawing.Size(486, 244)
        Me.pnlCenter.TabIndex = 6
        '
        'dgvDetails
        '
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Location = New System.Drawing.Point(12, 6)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.Size = New System.Drawing.Size(462, 232)
        Me.dgvDetails.TabIndex = 0
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.Controls.Add(Me.Label7)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(0, 498)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(486, 10)
        Me.Panel6.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(7, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(475, 2)
        Me.Label7.TabIndex = 23
        '
        'frmDespatchRangeSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(486, 604)
        Me.Controls.Add(Me.pnlCenter)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.pnlSelectOptions)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlTopSeperator)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.pnlBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDespatchRangeSelect"
        Me.Text = "select despatch range"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlTopSeperator.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlSelectOptions.ResumeLayout(False)
        Me.pnlSelectOptions.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.pnlCenter.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
