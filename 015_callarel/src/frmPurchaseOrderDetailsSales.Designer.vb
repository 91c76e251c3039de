Partial Class frmPurchaseOrderDetailsSales
    Inherits frmBase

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
        Me.tcPastSales = New System.Windows.Forms.TabControl()
        Me.tpSales = New System.Windows.Forms.TabPage()
        Me.tpChannelBreakdown = New System.Windows.Forms.TabPage()
        Me.tpDealerBreakdown = New System.Windows.Forms.TabPage()
        Me.tpTrend = New System.Windows.Forms.TabPage()
        Me.CrystalReportViewer1 = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.tpPrices = New System.Windows.Forms.TabPage()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.tcPastSales.SuspendLayout()
        Me.tpTrend.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tcPastSales
        '
        Me.tcPastSales.Controls.Add(Me.tpSales)
        Me.tcPastSales.Controls.Add(Me.tpChannelBreakdown)
        Me.tcPastSales.Controls.Add(Me.tpDealerBreakdown)
        Me.tcPastSales.Controls.Add(Me.tpTrend)
        Me.tcPastSales.Controls.Add(Me.tpPrices)
        Me.tcPastSales.Location = New System.Drawing.Point(9, 11)
        Me.tcPastSales.Name = "tcPastSales"
        Me.tcPastSales.SelectedIndex = 0
        Me.tcPastSales.Size = New System.Drawing.Size(521, 432)
        Me.tcPastSales.TabIndex = 0
        '
        'tpSales
        '
        Me.tpSales.Location = New System.Drawing.Point(4, 22)
        Me.tpSales.Name = "tpSales"
        Me.tpSales.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSales.Size = New System.Drawing.Size(513, 406)
        Me.tpSales.TabIndex = 0
        Me.tpSales.Text = "Sales"
        Me.tpSales.UseVisualStyleBackColor = True
        '
        'tpChannelBreakdown
        '
        Me.tpChannelBreakdown.Location = New System.Drawing.Point(4, 22)
        Me.tpChannelBreakdown.Name = "tpChannelBreakdown"
        Me.tpChannelBreakdown.Padding = New System.Windows.Forms.Padding(3)
        Me.tpChannelBreakdown.Size = New System.Drawing.Size(513, 406)
        Me.tpChannelBreakdown.TabIndex = 1
        Me.tpChannelBreakdown.Text = "Channel Breakdown"
        Me.tpChannelBreakdown.UseVisualStyleBackColor = True
        '
        'tpDealerBreakdown
        '
        Me.tpDealerBreakdown.Location = New System.Drawing.Point(4, 22)
        Me.tpDealerBreakdown.Name = "tpDealerBreakdown"
        Me.tpDealerBreakdown.Size = New System.Drawing.Size(513, 406)
        Me.tpDealerBreakdown.TabIndex = 2
        Me.tpDealerBreakdown.Text = "Dealer Breakdown"
        Me.tpDealerBreakdown.UseVisualStyleBackColor = True
        '
        'tpTrend
        '
        Me.tpTrend.Controls.Add(Me.CrystalReportViewer1)
        Me.tpTrend.Controls.Add(Me.GroupBox1)
        Me.tpTrend.Location = New System.Drawing.Point(4, 22)
        Me.tpTrend.Name = "tpTrend"
        Me.tpTrend.Size = New System.Drawing.Size(513, 406)
        Me.tpTrend.TabIndex = 3
        Me.tpTrend.Text = "Trend"
        Me.tpTrend.UseVisualStyleBackColor = True
        '
        'CrystalReportViewer1
        '
        Me.CrystalReportViewer1.ActiveViewIndex = -1
        Me.CrystalReportViewer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CrystalReportViewer1.DisplayBackgroundEdge = False
        Me.CrystalReportViewer1.DisplayGroupTree = False
        Me.CrystalReportViewer1.DisplayStatusBar = False
        Me.CrystalReportViewer1.DisplayToolbar = False
        Me.CrystalReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CrystalReportViewer1.Location = New System.Drawing.Point(0, 51)
        Me.CrystalReportViewer1.Name = "CrystalReportViewer1"
        Me.CrystalReportViewer1.SelectionFormula = ""
        Me.CrystalReportViewer1.Size = New System.Drawing.Size(513, 355)
        Me.CrystalReportViewer1.TabIndex = 199
        Me.CrystalReportViewer1.ViewTimeSelectionFormula = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(513, 51)
        Me.GroupBox1.TabIndex = 198
        Me.GroupBox1.TabStop = False
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Location = New System.Drawing.Point(226, 19)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(60, 17)
        Me.RadioButton3.TabIndex = 200
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Weekly"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(377, 19)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(48, 17)
        Me.RadioButton2.TabIndex = 199
        Me.RadioButton2.Text = "Daily"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(84, 19)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(63, 17)
        Me.RadioButton1.TabIndex = 198
        Me.RadioButton1.Text = "Monthly"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'tpPrices
        '
        Me.tpPrices.Location = New System.Drawing.Point(4, 22)
        Me.tpPrices.Name = "tpPrices"
        Me.tpPrices.Size = New System.Drawing.Size(513, 406)
        Me.tpPrices.TabIndex = 4
        Me.tpPrices.Text = "Supplier Prices"
        Me.tpPrices.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.AutoSize = True
        Me.Button8.BackColor = System.Drawing.Color.Transparent
        Me.Button8.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.Button8.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.Button8.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button8.Image = WinResourceFile.ss_sub_close
        Me.Button8.Location = New System.Drawing.Point(439, 453)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(90, 38)
        Me.Button8.TabIndex = 198
        Me.Button8.Text = "Close"
        Me.Button8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button8.UseVisualStyleBackColor = False
        '
        'frmPurchaseOrderDetailsSales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(539, 501)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.tcPastSales)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPurchaseOrderDetailsSales"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sales Details"
        Me.tcPastSales.ResumeLayout(False)
        Me.tpTrend.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tcPastSales As System.Windows.Forms.TabControl
    Friend WithEvents tpSales As System.Windows.Forms.TabPage
    Friend WithEvents tpChannelBreakdown As System.Windows.Forms.TabPage
    Friend WithEvents tpDealerBreakdown As System.Windows.Forms.TabPage
    Friend WithEvents tpTrend As System.Windows.Forms.TabPage
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents tpPrices As System.Windows.Forms.TabPage
    Friend WithEvents SaleAnalysis1 As Salestar.Reports.rptSaleAnalysis
    Friend WithEvents SaleAnalysis2 As Salestar.Reports.rptSaleAnalysis
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents CrystalReportViewer1 As CrystalDecisions.Windows.Forms.CrystalReportViewer

End Class
