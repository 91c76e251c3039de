<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaleDistribution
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
        Me.btnCustomerSearch.TabIndex = 2
        '
        'txtOrderRef
        '
        Me.txtOrderRef.TabIndex = 5
        '
        'lblCustomer
        '
        Me.lblCustomer.TabIndex = 5
        '
        'cmbDeliveryMethod
        '
        Me.cmbDeliveryMethod.DisplayMember = "Name"
        Me.cmbDeliveryMethod.TabIndex = 0
        Me.cmbDeliveryMethod.ValueMember = "DeliveryMethodID"
        '
        'btnCompleteOrder
        '
        Me.btnCompleteOrder.TabIndex = 1
        '
        'dtpSaleDate
        '
        Me.dtpSaleDate.Location = New System.Drawing.Point(837, 11)
        Me.dtpSaleDate.Value = New Date(2007, 2, 6, 14, 14, 0, 0)
        '
        'btnAutrhorised
        '
        Me.btnAutrhorised.TabIndex = 0
        '
        'pnlAction
        '
        Me.pnlAction.Location = New System.Drawing.Point(10, 641)
        '
        'btnCancel
        '
        Me.btnCancel.TabIndex = 2
        '
        'btnClose
        '
        Me.btnClose.TabIndex = 3
        '
        'pnlSummary
        '
        Me.pnlSummary.Location = New System.Drawing.Point(10, 525)
        '
        'Panel5
        '
        Me.Panel5.Location = New System.Drawing.Point(10, 181)
        Me.Panel5.Size = New System.Drawing.Size(957, 344)
        '
        'pnlDetails
        '
        Me.pnlDetails.Size = New System.Drawing.Size(957, 280)
        '
        'ToolTip1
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
        Me.pnlSearch.Location = New System.Drawing.Point(0, 280)
        '
        'Panel2
        '
        Me.Panel2.Size = New System.Drawing.Size(957, 146)
        '
        'pnlCustomer
        '
        Me.pnlCustomer.Size = New System.Drawing.Size(957, 1)
        '
        'btnCv2AvsCheck
        '
        Me.btnCv2AvsCheck.TabIndex = 3
        '
        'btnDeal
        '
        Me.btnDeal.TabIndex = 2
        '
        'btnBrowse
        '
        Me.btnBrowse.TabIndex = 1
        '
        'txtScanItem
        '
        Me.txtScanItem.TabIndex = 0
        '
        'txtContactPerson
        '
        Me.txtContactPerson.TabIndex = 4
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
        'Panel6
        '
        Me.Panel6.Size = New System.Drawing.Size(45, 280)
        '
        'frmSaleDistribution
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(977, 700)
        Me.MinimumSize = New System.Drawing.Size(985, 700)
        Me.Name = "frmSaleDistribution"
        Me.Text = "frmSaleDistribution"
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
End Class
