<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomer
    Inherits Calritro.View.Common.frmBase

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tcCustomer = New System.Windows.Forms.TabControl()
        Me.tpCustomer = New System.Windows.Forms.TabPage()
        Me.UcCustomerPanel1 = New Calritro.View.UserControls.ucCustomerPanel()
        Me.tpAccount = New System.Windows.Forms.TabPage()
        Me.tpOpportunities = New System.Windows.Forms.TabPage()
        Me.dgvOpportunities = New System.Windows.Forms.DataGridView()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.tcCustomer.SuspendLayout()
        Me.tpCustomer.SuspendLayout()
        Me.tpOpportunities.SuspendLayout()
        CType(Me.dgvOpportunities, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tcCustomer
        '
        Me.tcCustomer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcCustomer.Controls.Add(Me.tpCustomer)
        Me.tcCustomer.Controls.Add(Me.tpAccount)
        Me.tcCustomer.Controls.Add(Me.tpOpportunities)
        Me.tcCustomer.Location = New System.Drawing.Point(6, 6)
        Me.tcCustomer.Name = "tcCustomer"
        Me.tcCustomer.SelectedIndex = 0
        Me.tcCustomer.Size = New System.Drawing.Size(780, 520)
        Me.tcCustomer.TabIndex = 0
        '
        'tpCustomer
        '
        Me.tpCustomer.AutoScroll = True
        Me.tpCustomer.Controls.Add(Me.UcCustomerPanel1)
        Me.tpCustomer.Name = "tpCustomer"
        Me.tpCustomer.Text = "Customer"
        '
        'UcCustomerPanel1
        '
        Me.UcCustomerPanel1.Location = New System.Drawing.Point(3, 3)
        Me.UcCustomerPanel1.Name = "UcCustomerPanel1"
        Me.UcCustomerPanel1.TabIndex = 0
        '
        'tpAccount
        '
        Me.tpAccount.Name = "tpAccount"
        Me.tpAccount.Text = "Account"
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
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(630, 534)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 25)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(711, 534)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        '
        'frmCustomer
        '
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.tcCustomer)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.Name = "frmCustomer"
        Me.Text = "Customer"
        Me.tcCustomer.ResumeLayout(False)
        Me.tpCustomer.ResumeLayout(False)
        Me.tpOpportunities.ResumeLayout(False)
        CType(Me.dgvOpportunities, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcCustomer As System.Windows.Forms.TabControl
    Friend WithEvents tpCustomer As System.Windows.Forms.TabPage
    Friend WithEvents UcCustomerPanel1 As Calritro.View.UserControls.ucCustomerPanel
    Public WithEvents tpAccount As System.Windows.Forms.TabPage
    Friend WithEvents tpOpportunities As System.Windows.Forms.TabPage
    Public WithEvents dgvOpportunities As System.Windows.Forms.DataGridView
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
