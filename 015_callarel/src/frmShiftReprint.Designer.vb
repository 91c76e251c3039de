<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShiftReprint
    Inherits callarel.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShiftReprint))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.dgvResult = New System.Windows.Forms.DataGridView()
        Me.pnlAction = New System.Windows.Forms.Panel()
        Me.btnShiftOpenReprint = New System.Windows.Forms.Button()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dgResult = New System.Windows.Forms.DataGrid()
        Me.btnShiftCloseReprint = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlSimple = New System.Windows.Forms.Panel()
        Me.dtpShiftStartedFrom = New System.Windows.Forms.DateTimePicker()
        Me.dtpShiftStartedTo = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dtpShiftClosedTo = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpShiftClosedFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboSendingSite = New System.Windows.Forms.ComboBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.lblSendingSite = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        CType(Me.dgvResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAction.SuspendLayout()
        CType(Me.dgResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSimple.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel2.Controls.Add(Me.dgvResult)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 106)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(774, 332)
        Me.Panel2.TabIndex = 1
        '
        'dgvResult
        '
        Me.dgvResult.AllowUserToAddRows = False
        Me.dgvResult.AllowUserToDeleteRows = False
        Me.dgvResult.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.dgvResult.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResult.Location = New System.Drawing.Point(13, 6)
        Me.dgvResult.Name = "dgvResult"
        Me.dgvResult.ReadOnly = True
        Me.dgvResult.Size = New System.Drawing.Size(749, 320)
        Me.dgvResult.TabIndex = 1
        '
        'pnlAction
        '
        Me.pnlAction.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlAction.Controls.Add(Me.btnShiftOpenReprint)
        Me.pnlAction.Controls.Add(Me.lblCount)
        Me.pnlAction.Controls.Add(Me.GroupBox1)
        Me.pnlAction.Controls.Add(Me.dgResult)
        Me.pnlAction.Controls.Add(Me.btnShiftCloseReprint)
        Me.pnlAction.Controls.Add(Me.btnClose)
        Me.pnlAction.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlAction.Location = New System.Drawing.Point(0, 438)
        Me.pnlAction.Name = "pnlAction"
        Me.pnlAction.Size = New System.Drawing.Size(774, 69)
        Me.pnlAction.TabIndex = 2
        '
        'btnShiftOpenReprint
        '
        Me.btnShiftOpenReprint.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnShiftOpenReprint.BackgroundImage = CType(resources.GetObject("btnShiftOpenReprint.BackgroundImage"), System.Drawing.Image)
        Me.btnShiftOpenReprint.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnShiftOpenReprint.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnShiftOpenReprint.Image = Global.callarel.WinResourceFile.ss_sub_print
        Me.btnShiftOpenReprint.Location = New System.Drawing.Point(480, 24)
        Me.btnShiftOpenReprint.Name = "btnShiftOpenReprint"
        Me.btnShiftOpenReprint.Size = New System.Drawing.Size(90, 38)
        Me.btnShiftOpenReprint.TabIndex = 20
        Me.btnShiftOpenReprint.Text = "Shift Open Reprint"
        Me.btnShiftOpenReprint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblCount.Location = New System.Drawing.Point(14, 4)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(0, 13)
        Me.lblCount.TabIndex = 19
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(10, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(752, 1)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'dgResult
        '
        Me.dgResult.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.dgResult.CaptionVisible = False
        Me.dgResult.DataMember = ""
        Me.dgResult.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgResult.Location = New System.Drawing.Point(13, 34)
        Me.dgResult.Name = "dgResult"
        Me.dgResult.Size = New System.Drawing.Size(461, 19)
        Me.dgResult.TabIndex = 0
        Me.dgResult.Visible = False
        '
        'btnShiftCloseReprint
        '
        Me.btnShiftCloseReprint.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnShiftCloseReprint.BackgroundImage = CType(resources.GetObject("btnShiftCloseReprint.BackgroundImage"), System.Drawing.Image)
        Me.btnShiftCloseReprint.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnShiftCloseReprint.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnShiftCloseReprint.Image = Global.callarel.WinResourceFile.ss_sub_print
        Me.btnShiftCloseReprint.Location = New System.Drawing.Point(578, 24)
        Me.btnShiftCloseReprint.Name = "btnShiftCloseReprint"
        Me.btnShiftCloseReprint.Size = New System.Drawing.Size(90, 38)
        Me.btnShiftCloseReprint.TabIndex = 13
        Me.btnShiftCloseReprint.Text = "Shift Close Reprint"
        Me.btnShiftCloseReprint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = Global.callarel.WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(674, 23)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 14
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlSimple
        '
        Me.pnlSimple.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlSimple.Controls.Add(Me.dtpShiftStartedFrom)
        Me.pnlSimple.Controls.Add(Me.dtpShiftStartedTo)
        Me.pnlSimple.Controls.Add(Me.Label5)
        Me.pnlSimple.Controls.Add(Me.Label4)
        Me.pnlSimple.Controls.Add(Me.btnClear)
        Me.pnlSimple.Controls.Add(Me.GroupBox2)
        Me.pnlSimple.Controls.Add(Me.dtpShiftClosedTo)
        Me.pnlSimple.Controls.Add(Me.Label2)
        Me.pnlSimple.Controls.Add(Me.dtpShiftClosedFrom)
        Me.pnlSimple.Controls.Add(Me.Label3)
        Me.pnlSimple.Controls.Add(Me.cboSendingSite)
        Me.pnlSimple.Controls.Add(Me.btnSearch)
        Me.pnlSimple.Controls.Add(Me.lblSendingSite)
        Me.pnlSimple.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSimple.Location = New System.Drawing.Point(0, 0)
        Me.pnlSimple.Name = "pnlSimple"
        Me.pnlSimple.Size = New System.Drawing.Size(774, 106)
        Me.pnlSimple.TabIndex = 0
        '
        'dtpShiftStartedFrom
        '
        Me.dtpShiftStartedFrom.CustomFormat = "dd/MMM/yyyy"
        Me.dtpShiftStartedFrom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpShiftStartedFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpShiftStartedFrom.Location = New System.Drawing.Point(127, 11)
        Me.dtpShiftStartedFrom.Name = "dtpShiftStartedFrom"
        Me.dtpShiftStartedFrom.Size = New System.Drawing.Size(184, 21)
        Me.dtpShiftStartedFrom.TabIndex = 266
        '
        'dtpShiftStartedTo
        '
        Me.dtpShiftStartedTo.CustomFormat = "dd/MMM/yyyy"
        Me.dtpShiftStartedTo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpShiftStartedTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpShiftStartedTo.Location = New System.Drawing.Point(448, 11)
        Me.dtpShiftStartedTo.Name = "dtpShiftStartedTo"
        Me.dtpShiftStartedTo.Size = New System.Drawing.Size(184, 21)
        Me.dtpShiftStartedTo.TabIndex = 267
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(335, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 13)
        Me.Label5.TabIndex = 265
        Me.Label5.Text = "Shift Started To:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 13)
        Me.Label4.TabIndex = 263
        Me.Label4.Text = "Shift Started From:"
        '
        'btnClear
        '
        Me.btnClear.BackgroundImage = CType(resources.GetObject("btnClear.BackgroundImage"), System.Drawing.Image)
        Me.btnClear.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClear.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClear.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Image = CType(resources.GetObject("btnClear.Image"), System.Drawing.Image)
        Me.btnClear.Location = New System.Drawing.Point(672, 50)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(90, 38)
        Me.btnClear.TabIndex = 12
        Me.btnClear.Text = "Clear"
        Me.btnClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(10, 95)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(752, 1)
        Me.GroupBox2.TabIndex = 80
        Me.GroupBox2.TabStop = False
        '
        'dtpShiftClosedTo
        '
        Me.dtpShiftClosedTo.Checked = False
        Me.dtpShiftClosedTo.CustomFormat = "dd/MMM/yyyy"
        Me.dtpShiftClosedTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpShiftClosedTo.Location = New System.Drawing.Point(448, 37)
        Me.dtpShiftClosedTo.Name = "dtpShiftClosedTo"
        Me.dtpShiftClosedTo.ShowCheckBox = True
        Me.dtpShiftClosedTo.Size = New System.Drawing.Size(184, 21)
        Me.dtpShiftClosedTo.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(335, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 13)
        Me.Label2.TabIndex = 76
        Me.Label2.Text = "Shift Closed To:"
        '
        'dtpShiftClosedFrom
        '
        Me.dtpShiftClosedFrom.Checked = False
        Me.dtpShiftClosedFrom.CustomFormat = "dd/MMM/yyyy"
        Me.dtpShiftClosedFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpShiftClosedFrom.Location = New System.Drawing.Point(127, 37)
        Me.dtpShiftClosedFrom.Name = "dtpShiftClosedFrom"
        Me.dtpShiftClosedFrom.ShowCheckBox = True
        Me.dtpShiftClosedFrom.Size = New System.Drawing.Size(184, 21)
        Me.dtpShiftClosedFrom.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 13)
        Me.Label3.TabIndex = 74
        Me.Label3.Text = "Shift Closed From:"
        '
        'cboSendingSite
        '
        Me.cboSendingSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSendingSite.Location = New System.Drawing.Point(127, 63)
        Me.cboSendingSite.Name = "cboSendingSite"
        Me.cboSendingSite.Size = New System.Drawing.Size(184, 21)
        Me.cboSendingSite.TabIndex = 1
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Image = Global.callarel.WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(672, 8)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 11
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblSendingSite
        '
        Me.lblSendingSite.AutoSize = True
        Me.lblSendingSite.Location = New System.Drawing.Point(10, 63)
        Me.lblSendingSite.Name = "lblSendingSite"
        Me.lblSendingSite.Size = New System.Drawing.Size(29, 13)
        Me.lblSendingSite.TabIndex = 3
        Me.lblSendingSite.Text = "Site:"
        '
        'frmShiftReprint
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(774, 507)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnlAction)
        Me.Controls.Add(Me.pnlSimple)
        Me.MinimumSize = New System.Drawing.Size(782, 500)
        Me.Name = "frmShiftReprint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "shift search"
        Me.Panel2.ResumeLayout(False)
        CType(Me.dgvResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAction.ResumeLayout(False)
        Me.pnlAction.PerformLayout()
        CType(Me.dgResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSimple.ResumeLayout(False)
        Me.pnlSimple.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlSimple As System.Windows.Forms.Panel
    Friend WithEvents lblSendingSite As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents pnlAction As System.Windows.Forms.Panel
    Friend WithEvents btnShiftCloseReprint As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dgResult As System.Windows.Forms.DataGrid
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpShiftClosedTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvResult As System.Windows.Forms.DataGridView
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboSendingSite As System.Windows.Forms.ComboBox
    Friend WithEvents btnShiftOpenReprint As System.Windows.Forms.Button
    Friend WithEvents dtpShiftStartedFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpShiftStartedTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpShiftClosedFrom As System.Windows.Forms.DateTimePicker
End Class
