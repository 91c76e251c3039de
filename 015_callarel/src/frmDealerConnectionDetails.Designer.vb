<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDealerConnectionDetails
    Inherits frmBase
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDealerConnectionDetails))
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.btnNavigateNext = New System.Windows.Forms.Button()
        Me.btnNavigatePrevious = New System.Windows.Forms.Button()
        Me.txtPeriod = New System.Windows.Forms.TextBox()
        Me.txtNetwork = New System.Windows.Forms.TextBox()
        Me.lblImportingStatus = New System.Windows.Forms.Label()
        Me.cmbImportingStatus = New System.Windows.Forms.ComboBox()
        Me.txtPending = New System.Windows.Forms.TextBox()
        Me.txtImportedExported = New System.Windows.Forms.TextBox()
        Me.txtDealersName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.btnUnmatchedProduct = New System.Windows.Forms.Button()
        Me.btnUndefinedProduct = New System.Windows.Forms.Button()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.dgResult = New System.Windows.Forms.DataGridView()
        Me.pnlHeader.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlData.SuspendLayout()
        CType(Me.dgResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.Transparent
        Me.pnlHeader.Controls.Add(Me.btnNavigateNext)
        Me.pnlHeader.Controls.Add(Me.btnNavigatePrevious)
        Me.pnlHeader.Controls.Add(Me.txtPeriod)
        Me.pnlHeader.Controls.Add(Me.txtNetwork)
        Me.pnlHeader.Controls.Add(Me.lblImportingStatus)
        Me.pnlHeader.Controls.Add(Me.cmbImportingStatus)
        Me.pnlHeader.Controls.Add(Me.txtPending)
        Me.pnlHeader.Controls.Add(Me.txtImportedExported)
        Me.pnlHeader.Controls.Add(Me.txtDealersName)
        Me.pnlHeader.Controls.Add(Me.Label3)
        Me.pnlHeader.Controls.Add(Me.Label2)
        Me.pnlHeader.Controls.Add(Me.Label5)
        Me.pnlHeader.Controls.Add(Me.Label4)
        Me.pnlHeader.Controls.Add(Me.Label1)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(10, 10)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(900, 101)
        Me.pnlHeader.TabIndex = 0
        '
        'btnNavigateNext
        '
        Me.btnNavigateNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNavigateNext.BackgroundImage = CType(resources.GetObject("btnNavigateNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNavigateNext.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavigateNext.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavigateNext.Image = WinResourceFile.ss_sub_next
        Me.btnNavigateNext.Location = New System.Drawing.Point(859, 2)
        Me.btnNavigateNext.Name = "btnNavigateNext"
        Me.btnNavigateNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNavigateNext.Size = New System.Drawing.Size(38, 28)
        Me.btnNavigateNext.TabIndex = 293
        Me.btnNavigateNext.UseVisualStyleBackColor = True
        '
        'btnNavigatePrevious
        '
        Me.btnNavigatePrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNavigatePrevious.BackgroundImage = CType(resources.GetObject("btnNavigatePrevious.BackgroundImage"), System.Drawing.Image)
        Me.btnNavigatePrevious.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavigatePrevious.Enabled = False
        Me.btnNavigatePrevious.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavigatePrevious.Image = WinResourceFile.ss_sub_previous
        Me.btnNavigatePrevious.Location = New System.Drawing.Point(815, 2)
        Me.btnNavigatePrevious.Name = "btnNavigatePrevious"
        Me.btnNavigatePrevious.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNavigatePrevious.Size = New System.Drawing.Size(38, 28)
        Me.btnNavigatePrevious.TabIndex = 292
        Me.btnNavigatePrevious.UseVisualStyleBackColor = True
        '
        'txtPeriod
        '
        Me.txtPeriod.Location = New System.Drawing.Point(509, 33)
        Me.txtPeriod.Name = "txtPeriod"
        Me.txtPeriod.ReadOnly = True
        Me.txtPeriod.Size = New System.Drawing.Size(180, 21)
        Me.txtPeriod.TabIndex = 4
        '
        'txtNetwork
        '
        Me.txtNetwork.Location = New System.Drawing.Point(509, 7)
        Me.txtNetwork.Name = "txtNetwork"
        Me.txtNetwork.ReadOnly = True
        Me.txtNetwork.Size = New System.Drawing.Size(180, 21)
        Me.txtNetwork.TabIndex = 20
        '
        'lblImportingStatus
        '
        Me.lblImportingStatus.AutoSize = True
        Me.lblImportingStatus.Location = New System.Drawing.Point(403, 63)
        Me.lblImportingStatus.Name = "lblImportingStatus"
        Me.lblImportingStatus.Size = New System.Drawing.Size(94, 13)
        Me.lblImportingStatus.TabIndex = 19
        Me.lblImportingStatus.Text = "Importing Status :"
        '
        'cmbImportingStatus
        '
        Me.cmbImportingStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbImportingStatus.FormattingEnabled = True
        Me.cmbImportingStatus.Location = New System.Drawing.Point(509, 59)
        Me.cmbImportingStatus.Name = "cmbImportingStatus"
        Me.cmbImportingStatus.Size = New System.Drawing.Size(180, 21)
        Me.cmbImportingStatus.TabIndex = 18
        '
        'txtPending
        '
        Me.txtPending.Location = New System.Drawing.Point(130, 59)
        Me.txtPending.Name = "txtPending"
        Me.txtPending.ReadOnly = True
        Me.txtPending.Size = New System.Drawing.Size(267, 21)
        Me.txtPending.TabIndex = 2
        '
        'txtImportedExported
        '
        Me.txtImportedExported.Location = New System.Drawing.Point(130, 33)
        Me.txtImportedExported.Name = "txtImportedExported"
        Me.txtImportedExported.ReadOnly = True
        Me.txtImportedExported.Size = New System.Drawing.Size(267, 21)
        Me.txtImportedExported.TabIndex = 1
        '
        'txtDealersName
        '
        Me.txtDealersName.Location = New System.Drawing.Point(130, 7)
        Me.txtDealersName.Name = "txtDealersName"
        Me.txtDealersName.ReadOnly = True
        Me.txtDealersName.Size = New System.Drawing.Size(267, 21)
        Me.txtDealersName.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(403, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 17)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Period :"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(403, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Network :"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(6, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(123, 17)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Pending :"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(123, 17)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Imported / Exported :"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(123, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Dealer's Name :"
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.btnUnmatchedProduct)
        Me.pnlFooter.Controls.Add(Me.btnUndefinedProduct)
        Me.pnlFooter.Controls.Add(Me.chkSelectAll)
        Me.pnlFooter.Controls.Add(Me.lblCount)
        Me.pnlFooter.Controls.Add(Me.GroupBox1)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Controls.Add(Me.btnSelect)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(10, 406)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(900, 76)
        Me.pnlFooter.TabIndex = 2
        '
        'btnUnmatchedProduct
        '
        Me.btnUnmatchedProduct.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUnmatchedProduct.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnUnmatchedProduct.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUnmatchedProduct.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUnmatchedProduct.Image = WinResourceFile.document_warning
        Me.btnUnmatchedProduct.Location = New System.Drawing.Point(120, 36)
        Me.btnUnmatchedProduct.Name = "btnUnmatchedProduct"
        Me.btnUnmatchedProduct.Size = New System.Drawing.Size(105, 38)
        Me.btnUnmatchedProduct.TabIndex = 327
        Me.btnUnmatchedProduct.Text = "Unmatched product code"
        Me.btnUnmatchedProduct.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUnmatchedProduct.UseVisualStyleBackColor = True
        '
        'btnUndefinedProduct
        '
        Me.btnUndefinedProduct.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUndefinedProduct.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnUndefinedProduct.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUndefinedProduct.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUndefinedProduct.Image = WinResourceFile.ss_sub_reverse_commission_statement
        Me.btnUndefinedProduct.Location = New System.Drawing.Point(9, 36)
        Me.btnUndefinedProduct.Name = "btnUndefinedProduct"
        Me.btnUndefinedProduct.Size = New System.Drawing.Size(105, 38)
        Me.btnUndefinedProduct.TabIndex = 326
        Me.btnUndefinedProduct.Text = "Undefined product code"
        Me.btnUndefinedProduct.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUndefinedProduct.UseVisualStyleBackColor = True
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.Checked = True
        Me.chkSelectAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSelectAll.Location = New System.Drawing.Point(4, 3)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(69, 17)
        Me.chkSelectAll.TabIndex = 325
        Me.chkSelectAll.Text = "Select All"
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'lblCount
        '
        Me.lblCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblCount.Location = New System.Drawing.Point(637, 3)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(260, 13)
        Me.lblCount.TabIndex = 324
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.ForeColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Location = New System.Drawing.Point(1, 20)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(897, 1)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(807, 36)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnSelect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelect.Image = WinResourceFile.ss_sub_ok
        Me.btnSelect.Location = New System.Drawing.Point(712, 36)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnSelect.TabIndex = 6
        Me.btnSelect.Text = "Select"
        Me.btnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'pnlData
        '
        Me.pnlData.BackColor = System.Drawing.Color.Transparent
        Me.pnlData.Controls.Add(Me.dgResult)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Location = New System.Drawing.Point(10, 111)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(900, 295)
        Me.pnlData.TabIndex = 3
        '
        'dgResult
        '
        Me.dgResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgResult.Location = New System.Drawing.Point(0, 0)
        Me.dgResult.Name = "dgResult"
        Me.dgResult.RowHeadersWidth = 22
        Me.dgResult.Size = New System.Drawing.Size(900, 295)
        Me.dgResult.TabIndex = 10
        '
        'frmDealerConnectionDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(920, 492)
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlHeader)
        Me.MinimumSize = New System.Drawing.Size(756, 376)
        Me.Name = "frmDealerConnectionDetails"
        Me.Padding = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmDealerConnectionDetails"
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.pnlData.ResumeLayout(False)
        CType(Me.dgResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDealersName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents txtPending As System.Windows.Forms.TextBox
    Friend WithEvents txtImportedExported As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgResult As System.Windows.Forms.DataGridView
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents lblImportingStatus As System.Windows.Forms.Label
    Friend WithEvents cmbImportingStatus As System.Windows.Forms.ComboBox
    Friend WithEvents txtPeriod As System.Windows.Forms.TextBox
    Friend WithEvents txtNetwork As System.Windows.Forms.TextBox
    Friend WithEvents btnNavigateNext As System.Windows.Forms.Button
    Friend WithEvents btnNavigatePrevious As System.Windows.Forms.Button
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents btnUnmatchedProduct As System.Windows.Forms.Button
    Friend WithEvents btnUndefinedProduct As System.Windows.Forms.Button
End Class
