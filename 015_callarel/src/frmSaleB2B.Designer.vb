Partial Class frmSaleB2B
    Inherits callarel.frmSaleBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSaleB2B))
        Me.btnDeleteDeals = New System.Windows.Forms.Button
        Me.btnEditDeals = New System.Windows.Forms.Button
        Me.btnAddDeals = New System.Windows.Forms.Button
        Me.btnQuote = New System.Windows.Forms.Button
        Me.btnGP = New System.Windows.Forms.Button
        Me.btnConnect = New System.Windows.Forms.Button
        Me.btnViewConnection = New System.Windows.Forms.Button
        Me.pnlAction.SuspendLayout()
        Me.pnlSummary.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlHeading.SuspendLayout()
        Me.pnlCustomer.SuspendLayout()
        Me.pnlName.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.ds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dsChanges, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dsReturn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mdsProductSupplierCostUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCustomerSearch
        '
        Me.btnCustomerSearch.Location = New System.Drawing.Point(503, 2)
        '
        'cmbDeliveryMethod
        '
        Me.cmbDeliveryMethod.DisplayMember = "Name"
        Me.cmbDeliveryMethod.ValueMember = "DeliveryMethodID"
        '
        'btnCompleteOrder
        '
        Me.btnCompleteOrder.TabIndex = 1
        '
        'dtpSaleDate
        '
        Me.dtpSaleDate.Location = New System.Drawing.Point(835, 11)
        Me.dtpSaleDate.Value = New Date(2006, 12, 11, 14, 54, 0, 0)
        '
        'btnAutrhorised
        '
        Me.btnAutrhorised.TabIndex = 0
        '
        'pnlAction
        '
        Me.pnlAction.Controls.Add(Me.btnQuote)
        Me.pnlAction.Location = New System.Drawing.Point(10, 587)
        Me.pnlAction.Size = New System.Drawing.Size(957, 51)
        Me.pnlAction.Controls.SetChildIndex(Me.btnDesRefPreview, 0)
        Me.pnlAction.Controls.SetChildIndex(Me.ToolStripContainer1, 0)
        Me.pnlAction.Controls.SetChildIndex(Me.btnClose, 0)
        Me.pnlAction.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.pnlAction.Controls.SetChildIndex(Me.btnCompleteOrder, 0)
        Me.pnlAction.Controls.SetChildIndex(Me.btnAutrhorised, 0)
        Me.pnlAction.Controls.SetChildIndex(Me.btnCancelRemaider, 0)
        Me.pnlAction.Controls.SetChildIndex(Me.btnQuote, 0)
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.TabIndex = 2
        '
        'btnClose
        '
        Me.btnClose.TabIndex = 3
        '
        'pnlSummary
        '
        Me.pnlSummary.Controls.Add(Me.btnGP)
        Me.pnlSummary.Location = New System.Drawing.Point(10, 471)
        Me.pnlSummary.Controls.SetChildIndex(Me.btnGP, 0)
        Me.pnlSummary.Controls.SetChildIndex(Me.Label1, 0)
        Me.pnlSummary.Controls.SetChildIndex(Me.Label7, 0)
        Me.pnlSummary.Controls.SetChildIndex(Me.cmbDeliveryMethod, 0)
        '
        'Panel5
        '
        Me.Panel5.Location = New System.Drawing.Point(10, 180)
        Me.Panel5.Size = New System.Drawing.Size(957, 291)
        '
        'pnlDetails
        '
        Me.pnlDetails.Size = New System.Drawing.Size(957, 237)
        '
        'btnEditItem
        '
        Me.btnEditItem.Location = New System.Drawing.Point(1, 86)
        Me.ToolTip1.SetToolTip(Me.btnEditItem, "Edit price, quantity and discount.")
        '
        'btnEditAll
        '
        Me.btnEditAll.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.btnEditAll, " Edit financial details.")
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.btnViewConnection)
        Me.pnlSearch.Controls.Add(Me.btnConnect)
        Me.pnlSearch.Controls.Add(Me.btnDeleteDeals)
        Me.pnlSearch.Controls.Add(Me.btnAddDeals)
        Me.pnlSearch.Controls.Add(Me.btnEditDeals)
        Me.pnlSearch.Location = New System.Drawing.Point(0, 237)
        Me.pnlSearch.Size = New System.Drawing.Size(957, 54)
        Me.pnlSearch.Controls.SetChildIndex(Me.Label6, 0)
        Me.pnlSearch.Controls.SetChildIndex(Me.txtScanItem, 0)
        Me.pnlSearch.Controls.SetChildIndex(Me.btnBrowse, 0)
        Me.pnlSearch.Controls.SetChildIndex(Me.btnDeal, 0)
        Me.pnlSearch.Controls.SetChildIndex(Me.btnEditDeals, 0)
        Me.pnlSearch.Controls.SetChildIndex(Me.btnAddDeals, 0)
        Me.pnlSearch.Controls.SetChildIndex(Me.btnDeleteDeals, 0)
        Me.pnlSearch.Controls.SetChildIndex(Me.chkBackOrder, 0)
        Me.pnlSearch.Controls.SetChildIndex(Me.chkPartialDelivery, 0)
        Me.pnlSearch.Controls.SetChildIndex(Me.btnConnect, 0)
        Me.pnlSearch.Controls.SetChildIndex(Me.btnViewConnection, 0)
        '
        'chkPartialDelivery
        '
        Me.chkPartialDelivery.Location = New System.Drawing.Point(207, 30)
        '
        'chkBackOrder
        '
        Me.chkBackOrder.Location = New System.Drawing.Point(207, 8)
        '
        'Panel2
        '
        Me.Panel2.Size = New System.Drawing.Size(957, 145)
        '
        'pnlCustomer
        '
        Me.pnlCustomer.Size = New System.Drawing.Size(957, 0)
        '
        'lnkCustomer
        '
        Me.lnkCustomer.Size = New System.Drawing.Size(0, 19)
        Me.lnkCustomer.TabStop = False
        Me.lnkCustomer.Text = ""
        '
        'btnCancelRemaider
        '
        Me.btnCancelRemaider.Location = New System.Drawing.Point(193, 10)
        '
        'Panel6
        '
        Me.Panel6.Size = New System.Drawing.Size(45, 237)
        '
        'btnDeleteDeals
        '
        Me.btnDeleteDeals.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteDeals.BackColor = System.Drawing.Color.Transparent
        Me.btnDeleteDeals.BackgroundImage = CType(resources.GetObject("btnDeleteDeals.BackgroundImage"), System.Drawing.Image)
        Me.btnDeleteDeals.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDeleteDeals.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDeleteDeals.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteDeals.Image = WinResourceFile.ss_sub_delete_connection
        Me.btnDeleteDeals.Location = New System.Drawing.Point(851, 14)
        Me.btnDeleteDeals.Name = "btnDeleteDeals"
        Me.btnDeleteDeals.Size = New System.Drawing.Size(106, 38)
        Me.btnDeleteDeals.TabIndex = 6
        Me.btnDeleteDeals.Text = "Remove Connections"
        Me.btnDeleteDeals.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDeleteDeals.UseVisualStyleBackColor = False
        '
        'btnEditDeals
        '
        Me.btnEditDeals.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditDeals.BackColor = System.Drawing.Color.Transparent
        Me.btnEditDeals.BackgroundImage = CType(resources.GetObject("btnEditDeals.BackgroundImage"), System.Drawing.Image)
        Me.btnEditDeals.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEditDeals.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEditDeals.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditDeals.Image = WinResourceFile.ss_sub_edit_connection
        Me.btnEditDeals.Location = New System.Drawing.Point(740, 14)
        Me.btnEditDeals.Name = "btnEditDeals"
        Me.btnEditDeals.Size = New System.Drawing.Size(106, 38)
        Me.btnEditDeals.TabIndex = 5
        Me.btnEditDeals.Text = "Edit Connections"
        Me.btnEditDeals.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnEditDeals.UseVisualStyleBackColor = False
        '
        'btnAddDeals
        '
        Me.btnAddDeals.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddDeals.BackColor = System.Drawing.Color.Transparent
        Me.btnAddDeals.BackgroundImage = CType(resources.GetObject("btnAddDeals.BackgroundImage"), System.Drawing.Image)
        Me.btnAddDeals.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAddDeals.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAddDeals.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddDeals.Image = WinResourceFile.ss_sub_connection_wizard
        Me.btnAddDeals.Location = New System.Drawing.Point(629, 14)
        Me.btnAddDeals.Name = "btnAddDeals"
        Me.btnAddDeals.Size = New System.Drawing.Size(106, 38)
        Me.btnAddDeals.TabIndex = 4
        Me.btnAddDeals.Text = "Connection Wizard"
        Me.btnAddDeals.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAddDeals.UseVisualStyleBackColor = False
        '
        'btnQuote
        '
        Me.btnQuote.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnQuote.Image = WinResourceFile.btn_quote
        Me.btnQuote.Location = New System.Drawing.Point(191, 10)
        Me.btnQuote.Name = "btnQuote"
        Me.btnQuote.Size = New System.Drawing.Size(90, 38)
        Me.btnQuote.TabIndex = 0
        Me.btnQuote.Text = "Quote"
        Me.btnQuote.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnQuote.UseVisualStyleBackColor = True
        Me.btnQuote.Visible = False
        '
        'btnGP
        '
        Me.btnGP.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnGP.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnGP.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnGP.Image = WinResourceFile.ss_sub_view_note
        Me.btnGP.Location = New System.Drawing.Point(1, 89)
        Me.btnGP.Name = "btnGP"
        Me.btnGP.Size = New System.Drawing.Size(90, 38)
        Me.btnGP.TabIndex = 3
        Me.btnGP.Text = "View GP"
        Me.btnGP.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnGP.UseVisualStyleBackColor = True
        '
        'btnConnect
        '
        Me.btnConnect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConnect.BackColor = System.Drawing.Color.Transparent
        Me.btnConnect.BackgroundImage = CType(resources.GetObject("btnConnect.BackgroundImage"), System.Drawing.Image)
        Me.btnConnect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnConnect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnConnect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConnect.Image = CType(resources.GetObject("btnConnect.Image"), System.Drawing.Image)
        Me.btnConnect.Location = New System.Drawing.Point(409, 13)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(106, 38)
        Me.btnConnect.TabIndex = 3
        Me.btnConnect.Text = "Connect"
        Me.btnConnect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnConnect.UseVisualStyleBackColor = False
        Me.btnConnect.Visible = False
        '
        'btnViewConnection
        '
        Me.btnViewConnection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewConnection.BackColor = System.Drawing.Color.Transparent
        Me.btnViewConnection.BackgroundImage = CType(resources.GetObject("btnViewConnection.BackgroundImage"), System.Drawing.Image)
        Me.btnViewConnection.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnViewConnection.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnViewConnection.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnViewConnection.Image = WinResourceFile.ss_m_icon_ConnectionView24
        Me.btnViewConnection.Location = New System.Drawing.Point(520, 14)
        Me.btnViewConnection.Name = "btnViewConnection"
        Me.btnViewConnection.Size = New System.Drawing.Size(104, 38)
        Me.btnViewConnection.TabIndex = 30
        Me.btnViewConnection.Text = "View Connection"
        Me.btnViewConnection.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnViewConnection.UseVisualStyleBackColor = False
        '
        'frmSaleB2B
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(977, 648)
        Me.MinimumSize = New System.Drawing.Size(985, 675)
        Me.Name = "frmSaleB2B"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.pnlAction.ResumeLayout(False)
        Me.pnlAction.PerformLayout()
        Me.pnlSummary.ResumeLayout(False)
        Me.pnlSummary.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.pnlHeading.ResumeLayout(False)
        Me.pnlHeading.PerformLayout()
        Me.pnlCustomer.ResumeLayout(False)
        Me.pnlCustomer.PerformLayout()
        Me.pnlName.ResumeLayout(False)
        Me.pnlName.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        CType(Me.ds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dsChanges, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dsReturn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mdsProductSupplierCostUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnDeleteDeals As System.Windows.Forms.Button
    Friend WithEvents btnEditDeals As System.Windows.Forms.Button
    Friend WithEvents btnAddDeals As System.Windows.Forms.Button
    Friend WithEvents btnQuote As System.Windows.Forms.Button
    Friend WithEvents btnGP As System.Windows.Forms.Button
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents btnViewConnection As System.Windows.Forms.Button

End Class
