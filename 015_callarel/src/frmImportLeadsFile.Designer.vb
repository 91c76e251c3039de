<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportLeadsFile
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportLeadsFile))
        Me.tcMain = New System.Windows.Forms.TabControl
        Me.tpSelectFile = New System.Windows.Forms.TabPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbCustomerType = New System.Windows.Forms.ComboBox
        Me.lblCustomerType = New System.Windows.Forms.Label
        Me.cbWorksheet = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnRefreshData = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.lblFileName = New System.Windows.Forms.Label
        Me.dgvResults = New System.Windows.Forms.DataGridView
        Me.lblDelimiter = New System.Windows.Forms.Label
        Me.gpDelimiter = New System.Windows.Forms.GroupBox
        Me.txtOtherDelimiter = New System.Windows.Forms.TextBox
        Me.rbOther = New System.Windows.Forms.RadioButton
        Me.rbSemicolon = New System.Windows.Forms.RadioButton
        Me.rbComma = New System.Windows.Forms.RadioButton
        Me.btnFile = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtRows = New NumericTextBox
        Me.lblSampleRows = New System.Windows.Forms.Label
        Me.lblHFileName = New System.Windows.Forms.Label
        Me.tpMapFields = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cbConfigurations = New System.Windows.Forms.ComboBox
        Me.dgvMapFields = New System.Windows.Forms.DataGridView
        Me.Label1 = New System.Windows.Forms.Label
        Me.tpLeadInformation = New System.Windows.Forms.TabPage
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbLeadSource = New System.Windows.Forms.ComboBox
        Me.gpLeadsMode = New System.Windows.Forms.GroupBox
        Me.cbRules = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.rbReplaceSuspectedDuplicates = New System.Windows.Forms.RadioButton
        Me.rbRejectSuspectedDuplicates = New System.Windows.Forms.RadioButton
        Me.rbViewSuspectedDuplicates = New System.Windows.Forms.RadioButton
        Me.txtNoOfLeads = New System.Windows.Forms.TextBox
        Me.lblNoOfLeads = New System.Windows.Forms.Label
        Me.txtNotes = New System.Windows.Forms.RichTextBox
        Me.lblNotes = New System.Windows.Forms.Label
        Me.lblImportName = New System.Windows.Forms.Label
        Me.txtImportName = New System.Windows.Forms.TextBox
        Me.lblLeadSource = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnFinish = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.tcMain.SuspendLayout()
        Me.tpSelectFile.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpDelimiter.SuspendLayout()
        Me.tpMapFields.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvMapFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpLeadInformation.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.gpLeadsMode.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tcMain
        '
        Me.tcMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tcMain.Controls.Add(Me.tpSelectFile)
        Me.tcMain.Controls.Add(Me.tpMapFields)
        Me.tcMain.Controls.Add(Me.tpLeadInformation)
        Me.tcMain.Location = New System.Drawing.Point(8, 9)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.Size = New System.Drawing.Size(749, 509)
        Me.tcMain.TabIndex = 1
        '
        'tpSelectFile
        '
        Me.tpSelectFile.BackColor = System.Drawing.Color.Transparent
        Me.tpSelectFile.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpSelectFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpSelectFile.Controls.Add(Me.Panel3)
        Me.tpSelectFile.Location = New System.Drawing.Point(4, 22)
        Me.tpSelectFile.Name = "tpSelectFile"
        Me.tpSelectFile.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSelectFile.Size = New System.Drawing.Size(741, 483)
        Me.tpSelectFile.TabIndex = 0
        Me.tpSelectFile.Text = "Select File"
        Me.tpSelectFile.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.cmbCustomerType)
        Me.Panel3.Controls.Add(Me.lblCustomerType)
        Me.Panel3.Controls.Add(Me.cbWorksheet)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.btnRefreshData)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.dgvResults)
        Me.Panel3.Controls.Add(Me.lblDelimiter)
        Me.Panel3.Controls.Add(Me.gpDelimiter)
        Me.Panel3.Controls.Add(Me.btnFile)
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Controls.Add(Me.txtRows)
        Me.Panel3.Controls.Add(Me.lblSampleRows)
        Me.Panel3.Controls.Add(Me.lblHFileName)
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(735, 477)
        Me.Panel3.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(247, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(14, 13)
        Me.Label7.TabIndex = 205
        Me.Label7.Text = "*"
        '
        'cmbCustomerType
        '
        Me.cmbCustomerType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCustomerType.FormattingEnabled = True
        Me.cmbCustomerType.Location = New System.Drawing.Point(99, 16)
        Me.cmbCustomerType.Name = "cmbCustomerType"
        Me.cmbCustomerType.Size = New System.Drawing.Size(145, 21)
        Me.cmbCustomerType.TabIndex = 204
        '
        'lblCustomerType
        '
        Me.lblCustomerType.AutoSize = True
        Me.lblCustomerType.Location = New System.Drawing.Point(12, 19)
        Me.lblCustomerType.Name = "lblCustomerType"
        Me.lblCustomerType.Size = New System.Drawing.Size(84, 13)
        Me.lblCustomerType.TabIndex = 203
        Me.lblCustomerType.Text = "Customer Type:"
        '
        'cbWorksheet
        '
        Me.cbWorksheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbWorksheet.FormattingEnabled = True
        Me.cbWorksheet.Location = New System.Drawing.Point(99, 74)
        Me.cbWorksheet.Name = "cbWorksheet"
        Me.cbWorksheet.Size = New System.Drawing.Size(225, 21)
        Me.cbWorksheet.TabIndex = 202
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 201
        Me.Label6.Text = "Worksheet:"
        '
        'btnRefreshData
        '
        Me.btnRefreshData.BackgroundImage = CType(resources.GetObject("btnRefreshData.BackgroundImage"), System.Drawing.Image)
        Me.btnRefreshData.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRefreshData.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRefreshData.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefreshData.Image = WinResourceFile.btn_refresh
        Me.btnRefreshData.Location = New System.Drawing.Point(177, 179)
        Me.btnRefreshData.Name = "btnRefreshData"
        Me.btnRefreshData.Size = New System.Drawing.Size(25, 21)
        Me.btnRefreshData.TabIndex = 200
        Me.btnRefreshData.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.lblFileName)
        Me.Panel4.Location = New System.Drawing.Point(99, 43)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(457, 24)
        Me.Panel4.TabIndex = 199
        '
        'lblFileName
        '
        Me.lblFileName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFileName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblFileName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileName.Location = New System.Drawing.Point(-1, 0)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(456, 20)
        Me.lblFileName.TabIndex = 0
        Me.lblFileName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgvResults
        '
        Me.dgvResults.AllowUserToAddRows = False
        Me.dgvResults.AllowUserToDeleteRows = False
        Me.dgvResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResults.Location = New System.Drawing.Point(16, 213)
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.ReadOnly = True
        Me.dgvResults.RowHeadersWidth = 22
        Me.dgvResults.Size = New System.Drawing.Size(707, 255)
        Me.dgvResults.TabIndex = 6
        '
        'lblDelimiter
        '
        Me.lblDelimiter.AutoSize = True
        Me.lblDelimiter.Location = New System.Drawing.Point(13, 106)
        Me.lblDelimiter.Name = "lblDelimiter"
        Me.lblDelimiter.Size = New System.Drawing.Size(52, 13)
        Me.lblDelimiter.TabIndex = 193
        Me.lblDelimiter.Text = "Delimiter:"
        '
        'gpDelimiter
        '
        Me.gpDelimiter.Controls.Add(Me.txtOtherDelimiter)
        Me.gpDelimiter.Controls.Add(Me.rbOther)
        Me.gpDelimiter.Controls.Add(Me.rbSemicolon)
        Me.gpDelimiter.Controls.Add(Me.rbComma)
        Me.gpDelimiter.Location = New System.Drawing.Point(99, 96)
        Me.gpDelimiter.Name = "gpDelimiter"
        Me.gpDelimiter.Size = New System.Drawing.Size(457, 78)
        Me.gpDelimiter.TabIndex = 192
        Me.gpDelimiter.TabStop = False
        '
        'txtOtherDelimiter
        '
        Me.txtOtherDelimiter.Location = New System.Drawing.Point(91, 52)
        Me.txtOtherDelimiter.Name = "txtOtherDelimiter"
        Me.txtOtherDelimiter.Size = New System.Drawing.Size(54, 21)
        Me.txtOtherDelimiter.TabIndex = 4
        '
        'rbOther
        '
        Me.rbOther.AutoSize = True
        Me.rbOther.Location = New System.Drawing.Point(4, 56)
        Me.rbOther.Name = "rbOther"
        Me.rbOther.Size = New System.Drawing.Size(53, 17)
        Me.rbOther.TabIndex = 3
        Me.rbOther.TabStop = True
        Me.rbOther.Text = "Other"
        Me.rbOther.UseVisualStyleBackColor = True
        '
        'rbSemicolon
        '
        Me.rbSemicolon.AutoSize = True
        Me.rbSemicolon.Location = New System.Drawing.Point(4, 33)
        Me.rbSemicolon.Name = "rbSemicolon"
        Me.rbSemicolon.Size = New System.Drawing.Size(72, 17)
        Me.rbSemicolon.TabIndex = 2
        Me.rbSemicolon.TabStop = True
        Me.rbSemicolon.Text = "Semicolon"
        Me.rbSemicolon.UseVisualStyleBackColor = True
        '
        'rbComma
        '
        Me.rbComma.AutoSize = True
        Me.rbComma.Location = New System.Drawing.Point(4, 10)
        Me.rbComma.Name = "rbComma"
        Me.rbComma.Size = New System.Drawing.Size(60, 17)
        Me.rbComma.TabIndex = 1
        Me.rbComma.TabStop = True
        Me.rbComma.Text = "Comma"
        Me.rbComma.UseVisualStyleBackColor = True
        '
        'btnFile
        '
        Me.btnFile.BackgroundImage = CType(resources.GetObject("btnFile.BackgroundImage"), System.Drawing.Image)
        Me.btnFile.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnFile.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnFile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFile.Image = WinResourceFile.ss_sub_browse_16
        Me.btnFile.Location = New System.Drawing.Point(562, 44)
        Me.btnFile.Name = "btnFile"
        Me.btnFile.Size = New System.Drawing.Size(31, 21)
        Me.btnFile.TabIndex = 0
        Me.btnFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(16, 207)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(707, 1)
        Me.GroupBox1.TabIndex = 197
        Me.GroupBox1.TabStop = False
        '
        'txtRows
        '
        Me.txtRows.Location = New System.Drawing.Point(99, 180)
        Me.txtRows.Name = "txtRows"
        Me.txtRows.Size = New System.Drawing.Size(76, 21)
        Me.txtRows.TabIndex = 5
        Me.txtRows.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSampleRows
        '
        Me.lblSampleRows.AutoSize = True
        Me.lblSampleRows.Location = New System.Drawing.Point(12, 183)
        Me.lblSampleRows.Name = "lblSampleRows"
        Me.lblSampleRows.Size = New System.Drawing.Size(74, 13)
        Me.lblSampleRows.TabIndex = 194
        Me.lblSampleRows.Text = "Sample Rows:"
        '
        'lblHFileName
        '
        Me.lblHFileName.AutoSize = True
        Me.lblHFileName.Location = New System.Drawing.Point(13, 48)
        Me.lblHFileName.Name = "lblHFileName"
        Me.lblHFileName.Size = New System.Drawing.Size(57, 13)
        Me.lblHFileName.TabIndex = 190
        Me.lblHFileName.Text = "File Name:"
        '
        'tpMapFields
        '
        Me.tpMapFields.BackColor = System.Drawing.Color.Transparent
        Me.tpMapFields.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpMapFields.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpMapFields.Controls.Add(Me.Panel1)
        Me.tpMapFields.Location = New System.Drawing.Point(4, 22)
        Me.tpMapFields.Name = "tpMapFields"
        Me.tpMapFields.Padding = New System.Windows.Forms.Padding(3)
        Me.tpMapFields.Size = New System.Drawing.Size(741, 483)
        Me.tpMapFields.TabIndex = 1
        Me.tpMapFields.Text = "Map Fields"
        Me.tpMapFields.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.cbConfigurations)
        Me.Panel1.Controls.Add(Me.dgvMapFields)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(735, 451)
        Me.Panel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(317, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 13)
        Me.Label2.TabIndex = 200
        Me.Label2.Text = "*"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(11, 34)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(715, 1)
        Me.GroupBox2.TabIndex = 199
        Me.GroupBox2.TabStop = False
        '
        'cbConfigurations
        '
        Me.cbConfigurations.FormattingEnabled = True
        Me.cbConfigurations.Location = New System.Drawing.Point(91, 8)
        Me.cbConfigurations.Name = "cbConfigurations"
        Me.cbConfigurations.Size = New System.Drawing.Size(225, 21)
        Me.cbConfigurations.TabIndex = 10
        '
        'dgvMapFields
        '
        Me.dgvMapFields.AllowUserToAddRows = False
        Me.dgvMapFields.AllowUserToDeleteRows = False
        Me.dgvMapFields.AllowUserToOrderColumns = True
        Me.dgvMapFields.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvMapFields.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMapFields.Location = New System.Drawing.Point(11, 41)
        Me.dgvMapFields.Name = "dgvMapFields"
        Me.dgvMapFields.RowHeadersWidth = 22
        Me.dgvMapFields.Size = New System.Drawing.Size(715, 402)
        Me.dgvMapFields.TabIndex = 197
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 193
        Me.Label1.Text = "Configuration:"
        '
        'tpLeadInformation
        '
        Me.tpLeadInformation.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpLeadInformation.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpLeadInformation.Controls.Add(Me.pnlMain)
        Me.tpLeadInformation.Location = New System.Drawing.Point(4, 22)
        Me.tpLeadInformation.Name = "tpLeadInformation"
        Me.tpLeadInformation.Size = New System.Drawing.Size(741, 483)
        Me.tpLeadInformation.TabIndex = 2
        Me.tpLeadInformation.Text = "Lead Information"
        Me.tpLeadInformation.UseVisualStyleBackColor = True
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlMain.Controls.Add(Me.Label4)
        Me.pnlMain.Controls.Add(Me.Label3)
        Me.pnlMain.Controls.Add(Me.cbLeadSource)
        Me.pnlMain.Controls.Add(Me.gpLeadsMode)
        Me.pnlMain.Controls.Add(Me.txtNoOfLeads)
        Me.pnlMain.Controls.Add(Me.lblNoOfLeads)
        Me.pnlMain.Controls.Add(Me.txtNotes)
        Me.pnlMain.Controls.Add(Me.lblNotes)
        Me.pnlMain.Controls.Add(Me.lblImportName)
        Me.pnlMain.Controls.Add(Me.txtImportName)
        Me.pnlMain.Controls.Add(Me.lblLeadSource)
        Me.pnlMain.Location = New System.Drawing.Point(2, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlMain.Size = New System.Drawing.Size(739, 454)
        Me.pnlMain.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(418, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(13, 13)
        Me.Label4.TabIndex = 201
        Me.Label4.Text = "*"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(417, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(13, 13)
        Me.Label3.TabIndex = 201
        Me.Label3.Text = "*"
        '
        'cbLeadSource
        '
        Me.cbLeadSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLeadSource.FormattingEnabled = True
        Me.cbLeadSource.Location = New System.Drawing.Point(185, 15)
        Me.cbLeadSource.Name = "cbLeadSource"
        Me.cbLeadSource.Size = New System.Drawing.Size(230, 21)
        Me.cbLeadSource.TabIndex = 11
        '
        'gpLeadsMode
        '
        Me.gpLeadsMode.Controls.Add(Me.cbRules)
        Me.gpLeadsMode.Controls.Add(Me.Label5)
        Me.gpLeadsMode.Controls.Add(Me.rbReplaceSuspectedDuplicates)
        Me.gpLeadsMode.Controls.Add(Me.rbRejectSuspectedDuplicates)
        Me.gpLeadsMode.Controls.Add(Me.rbViewSuspectedDuplicates)
        Me.gpLeadsMode.Location = New System.Drawing.Point(185, 242)
        Me.gpLeadsMode.Name = "gpLeadsMode"
        Me.gpLeadsMode.Size = New System.Drawing.Size(541, 140)
        Me.gpLeadsMode.TabIndex = 184
        Me.gpLeadsMode.TabStop = False
        Me.gpLeadsMode.Text = "Action is to be taken if duplicates found during the import."
        '
        'cbRules
        '
        Me.cbRules.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRules.FormattingEnabled = True
        Me.cbRules.Items.AddRange(New Object() {"Rule 1 : Customer Reference", "Rule 2 : Mobile No + Last Name", "Rule 3 : First Name + Last Name + Post Code", "Rule 4 : Mobile number ", "Rule 5 : Network reference "})
        Me.cbRules.Location = New System.Drawing.Point(140, 111)
        Me.cbRules.Name = "cbRules"
        Me.cbRules.Size = New System.Drawing.Size(329, 21)
        Me.cbRules.TabIndex = 17
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 114)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 13)
        Me.Label5.TabIndex = 202
        Me.Label5.Text = "Duplicate Validation Rule:"
        '
        'rbReplaceSuspectedDuplicates
        '
        Me.rbReplaceSuspectedDuplicates.AutoSize = True
        Me.rbReplaceSuspectedDuplicates.Location = New System.Drawing.Point(4, 74)
        Me.rbReplaceSuspectedDuplicates.Name = "rbReplaceSuspectedDuplicates"
        Me.rbReplaceSuspectedDuplicates.Size = New System.Drawing.Size(182, 17)
        Me.rbReplaceSuspectedDuplicates.TabIndex = 16
        Me.rbReplaceSuspectedDuplicates.TabStop = True
        Me.rbReplaceSuspectedDuplicates.Text = "Replace All Suspected Duplicates"
        Me.rbReplaceSuspectedDuplicates.UseVisualStyleBackColor = True
        '
        'rbRejectSuspectedDuplicates
        '
        Me.rbRejectSuspectedDuplicates.AutoSize = True
        Me.rbRejectSuspectedDuplicates.Location = New System.Drawing.Point(4, 50)
        Me.rbRejectSuspectedDuplicates.Name = "rbRejectSuspectedDuplicates"
        Me.rbRejectSuspectedDuplicates.Size = New System.Drawing.Size(175, 17)
        Me.rbRejectSuspectedDuplicates.TabIndex = 15
        Me.rbRejectSuspectedDuplicates.TabStop = True
        Me.rbRejectSuspectedDuplicates.Text = "Reject All Suspected Duplicates"
        Me.rbRejectSuspectedDuplicates.UseVisualStyleBackColor = True
        '
        'rbViewSuspectedDuplicates
        '
        Me.rbViewSuspectedDuplicates.AutoSize = True
        Me.rbViewSuspectedDuplicates.Location = New System.Drawing.Point(4, 27)
        Me.rbViewSuspectedDuplicates.Name = "rbViewSuspectedDuplicates"
        Me.rbViewSuspectedDuplicates.Size = New System.Drawing.Size(152, 17)
        Me.rbViewSuspectedDuplicates.TabIndex = 14
        Me.rbViewSuspectedDuplicates.TabStop = True
        Me.rbViewSuspectedDuplicates.Text = "View Suspected Duplicates"
        Me.rbViewSuspectedDuplicates.UseVisualStyleBackColor = True
        '
        'txtNoOfLeads
        '
        Me.txtNoOfLeads.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNoOfLeads.Location = New System.Drawing.Point(185, 220)
        Me.txtNoOfLeads.Name = "txtNoOfLeads"
        Me.txtNoOfLeads.ReadOnly = True
        Me.txtNoOfLeads.Size = New System.Drawing.Size(106, 21)
        Me.txtNoOfLeads.TabIndex = 183
        Me.txtNoOfLeads.Text = "0"
        Me.txtNoOfLeads.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNoOfLeads
        '
        Me.lblNoOfLeads.AutoSize = True
        Me.lblNoOfLeads.Location = New System.Drawing.Point(105, 220)
        Me.lblNoOfLeads.Name = "lblNoOfLeads"
        Me.lblNoOfLeads.Size = New System.Drawing.Size(70, 13)
        Me.lblNoOfLeads.TabIndex = 182
        Me.lblNoOfLeads.Text = "No Of Leads:"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(185, 75)
        Me.txtNotes.MaxLength = 500
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(541, 135)
        Me.txtNotes.TabIndex = 13
        Me.txtNotes.Text = ""
        '
        'lblNotes
        '
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Location = New System.Drawing.Point(106, 79)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(39, 13)
        Me.lblNotes.TabIndex = 180
        Me.lblNotes.Text = "Notes:"
        '
        'lblImportName
        '
        Me.lblImportName.AutoSize = True
        Me.lblImportName.Location = New System.Drawing.Point(105, 48)
        Me.lblImportName.Name = "lblImportName"
        Me.lblImportName.Size = New System.Drawing.Size(73, 13)
        Me.lblImportName.TabIndex = 179
        Me.lblImportName.Text = "Import Name:"
        '
        'txtImportName
        '
        Me.txtImportName.Location = New System.Drawing.Point(185, 45)
        Me.txtImportName.MaxLength = 50
        Me.txtImportName.Name = "txtImportName"
        Me.txtImportName.Size = New System.Drawing.Size(230, 21)
        Me.txtImportName.TabIndex = 12
        '
        'lblLeadSource
        '
        Me.lblLeadSource.AutoSize = True
        Me.lblLeadSource.Location = New System.Drawing.Point(105, 18)
        Me.lblLeadSource.Name = "lblLeadSource"
        Me.lblLeadSource.Size = New System.Drawing.Size(70, 13)
        Me.lblLeadSource.TabIndex = 1
        Me.lblLeadSource.Text = "Lead Source:"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.Controls.Add(Me.btnFinish)
        Me.Panel2.Controls.Add(Me.GroupBox6)
        Me.Panel2.Controls.Add(Me.btnNext)
        Me.Panel2.Controls.Add(Me.btnBack)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Location = New System.Drawing.Point(0, 523)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(768, 57)
        Me.Panel2.TabIndex = 17
        '
        'btnFinish
        '
        Me.btnFinish.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFinish.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnFinish.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnFinish.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnFinish.Image = WinResourceFile.Finish
        Me.btnFinish.Location = New System.Drawing.Point(104, 11)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(90, 38)
        Me.btnFinish.TabIndex = 18
        Me.btnFinish.Text = "Finish"
        Me.btnFinish.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFinish.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.BackColor = System.Drawing.Color.Black
        Me.GroupBox6.Location = New System.Drawing.Point(12, 2)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(746, 1)
        Me.GroupBox6.TabIndex = 138
        Me.GroupBox6.TabStop = False
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNext.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnNext.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNext.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNext.Image = WinResourceFile.ss_sub_next
        Me.btnNext.Location = New System.Drawing.Point(104, 11)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(90, 38)
        Me.btnNext.TabIndex = 9
        Me.btnNext.Text = "Next"
        Me.btnNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBack.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnBack.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnBack.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnBack.Image = WinResourceFile.ss_sub_previous
        Me.btnBack.Location = New System.Drawing.Point(8, 11)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(90, 38)
        Me.btnBack.TabIndex = 7
        Me.btnBack.Text = "Back"
        Me.btnBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(667, 11)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 19
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmImportLeadsFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(766, 580)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.tcMain)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(772, 577)
        Me.Name = "frmImportLeadsFile"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "import leads"
        Me.tcMain.ResumeLayout(False)
        Me.tpSelectFile.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpDelimiter.ResumeLayout(False)
        Me.gpDelimiter.PerformLayout()
        Me.tpMapFields.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgvMapFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpLeadInformation.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.gpLeadsMode.ResumeLayout(False)
        Me.gpLeadsMode.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcMain As System.Windows.Forms.TabControl
    Friend WithEvents tpSelectFile As System.Windows.Forms.TabPage
    Friend WithEvents tpMapFields As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbConfigurations As System.Windows.Forms.ComboBox
    Friend WithEvents dgvMapFields As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents dgvResults As System.Windows.Forms.DataGridView
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents lblDelimiter As System.Windows.Forms.Label
    Friend WithEvents gpDelimiter As System.Windows.Forms.GroupBox
    Friend WithEvents txtOtherDelimiter As System.Windows.Forms.TextBox
    Friend WithEvents rbOther As System.Windows.Forms.RadioButton
    Friend WithEvents rbSemicolon As System.Windows.Forms.RadioButton
    Friend WithEvents rbComma As System.Windows.Forms.RadioButton
    Friend WithEvents btnFile As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRows As NumericTextBox
    Friend WithEvents lblSampleRows As System.Windows.Forms.Label
    Friend WithEvents lblHFileName As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents tpLeadInformation As System.Windows.Forms.TabPage
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents gpLeadsMode As System.Windows.Forms.GroupBox
    Friend WithEvents rbReplaceSuspectedDuplicates As System.Windows.Forms.RadioButton
    Friend WithEvents rbRejectSuspectedDuplicates As System.Windows.Forms.RadioButton
    Friend WithEvents rbViewSuspectedDuplicates As System.Windows.Forms.RadioButton
    Friend WithEvents txtNoOfLeads As System.Windows.Forms.TextBox
    Friend WithEvents lblNoOfLeads As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.RichTextBox
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents lblImportName As System.Windows.Forms.Label
    Friend WithEvents txtImportName As System.Windows.Forms.TextBox
    Friend WithEvents lblLeadSource As System.Windows.Forms.Label
    Friend WithEvents cbLeadSource As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnFinish As System.Windows.Forms.Button
    Friend WithEvents cbRules As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnRefreshData As System.Windows.Forms.Button
    Friend WithEvents cbWorksheet As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbCustomerType As System.Windows.Forms.ComboBox
    Friend WithEvents lblCustomerType As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
