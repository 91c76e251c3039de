<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportFileConfiguration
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
        Me.lblExportFileType = New System.Windows.Forms.Label()
        Me.cmbExportFileType = New System.Windows.Forms.ComboBox()
        Me.dgvColumns = New System.Windows.Forms.DataGridView()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dgvColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblExportFileType
        '
        Me.lblExportFileType.AutoSize = True
        Me.lblExportFileType.Location = New System.Drawing.Point(12, 15)
        Me.lblExportFileType.Name = "lblExportFileType"
        Me.lblExportFileType.Text = "File Type"
        '
        'cmbExportFileType
        '
        Me.cmbExportFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExportFileType.Location = New System.Drawing.Point(100, 12)
        Me.cmbExportFileType.Name = "cmbExportFileType"
        Me.cmbExportFileType.Size = New System.Drawing.Size(240, 21)
        Me.cmbExportFileType.TabIndex = 0
        '
        'dgvColumns
        '
        Me.dgvColumns.AllowUserToAddRows = False
        Me.dgvColumns.AllowUserToDeleteRows = False
        Me.dgvColumns.Location = New System.Drawing.Point(12, 42)
        Me.dgvColumns.Name = "dgvColumns"
        Me.dgvColumns.RowHeadersVisible = False
        Me.dgvColumns.Size = New System.Drawing.Size(460, 260)
        Me.dgvColumns.TabIndex = 1
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(316, 310)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 25)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Save"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(397, 310)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        '
        'frmExportFileConfiguration
        '
        Me.ClientSize = New System.Drawing.Size(484, 344)
        Me.Controls.Add(Me.lblExportFileType)
        Me.Controls.Add(Me.cmbExportFileType)
        Me.Controls.Add(Me.dgvColumns)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmExportFileConfiguration"
        Me.Text = "Export File Configuration"
        CType(Me.dgvColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblExportFileType As System.Windows.Forms.Label
    Friend WithEvents cmbExportFileType As System.Windows.Forms.ComboBox
    Friend WithEvents dgvColumns As System.Windows.Forms.DataGridView
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
