<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserGroup
    Inherits callarel.frmBase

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbUserGroup = New System.Windows.Forms.ComboBox
        Me.btnList = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnDuplicate = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.chkIncludinKeyIndicators = New System.Windows.Forms.CheckBox
        Me.chkClockInRequired = New System.Windows.Forms.CheckBox
        Me.chkDefault = New System.Windows.Forms.CheckBox
        Me.tcRights = New System.Windows.Forms.TabControl
        Me.tpRights = New System.Windows.Forms.TabPage
        Me.dgvRights = New System.Windows.Forms.DataGridView
        Me.tpViews = New System.Windows.Forms.TabPage
        Me.dgvViews = New System.Windows.Forms.DataGridView
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlTop.SuspendLayout()
        Me.tcRights.SuspendLayout()
        Me.tpRights.SuspendLayout()
        Me.tpViews.SuspendLayout()
        CType(Me.dgvRights, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvViews, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Controls.Add(Me.cmbUserGroup)
        Me.pnlTop.Controls.Add(Me.btnList)
        Me.pnlTop.Controls.Add(Me.btnNew)
        Me.pnlTop.Controls.Add(Me.btnEdit)
        Me.pnlTop.Controls.Add(Me.btnDuplicate)
        Me.pnlTop.Controls.Add(Me.Label2)
        Me.pnlTop.Controls.Add(Me.txtDesc)
        Me.pnlTop.Controls.Add(Me.chkIncludinKeyIndicators)
        Me.pnlTop.Controls.Add(Me.chkClockInRequired)
        Me.pnlTop.Controls.Add(Me.chkDefault)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(600, 96)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "User Group:"
        Me.cmbUserGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUserGroup.Location = New System.Drawing.Point(96, 8)
        Me.cmbUserGroup.MaxLength = 20
        Me.cmbUserGroup.Name = "cmbUserGroup"
        Me.cmbUserGroup.Size = New System.Drawing.Size(200, 21)
        Me.btnList.Location = New System.Drawing.Point(304, 6)
        Me.btnList.Name = "btnList"
        Me.btnList.Size = New System.Drawing.Size(66, 25)
        Me.btnList.Text = "List"
        Me.btnNew.Location = New System.Drawing.Point(376, 6)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(66, 25)
        Me.btnNew.Text = "New"
        Me.btnEdit.Location = New System.Drawing.Point(448, 6)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(66, 25)
        Me.btnEdit.Text = "Edit"
        Me.btnDuplicate.Location = New System.Drawing.Point(520, 6)
        Me.btnDuplicate.Name = "btnDuplicate"
        Me.btnDuplicate.Size = New System.Drawing.Size(72, 25)
        Me.btnDuplicate.Text = "Duplicate"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Description:"
        Me.txtDesc.Location = New System.Drawing.Point(96, 38)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.ReadOnly = True
        Me.txtDesc.Size = New System.Drawing.Size(496, 21)
        Me.chkIncludinKeyIndicators.AutoSize = True
        Me.chkIncludinKeyIndicators.Enabled = False
        Me.chkIncludinKeyIndicators.Location = New System.Drawing.Point(96, 68)
        Me.chkIncludinKeyIndicators.Name = "chkIncludinKeyIndicators"
        Me.chkIncludinKeyIndicators.Text = "Sales Staff"
        Me.chkClockInRequired.AutoSize = True
        Me.chkClockInRequired.Enabled = False
        Me.chkClockInRequired.Location = New System.Drawing.Point(220, 68)
        Me.chkClockInRequired.Name = "chkClockInRequired"
        Me.chkClockInRequired.Text = "Require Clock In"
        Me.chkDefault.AutoSize = True
        Me.chkDefault.Enabled = False
        Me.chkDefault.Location = New System.Drawing.Point(360, 68)
        Me.chkDefault.Name = "chkDefault"
        Me.chkDefault.Text = "Default Account"
        '
        'tcRights
        '
        Me.tcRights.Controls.Add(Me.tpRights)
        Me.tcRights.Controls.Add(Me.tpViews)
        Me.tcRights.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcRights.Name = "tcRights"
        Me.tpRights.Controls.Add(Me.dgvRights)
        Me.tpRights.Name = "tpRights"
        Me.tpRights.Text = "Rights"
        Me.tpViews.Controls.Add(Me.dgvViews)
        Me.tpViews.Name = "tpViews"
        Me.tpViews.Text = "Views"
        For Each dgv As System.Windows.Forms.DataGridView In {Me.dgvRights, Me.dgvViews}
            dgv.AllowUserToAddRows = False
            dgv.AllowUserToDeleteRows = False
            dgv.RowHeadersVisible = False
            dgv.Dock = System.Windows.Forms.DockStyle.Fill
        Next
        Me.dgvRights.Name = "dgvRights"
        Me.dgvViews.Name = "dgvViews"
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnSave)
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(600, 48)
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(408, 6)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 36)
        Me.btnSave.Text = "Save"
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(504, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 36)
        Me.btnClose.Text = "Close"
        '
        'frmUserGroup
        '
        Me.ClientSize = New System.Drawing.Size(600, 480)
        Me.Controls.Add(Me.tcRights)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "frmUserGroup"
        Me.Text = "User Groups"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.tcRights.ResumeLayout(False)
        Me.tpRights.ResumeLayout(False)
        Me.tpViews.ResumeLayout(False)
        CType(Me.dgvRights, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvViews, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbUserGroup As System.Windows.Forms.ComboBox
    Friend WithEvents btnList As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDuplicate As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents chkIncludinKeyIndicators As System.Windows.Forms.CheckBox
    Friend WithEvents chkClockInRequired As System.Windows.Forms.CheckBox
    Friend WithEvents chkDefault As System.Windows.Forms.CheckBox
    Friend WithEvents tcRights As System.Windows.Forms.TabControl
    Friend WithEvents tpRights As System.Windows.Forms.TabPage
    Friend WithEvents dgvRights As System.Windows.Forms.DataGridView
    Friend WithEvents tpViews As System.Windows.Forms.TabPage
    Friend WithEvents dgvViews As System.Windows.Forms.DataGridView
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
