<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTargetBreakDown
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.pnlLevel1 = New System.Windows.Forms.Panel
        Me.lblCaption = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.dg_Breakdown = New System.Windows.Forms.DataGridView
        Me.btnReport = New System.Windows.Forms.Button
        Me.rbtnEmployee = New System.Windows.Forms.RadioButton
        Me.rbtnSiteBreakdown = New System.Windows.Forms.RadioButton
        Me.pnlLevel1.SuspendLayout()
        CType(Me.dg_Breakdown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlLevel1
        '
        Me.pnlLevel1.BackColor = System.Drawing.Color.Transparent
        Me.pnlLevel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLevel1.Controls.Add(Me.lblCaption)
        Me.pnlLevel1.Controls.Add(Me.btnClose)
        Me.pnlLevel1.Controls.Add(Me.dg_Breakdown)
        Me.pnlLevel1.Controls.Add(Me.btnReport)
        Me.pnlLevel1.Controls.Add(Me.rbtnEmployee)
        Me.pnlLevel1.Controls.Add(Me.rbtnSiteBreakdown)
        Me.pnlLevel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLevel1.Location = New System.Drawing.Point(0, 0)
        Me.pnlLevel1.Name = "pnlLevel1"
        Me.pnlLevel1.Size = New System.Drawing.Size(610, 279)
        Me.pnlLevel1.TabIndex = 0
        '
        'lblCaption
        '
        Me.lblCaption.AutoSize = True
        Me.lblCaption.ForeColor = System.Drawing.Color.Navy
        Me.lblCaption.Location = New System.Drawing.Point(287, 31)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(54, 13)
        Me.lblCaption.TabIndex = 405
        Me.lblCaption.Text = "lblCaption"
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = WinResourceFile.ani_button_close_deactive
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(583, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(22, 22)
        Me.btnClose.TabIndex = 404
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'dg_Breakdown
        '
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        Me.dg_Breakdown.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dg_Breakdown.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg_Breakdown.Location = New System.Drawing.Point(11, 52)
        Me.dg_Breakdown.Name = "dg_Breakdown"
        Me.dg_Breakdown.Size = New System.Drawing.Size(586, 215)
        Me.dg_Breakdown.TabIndex = 0
        '
        'btnReport
        '
        Me.btnReport.BackColor = System.Drawing.Color.Transparent
        Me.btnReport.BackgroundImage = WinResourceFile.document_dirty
        Me.btnReport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnReport.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnReport.FlatAppearance.BorderSize = 0
        Me.btnReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReport.Location = New System.Drawing.Point(575, 26)
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(22, 22)
        Me.btnReport.TabIndex = 403
        Me.btnReport.UseVisualStyleBackColor = False
        '
        'rbtnEmployee
        '
        Me.rbtnEmployee.AutoSize = True
        Me.rbtnEmployee.BackColor = System.Drawing.Color.Transparent
        Me.rbtnEmployee.ForeColor = System.Drawing.Color.Navy
        Me.rbtnEmployee.Location = New System.Drawing.Point(484, 29)
        Me.rbtnEmployee.Name = "rbtnEmployee"
        Me.rbtnEmployee.Size = New System.Drawing.Size(71, 17)
        Me.rbtnEmployee.TabIndex = 2
        Me.rbtnEmployee.TabStop = True
        Me.rbtnEmployee.Text = "Employee"
        Me.rbtnEmployee.UseVisualStyleBackColor = False
        '
        'rbtnSiteBreakdown
        '
        Me.rbtnSiteBreakdown.AutoSize = True
        Me.rbtnSiteBreakdown.BackColor = System.Drawing.Color.Transparent
        Me.rbtnSiteBreakdown.ForeColor = System.Drawing.Color.Navy
        Me.rbtnSiteBreakdown.Location = New System.Drawing.Point(435, 29)
        Me.rbtnSiteBreakdown.Name = "rbtnSiteBreakdown"
        Me.rbtnSiteBreakdown.Size = New System.Drawing.Size(43, 17)
        Me.rbtnSiteBreakdown.TabIndex = 1
        Me.rbtnSiteBreakdown.TabStop = True
        Me.rbtnSiteBreakdown.Text = "Site"
        Me.rbtnSiteBreakdown.UseVisualStyleBackColor = False
        '
        'frmTargetBreakDown
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(610, 279)
        Me.Controls.Add(Me.pnlLevel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTargetBreakDown"
        Me.Opacity = 0.95
        Me.Text = "frmTargetBreakDown"
        Me.pnlLevel1.ResumeLayout(False)
        Me.pnlLevel1.PerformLayout()
        CType(Me.dg_Breakdown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlLevel1 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents dg_Breakdown As System.Windows.Forms.DataGridView
    Friend WithEvents btnReport As System.Windows.Forms.Button
    Friend WithEvents rbtnEmployee As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnSiteBreakdown As System.Windows.Forms.RadioButton
    Friend WithEvents lblCaption As System.Windows.Forms.Label
End Class
