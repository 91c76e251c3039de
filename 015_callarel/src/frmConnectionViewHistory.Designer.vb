<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnectionViewHistory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConnectionViewHistory))
        Me.pnlAction = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlHandset = New System.Windows.Forms.Panel
        Me.dgvHandset = New System.Windows.Forms.DataGridView
        Me.pnlHandsetLabel = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlTariff = New System.Windows.Forms.Panel
        Me.dgvTariff = New System.Windows.Forms.DataGridView
        Me.pnlTariffLabel = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlAction.SuspendLayout()
        Me.pnlHandset.SuspendLayout()
        CType(Me.dgvHandset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHandsetLabel.SuspendLayout()
        Me.pnlTariff.SuspendLayout()
        CType(Me.dgvTariff, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTariffLabel.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlAction
        '
        Me.pnlAction.BackColor = System.Drawing.Color.Transparent
        Me.pnlAction.Controls.Add(Me.GroupBox1)
        Me.pnlAction.Controls.Add(Me.btnClose)
        Me.pnlAction.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlAction.Location = New System.Drawing.Point(10, 413)
        Me.pnlAction.Name = "pnlAction"
        Me.pnlAction.Size = New System.Drawing.Size(807, 53)
        Me.pnlAction.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(2, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(803, 1)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(716, 14)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = " Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'pnlHandset
        '
        Me.pnlHandset.BackColor = System.Drawing.Color.Transparent
        Me.pnlHandset.Controls.Add(Me.dgvHandset)
        Me.pnlHandset.Controls.Add(Me.pnlHandsetLabel)
        Me.pnlHandset.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHandset.Location = New System.Drawing.Point(10, 10)
        Me.pnlHandset.Name = "pnlHandset"
        Me.pnlHandset.Size = New System.Drawing.Size(807, 203)
        Me.pnlHandset.TabIndex = 4
        '
        'dgvHandset
        '
        Me.dgvHandset.AllowUserToAddRows = False
        Me.dgvHandset.AllowUserToDeleteRows = False
        Me.dgvHandset.AllowUserToResizeColumns = False
        Me.dgvHandset.AllowUserToResizeRows = False
        Me.dgvHandset.ColumnHeadersHeight = 50
        Me.dgvHandset.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvHandset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvHandset.Location = New System.Drawing.Point(0, 35)
        Me.dgvHandset.Name = "dgvHandset"
        Me.dgvHandset.RowHeadersVisible = False
        Me.dgvHandset.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvHandset.RowTemplate.ReadOnly = True
        Me.dgvHandset.Size = New System.Drawing.Size(807, 168)
        Me.dgvHandset.TabIndex = 4
        '
        'pnlHandsetLabel
        '
        Me.pnlHandsetLabel.Controls.Add(Me.Label1)
        Me.pnlHandsetLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHandsetLabel.Location = New System.Drawing.Point(0, 0)
        Me.pnlHandsetLabel.Name = "pnlHandsetLabel"
        Me.pnlHandsetLabel.Size = New System.Drawing.Size(807, 35)
        Me.pnlHandsetLabel.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Handset "
        '
        'pnlTariff
        '
        Me.pnlTariff.BackColor = System.Drawing.Color.Transparent
        Me.pnlTariff.Controls.Add(Me.dgvTariff)
        Me.pnlTariff.Controls.Add(Me.pnlTariffLabel)
        Me.pnlTariff.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTariff.Location = New System.Drawing.Point(10, 213)
        Me.pnlTariff.Name = "pnlTariff"
        Me.pnlTariff.Size = New System.Drawing.Size(807, 200)
        Me.pnlTariff.TabIndex = 5
        '
        'dgvTariff
        '
        Me.dgvTariff.AllowUserToAddRows = False
        Me.dgvTariff.AllowUserToDeleteRows = False
        Me.dgvTariff.AllowUserToResizeColumns = False
        Me.dgvTariff.AllowUserToResizeRows = False
        Me.dgvTariff.ColumnHeadersHeight = 50
        Me.dgvTariff.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvTariff.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTariff.Location = New System.Drawing.Point(0, 37)
        Me.dgvTariff.Name = "dgvTariff"
        Me.dgvTariff.RowHeadersVisible = False
        Me.dgvTariff.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvTariff.RowTemplate.ReadOnly = True
        Me.dgvTariff.Size = New System.Drawing.Size(807, 163)
        Me.dgvTariff.TabIndex = 4
        '
        'pnlTariffLabel
        '
        Me.pnlTariffLabel.Controls.Add(Me.Label2)
        Me.pnlTariffLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTariffLabel.Location = New System.Drawing.Point(0, 0)
        Me.pnlTariffLabel.Name = "pnlTariffLabel"
        Me.pnlTariffLabel.Size = New System.Drawing.Size(807, 37)
        Me.pnlTariffLabel.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Tariff"
        '
        'frmConnectionViewHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(827, 476)
        Me.Controls.Add(Me.pnlTariff)
        Me.Controls.Add(Me.pnlHandset)
        Me.Controls.Add(Me.pnlAction)
        Me.MinimumSize = New System.Drawing.Size(835, 510)
        Me.Name = "frmConnectionViewHistory"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "connection detail history"
        Me.pnlAction.ResumeLayout(False)
        Me.pnlHandset.ResumeLayout(False)
        CType(Me.dgvHandset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHandsetLabel.ResumeLayout(False)
        Me.pnlHandsetLabel.PerformLayout()
        Me.pnlTariff.ResumeLayout(False)
        CType(Me.dgvTariff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTariffLabel.ResumeLayout(False)
        Me.pnlTariffLabel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlAction As System.Windows.Forms.Panel
    Protected Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlHandset As System.Windows.Forms.Panel
    Friend WithEvents dgvHandset As System.Windows.Forms.DataGridView
    Friend WithEvents pnlHandsetLabel As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlTariff As System.Windows.Forms.Panel
    Friend WithEvents dgvTariff As System.Windows.Forms.DataGridView
    Friend WithEvents pnlTariffLabel As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
