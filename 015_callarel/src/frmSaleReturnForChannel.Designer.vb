<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaleReturnForChannel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSaleReturnForChannel))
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
        Me.btnCustomerSearch.Location = New System.Drawing.Point(548, 54)
        Me.btnCustomerSearch.Visible = False
        '
        'txtOrderRef
        '
        Me.txtOrderRef.Location = New System.Drawing.Point(557, 64)
        Me.txtOrderRef.Visible = False
        '
        'lblOrderRef
        '
        Me.lblOrderRef.Location = New System.Drawing.Point(469, 67)
        Me.lblOrderRef.Visible = False
        '
        'lblCustomer
        '
        Me.lblCustomer.Location = New System.Drawing.Point(4, 8)
        '
        'cmbDeliveryMethod
        '
        Me.cmbDeliveryMethod.DisplayMember = "Name"
        Me.cmbDeliveryMethod.ValueMember = "DeliveryMethodID"
        '
        'cboCampaignCode
        '
        Me.cboCampaignCode.Location = New System.Drawing.Point(500, 67)
        Me.cboCampaignCode.Visible = False
        '
        'btnCompleteOrder
        '
        Me.btnCompleteOrder.Location = New System.Drawing.Point(771, 11)
        '
        'dtpSaleDate
        '
        Me.dtpSaleDate.Value = New Date(2007, 3, 23, 11, 27, 0, 0)
        '
        'btnAutrhorised
        '
        Me.btnAutrhorised.Location = New System.Drawing.Point(675, 11)
        '
        'pnlAction
        '
        Me.pnlAction.Location = New System.Drawing.Point(10, 642)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(771, 11)
        Me.btnCancel.Visible = False
        '
        'pnlSummary
        '
        Me.pnlSummary.Location = New System.Drawing.Point(10, 526)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(4, 57)
        '
        'Panel5
        '
        Me.Panel5.Location = New System.Drawing.Point(10, 180)
        Me.Panel5.Size = New System.Drawing.Size(957, 346)
        '
        'pnlDetails
        '
        Me.pnlDetails.Size = New System.Drawing.Size(957, 282)
        '
        'ToolTip1
        '
        Me.ToolTip1.SetToolTip(Me.btnEditItem, "Edit price, quantity and discount.")
        Me.ToolTip1.SetToolTip(Me.btnEditAll, " Edit financial details.")
        '
        'pnlSearch
        '
        Me.pnlSearch.Location = New System.Drawing.Point(0, 282)
        '
        'Panel2
        '
        Me.Panel2.Size = New System.Drawing.Size(957, 145)
        '
        'pnlCustomer
        '
        Me.pnlCustomer.Size = New System.Drawing.Size(957, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(510, 54)
        Me.btnNew.Visible = False
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(605, 54)
        Me.btnOpen.Visible = False
        '
        'btnCv2AvsCheck
        '
        Me.btnCv2AvsCheck.Location = New System.Drawing.Point(369, 3)
        '
        'btnDeal
        '
        Me.btnDeal.Visible = False
        '
        'btnBrowse
        '
        Me.btnBrowse.Visible = False
        '
        'txtScanItem
        '
        Me.txtScanItem.Visible = False
        '
        'Label6
        '
        Me.Label6.Visible = False
        '
        'pnlName
        '
        Me.pnlName.Location = New System.Drawing.Point(92, 3)
        Me.pnlName.Size = New System.Drawing.Size(272, 45)
        '
        'txtContactPerson
        '
        Me.txtContactPerson.Location = New System.Drawing.Point(92, 54)
        Me.txtContactPerson.Size = New System.Drawing.Size(272, 21)
        '
        'lnkCustomer
        '
        Me.lnkCustomer.Location = New System.Drawing.Point(5, 3)
        Me.lnkCustomer.Size = New System.Drawing.Size(0, 19)
        Me.lnkCustomer.TabStop = False
        Me.lnkCustomer.Text = ""
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.Visible = False
        '
        'Panel6
        '
        Me.Panel6.Size = New System.Drawing.Size(45, 282)
        '
        'btnDesRefPreview
        '
        Me.btnDesRefPreview.Location = New System.Drawing.Point(579, 11)
        '
        'frmSaleReturnForChannel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(977, 701)
        Me.MinimumSize = New System.Drawing.Size(985, 732)
        Me.Name = "frmSaleReturnForChannel"
        Me.Text = " "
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
