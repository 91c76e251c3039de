<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBlindStockTakeFileImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBlindStockTakeFileImport))
        Me.cbWorksheet = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnFile = New System.Windows.Forms.Button
        Me.lblHFileName = New System.Windows.Forms.Label
        Me.lblFileName = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.dgvResults = New System.Windows.Forms.DataGridView
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblRecordCount = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnImport = New System.Windows.Forms.Button
        Me.Panel4.SuspendLayout()
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbWorksheet
        '
        Me.cbWorksheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbWorksheet.FormattingEnabled = True
        Me.cbWorksheet.Location = New System.Drawing.Point(81, 43)
        Me.cbWorksheet.Name = "cbWorksheet"
        Me.cbWorksheet.Size = New System.Drawing.Size(225, 21)
        Me.cbWorksheet.TabIndex = 207
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(15, 47)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 206
        Me.Label6.Text = "Worksheet:"
        '
        'btnFile
        '
        Me.btnFile.BackgroundImage = CType(resources.GetObject("btnFile.BackgroundImage"), System.Drawing.Image)
        Me.btnFile.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnFile.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnFile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFile.Image = WinResourceFile.ss_sub_browse_16
        Me.btnFile.Location = New System.Drawing.Point(541, 14)
        Me.btnFile.Name = "btnFile"
        Me.btnFile.Size = New System.Drawing.Size(31, 21)
        Me.btnFile.TabIndex = 204
        Me.btnFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblHFileName
        '
        Me.lblHFileName.AutoSize = True
        Me.lblHFileName.BackColor = System.Drawing.Color.Transparent
        Me.lblHFileName.Location = New System.Drawing.Point(16, 19)
        Me.lblHFileName.Name = "lblHFileName"
        Me.lblHFileName.Size = New System.Drawing.Size(57, 13)
        Me.lblHFileName.TabIndex = 205
        Me.lblHFileName.Text = "File Name:"
        '
        'lblFileName
        '
        Me.lblFileName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFileName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblFileName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileName.Location = New System.Drawing.Point(0, 0)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(451, 21)
        Me.lblFileName.TabIndex = 0
        Me.lblFileName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.lblFileName)
        Me.Panel4.Location = New System.Drawing.Point(81, 13)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(454, 24)
        Me.Panel4.TabIndex = 208
        '
        'dgvResults
        '
        Me.dgvResults.AllowUserToAddRows = False
        Me.dgvResults.AllowUserToDeleteRows = False
        Me.dgvResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResults.Location = New System.Drawing.Point(15, 82)
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.ReadOnly = True
        Me.dgvResults.RowHeadersWidth = 22
        Me.dgvResults.Size = New System.Drawing.Size(646, 298)
        Me.dgvResults.TabIndex = 209
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(16, 75)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(642, 1)
        Me.GroupBox1.TabIndex = 210
        Me.GroupBox1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.Controls.Add(Me.btnImport)
        Me.Panel2.Controls.Add(Me.lblRecordCount)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Controls.Add(Me.GroupBox6)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Location = New System.Drawing.Point(6, 386)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(666, 57)
        Me.Panel2.TabIndex = 211
        '
        'lblRecordCount
        '
        Me.lblRecordCount.AutoSize = True
        Me.lblRecordCount.BackColor = System.Drawing.Color.Transparent
        Me.lblRecordCount.Location = New System.Drawing.Point(10, 10)
        Me.lblRecordCount.Name = "lblRecordCount"
        Me.lblRecordCount.Size = New System.Drawing.Size(0, 13)
        Me.lblRecordCount.TabIndex = 207
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_cancel_main
        Me.btnCancel.Location = New System.Drawing.Point(470, 11)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.BackColor = System.Drawing.Color.Black
        Me.GroupBox6.Location = New System.Drawing.Point(2, 0)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(660, 1)
        Me.GroupBox6.TabIndex = 138
        Me.GroupBox6.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(566, 11)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 19
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnImport.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnImport.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnImport.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnImport.Image = WinResourceFile.ss_sub_complete
        Me.btnImport.Location = New System.Drawing.Point(374, 11)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(90, 38)
        Me.btnImport.TabIndex = 208
        Me.btnImport.Text = "Import and Save"
        Me.btnImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'frmBlindStockTakeFileImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(675, 451)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.dgvResults)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.cbWorksheet)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnFile)
        Me.Controls.Add(Me.lblHFileName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmBlindStockTakeFileImport"
        Me.Text = "file import"
        Me.Panel4.ResumeLayout(False)
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbWorksheet As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnFile As System.Windows.Forms.Button
    Friend WithEvents lblHFileName As System.Windows.Forms.Label
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents dgvResults As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblRecordCount As System.Windows.Forms.Label
    Friend WithEvents btnImport As System.Windows.Forms.Button
End Class
