<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutomatedReconciliation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutomatedReconciliation))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dgvMapData = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnUndo = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkPhoneNoStartwithZero = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPhoneNoLength = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkClawBack = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtRowCount = New System.Windows.Forms.TextBox()
        Me.cmbWorksheet = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbServiceProvider = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.cboConfiguration = New System.Windows.Forms.ComboBox()
        Me.btnFileSearch = New System.Windows.Forms.Button()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvMapData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.dgvMapData)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(747, 496)
        Me.Panel1.TabIndex = 0
        '
        'dgvMapData
        '
        Me.dgvMapData.AllowUserToAddRows = False
        Me.dgvMapData.AllowUserToDeleteRows = False
        Me.dgvMapData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMapData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvMapData.Location = New System.Drawing.Point(0, 121)
        Me.dgvMapData.Name = "dgvMapData"
        Me.dgvMapData.RowHeadersWidth = 22
        Me.dgvMapData.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvMapData.Size = New System.Drawing.Size(747, 322)
        Me.dgvMapData.TabIndex = 1
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnUndo)
        Me.Panel4.Controls.Add(Me.btnCancel)
        Me.Panel4.Controls.Add(Me.btnOK)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 443)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(747, 53)
        Me.Panel4.TabIndex = 3
        '
        'btnUndo
        '
        Me.btnUndo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUndo.BackgroundImage = CType(resources.GetObject("btnUndo.BackgroundImage"), System.Drawing.Image)
        Me.btnUndo.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUndo.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUndo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUndo.Image = WinResourceFile.undo_24x24
        Me.btnUndo.Location = New System.Drawing.Point(560, 14)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(90, 38)
        Me.btnUndo.TabIndex = 3
        Me.btnUndo.Text = "Cancel"
        Me.btnUndo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(655, 14)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Image = WinResourceFile.ss_sub_ok
        Me.btnOK.Location = New System.Drawing.Point(465, 14)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.chkPhoneNoStartwithZero)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.txtPhoneNoLength)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.chkClawBack)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.txtRowCount)
        Me.Panel2.Controls.Add(Me.cmbWorksheet)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.cmbServiceProvider)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Controls.Add(Me.btnLoad)
        Me.Panel2.Controls.Add(Me.cboConfiguration)
        Me.Panel2.Controls.Add(Me.btnFileSearch)
        Me.Panel2.Controls.Add(Me.txtFileName)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(747, 121)
        Me.Panel2.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(451, 39)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(130, 13)
        Me.Label8.TabIndex = 142
        Me.Label8.Text = "Phone No starts with Zero:"
        '
        'chkPhoneNoStartwithZero
        '
        Me.chkPhoneNoStartwithZero.AutoSize = True
        Me.chkPhoneNoStartwithZero.Checked = True
        Me.chkPhoneNoStartwithZero.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPhoneNoStartwithZero.Location = New System.Drawing.Point(590, 40)
        Me.chkPhoneNoStartwithZero.Name = "chkPhoneNoStartwithZero"
        Me.chkPhoneNoStartwithZero.Size = New System.Drawing.Size(15, 14)
        Me.chkPhoneNoStartwithZero.TabIndex = 141
        Me.chkPhoneNoStartwithZero.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(451, 14)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 13)
        Me.Label7.TabIndex = 140
        Me.Label7.Text = "Phone No Length:"
        '
        'txtPhoneNoLength
        '
        Me.txtPhoneNoLength.BackColor = System.Drawing.SystemColors.Window
        Me.txtPhoneNoLength.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhoneNoLength.Location = New System.Drawing.Point(589, 10)
        Me.txtPhoneNoLength.MaxLength = 4
        Me.txtPhoneNoLength.Name = "txtPhoneNoLength"
        Me.txtPhoneNoLength.Size = New System.Drawing.Size(73, 21)
        Me.txtPhoneNoLength.TabIndex = 139
        Me.txtPhoneNoLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(452, 62)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 13)
        Me.Label6.TabIndex = 138
        Me.Label6.Text = "Claw Back File:"
        '
        'chkClawBack
        '
        Me.chkClawBack.AutoSize = True
        Me.chkClawBack.Location = New System.Drawing.Point(590, 62)
        Me.chkClawBack.Name = "chkClawBack"
        Me.chkClawBack.Size = New System.Drawing.Size(15, 14)
        Me.chkClawBack.TabIndex = 6
        Me.chkClawBack.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(452, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(101, 13)
        Me.Label5.TabIndex = 136
        Me.Label5.Text = "Display Row Count:"
        '
        'txtRowCount
        '
        Me.txtRowCount.BackColor = System.Drawing.SystemColors.Window
        Me.txtRowCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRowCount.Location = New System.Drawing.Point(590, 84)
        Me.txtRowCount.MaxLength = 4
        Me.txtRowCount.Name = "txtRowCount"
        Me.txtRowCount.Size = New System.Drawing.Size(73, 21)
        Me.txtRowCount.TabIndex = 7
        Me.txtRowCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbWorksheet
        '
        Me.cmbWorksheet.BackColor = System.Drawing.Color.White
        Me.cmbWorksheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWorksheet.Location = New System.Drawing.Point(95, 58)
        Me.cmbWorksheet.Name = "cmbWorksheet"
        Me.cmbWorksheet.Size = New System.Drawing.Size(285, 21)
        Me.cmbWorksheet.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 13)
        Me.Label4.TabIndex = 134
        Me.Label4.Text = "Worksheet:"
        '
        'cmbServiceProvider
        '
        Me.cmbServiceProvider.BackColor = System.Drawing.Color.White
        Me.cmbServiceProvider.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServiceProvider.Location = New System.Drawing.Point(95, 6)
        Me.cmbServiceProvider.Name = "cmbServiceProvider"
        Me.cmbServiceProvider.Size = New System.Drawing.Size(285, 21)
        Me.cmbServiceProvider.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 13)
        Me.Label3.TabIndex = 132
        Me.Label3.Text = "Service Provider: "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 129
        Me.Label1.Text = "File Name:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(0, 113)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(963, 1)
        Me.GroupBox2.TabIndex = 128
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'btnLoad
        '
        Me.btnLoad.BackgroundImage = CType(resources.GetObject("btnLoad.BackgroundImage"), System.Drawing.Image)
        Me.btnLoad.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnLoad.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnLoad.Image = WinResourceFile.ss_sub_configuration_16
        Me.btnLoad.Location = New System.Drawing.Point(386, 84)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(25, 21)
        Me.btnLoad.TabIndex = 5
        '
        'cboConfiguration
        '
        Me.cboConfiguration.BackColor = System.Drawing.Color.White
        Me.cboConfiguration.Location = New System.Drawing.Point(95, 84)
        Me.cboConfiguration.Name = "cboConfiguration"
        Me.cboConfiguration.Size = New System.Drawing.Size(285, 21)
        Me.cboConfiguration.TabIndex = 4
        '
        'btnFileSearch
        '
        Me.btnFileSearch.BackgroundImage = CType(resources.GetObject("btnFileSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnFileSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnFileSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnFileSearch.Image = WinResourceFile.ss_sub_browse_16
        Me.btnFileSearch.Location = New System.Drawing.Point(386, 32)
        Me.btnFileSearch.Name = "btnFileSearch"
        Me.btnFileSearch.Size = New System.Drawing.Size(25, 21)
        Me.btnFileSearch.TabIndex = 2
        '
        'txtFileName
        '
        Me.txtFileName.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileName.Location = New System.Drawing.Point(95, 32)
        Me.txtFileName.MaxLength = 50
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.ReadOnly = True
        Me.txtFileName.Size = New System.Drawing.Size(285, 21)
        Me.txtFileName.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 130
        Me.Label2.Text = "Configuration: "
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(0, 460)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(963, 1)
        Me.GroupBox1.TabIndex = 127
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'frmAutomatedReconciliation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(767, 516)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(775, 550)
        Me.Name = "frmAutomatedReconciliation"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "file mapping template"
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvMapData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents btnFileSearch As System.Windows.Forms.Button
    Friend WithEvents dgvMapData As System.Windows.Forms.DataGridView
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents cboConfiguration As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbServiceProvider As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbWorksheet As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtRowCount As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkClawBack As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkPhoneNoStartwithZero As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPhoneNoLength As System.Windows.Forms.TextBox
End Class
