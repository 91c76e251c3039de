<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCommissionStatement
    Inherits frmBase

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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents pnlBody As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbServiceProvider As System.Windows.Forms.ComboBox
    Friend WithEvents txtStatementRef As System.Windows.Forms.TextBox
    Friend WithEvents dtpMainPeriodEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpMainPeriodStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnReconcilliaion As System.Windows.Forms.Button
    Friend WithEvents clstNetwork As System.Windows.Forms.CheckedListBox
    Friend WithEvents dtpCutoffDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblCutoffDate As System.Windows.Forms.Label
    Friend WithEvents dtpStatementDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnNew As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCommissionStatement))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.dtpCutoffDate = New System.Windows.Forms.DateTimePicker
        Me.lblCutoffDate = New System.Windows.Forms.Label
        Me.dtpStatementDate = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtStatementRef = New System.Windows.Forms.TextBox
        Me.cmbServiceProvider = New System.Windows.Forms.ComboBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.btnReconcilliaion = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.dtpMainPeriodStart = New System.Windows.Forms.DateTimePicker
        Me.dtpMainPeriodEnd = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.pnlBody = New System.Windows.Forms.Panel
        Me.clstNetwork = New System.Windows.Forms.CheckedListBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.pnlHeader.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlBody.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Service Provider :"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(132, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Statement Reference :"
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.Transparent
        Me.pnlHeader.Controls.Add(Me.dtpCutoffDate)
        Me.pnlHeader.Controls.Add(Me.lblCutoffDate)
        Me.pnlHeader.Controls.Add(Me.dtpStatementDate)
        Me.pnlHeader.Controls.Add(Me.Label3)
        Me.pnlHeader.Controls.Add(Me.Label8)
        Me.pnlHeader.Controls.Add(Me.GroupBox1)
        Me.pnlHeader.Controls.Add(Me.txtStatementRef)
        Me.pnlHeader.Controls.Add(Me.cmbServiceProvider)
        Me.pnlHeader.Controls.Add(Me.Label2)
        Me.pnlHeader.Controls.Add(Me.Label1)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(563, 77)
        Me.pnlHeader.TabIndex = 1
        '
        'dtpCutoffDate
        '
        Me.dtpCutoffDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpCutoffDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCutoffDate.Location = New System.Drawing.Point(390, 37)
        Me.dtpCutoffDate.Name = "dtpCutoffDate"
        Me.dtpCutoffDate.Size = New System.Drawing.Size(162, 21)
        Me.dtpCutoffDate.TabIndex = 4
        '
        'lblCutoffDate
        '
        Me.lblCutoffDate.Location = New System.Drawing.Point(305, 39)
        Me.lblCutoffDate.Name = "lblCutoffDate"
        Me.lblCutoffDate.Size = New System.Drawing.Size(132, 16)
        Me.lblCutoffDate.TabIndex = 10
        Me.lblCutoffDate.Text = "Cut-off Date :"
        '
        'dtpStatementDate
        '
        Me.dtpStatementDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpStatementDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStatementDate.Location = New System.Drawing.Point(390, 11)
        Me.dtpStatementDate.Name = "dtpStatementDate"
        Me.dtpStatementDate.Size = New System.Drawing.Size(162, 21)
        Me.dtpStatementDate.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(303, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(132, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Statement Date :"
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(291, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(13, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "*"
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(6, 66)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(550, 4)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'txtStatementRef
        '
        Me.txtStatementRef.Location = New System.Drawing.Point(129, 36)
        Me.txtStatementRef.Name = "txtStatementRef"
        Me.txtStatementRef.Size = New System.Drawing.Size(162, 21)
        Me.txtStatementRef.TabIndex = 3
        '
        'cmbServiceProvider
        '
        Me.cmbServiceProvider.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServiceProvider.Location = New System.Drawing.Point(129, 11)
        Me.cmbServiceProvider.Name = "cmbServiceProvider"
        Me.cmbServiceProvider.Size = New System.Drawing.Size(162, 21)
        Me.cmbServiceProvider.TabIndex = 1
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(12, 41)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 5
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.Visible = False
        '
        'btnNew
        '
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Image = WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(145, 120)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 6
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNew.Visible = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(132, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Networks Covered :"
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.btnReconcilliaion)
        Me.pnlFooter.Controls.Add(Me.GroupBox3)
        Me.pnlFooter.Controls.Add(Me.btnCancel)
        Me.pnlFooter.Controls.Add(Me.btnNew)
        Me.pnlFooter.Controls.Add(Me.btnSave)
        Me.pnlFooter.Controls.Add(Me.txtNotes)
        Me.pnlFooter.Controls.Add(Me.dtpMainPeriodStart)
        Me.pnlFooter.Controls.Add(Me.dtpMainPeriodEnd)
        Me.pnlFooter.Controls.Add(Me.Label5)
        Me.pnlFooter.Controls.Add(Me.Label6)
        Me.pnlFooter.Controls.Add(Me.Label7)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 197)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(563, 169)
        Me.pnlFooter.TabIndex = 2
        '
        'btnReconcilliaion
        '
        Me.btnReconcilliaion.BackgroundImage = CType(resources.GetObject("btnReconcilliaion.BackgroundImage"), System.Drawing.Image)
        Me.btnReconcilliaion.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnReconcilliaion.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnReconcilliaion.Image = WinResourceFile.ss_m_icon_Comi_Reconciliati
        Me.btnReconcilliaion.Location = New System.Drawing.Point(239, 120)
        Me.btnReconcilliaion.Name = "btnReconcilliaion"
        Me.btnReconcilliaion.Size = New System.Drawing.Size(104, 38)
        Me.btnReconcilliaion.TabIndex = 8
        Me.btnReconcilliaion.Text = "Open Reconciliation"
        Me.btnReconcilliaion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(5, 107)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(550, 4)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(452, 120)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 38)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(347, 120)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 38)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save && Close  "
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(126, 33)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(426, 68)
        Me.txtNotes.TabIndex = 12
        '
        'dtpMainPeriodStart
        '
        Me.dtpMainPeriodStart.CustomFormat = "dd/MMM/yyyy"
        Me.dtpMainPeriodStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMainPeriodStart.Location = New System.Drawing.Point(126, 6)
        Me.dtpMainPeriodStart.Name = "dtpMainPeriodStart"
        Me.dtpMainPeriodStart.Size = New System.Drawing.Size(162, 21)
        Me.dtpMainPeriodStart.TabIndex = 10
        '
        'dtpMainPeriodEnd
        '
        Me.dtpMainPeriodEnd.CustomFormat = "dd/MMM/yyyy"
        Me.dtpMainPeriodEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMainPeriodEnd.Location = New System.Drawing.Point(306, 6)
        Me.dtpMainPeriodEnd.Name = "dtpMainPeriodEnd"
        Me.dtpMainPeriodEnd.Size = New System.Drawing.Size(162, 21)
        Me.dtpMainPeriodEnd.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(132, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Main Period Covered :"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Notes :"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(292, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(12, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "-"
        '
        'pnlBody
        '
        Me.pnlBody.BackColor = System.Drawing.Color.Transparent
        Me.pnlBody.Controls.Add(Me.clstNetwork)
        Me.pnlBody.Controls.Add(Me.Label9)
        Me.pnlBody.Controls.Add(Me.Label4)
        Me.pnlBody.Controls.Add(Me.btnSearch)
        Me.pnlBody.Controls.Add(Me.GroupBox2)
        Me.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBody.Location = New System.Drawing.Point(0, 77)
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.Size = New System.Drawing.Size(563, 120)
        Me.pnlBody.TabIndex = 3
        '
        'clstNetwork
        '
        Me.clstNetwork.CheckOnClick = True
        Me.clstNetwork.ColumnWidth = 165
        Me.clstNetwork.FormattingEnabled = True
        Me.clstNetwork.Location = New System.Drawing.Point(129, 6)
        Me.clstNetwork.MultiColumn = True
        Me.clstNetwork.Name = "clstNetwork"
        Me.clstNetwork.Size = New System.Drawing.Size(423, 100)
        Me.clstNetwork.TabIndex = 9
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(110, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(13, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "*"
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(6, 110)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(550, 4)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        '
        'frmCommissionStatement
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(563, 366)
        Me.Controls.Add(Me.pnlBody)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmCommissionStatement"
        Me.Text = "commission statement"
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.pnlBody.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
