<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportFile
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
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.dgvTasks = New System.Windows.Forms.DataGridView()
        Me.colImage = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colTaskName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pbProgress = New System.Windows.Forms.ProgressBar()
        Me.lblValidationErrors = New System.Windows.Forms.Label()
        Me.txtValidationErrors = New System.Windows.Forms.TextBox()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dgvTasks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblFileName
        '
        Me.lblFileName.AutoSize = True
        Me.lblFileName.Location = New System.Drawing.Point(12, 15)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Text = "File"
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(60, 12)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(380, 20)
        Me.txtFileName.TabIndex = 0
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(446, 10)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 24)
        Me.btnBrowse.TabIndex = 1
        Me.btnBrowse.Text = "Browse"
        '
        'dgvTasks
        '
        Me.dgvTasks.AllowUserToAddRows = False
        Me.dgvTasks.AllowUserToDeleteRows = False
        Me.dgvTasks.ColumnHeadersVisible = False
        Me.dgvTasks.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colImage, Me.colTaskName})
        Me.dgvTasks.Location = New System.Drawing.Point(12, 42)
        Me.dgvTasks.Name = "dgvTasks"
        Me.dgvTasks.ReadOnly = True
        Me.dgvTasks.RowHeadersVisible = False
        Me.dgvTasks.Size = New System.Drawing.Size(509, 120)
        Me.dgvTasks.TabIndex = 2
        '
        'colImage
        '
        Me.colImage.Name = "colImage"
        Me.colImage.Width = 24
        '
        'colTaskName
        '
        Me.colTaskName.Name = "colTaskName"
        Me.colTaskName.Width = 480
        '
        'pbProgress
        '
        Me.pbProgress.Location = New System.Drawing.Point(12, 168)
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(509, 16)
        '
        'lblValidationErrors
        '
        Me.lblValidationErrors.AutoSize = True
        Me.lblValidationErrors.Location = New System.Drawing.Point(12, 190)
        Me.lblValidationErrors.Name = "lblValidationErrors"
        Me.lblValidationErrors.Text = "Errors"
        '
        'txtValidationErrors
        '
        Me.txtValidationErrors.Location = New System.Drawing.Point(12, 206)
        Me.txtValidationErrors.Multiline = True
        Me.txtValidationErrors.Name = "txtValidationErrors"
        Me.txtValidationErrors.ReadOnly = True
        Me.txtValidationErrors.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtValidationErrors.Size = New System.Drawing.Size(509, 110)
        Me.txtValidationErrors.TabIndex = 3
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(365, 324)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(75, 25)
        Me.btnImport.TabIndex = 4
        Me.btnImport.Text = "Import"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(446, 324)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        '
        'frmImportFile
        '
        Me.ClientSize = New System.Drawing.Size(533, 358)
        Me.Controls.Add(Me.lblFileName)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.dgvTasks)
        Me.Controls.Add(Me.pbProgress)
        Me.Controls.Add(Me.lblValidationErrors)
        Me.Controls.Add(Me.txtValidationErrors)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportFile"
        Me.Text = "Import File"
        CType(Me.dgvTasks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents dgvTasks As System.Windows.Forms.DataGridView
    Friend WithEvents colImage As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colTaskName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pbProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents lblValidationErrors As System.Windows.Forms.Label
    Friend WithEvents txtValidationErrors As System.Windows.Forms.TextBox
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
