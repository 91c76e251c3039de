<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaleExternalCallCentre
    Inherits callarel.frmSaleBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSaleExternalCallCentre))
        Me.btnDeleteConnection = New System.Windows.Forms.Button
        Me.btnEditConnection = New System.Windows.Forms.Button
        Me.btnAddConnection = New System.Windows.Forms.Button
        Me.pnlAction.SuspendLayout()
        Me.pnlSummary.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlHeading.SuspendLayout()
        Me.pnlName.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        CType(Me.ds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dsChanges, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dsReturn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbDeliveryMethod
        '
        Me.cmbDeliveryMethod.DisplayMember = "Name"
        Me.cmbDeliveryMethod.ValueMember = "DeliveryMethodID"
        '
        'dtpSaleDate
        '
        Me.dtpSaleDate.Location = New System.Drawing.Point(834, 12)
        Me.dtpSaleDate.Value = New Date(2007, 2, 1, 13, 36, 0, 0)
        '
        'pnlAction
        '
        Me.pnlAction.Location = New System.Drawing.Point(10, 640)
        Me.pnlAction.Size = New System.Drawing.Size(957, 51)
        '
        'btnCancelRemaider
        '
        Me.btnCancelRemaider.Location = New System.Drawing.Point(774, 6)
        '
        'pnlSummary
        '
        Me.pnlSummary.Location = New System.Drawing.Point(10, 529)
        '
        'Panel5
        '
        Me.Panel5.Location = New System.Drawing.Point(10, 182)
        Me.Panel5.Size = New System.Drawing.Size(957, 347)
        '
        'pnlDetails
        '
        Me.pnlDetails.Size = New System.Drawing.Size(957, 294)
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.btnDeleteConnection)
        Me.pnlSearch.Controls.Add(Me.btnEditConnection)
        Me.pnlSearch.Controls.Add(Me.btnAddConnection)
        Me.pnlSearch.Location = New System.Drawing.Point(0, 294)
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
        Me.chkPartialDelivery.Location = New System.Drawing.Point(346, 30)
        '
        'chkBackOrder
        '
        Me.chkBackOrder.Location = New System.Drawing.Point(346, 8)
        '
        'Panel2
        '
        Me.Panel2.Size = New System.Drawing.Size(957, 147)
        '
        'pnlCustomer
        '
        Me.pnlCustomer.Size = New System.Drawing.Size(957, 2)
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
        'btnDeleteConnection
        '
        Me.btnDeleteConnection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteConnection.BackColor = System.Drawing.Color.Transparent
        Me.btnDeleteConnection.BackgroundImage = CType(resources.GetObject("btnDeleteConnection.BackgroundImage"), System.Drawing.Image)
        Me.btnDeleteConnection.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDeleteConnection.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDeleteConnection.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteConnection.Image = WinResourceFile.ss_sub_delete_connection
        Me.btnDeleteConnection.Location = New System.Drawing.Point(846, 13)
        Me.btnDeleteConnection.Name = "btnDeleteConnection"
        Me.btnDeleteConnection.Size = New System.Drawing.Size(104, 38)
        Me.btnDeleteConnection.TabIndex = 67
        Me.btnDeleteConnection.Text = "Delete Connection"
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
        Me.btnEditConnection.Location = New System.Drawing.Point(738, 13)
        Me.btnEditConnection.Name = "btnEditConnection"
        Me.btnEditConnection.Size = New System.Drawing.Size(104, 38)
        Me.btnEditConnection.TabIndex = 66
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
        Me.btnAddConnection.Location = New System.Drawing.Point(630, 13)
        Me.btnAddConnection.Name = "btnAddConnection"
        Me.btnAddConnection.Size = New System.Drawing.Size(104, 38)
        Me.btnAddConnection.TabIndex = 65
        Me.btnAddConnection.Text = "Add Connection"
        Me.btnAddConnection.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAddConnection.UseVisualStyleBackColor = False
        '
        'frmSaleExternalCallCentre
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(977, 701)
        Me.MinimumSize = New System.Drawing.Size(985, 735)
        Me.Name = "frmSaleExternalCallCentre"
        Me.Text = "frmSaleExternalCallCentre"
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
        Me.pnlName.ResumeLayout(False)
        Me.pnlName.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        CType(Me.ds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dsChanges, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dsReturn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnDeleteConnection As System.Windows.Forms.Button
    Friend WithEvents btnEditConnection As System.Windows.Forms.Button
    Friend WithEvents btnAddConnection As System.Windows.Forms.Button
End Class
