<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaleInternet
    Inherits frmSaleBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSaleInternet))
        Me.btnDeleteConnection = New System.Windows.Forms.Button
        Me.btnEditConnection = New System.Windows.Forms.Button
        Me.btnAddConnection = New System.Windows.Forms.Button
        Me.Label18 = New System.Windows.Forms.Label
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
        'lblOrderRef
        '
        Me.lblOrderRef.Size = New System.Drawing.Size(81, 13)
        Me.lblOrderRef.Text = "PO Reference :"
        '
        'cmbDeliveryMethod
        '
        Me.cmbDeliveryMethod.DisplayMember = "Name"
        Me.cmbDeliveryMethod.Location = New System.Drawing.Point(111, 23)
        Me.cmbDeliveryMethod.ValueMember = "DeliveryMethodID"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 7)
        '
        'btnCompleteOrder
        '
        Me.btnCompleteOrder.TabIndex = 1
        '
        'dtpSaleDate
        '
        Me.dtpSaleDate.Location = New System.Drawing.Point(836, 11)
        Me.dtpSaleDate.Value = New Date(2006, 12, 11, 15, 43, 0, 0)
        '
        'btnAutrhorised
        '
        Me.btnAutrhorised.TabIndex = 0
        '
        'pnlAction
        '
        Me.pnlAction.Location = New System.Drawing.Point(10, 640)
        Me.pnlAction.Size = New System.Drawing.Size(957, 51)
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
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
        Me.pnlSummary.Location = New System.Drawing.Point(10, 524)
        '
        'Panel5
        '
        Me.Panel5.Location = New System.Drawing.Point(10, 180)
        Me.Panel5.Size = New System.Drawing.Size(957, 344)
        '
        'pnlDetails
        '
        Me.pnlDetails.Size = New System.Drawing.Size(957, 290)
        '
        'btnEditItem
        '
        Me.ToolTip1.SetToolTip(Me.btnEditItem, "Edit price, quantity and discount.")
        '
        'btnEditAll
        '
        Me.btnEditAll.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.btnEditAll, " Edit financial details.")
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.btnDeleteConnection)
        Me.pnlSearch.Controls.Add(Me.btnEditConnection)
        Me.pnlSearch.Controls.Add(Me.btnAddConnection)
        Me.pnlSearch.Location = New System.Drawing.Point(0, 290)
        Me.pnlSearch.Size = New System.Drawing.Size(957, 54)
        Me.pnlSearch.TabIndex = 0
        Me.pnlSearch.Controls.SetChildIndex(Me.Label6, 0)
        Me.pnlSearch.Controls.SetChildIndex(Me.txtScanItem, 0)
        Me.pnlSearch.Controls.SetChildIndex(Me.btnBrowse, 0)
        Me.pnlSearch.Controls.SetChildIndex(Me.btnDeal, 0)
        Me.pnlSearch.Controls.SetChildIndex(Me.chkBackOrder, 0)
        Me.pnlSearch.Controls.SetChildIndex(Me.chkPartialDelivery, 0)
        Me.pnlSearch.Controls.SetChildIndex(Me.btnAddConnection, 0)
        Me.pnlSearch.Controls.SetChildIndex(Me.btnEditConnection, 0)
        Me.pnlSearch.Controls.SetChildIndex(Me.btnDeleteConnection, 0)
        '
        'chkPartialDelivery
        '
        Me.chkPartialDelivery.Location = New System.Drawing.Point(241, 30)
        '
        'chkBackOrder
        '
        Me.chkBackOrder.Location = New System.Drawing.Point(241, 8)
        '
        'Panel2
        '
        Me.Panel2.Size = New System.Drawing.Size(957, 145)
        '
        'pnlHeading
        '
        Me.pnlHeading.Controls.Add(Me.Label18)
        Me.pnlHeading.Controls.SetChildIndex(Me.cboCampaignCode, 0)
        Me.pnlHeading.Controls.SetChildIndex(Me.Label18, 0)
        Me.pnlHeading.Controls.SetChildIndex(Me.lblCustomer, 0)
        Me.pnlHeading.Controls.SetChildIndex(Me.lblOrderRef, 0)
        Me.pnlHeading.Controls.SetChildIndex(Me.txtOrderRef, 0)
        Me.pnlHeading.Controls.SetChildIndex(Me.btnCustomerSearch, 0)
        Me.pnlHeading.Controls.SetChildIndex(Me.btnOpen, 0)
        Me.pnlHeading.Controls.SetChildIndex(Me.btnNew, 0)
        Me.pnlHeading.Controls.SetChildIndex(Me.pnlName, 0)
        Me.pnlHeading.Controls.SetChildIndex(Me.btnCv2AvsCheck, 0)
        Me.pnlHeading.Controls.SetChildIndex(Me.Label3, 0)
        Me.pnlHeading.Controls.SetChildIndex(Me.txtContactPerson, 0)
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
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(115, 13)
        '
        'btnCancelRemaider
        '
        Me.btnCancelRemaider.Location = New System.Drawing.Point(193, 10)
        '
        'Panel6
        '
        Me.Panel6.Size = New System.Drawing.Size(45, 290)
        '
        'btnDesRefPreview
        '
        Me.btnDesRefPreview.Location = New System.Drawing.Point(578, 10)
        '
        'btnDeleteConnection
        '
        Me.btnDeleteConnection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteConnection.BackColor = System.Drawing.Color.Transparent
        Me.btnDeleteConnection.BackgroundImage = CType(resources.GetObject("btnDeleteConnection.BackgroundImage"), System.Drawing.Image)
        Me.btnDeleteConnection.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDeleteConnection.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDeleteConnection.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteConnection.Image = WinResourceFile.ss_sub_delete_connection
        Me.btnDeleteConnection.Location = New System.Drawing.Point(852, 14)
        Me.btnDeleteConnection.Name = "btnDeleteConnection"
        Me.btnDeleteConnection.Size = New System.Drawing.Size(104, 38)
        Me.btnDeleteConnection.TabIndex = 5
        Me.btnDeleteConnection.Text = "Remove Connection"
        Me.btnDeleteConnection.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDeleteConnection.UseVisualStyleBackColor = False
        '
        'btnEditConnection
        '
        Me.btnEditConnection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditConnection.BackColor = System.Drawing.Color.Transparent
        Me.btnEditConnection.BackgroundImage = CType(resources.GetObject("btnEditConnection.BackgroundImage"), System.Drawing.Image)
        Me.btnEditConnection.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEditConnection.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEditConnection.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditConnection.Image = WinResourceFile.ss_sub_edit_connection
        Me.btnEditConnection.Location = New System.Drawing.Point(744, 14)
        Me.btnEditConnection.Name = "btnEditConnection"
        Me.btnEditConnection.Size = New System.Drawing.Size(104, 38)
        Me.btnEditConnection.TabIndex = 4
        Me.btnEditConnection.Text = "Edit Connection"
        Me.btnEditConnection.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnEditConnection.UseVisualStyleBackColor = False
        '
        'btnAddConnection
        '
        Me.btnAddConnection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddConnection.BackColor = System.Drawing.Color.Transparent
        Me.btnAddConnection.BackgroundImage = CType(resources.GetObject("btnAddConnection.BackgroundImage"), System.Drawing.Image)
        Me.btnAddConnection.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAddConnection.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAddConnection.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddConnection.Image = WinResourceFile.ss_sub_connection_wizard
        Me.btnAddConnection.Location = New System.Drawing.Point(636, 14)
        Me.btnAddConnection.Name = "btnAddConnection"
        Me.btnAddConnection.Size = New System.Drawing.Size(104, 38)
        Me.btnAddConnection.TabIndex = 3
        Me.btnAddConnection.Text = "Add Connection"
        Me.btnAddConnection.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAddConnection.UseVisualStyleBackColor = False
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Red
        Me.Label18.Location = New System.Drawing.Point(500, 70)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(11, 17)
        Me.Label18.TabIndex = 17
        Me.Label18.Text = "*"
        '
        'frmSaleInternet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(977, 701)
        Me.MinimumSize = New System.Drawing.Size(985, 732)
        Me.Name = "frmSaleInternet"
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
    Friend WithEvents btnDeleteConnection As System.Windows.Forms.Button
    Friend WithEvents btnEditConnection As System.Windows.Forms.Button
    Friend WithEvents btnAddConnection As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
End Class
