<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompanyWorkflowSettings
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
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlDelete = New System.Windows.Forms.Panel
        Me.btnDelete = New System.Windows.Forms.Button
        Me.pnlChannelDetails = New System.Windows.Forms.Panel
        Me.btnOK = New System.Windows.Forms.Button
        Me.chkReadTermsAndConditions = New System.Windows.Forms.CheckBox
        Me.chkPrintTrackableData = New System.Windows.Forms.CheckBox
        Me.chkQuickModeSales = New System.Windows.Forms.CheckBox
        Me.chkDisplayInvoiceDiscount = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlProcesses = New System.Windows.Forms.Panel
        Me.lvwProcess = New System.Windows.Forms.ListView
        Me.txtTermsAndCondition = New System.Windows.Forms.TextBox
        Me.txtCostCenterCode = New System.Windows.Forms.TextBox
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlDelete.SuspendLayout()
        Me.pnlChannelDetails.SuspendLayout()
        Me.pnlProcesses.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlDelete)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlChannelDetails)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlProcesses)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(5, 5)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(209, 450)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'pnlDelete
        '
        Me.pnlDelete.AutoSize = True
        Me.pnlDelete.Controls.Add(Me.btnDelete)
        Me.pnlDelete.Location = New System.Drawing.Point(3, 3)
        Me.pnlDelete.Name = "pnlDelete"
        Me.pnlDelete.Size = New System.Drawing.Size(155, 28)
        Me.pnlDelete.TabIndex = 0
        Me.pnlDelete.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.FlatAppearance.BorderSize = 0
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Image = WinResourceFile.ss_sub_cancel
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.Location = New System.Drawing.Point(3, 4)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(149, 21)
        Me.btnDelete.TabIndex = 0
        Me.btnDelete.Text = "Delete control"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'pnlChannelDetails
        '
        Me.pnlChannelDetails.Controls.Add(Me.txtCostCenterCode)
        Me.pnlChannelDetails.Controls.Add(Me.txtTermsAndCondition)
        Me.pnlChannelDetails.Controls.Add(Me.btnOK)
        Me.pnlChannelDetails.Controls.Add(Me.chkReadTermsAndConditions)
        Me.pnlChannelDetails.Controls.Add(Me.chkPrintTrackableData)
        Me.pnlChannelDetails.Controls.Add(Me.chkQuickModeSales)
        Me.pnlChannelDetails.Controls.Add(Me.chkDisplayInvoiceDiscount)
        Me.pnlChannelDetails.Controls.Add(Me.Label6)
        Me.pnlChannelDetails.Controls.Add(Me.Label5)
        Me.pnlChannelDetails.Controls.Add(Me.Label4)
        Me.pnlChannelDetails.Controls.Add(Me.Label3)
        Me.pnlChannelDetails.Controls.Add(Me.Label2)
        Me.pnlChannelDetails.Controls.Add(Me.Label1)
        Me.pnlChannelDetails.Location = New System.Drawing.Point(3, 37)
        Me.pnlChannelDetails.Name = "pnlChannelDetails"
        Me.pnlChannelDetails.Size = New System.Drawing.Size(203, 204)
        Me.pnlChannelDetails.TabIndex = 1
        Me.pnlChannelDetails.Visible = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImageLayout = Global.callarel.My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnOK.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = WinResourceFile.check24x24
        Me.btnOK.Location = New System.Drawing.Point(96, 160)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 34)
        Me.btnOK.TabIndex = 22
        Me.btnOK.Text = "&OK"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'chkReadTermsAndConditions
        '
        Me.chkReadTermsAndConditions.AutoSize = True
        Me.chkReadTermsAndConditions.Location = New System.Drawing.Point(171, 128)
        Me.chkReadTermsAndConditions.Name = "chkReadTermsAndConditions"
        Me.chkReadTermsAndConditions.Size = New System.Drawing.Size(15, 14)
        Me.chkReadTermsAndConditions.TabIndex = 21
        Me.chkReadTermsAndConditions.UseVisualStyleBackColor = True
        '
        'chkPrintTrackableData
        '
        Me.chkPrintTrackableData.AutoSize = True
        Me.chkPrintTrackableData.Location = New System.Drawing.Point(171, 104)
        Me.chkPrintTrackableData.Name = "chkPrintTrackableData"
        Me.chkPrintTrackableData.Size = New System.Drawing.Size(15, 14)
        Me.chkPrintTrackableData.TabIndex = 20
        Me.chkPrintTrackableData.UseVisualStyleBackColor = True
        '
        'chkQuickModeSales
        '
        Me.chkQuickModeSales.AutoSize = True
        Me.chkQuickModeSales.Location = New System.Drawing.Point(171, 80)
        Me.chkQuickModeSales.Name = "chkQuickModeSales"
        Me.chkQuickModeSales.Size = New System.Drawing.Size(15, 14)
        Me.chkQuickModeSales.TabIndex = 19
        Me.chkQuickModeSales.UseVisualStyleBackColor = True
        '
        'chkDisplayInvoiceDiscount
        '
        Me.chkDisplayInvoiceDiscount.AutoSize = True
        Me.chkDisplayInvoiceDiscount.Location = New System.Drawing.Point(171, 56)
        Me.chkDisplayInvoiceDiscount.Name = "chkDisplayInvoiceDiscount"
        Me.chkDisplayInvoiceDiscount.Size = New System.Drawing.Size(15, 14)
        Me.chkDisplayInvoiceDiscount.TabIndex = 18
        Me.chkDisplayInvoiceDiscount.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 129)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(142, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Read Terms and Conditions:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 105)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(163, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Print Trackable Data On Invoice:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 81)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(122, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Allow Quick Mode Sales:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(127, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Display Invoice Discount:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Cost centre code:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Terms and Condition:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlProcesses
        '
        Me.pnlProcesses.AutoScroll = True
        Me.pnlProcesses.Controls.Add(Me.lvwProcess)
        Me.pnlProcesses.Location = New System.Drawing.Point(3, 247)
        Me.pnlProcesses.Name = "pnlProcesses"
        Me.pnlProcesses.Size = New System.Drawing.Size(155, 200)
        Me.pnlProcesses.TabIndex = 2
        Me.pnlProcesses.Visible = False
        '
        'lvwProcess
        '
        Me.lvwProcess.AllowDrop = True
        Me.lvwProcess.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwProcess.Location = New System.Drawing.Point(0, 0)
        Me.lvwProcess.Margin = New System.Windows.Forms.Padding(0)
        Me.lvwProcess.MultiSelect = False
        Me.lvwProcess.Name = "lvwProcess"
        Me.lvwProcess.ShowGroups = False
        Me.lvwProcess.Size = New System.Drawing.Size(155, 200)
        Me.lvwProcess.TabIndex = 1
        Me.lvwProcess.UseCompatibleStateImageBehavior = False
        Me.lvwProcess.View = System.Windows.Forms.View.List
        '
        'txtTermsAndCondition
        '
        Me.txtTermsAndCondition.Location = New System.Drawing.Point(138, 6)
        Me.txtTermsAndCondition.Name = "txtTermsAndCondition"
        Me.txtTermsAndCondition.Size = New System.Drawing.Size(48, 21)
        Me.txtTermsAndCondition.TabIndex = 23
        '
        'txtCostCenterCode
        '
        Me.txtCostCenterCode.Location = New System.Drawing.Point(138, 30)
        Me.txtCostCenterCode.Name = "txtCostCenterCode"
        Me.txtCostCenterCode.Size = New System.Drawing.Size(48, 21)
        Me.txtCostCenterCode.TabIndex = 24
        '
        'frmCompanyWorkflowSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(219, 460)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCompanyWorkflowSettings"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.Text = "  workflow settings"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.pnlDelete.ResumeLayout(False)
        Me.pnlChannelDetails.ResumeLayout(False)
        Me.pnlChannelDetails.PerformLayout()
        Me.pnlProcesses.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlDelete As System.Windows.Forms.Panel
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents pnlChannelDetails As System.Windows.Forms.Panel
    Friend WithEvents pnlProcesses As System.Windows.Forms.Panel
    Friend WithEvents lvwProcess As System.Windows.Forms.ListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkReadTermsAndConditions As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintTrackableData As System.Windows.Forms.CheckBox
    Friend WithEvents chkQuickModeSales As System.Windows.Forms.CheckBox
    Friend WithEvents chkDisplayInvoiceDiscount As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtCostCenterCode As System.Windows.Forms.TextBox
    Friend WithEvents txtTermsAndCondition As System.Windows.Forms.TextBox
End Class
