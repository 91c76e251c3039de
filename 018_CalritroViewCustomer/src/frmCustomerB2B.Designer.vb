<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerB2B
    Inherits frmCustomer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tpOpportunities = New System.Windows.Forms.TabPage()
        Me.dgvOpportunities = New System.Windows.Forms.DataGridView()
        Me.tpOpportunities.SuspendLayout()
        CType(Me.dgvOpportunities, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tpOpportunities
        '
        Me.tpOpportunities.Controls.Add(Me.dgvOpportunities)
        Me.tpOpportunities.Name = "tpOpportunities"
        Me.tpOpportunities.Text = "Opportunities"
        '
        'dgvOpportunities
        '
        Me.dgvOpportunities.AllowUserToAddRows = False
        Me.dgvOpportunities.AllowUserToDeleteRows = False
        Me.dgvOpportunities.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvOpportunities.Name = "dgvOpportunities"
        Me.dgvOpportunities.ReadOnly = True
        Me.dgvOpportunities.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvOpportunities.TabIndex = 0
        '
        'frmCustomerB2B
        '
        Me.tcCustomer.Controls.Add(Me.tpOpportunities)
        Me.Name = "frmCustomerB2B"
        Me.tpOpportunities.ResumeLayout(False)
        CType(Me.dgvOpportunities, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tpOpportunities As System.Windows.Forms.TabPage
    Public WithEvents dgvOpportunities As System.Windows.Forms.DataGridView
End Class
