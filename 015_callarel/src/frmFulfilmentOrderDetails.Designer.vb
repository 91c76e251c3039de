<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFulfilmentOrderDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFulfilmentOrderDetails))
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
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
        'cmbDeliveryMethod
        '
        Me.cmbDeliveryMethod.DisplayMember = "Name"
        Me.cmbDeliveryMethod.ValueMember = "DeliveryMethodID"
        '
        'dtpSaleDate
        '
        Me.dtpSaleDate.Value = New Date(2008, 7, 28, 14, 53, 0, 0)
        '
        'pnlAction
        '
        Me.pnlAction.Location = New System.Drawing.Point(10, 607)
        '
        'pnlSummary
        '
        Me.pnlSummary.Location = New System.Drawing.Point(10, 496)
        '
        'Panel5
        '
        Me.Panel5.Location = New System.Drawing.Point(10, 180)
        Me.Panel5.Size = New System.Drawing.Size(957, 316)
        '
        'pnlDetails
        '
        Me.pnlDetails.Size = New System.Drawing.Size(957, 263)
        '
        'ToolTip1
        '
        Me.ToolTip1.SetToolTip(Me.btnEditItem, "Edit price, quantity and discount.")
        Me.ToolTip1.SetToolTip(Me.btnEditAll, " Edit financial details.")
        '
        'pnlSearch
        '
        Me.pnlSearch.Location = New System.Drawing.Point(0, 263)
        '
        'Panel2
        '
        Me.Panel2.Size = New System.Drawing.Size(957, 145)
        '
        'pnlHeading
        '
        Me.pnlHeading.Controls.Add(Me.btnBack)
        Me.pnlHeading.Controls.Add(Me.btnNext)
        Me.pnlHeading.Controls.SetChildIndex(Me.cboCampaignCode, 0)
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
        Me.pnlHeading.Controls.SetChildIndex(Me.btnNext, 0)
        Me.pnlHeading.Controls.SetChildIndex(Me.btnBack, 0)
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
        'Panel6
        '
        Me.Panel6.Size = New System.Drawing.Size(45, 263)
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.BackgroundImage = CType(resources.GetObject("btnNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNext.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNext.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNext.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.Image = WinResourceFile.ss_sub_next
        Me.btnNext.Location = New System.Drawing.Point(44, 12)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(38, 28)
        Me.btnNext.TabIndex = 1008
        Me.btnNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.BackColor = System.Drawing.Color.Transparent
        Me.btnBack.BackgroundImage = CType(resources.GetObject("btnBack.BackgroundImage"), System.Drawing.Image)
        Me.btnBack.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnBack.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnBack.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.Image = WinResourceFile.ss_sub_previous
        Me.btnBack.Location = New System.Drawing.Point(0, 12)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(38, 28)
        Me.btnBack.TabIndex = 1009
        Me.btnBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'frmFulfilmentOrderDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(977, 666)
        Me.MinimumSize = New System.Drawing.Size(985, 700)
        Me.Name = "frmFulfilmentOrderDetails"
        Me.Text = "frmFulfilmentOrderDetails"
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
    Protected Friend WithEvents btnBack As System.Windows.Forms.Button
    Protected Friend WithEvents btnNext As System.Windows.Forms.Button
End Class
