<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCommissionDisputeReport
    Inherits callarel.frmBase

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCommissionDisputeReport))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblServiceProvider = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblNetwork = New System.Windows.Forms.Label()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.cmbServiceProvider = New System.Windows.Forms.ComboBox()
        Me.cmbNetwork = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optCommissionDisputeSummary = New System.Windows.Forms.RadioButton()
        Me.optCommissionDisputeDetailConnections = New System.Windows.Forms.RadioButton()
        Me.optCommissionDisputeDetail = New System.Windows.Forms.RadioButton()
        Me.grStatment = New System.Windows.Forms.GroupBox()
        Me.chkStatement = New System.Windows.Forms.CheckBox()
        Me.optStatmentCMB = New System.Windows.Forms.RadioButton()
        Me.optStatmenttxt = New System.Windows.Forms.RadioButton()
        Me.cmbStatement = New System.Windows.Forms.ComboBox()
        Me.btnSearchStatement = New System.Windows.Forms.Button()
        Me.txtStatementRef = New System.Windows.Forms.TextBox()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnPrintUnrecognized = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.grStatment.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.grStatment)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(509, 231)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Report Filter"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lblServiceProvider)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.lblNetwork)
        Me.Panel3.Controls.Add(Me.dtpTo)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.dtpFrom)
        Me.Panel3.Controls.Add(Me.cmbServiceProvider)
        Me.Panel3.Controls.Add(Me.cmbNetwork)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(3, 88)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(503, 61)
        Me.Panel3.TabIndex = 16
        '
        'lblServiceProvider
        '
        Me.lblServiceProvider.AutoSize = True
        Me.lblServiceProvider.Location = New System.Drawing.Point(3, 12)
        Me.lblServiceProvider.Name = "lblServiceProvider"
        Me.lblServiceProvider.Size = New System.Drawing.Size(89, 13)
        Me.lblServiceProvider.TabIndex = 0
        Me.lblServiceProvider.Text = "Service Provider:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(278, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Period From:"
        '
        'lblNetwork
        '
        Me.lblNetwork.AutoSize = True
        Me.lblNetwork.Location = New System.Drawing.Point(3, 35)
        Me.lblNetwork.Name = "lblNetwork"
        Me.lblNetwork.Size = New System.Drawing.Size(51, 13)
        Me.lblNetwork.TabIndex = 0
        Me.lblNetwork.Text = "Network:"
        '
        'dtpTo
        '
        Me.dtpTo.CustomFormat = "dd/MMM/yyyy"
        Me.dtpTo.Enabled = False
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTo.Location = New System.Drawing.Point(352, 32)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.ShowCheckBox = True
        Me.dtpTo.Size = New System.Drawing.Size(133, 21)
        Me.dtpTo.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(279, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Period To:"
        '
        'dtpFrom
        '
        Me.dtpFrom.CustomFormat = "dd/MMM/yyyy"
        Me.dtpFrom.Enabled = False
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFrom.Location = New System.Drawing.Point(352, 9)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.ShowCheckBox = True
        Me.dtpFrom.Size = New System.Drawing.Size(133, 21)
        Me.dtpFrom.TabIndex = 2
        '
        'cmbServiceProvider
        '
        Me.cmbServiceProvider.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServiceProvider.Enabled = False
        Me.cmbServiceProvider.FormattingEnabled = True
        Me.cmbServiceProvider.Location = New System.Drawing.Point(108, 9)
        Me.cmbServiceProvider.Name = "cmbServiceProvider"
        Me.cmbServiceProvider.Size = New System.Drawing.Size(133, 21)
        Me.cmbServiceProvider.TabIndex = 0
        '
        'cmbNetwork
        '
        Me.cmbNetwork.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNetwork.Enabled = False
        Me.cmbNetwork.FormattingEnabled = True
        Me.cmbNetwork.Location = New System.Drawing.Point(108, 32)
        Me.cmbNetwork.Name = "cmbNetwork"
        Me.cmbNetwork.Size = New System.Drawing.Size(133, 21)
        Me.cmbNetwork.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optCommissionDisputeSummary)
        Me.Panel2.Controls.Add(Me.optCommissionDisputeDetailConnections)
        Me.Panel2.Controls.Add(Me.optCommissionDisputeDetail)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 17)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(503, 71)
        Me.Panel2.TabIndex = 15
        '
        'optCommissionDisputeSummary
        '
        Me.optCommissionDisputeSummary.AutoSize = True
        Me.optCommissionDisputeSummary.Checked = True
        Me.optCommissionDisputeSummary.Location = New System.Drawing.Point(3, 0)
        Me.optCommissionDisputeSummary.Name = "optCommissionDisputeSummary"
        Me.optCommissionDisputeSummary.Size = New System.Drawing.Size(166, 17)
        Me.optCommissionDisputeSummary.TabIndex = 4
        Me.optCommissionDisputeSummary.TabStop = True
        Me.optCommissionDisputeSummary.Text = "Commission Dispute Summary"
        Me.optCommissionDisputeSummary.UseVisualStyleBackColor = True
        '
        'optCommissionDisputeDetailConnections
        '
        Me.optCommissionDisputeDetailConnections.AutoSize = True
        Me.optCommissionDisputeDetailConnections.Location = New System.Drawing.Point(4, 46)
        Me.optCommissionDisputeDetailConnections.Name = "optCommissionDisputeDetailConnections"
        Me.optCommissionDisputeDetailConnections.Size = New System.Drawing.Size(218, 17)
        Me.optCommissionDisputeDetailConnections.TabIndex = 14
        Me.optCommissionDisputeDetailConnections.Text = "Commission Dispute Detail - Connections"
        Me.optCommissionDisputeDetailConnections.UseVisualStyleBackColor = True
        '
        'optCommissionDisputeDetail
        '
        Me.optCommissionDisputeDetail.AutoSize = True
        Me.optCommissionDisputeDetail.Location = New System.Drawing.Point(4, 23)
        Me.optCommissionDisputeDetail.Name = "optCommissionDisputeDetail"
        Me.optCommissionDisputeDetail.Size = New System.Drawing.Size(274, 17)
        Me.optCommissionDisputeDetail.TabIndex = 5
        Me.optCommissionDisputeDetail.Text = "Commission Dispute Detail - Unrecognised Payments"
        Me.optCommissionDisputeDetail.UseVisualStyleBackColor = True
        '
        'grStatment
        '
        Me.grStatment.BackColor = System.Drawing.Color.Transparent
        Me.grStatment.Controls.Add(Me.chkStatement)
        Me.grStatment.Controls.Add(Me.optStatmentCMB)
        Me.grStatment.Controls.Add(Me.optStatmenttxt)
        Me.grStatment.Controls.Add(Me.cmbStatement)
        Me.grStatment.Controls.Add(Me.btnSearchStatement)
        Me.grStatment.Controls.Add(Me.txtStatementRef)
        Me.grStatment.Location = New System.Drawing.Point(9, 147)
        Me.grStatment.Name = "grStatment"
        Me.grStatment.Size = New System.Drawing.Size(479, 78)
        Me.grStatment.TabIndex = 13
        Me.grStatment.TabStop = False
        '
        'chkStatement
        '
        Me.chkStatement.AutoSize = True
        Me.chkStatement.Location = New System.Drawing.Point(6, 11)
        Me.chkStatement.Name = "chkStatement"
        Me.chkStatement.Size = New System.Drawing.Size(76, 17)
        Me.chkStatement.TabIndex = 13
        Me.chkStatement.Text = "Statement"
        Me.chkStatement.UseVisualStyleBackColor = True
        '
        'optStatmentCMB
        '
        Me.optStatmentCMB.AutoSize = True
        Me.optStatmentCMB.Checked = True
        Me.optStatmentCMB.Location = New System.Drawing.Point(13, 28)
        Me.optStatmentCMB.Name = "optStatmentCMB"
        Me.optStatmentCMB.Size = New System.Drawing.Size(117, 17)
        Me.optStatmentCMB.TabIndex = 11
        Me.optStatmentCMB.TabStop = True
        Me.optStatmentCMB.Text = "Recent Statements"
        Me.optStatmentCMB.UseVisualStyleBackColor = True
        '
        'optStatmenttxt
        '
        Me.optStatmenttxt.AutoSize = True
        Me.optStatmenttxt.Location = New System.Drawing.Point(13, 53)
        Me.optStatmenttxt.Name = "optStatmenttxt"
        Me.optStatmenttxt.Size = New System.Drawing.Size(58, 17)
        Me.optStatmenttxt.TabIndex = 12
        Me.optStatmenttxt.Text = "Search"
        Me.optStatmenttxt.UseVisualStyleBackColor = True
        '
        'cmbStatement
        '
        Me.cmbStatement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatement.Enabled = False
        Me.cmbStatement.FormattingEnabled = True
        Me.cmbStatement.Location = New System.Drawing.Point(137, 25)
        Me.cmbStatement.Name = "cmbStatement"
        Me.cmbStatement.Size = New System.Drawing.Size(278, 21)
        Me.cmbStatement.TabIndex = 7
        '
        'btnSearchStatement
        '
        Me.btnSearchStatement.BackColor = System.Drawing.Color.Transparent
        Me.btnSearchStatement.BackgroundImage = CType(resources.GetObject("btnSearchStatement.BackgroundImage"), System.Drawing.Image)
        Me.btnSearchStatement.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearchStatement.Enabled = False
        Me.btnSearchStatement.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearchStatement.Image = CType(resources.GetObject("btnSearchStatement.Image"), System.Drawing.Image)
        Me.btnSearchStatement.Location = New System.Drawing.Point(421, 51)
        Me.btnSearchStatement.Name = "btnSearchStatement"
        Me.btnSearchStatement.Size = New System.Drawing.Size(25, 22)
        Me.btnSearchStatement.TabIndex = 8
        Me.btnSearchStatement.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearchStatement.UseVisualStyleBackColor = False
        '
        'txtStatementRef
        '
        Me.txtStatementRef.Enabled = False
        Me.txtStatementRef.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatementRef.Location = New System.Drawing.Point(137, 52)
        Me.txtStatementRef.Name = "txtStatementRef"
        Me.txtStatementRef.ReadOnly = True
        Me.txtStatementRef.Size = New System.Drawing.Size(278, 21)
        Me.txtStatementRef.TabIndex = 9
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.BackgroundImage = CType(resources.GetObject("btnPrint.BackgroundImage"), System.Drawing.Image)
        Me.btnPrint.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrint.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPrint.Image = CType(WinResourceFile.ss_sub_preview_connection, System.Drawing.Image)
        Me.btnPrint.Location = New System.Drawing.Point(288, 18)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(104, 38)
        Me.btnPrint.TabIndex = 4
        Me.btnPrint.Text = "Preview"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = CType(WinResourceFile.ss_sub_close, System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(398, 18)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 38)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnPrintUnrecognized
        '
        Me.btnPrintUnrecognized.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintUnrecognized.BackColor = System.Drawing.Color.Transparent
        Me.btnPrintUnrecognized.BackgroundImage = CType(resources.GetObject("btnPrintUnrecognized.BackgroundImage"), System.Drawing.Image)
        Me.btnPrintUnrecognized.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrintUnrecognized.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPrintUnrecognized.Image = CType(WinResourceFile.ss_sub_preview_payments, System.Drawing.Image)
        Me.btnPrintUnrecognized.Location = New System.Drawing.Point(178, 18)
        Me.btnPrintUnrecognized.Name = "btnPrintUnrecognized"
        Me.btnPrintUnrecognized.Size = New System.Drawing.Size(104, 38)
        Me.btnPrintUnrecognized.TabIndex = 6
        Me.btnPrintUnrecognized.Text = "Preview Payments"
        Me.btnPrintUnrecognized.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrintUnrecognized.UseVisualStyleBackColor = False
        Me.btnPrintUnrecognized.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Panel9)
        Me.Panel1.Controls.Add(Me.btnPrintUnrecognized)
        Me.Panel1.Controls.Add(Me.btnPrint)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(10, 233)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(498, 56)
        Me.Panel1.TabIndex = 7
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox2)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(498, 10)
        Me.Panel9.TabIndex = 14
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(0, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(498, 1)
        Me.GroupBox2.TabIndex = 233
        Me.GroupBox2.TabStop = False
        '
        'frmCommissionDisputeReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(518, 299)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmCommissionDisputeReport"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "commission dispute report"
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.grStatment.ResumeLayout(False)
        Me.grStatment.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbNetwork As System.Windows.Forms.ComboBox
    Friend WithEvents cmbServiceProvider As System.Windows.Forms.ComboBox
    Friend WithEvents lblNetwork As System.Windows.Forms.Label
    Friend WithEvents lblServiceProvider As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPrintUnrecognized As System.Windows.Forms.Button
    Friend WithEvents optCommissionDisputeDetail As System.Windows.Forms.RadioButton
    Friend WithEvents optCommissionDisputeSummary As System.Windows.Forms.RadioButton
    Friend WithEvents cmbStatement As System.Windows.Forms.ComboBox
    Friend WithEvents btnSearchStatement As System.Windows.Forms.Button
    Friend WithEvents optStatmenttxt As System.Windows.Forms.RadioButton
    Friend WithEvents optStatmentCMB As System.Windows.Forms.RadioButton
    Friend WithEvents txtStatementRef As System.Windows.Forms.TextBox
    Friend WithEvents grStatment As System.Windows.Forms.GroupBox
    Friend WithEvents optCommissionDisputeDetailConnections As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkStatement As System.Windows.Forms.CheckBox
End Class
