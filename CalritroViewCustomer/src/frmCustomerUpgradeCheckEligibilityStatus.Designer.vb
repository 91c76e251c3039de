<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerUpgradeCheckEligibilityStatus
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
        Me.lblCustomerName = New System.Windows.Forms.Label()
        Me.txtCustomerName = New System.Windows.Forms.TextBox()
        Me.btnCustomerSearch = New System.Windows.Forms.Button()
        Me.dgvConnections = New System.Windows.Forms.DataGridView()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.dgvConnections, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCustomerName
        '
        Me.lblCustomerName.AutoSize = True
        Me.lblCustomerName.Location = New System.Drawing.Point(12, 15)
        Me.lblCustomerName.Name = "lblCustomerName"
        Me.lblCustomerName.Text = "Customer"
        '
        'txtCustomerName
        '
        Me.txtCustomerName.Location = New System.Drawing.Point(90, 12)
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.ReadOnly = True
        Me.txtCustomerName.Size = New System.Drawing.Size(300, 20)
        Me.txtCustomerName.TabIndex = 0
        '
        'btnCustomerSearch
        '
        Me.btnCustomerSearch.Location = New System.Drawing.Point(396, 10)
        Me.btnCustomerSearch.Name = "btnCustomerSearch"
        Me.btnCustomerSearch.Size = New System.Drawing.Size(75, 24)
        Me.btnCustomerSearch.TabIndex = 1
        Me.btnCustomerSearch.Text = "Search"
        '
        'dgvConnections
        '
        Me.dgvConnections.AllowUserToAddRows = False
        Me.dgvConnections.AllowUserToDeleteRows = False
        Me.dgvConnections.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvConnections.Location = New System.Drawing.Point(12, 42)
        Me.dgvConnections.Name = "dgvConnections"
        Me.dgvConnections.RowHeadersVisible = False
        Me.dgvConnections.Size = New System.Drawing.Size(677, 245)
        Me.dgvConnections.TabIndex = 2
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(533, 296)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(614, 296)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'frmCustomerUpgradeCheckEligibilityStatus
        '
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(701, 333)
        Me.Controls.Add(Me.lblCustomerName)
        Me.Controls.Add(Me.txtCustomerName)
        Me.Controls.Add(Me.btnCustomerSearch)
        Me.Controls.Add(Me.dgvConnections)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Name = "frmCustomerUpgradeCheckEligibilityStatus"
        Me.Text = "upgrade eligibility status"
        CType(Me.dgvConnections, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected Friend WithEvents lblCustomerName As System.Windows.Forms.Label
    Protected Friend WithEvents txtCustomerName As System.Windows.Forms.TextBox
    Protected Friend WithEvents btnCustomerSearch As System.Windows.Forms.Button
    Protected Friend WithEvents dgvConnections As System.Windows.Forms.DataGridView
    Protected Friend WithEvents btnOK As System.Windows.Forms.Button
    Protected Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
