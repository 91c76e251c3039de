<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrackItems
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTrackItems))
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dgvResults = New System.Windows.Forms.DataGridView
        Me.CMpaste = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiPastTrackableNumbers = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.btnPasteTrackableNumbers = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnCopytoClipBoard = New System.Windows.Forms.Button
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnDisplayDetails = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.Panel2.SuspendLayout()
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMpaste.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.dgvResults)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(10, 10)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(959, 346)
        Me.Panel2.TabIndex = 2
        '
        'dgvResults
        '
        Me.dgvResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResults.ContextMenuStrip = Me.CMpaste
        Me.dgvResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvResults.Location = New System.Drawing.Point(0, 0)
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.RowHeadersWidth = 22
        Me.dgvResults.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvResults.Size = New System.Drawing.Size(959, 346)
        Me.dgvResults.TabIndex = 0
        '
        'CMpaste
        '
        Me.CMpaste.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPastTrackableNumbers})
        Me.CMpaste.Name = "CMpast"
        Me.CMpaste.Size = New System.Drawing.Size(250, 26)
        '
        'tsmiPastTrackableNumbers
        '
        Me.tsmiPastTrackableNumbers.Image = CType(resources.GetObject("tsmiPastTrackableNumbers.Image"), System.Drawing.Image)
        Me.tsmiPastTrackableNumbers.Name = "tsmiPastTrackableNumbers"
        Me.tsmiPastTrackableNumbers.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.tsmiPastTrackableNumbers.Size = New System.Drawing.Size(249, 22)
        Me.tsmiPastTrackableNumbers.Text = "Paste Trackable Numbers"
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.btnPasteTrackableNumbers)
        Me.pnlFooter.Controls.Add(Me.btnClear)
        Me.pnlFooter.Controls.Add(Me.btnCopytoClipBoard)
        Me.pnlFooter.Controls.Add(Me.Panel9)
        Me.pnlFooter.Controls.Add(Me.btnDisplayDetails)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlFooter.Location = New System.Drawing.Point(10, 356)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(959, 55)
        Me.pnlFooter.TabIndex = 3
        '
        'btnPasteTrackableNumbers
        '
        Me.btnPasteTrackableNumbers.BackgroundImage = CType(resources.GetObject("btnPasteTrackableNumbers.BackgroundImage"), System.Drawing.Image)
        Me.btnPasteTrackableNumbers.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPasteTrackableNumbers.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPasteTrackableNumbers.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnPasteTrackableNumbers.Image = WinResourceFile.assign_to
        Me.btnPasteTrackableNumbers.Location = New System.Drawing.Point(1, 16)
        Me.btnPasteTrackableNumbers.Name = "btnPasteTrackableNumbers"
        Me.btnPasteTrackableNumbers.Size = New System.Drawing.Size(118, 38)
        Me.btnPasteTrackableNumbers.TabIndex = 15
        Me.btnPasteTrackableNumbers.Text = "Paste Trackable Numbers"
        Me.btnPasteTrackableNumbers.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPasteTrackableNumbers.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnClear
        '
        Me.btnClear.BackgroundImage = CType(resources.GetObject("btnClear.BackgroundImage"), System.Drawing.Image)
        Me.btnClear.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClear.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClear.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnClear.Image = WinResourceFile.ss_sub_reset
        Me.btnClear.Location = New System.Drawing.Point(219, 16)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(90, 38)
        Me.btnClear.TabIndex = 14
        Me.btnClear.Text = "Clear"
        Me.btnClear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCopytoClipBoard
        '
        Me.btnCopytoClipBoard.BackgroundImage = CType(resources.GetObject("btnCopytoClipBoard.BackgroundImage"), System.Drawing.Image)
        Me.btnCopytoClipBoard.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCopytoClipBoard.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCopytoClipBoard.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCopytoClipBoard.Image = WinResourceFile.ss_sub_save_folder
        Me.btnCopytoClipBoard.Location = New System.Drawing.Point(124, 16)
        Me.btnCopytoClipBoard.Name = "btnCopytoClipBoard"
        Me.btnCopytoClipBoard.Size = New System.Drawing.Size(90, 38)
        Me.btnCopytoClipBoard.TabIndex = 13
        Me.btnCopytoClipBoard.Text = "Copy to Clipboard"
        Me.btnCopytoClipBoard.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCopytoClipBoard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox2)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(959, 10)
        Me.Panel9.TabIndex = 12
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(0, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(959, 1)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'btnDisplayDetails
        '
        Me.btnDisplayDetails.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnDisplayDetails.BackgroundImage = CType(resources.GetObject("btnDisplayDetails.BackgroundImage"), System.Drawing.Image)
        Me.btnDisplayDetails.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDisplayDetails.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDisplayDetails.Image = WinResourceFile.ss_m_icon_Text_Invoice
        Me.btnDisplayDetails.Location = New System.Drawing.Point(773, 17)
        Me.btnDisplayDetails.Name = "btnDisplayDetails"
        Me.btnDisplayDetails.Size = New System.Drawing.Size(90, 38)
        Me.btnDisplayDetails.TabIndex = 4
        Me.btnDisplayDetails.Text = "Display Details"
        Me.btnDisplayDetails.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(868, 17)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmTrackItems
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(979, 421)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnlFooter)
        Me.MinimumSize = New System.Drawing.Size(943, 457)
        Me.Name = "frmTrackItems"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "track items"
        Me.Panel2.ResumeLayout(False)
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMpaste.ResumeLayout(False)
        Me.pnlFooter.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dgvResults As System.Windows.Forms.DataGridView
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents btnCopytoClipBoard As System.Windows.Forms.Button
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDisplayDetails As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents CMpaste As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiPastTrackableNumbers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnPasteTrackableNumbers As System.Windows.Forms.Button
End Class
