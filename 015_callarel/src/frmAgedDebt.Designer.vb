<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class  frmAgedDebt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAgedDebt))
        Me.btnSearch = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlgrid = New System.Windows.Forms.Panel
        Me.dgvAgedDebt = New System.Windows.Forms.DataGridView
        Me.btnPrint = New System.Windows.Forms.Button
        Me.pnlcntrls = New System.Windows.Forms.Panel
        Me.lnkSelectNone = New System.Windows.Forms.LinkLabel
        Me.lnkSelectAll = New System.Windows.Forms.LinkLabel
        Me.btnClose = New System.Windows.Forms.Button
        Me.nddDays = New callarel.NumericTextBox
        Me.txtAgedDebtOver = New callarel.CurrencyTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.pnlgrid.SuspendLayout()
        CType(Me.dgvAgedDebt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlcntrls.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearch.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Image = My.Resources.WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(213, 8)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 19
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Aged debt over :"
        '
        'pnlgrid
        '
        Me.pnlgrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlgrid.BackColor = System.Drawing.Color.Transparent
        Me.pnlgrid.Controls.Add(Me.dgvAgedDebt)
        Me.pnlgrid.Location = New System.Drawing.Point(10, 72)
        Me.pnlgrid.Name = "pnlgrid"
        Me.pnlgrid.Size = New System.Drawing.Size(653, 315)
        Me.pnlgrid.TabIndex = 1
        '
        'dgvAgedDebt
        '
        Me.dgvAgedDebt.AllowUserToAddRows = False
        Me.dgvAgedDebt.AllowUserToDeleteRows = False
        Me.dgvAgedDebt.AllowUserToOrderColumns = True
        Me.dgvAgedDebt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAgedDebt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvAgedDebt.Location = New System.Drawing.Point(0, 0)
        Me.dgvAgedDebt.Name = "dgvAgedDebt"
        Me.dgvAgedDebt.Size = New System.Drawing.Size(653, 315)
        Me.dgvAgedDebt.TabIndex = 0
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.BackgroundImage = CType(resources.GetObject("btnPrint.BackgroundImage"), System.Drawing.Image)
        Me.btnPrint.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrint.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrint.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPrint.Image = My.Resources.WinResourceFile.ss_sub_print
        Me.btnPrint.Location = New System.Drawing.Point(465, 21)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(90, 38)
        Me.btnPrint.TabIndex = 18
        Me.btnPrint.Text = "Print"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlcntrls
        '
        Me.pnlcntrls.BackColor = System.Drawing.Color.Transparent
        Me.pnlcntrls.Controls.Add(Me.lnkSelectNone)
        Me.pnlcntrls.Controls.Add(Me.btnPrint)
        Me.pnlcntrls.Controls.Add(Me.lnkSelectAll)
        Me.pnlcntrls.Controls.Add(Me.btnClose)
        Me.pnlcntrls.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlcntrls.Location = New System.Drawing.Point(10, 325)
        Me.pnlcntrls.Name = "pnlcntrls"
        Me.pnlcntrls.Size = New System.Drawing.Size(653, 62)
        Me.pnlcntrls.TabIndex = 3
        '
        'lnkSelectNone
        '
        Me.lnkSelectNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkSelectNone.BackColor = System.Drawing.Color.Transparent
        Me.lnkSelectNone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSelectNone.Location = New System.Drawing.Point(54, 3)
        Me.lnkSelectNone.Name = "lnkSelectNone"
        Me.lnkSelectNone.Size = New System.Drawing.Size(72, 17)
        Me.lnkSelectNone.TabIndex = 6
        Me.lnkSelectNone.TabStop = True
        Me.lnkSelectNone.Text = "Select None"
        Me.lnkSelectNone.Visible = False
        '
        'lnkSelectAll
        '
        Me.lnkSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkSelectAll.BackColor = System.Drawing.Color.Transparent
        Me.lnkSelectAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSelectAll.Location = New System.Drawing.Point(3, 3)
        Me.lnkSelectAll.Name = "lnkSelectAll"
        Me.lnkSelectAll.Size = New System.Drawing.Size(56, 17)
        Me.lnkSelectAll.TabIndex = 5
        Me.lnkSelectAll.TabStop = True
        Me.lnkSelectAll.Text = "Select All"
        Me.lnkSelectAll.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = My.Resources.WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(561, 21)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 17
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'nddDays
        '
        Me.nddDays.Location = New System.Drawing.Point(107, 35)
        Me.nddDays.Name = "nddDays"
        Me.nddDays.Size = New System.Drawing.Size(91, 21)
        Me.nddDays.TabIndex = 23
        Me.nddDays.Text = "0"
        Me.nddDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAgedDebtOver
        '
        Me.txtAgedDebtOver.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtAgedDebtOver.Location = New System.Drawing.Point(107, 8)
        Me.txtAgedDebtOver.Name = "txtAgedDebtOver"
        Me.txtAgedDebtOver.Size = New System.Drawing.Size(91, 21)
        Me.txtAgedDebtOver.TabIndex = 22
        Me.txtAgedDebtOver.Text = "0.0"
        Me.txtAgedDebtOver.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Days over :"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.nddDays)
        Me.Panel1.Controls.Add(Me.txtAgedDebtOver)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.btnSearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(653, 58)
        Me.Panel1.TabIndex = 5
        '
        'frmAgedDebt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(673, 397)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlcntrls)
        Me.Controls.Add(Me.pnlgrid)
        Me.MinimumSize = New System.Drawing.Size(681, 431)
        Me.Name = "frmAgedDebt"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "aged debtor report"
        Me.pnlgrid.ResumeLayout(False)
        CType(Me.dgvAgedDebt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlcntrls.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlgrid As System.Windows.Forms.Panel
    Friend WithEvents pnlcntrls As System.Windows.Forms.Panel
    Friend WithEvents dgvAgedDebt As System.Windows.Forms.DataGridView
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAgedDebtOver As callarel.CurrencyTextBox
    Friend WithEvents nddDays As callarel.NumericTextBox
    Friend WithEvents lnkSelectNone As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
