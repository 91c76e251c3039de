<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpfrontSubsidyClaimReport
    Inherits callarel.frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpfrontSubsidyClaimReport))
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnExport = New System.Windows.Forms.Button
        Me.gbReportFilter = New System.Windows.Forms.GroupBox
        Me.lblProductCategory = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblToDate = New System.Windows.Forms.Label
        Me.lblFromDate = New System.Windows.Forms.Label
        Me.dtpTo = New System.Windows.Forms.DateTimePicker
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker
        Me.cmbStatus = New System.Windows.Forms.ComboBox
        Me.cmbProductCategory = New System.Windows.Forms.ComboBox
        Me.cmbProductDepartment = New System.Windows.Forms.ComboBox
        Me.cmbServiceProvider = New System.Windows.Forms.ComboBox
        Me.lblProductDepartment = New System.Windows.Forms.Label
        Me.lblServiceProvider = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.sfdUpfrontSubClaim = New System.Windows.Forms.SaveFileDialog
        Me.gbReportFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = CType(WinResourceFile.ss_sub_close, System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(508, 127)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 38)
        Me.btnClose.TabIndex = 40
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExport.BackColor = System.Drawing.Color.Transparent
        Me.btnExport.BackgroundImage = CType(resources.GetObject("btnExport.BackgroundImage"), System.Drawing.Image)
        Me.btnExport.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnExport.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnExport.Image = CType(WinResourceFile._01_act_recent, System.Drawing.Image)
        Me.btnExport.Location = New System.Drawing.Point(10, 127)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(104, 38)
        Me.btnExport.TabIndex = 35
        Me.btnExport.Text = "Export"
        Me.btnExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'gbReportFilter
        '
        Me.gbReportFilter.BackColor = System.Drawing.Color.Transparent
        Me.gbReportFilter.Controls.Add(Me.lblProductCategory)
        Me.gbReportFilter.Controls.Add(Me.lblStatus)
        Me.gbReportFilter.Controls.Add(Me.lblToDate)
        Me.gbReportFilter.Controls.Add(Me.lblFromDate)
        Me.gbReportFilter.Controls.Add(Me.dtpTo)
        Me.gbReportFilter.Controls.Add(Me.dtpFrom)
        Me.gbReportFilter.Controls.Add(Me.cmbStatus)
        Me.gbReportFilter.Controls.Add(Me.cmbProductCategory)
        Me.gbReportFilter.Controls.Add(Me.cmbProductDepartment)
        Me.gbReportFilter.Controls.Add(Me.cmbServiceProvider)
        Me.gbReportFilter.Controls.Add(Me.lblProductDepartment)
        Me.gbReportFilter.Controls.Add(Me.lblServiceProvider)
        Me.gbReportFilter.Location = New System.Drawing.Point(10, 10)
        Me.gbReportFilter.Margin = New System.Windows.Forms.Padding(0)
        Me.gbReportFilter.Name = "gbReportFilter"
        Me.gbReportFilter.Size = New System.Drawing.Size(598, 106)
        Me.gbReportFilter.TabIndex = 41
        Me.gbReportFilter.TabStop = False
        Me.gbReportFilter.Text = "Report Filter"
        '
        'lblProductCategory
        '
        Me.lblProductCategory.AutoSize = True
        Me.lblProductCategory.BackColor = System.Drawing.Color.Transparent
        Me.lblProductCategory.Location = New System.Drawing.Point(6, 74)
        Me.lblProductCategory.Name = "lblProductCategory"
        Me.lblProductCategory.Size = New System.Drawing.Size(96, 13)
        Me.lblProductCategory.TabIndex = 60
        Me.lblProductCategory.Text = "Product Category:"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Location = New System.Drawing.Point(317, 74)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(42, 13)
        Me.lblStatus.TabIndex = 59
        Me.lblStatus.Text = "Status:"
        '
        'lblToDate
        '
        Me.lblToDate.AutoSize = True
        Me.lblToDate.BackColor = System.Drawing.Color.Transparent
        Me.lblToDate.Location = New System.Drawing.Point(317, 49)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(56, 13)
        Me.lblToDate.TabIndex = 57
        Me.lblToDate.Text = "Period To:"
        '
        'lblFromDate
        '
        Me.lblFromDate.AutoSize = True
        Me.lblFromDate.BackColor = System.Drawing.Color.Transparent
        Me.lblFromDate.Location = New System.Drawing.Point(317, 22)
        Me.lblFromDate.Margin = New System.Windows.Forms.Padding(5, 0, 3, 0)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(68, 13)
        Me.lblFromDate.TabIndex = 58
        Me.lblFromDate.Text = "Period From:"
        '
        'dtpTo
        '
        Me.dtpTo.CustomFormat = "dd/MMM/yyyy"
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTo.Location = New System.Drawing.Point(413, 45)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(176, 21)
        Me.dtpTo.TabIndex = 56
        '
        'dtpFrom
        '
        Me.dtpFrom.CustomFormat = "dd/MMM/yyyy"
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFrom.Location = New System.Drawing.Point(413, 20)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(176, 21)
        Me.dtpFrom.TabIndex = 55
        '
        'cmbStatus
        '
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.Location = New System.Drawing.Point(413, 71)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(176, 21)
        Me.cmbStatus.TabIndex = 54
        '
        'cmbProductCategory
        '
        Me.cmbProductCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProductCategory.Location = New System.Drawing.Point(131, 71)
        Me.cmbProductCategory.Name = "cmbProductCategory"
        Me.cmbProductCategory.Size = New System.Drawing.Size(176, 21)
        Me.cmbProductCategory.TabIndex = 53
        '
        'cmbProductDepartment
        '
        Me.cmbProductDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProductDepartment.Location = New System.Drawing.Point(131, 45)
        Me.cmbProductDepartment.Name = "cmbProductDepartment"
        Me.cmbProductDepartment.Size = New System.Drawing.Size(176, 21)
        Me.cmbProductDepartment.TabIndex = 51
        '
        'cmbServiceProvider
        '
        Me.cmbServiceProvider.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServiceProvider.Location = New System.Drawing.Point(131, 19)
        Me.cmbServiceProvider.Margin = New System.Windows.Forms.Padding(3, 3, 5, 3)
        Me.cmbServiceProvider.Name = "cmbServiceProvider"
        Me.cmbServiceProvider.Size = New System.Drawing.Size(176, 21)
        Me.cmbServiceProvider.TabIndex = 50
        '
        'lblProductDepartment
        '
        Me.lblProductDepartment.AutoSize = True
        Me.lblProductDepartment.BackColor = System.Drawing.Color.Transparent
        Me.lblProductDepartment.Location = New System.Drawing.Point(6, 48)
        Me.lblProductDepartment.Name = "lblProductDepartment"
        Me.lblProductDepartment.Size = New System.Drawing.Size(108, 13)
        Me.lblProductDepartment.TabIndex = 52
        Me.lblProductDepartment.Text = "Product Department:"
        '
        'lblServiceProvider
        '
        Me.lblServiceProvider.AutoSize = True
        Me.lblServiceProvider.BackColor = System.Drawing.Color.Transparent
        Me.lblServiceProvider.Location = New System.Drawing.Point(6, 22)
        Me.lblServiceProvider.Name = "lblServiceProvider"
        Me.lblServiceProvider.Size = New System.Drawing.Size(89, 13)
        Me.lblServiceProvider.TabIndex = 49
        Me.lblServiceProvider.Text = "Service Provider:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(10, 121)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(598, 1)
        Me.GroupBox2.TabIndex = 42
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'frmUpfrontSubsidyClaimReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(618, 175)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.gbReportFilter)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnExport)
        Me.Name = "frmUpfrontSubsidyClaimReport"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "upfront subsidy claim report"
        Me.MaximizeBox = False
        Me.gbReportFilter.ResumeLayout(False)
        Me.gbReportFilter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents gbReportFilter As System.Windows.Forms.GroupBox
    Friend WithEvents lblProductCategory As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblToDate As System.Windows.Forms.Label
    Friend WithEvents lblFromDate As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents cmbProductCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cmbProductDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents cmbServiceProvider As System.Windows.Forms.ComboBox
    Friend WithEvents lblProductDepartment As System.Windows.Forms.Label
    Friend WithEvents lblServiceProvider As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents sfdUpfrontSubClaim As System.Windows.Forms.SaveFileDialog
End Class
