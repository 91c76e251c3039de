Imports Calritro.View.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSellingPriceBookSetup
    Inherits Common.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSellingPriceBookSetup))
        Dim ToolStrip2 As System.Windows.Forms.ToolStrip
        Me.tsNew = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsNewBlank = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsNewCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.btnNavigatePrevious = New System.Windows.Forms.Button()
        Me.btnNavigateNext = New System.Windows.Forms.Button()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.pnlTopSeperator = New System.Windows.Forms.Panel()
        Me.lblSeperator = New System.Windows.Forms.Label()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnPublish = New System.Windows.Forms.Button()
        Me.btnHistory = New System.Windows.Forms.Button()
        Me.pnlBottomSeperator = New System.Windows.Forms.Panel()
        Me.lblBottomSeperator = New System.Windows.Forms.Label()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.btnAddRemoveProducts = New System.Windows.Forms.Button()
        Me.llAdvance = New System.Windows.Forms.LinkLabel()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.lblOnlyActive = New System.Windows.Forms.Label()
        Me.dtpEffectiveDate = New System.Windows.Forms.DateTimePicker()
        Me.txtPriceBookName = New System.Windows.Forms.TextBox()
        Me.cboPriceBookCategory = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlFilter = New System.Windows.Forms.Panel()
        Me.grpWithinResults = New System.Windows.Forms.GroupBox()
        Me.cboProductSupplier = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnWithinResult = New System.Windows.Forms.Button()
        Me.cboProductCategory = New System.Windows.Forms.ComboBox()
        Me.lblConnectionType = New System.Windows.Forms.Label()
        Me.cboProductDepartment = New System.Windows.Forms.ComboBox()
        Me.lblProductDepartment = New System.Windows.Forms.Label()
        Me.pnlCenter = New System.Windows.Forms.Panel()
        Me.llCollapseAll = New System.Windows.Forms.LinkLabel()
        Me.llExpandAll = New System.Windows.Forms.LinkLabel()
        Me.lblSavePublishConfirmation = New System.Windows.Forms.Label()
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
        ToolStrip2 = New System.Windows.Forms.ToolStrip()
        ToolStrip2.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlTopSeperator.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlBottomSeperator.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.pnlFilter.SuspendLayout()
        Me.grpWithinResults.SuspendLayout()
        Me.pnlCenter.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip2
        '
        ToolStrip2.AutoSize = False
        ToolStrip2.BackColor = System.Drawing.Color.Transparent
        ToolStrip2.BackgroundImage = My.Resources.ss_inner_button_active
        ToolStrip2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ToolStrip2.CanOverflow = False
        ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        ToolStrip2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsNew})
        ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        ToolStrip2.Location = New System.Drawing.Point(9, 7)
        ToolStrip2.Name = "ToolStrip2"
        ToolStrip2.Padding = New System.Windows.Forms.Padding(0)
        ToolStrip2.Size = New System.Drawing.Size(90, 38)
        ToolStrip2.TabIndex = 0
        '
        'tsNew
        '
        Me.tsNew.AutoSize = False
        Me.tsNew.BackgroundImage = My.Resources.ss_inner_button_active
        Me.tsNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tsNew.DropDownButtonWidth = 10
        Me.tsNew.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsNewBlank, Me.tsNewCopy})
        Me.tsNew.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsNew.Image = My.Resources.ss_sub_new
        Me.tsNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsNew.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tsNew.Name = "tsNew"
        Me.tsNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tsNew.Size = New System.Drawing.Size(89, 37)
        Me.tsNew.Text = "New"
        '
        'tsNewBlank
        '
        Me.tsNewBlank.BackColor = System.Drawing.Color.Transparent
        Me.tsNewBlank.Name = "tsNewBlank"
        Me.tsNewBlank.Size = New System.Drawing.Size(131, 22)
        Me.tsNewBlank.Text = "New (Blank)"
        Me.tsNewBlank.ToolTipText = "New (Blank)"
        '
        'tsNewCopy
        '
        Me.tsNewCopy.Name = "tsNewCopy"
        Me.tsNewCopy.Size = New System.Drawing.Size(131, 22)
        Me.tsNewCopy.Text = "New (Copy)"
        Me.tsNewCopy.ToolTipText = "New (Copy)"
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(ToolStrip2)
        Me.pnlTop.Controls.Add(Me.btnNavigatePrevious)
        Me.pnlTop.Controls.Add(Me.btnNavigateNext)
        Me.pnlTop.Controls.Add(Me.btnOpen)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(920, 48)
        Me.pnlTop.TabIndex = 0
        '
        'btnNavigatePrevious
        '
        Me.btnNavigatePrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNavigatePrevious.BackgroundImage = CType(resources.GetObject("btnNavigatePrevious.BackgroundImage"), System.Drawing.Image)
        Me.btnNavigatePrevious.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNavigatePrevious.Enabled = False
        Me.btnNavigatePrevious.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNavigatePrevious.Image = My.Resources.ss_sub_previous
        Me.btnNavigatePrevious.Location = New System.Drawing.Point(818, 12)
        Me.btnNavigatePrevious.Name = "btnNavigatePrevious"
        Me.btnNavigatePrevious.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNavigatePrevious.Size = New System.Drawing.Size(42, 28)
        Me.btnNavigatePrevious.TabIndex = 2
        Me.btnNavigatePrevious.UseVisualStyleBackColor = True
        '
        'btnNavigateNext
        '
        Me.btnNavigateNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNavigateNext.BackgroundImage = CType(resources.GetObject("btnNavigateNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNavigateNext.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNavigateNext.Enabled = False
        Me.btnNavigateNext.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNavigateNext.Image = My.Resources.ss_sub_next
        Me.btnNavigateNext.Location = New System.Drawing.Point(866, 12)
        Me.btnNavigateNext.Name = "btnNavigateNext"
        Me.btnNavigateNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNavigateNext.Size = New System.Drawing.Size(42, 28)
        Me.btnNavigateNext.TabIndex = 3
        Me.btnNavigateNext.UseVisualStyleBackColor = True
        '
        'btnOpen
        '
        Me.btnOpen.BackgroundImage = CType(resources.GetObject("btnOpen.BackgroundImage"), System.Drawing.Image)
        Me.btnOpen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOpen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOpen.Image = My.Resources.ss_sub_open
        Me.btnOpen.Location = New System.Drawing.Point(108, 7)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(90, 38)
        Me.btnOpen.TabIndex = 1
        Me.btnOpen.Text = "Open"
        Me.btnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'pnlTopSeperator
        '
        Me.pnlTopSeperator.BackColor = System.Drawing.Color.Transparent
        Me.pnlTopSeperator.Controls.Add(Me.lblSeperator)
        Me.pnlTopSeperator.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTopSeperator.Location = New System.Drawing.Point(0, 48)
        Me.pnlTopSeperator.Name = "pnlTopSeperator"
        Me.pnlTopSeperator.Size = New System.Drawing.Size(920, 10)
        Me.pnlTopSeperator.TabIndex = 3
        '
        'lblSeperator
        '
        Me.lblSeperator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSeperator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeperator.Location = New System.Drawing.Point(7, 4)
        Me.lblSeperator.Name = "lblSeperator"
        Me.lblSeperator.Size = New System.Drawing.Size(908, 2)
        Me.lblSeperator.TabIndex = 23
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlBottom.Controls.Add(Me.btnSave)
        Me.pnlBottom.Controls.Add(Me.btnImport)
        Me.pnlBottom.Controls.Add(Me.btnExport)
        Me.pnlBottom.Controls.Add(Me.btnPublish)
        Me.pnlBottom.Controls.Add(Me.btnHistory)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 586)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(920, 53)
        Me.pnlBottom.TabIndex = 4
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Image = My.Resources.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(823, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Image = My.Resources.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(727, 6)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnImport.BackgroundImage = CType(resources.GetObject("btnImport.BackgroundImage"), System.Drawing.Image)
        Me.btnImport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnImport.Image = My.Resources.document_down
        Me.btnImport.Location = New System.Drawing.Point(305, 6)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(95, 38)
        Me.btnImport.TabIndex = 3
        Me.btnImport.Text = "Import"
        Me.btnImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExport.BackgroundImage = CType(resources.GetObject("btnExport.BackgroundImage"), System.Drawing.Image)
        Me.btnExport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExport.Image = My.Resources.export_data
        Me.btnExport.Location = New System.Drawing.Point(204, 6)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(95, 38)
        Me.btnExport.TabIndex = 2
        Me.btnExport.Text = "Export"
        Me.btnExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnPublish
        '
        Me.btnPublish.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPublish.BackgroundImage = CType(resources.GetObject("btnPublish.BackgroundImage"), System.Drawing.Image)
        Me.btnPublish.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPublish.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPublish.Image = My.Resources.export_data
        Me.btnPublish.Location = New System.Drawing.Point(108, 6)
        Me.btnPublish.Name = "btnPublish"
        Me.btnPublish.Size = New System.Drawing.Size(90, 38)
        Me.btnPublish.TabIndex = 1
        Me.btnPublish.Text = "Publish"
        Me.btnPublish.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPublish.UseVisualStyleBackColor = True
        '
        'btnHistory
        '
        Me.btnHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHistory.BackgroundImage = CType(resources.GetObject("btnHistory.BackgroundImage"), System.Drawing.Image)
        Me.btnHistory.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHistory.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHistory.Image = My.Resources.ss_sub_history
        Me.btnHistory.Location = New System.Drawing.Point(9, 6)
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Size = New System.Drawing.Size(90, 38)
        Me.btnHistory.TabIndex = 0
        Me.btnHistory.Text = "History"
        Me.btnHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnHistory.UseVisualStyleBackColor = True
        '
        'pnlBottomSeperator
        '
        Me.pnlBottomSeperator.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottomSeperator.Controls.Add(Me.lblBottomSeperator)
        Me.pnlBottomSeperator.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottomSeperator.Location = New System.Drawing.Point(0, 576)
        Me.pnlBottomSeperator.Name = "pnlBottomSeperator"
        Me.pnlBottomSeperator.Size = New System.Drawing.Size(920, 10)
        Me.pnlBottomSeperator.TabIndex = 5
        '
        'lblBottomSeperator
        '
        Me.lblBottomSeperator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBottomSeperator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBottomSeperator.Location = New System.Drawing.Point(7, 4)
        Me.lblBottomSeperator.Name = "lblBottomSeperator"
        Me.lblBottomSeperator.Size = New System.Drawing.Size(908, 2)
        Me.lblBottomSeperator.TabIndex = 23
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.Transparent
        Me.pnlHeader.Controls.Add(Me.btnAddRemoveProducts)
        Me.pnlHeader.Controls.Add(Me.llAdvance)
        Me.pnlHeader.Controls.Add(Me.lblStatus)
        Me.pnlHeader.Controls.Add(Me.chkActive)
        Me.pnlHeader.Controls.Add(Me.lblOnlyActive)
        Me.pnlHeader.Controls.Add(Me.dtpEffectiveDate)
        Me.pnlHeader.Controls.Add(Me.txtPriceBookName)
        Me.pnlHeader.Controls.Add(Me.cboPriceBookCategory)
        Me.pnlHeader.Controls.Add(Me.Label4)
        Me.pnlHeader.Controls.Add(Me.Label2)
        Me.pnlHeader.Controls.Add(Me.Label1)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 58)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(920, 86)
        Me.pnlHeader.TabIndex = 1
        '
        'btnAddRemoveProducts
        '
        Me.btnAddRemoveProducts.BackgroundImage = CType(resources.GetObject("btnAddRemoveProducts.BackgroundImage"), System.Drawing.Image)
        Me.btnAddRemoveProducts.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAddRemoveProducts.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddRemoveProducts.Image = My.Resources.btn_product
        Me.btnAddRemoveProducts.Location = New System.Drawing.Point(812, 38)
        Me.btnAddRemoveProducts.Name = "btnAddRemoveProducts"
        Me.btnAddRemoveProducts.Size = New System.Drawing.Size(93, 38)
        Me.btnAddRemoveProducts.TabIndex = 4
        Me.btnAddRemoveProducts.Text = "Products"
        Me.btnAddRemoveProducts.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAddRemoveProducts.UseVisualStyleBackColor = True
        '
        'llAdvance
        '
        Me.llAdvance.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.llAdvance.Location = New System.Drawing.Point(13, 58)
        Me.llAdvance.Name = "llAdvance"
        Me.llAdvance.Size = New System.Drawing.Size(137, 18)
        Me.llAdvance.TabIndex = 5
        Me.llAdvance.TabStop = True
        Me.llAdvance.Text = "More >>"
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(808, 6)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(100, 21)
        Me.lblStatus.TabIndex = 1001
        Me.lblStatus.Text = "Published"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkActive.Checked = True
        Me.chkActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActive.Location = New System.Drawing.Point(582, 36)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(15, 14)
        Me.chkActive.TabIndex = 3
        Me.chkActive.UseVisualStyleBackColor = False
        '
        'lblOnlyActive
        '
        Me.lblOnlyActive.Location = New System.Drawing.Point(426, 36)
        Me.lblOnlyActive.Name = "lblOnlyActive"
        Me.lblOnlyActive.Size = New System.Drawing.Size(131, 14)
        Me.lblOnlyActive.TabIndex = 1002
        Me.lblOnlyActive.Text = "Active:"
        '
        'dtpEffectiveDate
        '
        Me.dtpEffectiveDate.Checked = False
        Me.dtpEffectiveDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpEffectiveDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEffectiveDate.Location = New System.Drawing.Point(582, 6)
        Me.dtpEffectiveDate.Name = "dtpEffectiveDate"
        Me.dtpEffectiveDate.Size = New System.Drawing.Size(200, 21)
        Me.dtpEffectiveDate.TabIndex = 2
        '
        'txtPriceBookName
        '
        Me.txtPriceBookName.Location = New System.Drawing.Point(189, 6)
        Me.txtPriceBookName.Name = "txtPriceBookName"
        Me.txtPriceBookName.Size = New System.Drawing.Size(200, 21)
        Me.txtPriceBookName.TabIndex = 0
        '
        'cboPriceBookCategory
        '
        Me.cboPriceBookCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceBookCategory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboPriceBookCategory.Location = New System.Drawing.Point(189, 33)
        Me.cboPriceBookCategory.MaxDropDownItems = 25
        Me.cboPriceBookCategory.Name = "cboPriceBookCategory"
        Me.cboPriceBookCategory.Size = New System.Drawing.Size(200, 21)
        Me.cboPriceBookCategory.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(426, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(131, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Effective From:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(13, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Price Book Category:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(13, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Price Book Name:"
        '
        'pnlFilter
        '
        Me.pnlFilter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFilter.Controls.Add(Me.grpWithinResults)
        Me.pnlFilter.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFilter.Location = New System.Drawing.Point(0, 144)
        Me.pnlFilter.Name = "pnlFilter"
        Me.pnlFilter.Size = New System.Drawing.Size(920, 58)
        Me.pnlFilter.TabIndex = 2
        '
        'grpWithinResults
        '
        Me.grpWithinResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpWithinResults.Controls.Add(Me.cboProductSupplier)
        Me.grpWithinResults.Controls.Add(Me.Label3)
        Me.grpWithinResults.Controls.Add(Me.btnWithinResult)
        Me.grpWithinResults.Controls.Add(Me.cboProductCategory)
        Me.grpWithinResults.Controls.Add(Me.lblConnectionType)
        Me.grpWithinResults.Controls.Add(Me.cboProductDepartment)
        Me.grpWithinResults.Controls.Add(Me.lblProductDepartment)
        Me.grpWithinResults.Location = New System.Drawing.Point(13, 3)
        Me.grpWithinResults.Name = "grpWithinResults"
        Me.grpWithinResults.Size = New System.Drawing.Size(895, 51)
        Me.grpWithinResults.TabIndex = 0
        Me.grpWithinResults.TabStop = False
        Me.grpWithinResults.Text = "Filter Options"
        '
        'cboProductSupplier
        '
        Me.cboProductSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductSupplier.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboProductSupplier.Location = New System.Drawing.Point(655, 19)
        Me.cboProductSupplier.MaxDropDownItems = 25
        Me.cboProductSupplier.Name = "cboProductSupplier"
        Me.cboProductSupplier.Size = New System.Drawing.Size(175, 21)
        Me.cboProductSupplier.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(578, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Supplier:"
        '
        'btnWithinResult
        '
        Me.btnWithinResult.BackgroundImage = CType(resources.GetObject("btnWithinResult.BackgroundImage"), System.Drawing.Image)
        Me.btnWithinResult.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnWithinResult.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnWithinResult.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnWithinResult.Image = My.Resources.ss_sub_browse_16
        Me.btnWithinResult.Location = New System.Drawing.Point(853, 19)
        Me.btnWithinResult.Name = "btnWithinResult"
        Me.btnWithinResult.Size = New System.Drawing.Size(25, 22)
        Me.btnWithinResult.TabIndex = 3
        Me.btnWithinResult.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'cboProductCategory
        '
        Me.cboProductCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductCategory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboProductCategory.Location = New System.Drawing.Point(384, 19)
        Me.cboProductCategory.MaxDropDownItems = 25
        Me.cboProductCategory.Name = "cboProductCategory"
        Me.cboProductCategory.Size = New System.Drawing.Size(175, 21)
        Me.cboProductCategory.TabIndex = 1
        '
        'lblConnectionType
        '
        Me.lblConnectionType.Location = New System.Drawing.Point(298, 22)
        Me.lblConnectionType.Name = "lblConnectionType"
        Me.lblConnectionType.Size = New System.Drawing.Size(80, 13)
        Me.lblConnectionType.TabIndex = 6
        Me.lblConnectionType.Text = "Category:"
        '
        'cboProductDepartment
        '
        Me.cboProductDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductDepartment.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboProductDepartment.Location = New System.Drawing.Point(95, 19)
        Me.cboProductDepartment.MaxDropDownItems = 25
        Me.cboProductDepartment.Name = "cboProductDepartment"
        Me.cboProductDepartment.Size = New System.Drawing.Size(175, 21)
        Me.cboProductDepartment.TabIndex = 0
        '
        'lblProductDepartment
        '
        Me.lblProductDepartment.Location = New System.Drawing.Point(10, 22)
        Me.lblProductDepartment.Name = "lblProductDepartment"
        Me.lblProductDepartment.Size = New System.Drawing.Size(80, 13)
        Me.lblProductDepartment.TabIndex = 3
        Me.lblProductDepartment.Text = "Department:"
        '
        'pnlCenter
        '
        Me.pnlCenter.BackColor = System.Drawing.Color.Transparent
        Me.pnlCenter.Controls.Add(Me.llCollapseAll)
        Me.pnlCenter.Controls.Add(Me.llExpandAll)
        Me.pnlCenter.Controls.Add(Me.lblSavePublishConfirmation)
        Me.pnlCenter.Controls.Add(Me.dgvDetails)
        Me.pnlCenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCenter.Location = New System.Drawing.Point(0, 202)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.Size = New System.Drawing.Size(920, 374)
        Me.pnlCenter.TabIndex = 3
        '
        'llCollapseAll
        '
        Me.llCollapseAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llCollapseAll.AutoSize = True
        Me.llCollapseAll.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.llCollapseAll.Location = New System.Drawing.Point(847, 361)
        Me.llCollapseAll.Name = "llCollapseAll"
        Me.llCollapseAll.Size = New System.Drawing.Size(61, 13)
        Me.llCollapseAll.TabIndex = 1010
        Me.llCollapseAll.TabStop = True
        Me.llCollapseAll.Text = "Collapse All"
        Me.llCollapseAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'llExpandAll
        '
        Me.llExpandAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llExpandAll.AutoSize = True
        Me.llExpandAll.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.llExpandAll.Location = New System.Drawing.Point(791, 361)
        Me.llExpandAll.Name = "llExpandAll"
        Me.llExpandAll.Size = New System.Drawing.Size(57, 13)
        Me.llExpandAll.TabIndex = 1009
        Me.llExpandAll.TabStop = True
        Me.llExpandAll.Text = "Expand All"
        Me.llExpandAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSavePublishConfirmation
        '
        Me.lblSavePublishConfirmation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSavePublishConfirmation.ForeColor = System.Drawing.Color.DarkRed
        Me.lblSavePublishConfirmation.Location = New System.Drawing.Point(9, 361)
        Me.lblSavePublishConfirmation.Name = "lblSavePublishConfirmation"
        Me.lblSavePublishConfirmation.Size = New System.Drawing.Size(754, 13)
        Me.lblSavePublishConfirmation.TabIndex = 10
        Me.lblSavePublishConfirmation.Text = "* Draft version will be saved when save action is performed. Price book will only " & _
            "become effective after publish."
        '
        'dgvDetails
        '
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Location = New System.Drawing.Point(12, 6)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.Size = New System.Drawing.Size(896, 352)
        Me.dgvDetails.TabIndex = 0
        '
        'frmSellingPriceBookSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(920, 639)
        Me.Controls.Add(Me.pnlCenter)
        Me.Controls.Add(Me.pnlFilter)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlBottomSeperator)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTopSeperator)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "frmSellingPriceBookSetup"
        Me.Text = "price book"
        ToolStrip2.ResumeLayout(False)
        ToolStrip2.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTopSeperator.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottomSeperator.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlFilter.ResumeLayout(False)
        Me.grpWithinResults.ResumeLayout(False)
        Me.pnlCenter.ResumeLayout(False)
        Me.pnlCenter.PerformLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Protected Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnNavigateNext As System.Windows.Forms.Button
    Friend WithEvents btnNavigatePrevious As System.Windows.Forms.Button
    Protected Friend WithEvents tsNew As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsNewBlank As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsNewCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlTopSeperator As System.Windows.Forms.Panel
    Friend WithEvents lblSeperator As System.Windows.Forms.Label
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Protected Friend WithEvents btnClose As System.Windows.Forms.Button
    Protected Friend WithEvents btnSave As System.Windows.Forms.Button
    Protected Friend WithEvents btnImport As System.Windows.Forms.Button
    Protected Friend WithEvents btnExport As System.Windows.Forms.Button
    Protected Friend WithEvents btnPublish As System.Windows.Forms.Button
    Protected Friend WithEvents btnHistory As System.Windows.Forms.Button
    Friend WithEvents pnlBottomSeperator As System.Windows.Forms.Panel
    Friend WithEvents lblBottomSeperator As System.Windows.Forms.Label
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboPriceBookCategory As System.Windows.Forms.ComboBox
    Friend WithEvents txtPriceBookName As System.Windows.Forms.TextBox
    Friend WithEvents dtpEffectiveDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlFilter As System.Windows.Forms.Panel
    Friend WithEvents grpWithinResults As System.Windows.Forms.GroupBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblOnlyActive As System.Windows.Forms.Label
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents pnlCenter As System.Windows.Forms.Panel
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents lblProductDepartment As System.Windows.Forms.Label
    Friend WithEvents cboProductDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents cboProductCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblConnectionType As System.Windows.Forms.Label
    Friend WithEvents btnWithinResult As System.Windows.Forms.Button
    Friend WithEvents lblSavePublishConfirmation As System.Windows.Forms.Label
    Friend WithEvents llAdvance As System.Windows.Forms.LinkLabel
    Friend WithEvents llCollapseAll As System.Windows.Forms.LinkLabel
    Friend WithEvents llExpandAll As System.Windows.Forms.LinkLabel
    Protected Friend WithEvents btnAddRemoveProducts As System.Windows.Forms.Button
    Friend WithEvents cboProductSupplier As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
