<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSupplierDespatchAdvance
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSupplierDespatchAdvance))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.chkShowDespatchedOnly = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnDespatch = New System.Windows.Forms.Button()
        Me.btnUndoDisregard = New System.Windows.Forms.Button()
        Me.btnDisregard = New System.Windows.Forms.Button()
        Me.btnDespatchSelect = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkDeselectAll = New System.Windows.Forms.CheckBox()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.pnlNonTrackable = New System.Windows.Forms.Panel()
        Me.txtNTUndoDespatch = New NumericTextBox()
        Me.lblDespatched = New System.Windows.Forms.Label()
        Me.lblReturned = New System.Windows.Forms.Label()
        Me.btnUndoDespatchNonTrackable = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlTrackable = New System.Windows.Forms.Panel()
        Me.btnUndoDespatchTrackable = New System.Windows.Forms.Button()
        Me.dgvDespatchedItems = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
        Me.Panel2.SuspendLayout()
        Me.pnlNonTrackable.SuspendLayout()
        Me.pnlTrackable.SuspendLayout()
        CType(Me.dgvDespatchedItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkShowDespatchedOnly
        '
        Me.chkShowDespatchedOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShowDespatchedOnly.AutoSize = True
        Me.chkShowDespatchedOnly.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkShowDespatchedOnly.Location = New System.Drawing.Point(554, 10)
        Me.chkShowDespatchedOnly.Name = "chkShowDespatchedOnly"
        Me.chkShowDespatchedOnly.Size = New System.Drawing.Size(182, 17)
        Me.chkShowDespatchedOnly.TabIndex = 0
        Me.chkShowDespatchedOnly.Text = "Show Despatched Products Only"
        Me.chkShowDespatchedOnly.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 200
        Me.Label1.Text = "Products:"
        '
        'btnDespatch
        '
        Me.btnDespatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDespatch.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnDespatch.BackgroundImage = CType(resources.GetObject("btnDespatch.BackgroundImage"), System.Drawing.Image)
        Me.btnDespatch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDespatch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDespatch.Image = CType(WinResourceFile.ss_sub_despatch, System.Drawing.Image)
        Me.btnDespatch.Location = New System.Drawing.Point(742, 28)
        Me.btnDespatch.Name = "btnDespatch"
        Me.btnDespatch.Size = New System.Drawing.Size(90, 38)
        Me.btnDespatch.TabIndex = 2
        Me.btnDespatch.Text = "Despatch"
        Me.btnDespatch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDespatch.UseVisualStyleBackColor = False
        '
        'btnUndoDisregard
        '
        Me.btnUndoDisregard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUndoDisregard.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnUndoDisregard.BackgroundImage = CType(resources.GetObject("btnUndoDisregard.BackgroundImage"), System.Drawing.Image)
        Me.btnUndoDisregard.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUndoDisregard.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUndoDisregard.Image = CType(WinResourceFile.ss_sub_undo_disregard, System.Drawing.Image)
        Me.btnUndoDisregard.Location = New System.Drawing.Point(742, 158)
        Me.btnUndoDisregard.Name = "btnUndoDisregard"
        Me.btnUndoDisregard.Size = New System.Drawing.Size(90, 38)
        Me.btnUndoDisregard.TabIndex = 5
        Me.btnUndoDisregard.Text = "Undo Disregard"
        Me.btnUndoDisregard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUndoDisregard.UseVisualStyleBackColor = False
        Me.btnUndoDisregard.Visible = False
        '
        'btnDisregard
        '
        Me.btnDisregard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDisregard.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnDisregard.BackgroundImage = CType(resources.GetObject("btnDisregard.BackgroundImage"), System.Drawing.Image)
        Me.btnDisregard.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDisregard.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDisregard.Image = CType(WinResourceFile.ss_sub_disregard, System.Drawing.Image)
        Me.btnDisregard.Location = New System.Drawing.Point(742, 114)
        Me.btnDisregard.Name = "btnDisregard"
        Me.btnDisregard.Size = New System.Drawing.Size(90, 38)
        Me.btnDisregard.TabIndex = 4
        Me.btnDisregard.Text = "Disregard"
        Me.btnDisregard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDisregard.UseVisualStyleBackColor = False
        Me.btnDisregard.Visible = False
        '
        'btnDespatchSelect
        '
        Me.btnDespatchSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDespatchSelect.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnDespatchSelect.BackgroundImage = CType(resources.GetObject("btnDespatchSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnDespatchSelect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDespatchSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDespatchSelect.Image = CType(WinResourceFile.ss_sub_despatch_select, System.Drawing.Image)
        Me.btnDespatchSelect.Location = New System.Drawing.Point(742, 70)
        Me.btnDespatchSelect.Name = "btnDespatchSelect"
        Me.btnDespatchSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnDespatchSelect.TabIndex = 3
        Me.btnDespatchSelect.Text = "Despatch (Select)"
        Me.btnDespatchSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDespatchSelect.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel2.Controls.Add(Me.chkDeselectAll)
        Me.Panel2.Controls.Add(Me.chkSelectAll)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.btnOK)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 504)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(842, 62)
        Me.Panel2.TabIndex = 3
        '
        'chkDeselectAll
        '
        Me.chkDeselectAll.AutoSize = True
        Me.chkDeselectAll.BackColor = System.Drawing.Color.Transparent
        Me.chkDeselectAll.Location = New System.Drawing.Point(86, 17)
        Me.chkDeselectAll.Name = "chkDeselectAll"
        Me.chkDeselectAll.Size = New System.Drawing.Size(81, 17)
        Me.chkDeselectAll.TabIndex = 212
        Me.chkDeselectAll.Text = "Deselect All"
        Me.chkDeselectAll.UseVisualStyleBackColor = False
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.BackColor = System.Drawing.Color.Transparent
        Me.chkSelectAll.Location = New System.Drawing.Point(11, 17)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(69, 17)
        Me.chkSelectAll.TabIndex = 211
        Me.chkSelectAll.Text = "Select All"
        Me.chkSelectAll.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(10, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(822, 1)
        Me.GroupBox1.TabIndex = 204
        Me.GroupBox1.TabStop = False
        '
        'Button1
        '
        Me.Button1.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.Button1.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button1.Location = New System.Drawing.Point(203, 14)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(84, 37)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Requirements"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Image = CType(WinResourceFile.ss_sub_close, System.Drawing.Image)
        Me.btnOK.Location = New System.Drawing.Point(742, 14)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "Close"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'pnlNonTrackable
        '
        Me.pnlNonTrackable.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlNonTrackable.Controls.Add(Me.txtNTUndoDespatch)
        Me.pnlNonTrackable.Controls.Add(Me.lblDespatched)
        Me.pnlNonTrackable.Controls.Add(Me.lblReturned)
        Me.pnlNonTrackable.Controls.Add(Me.btnUndoDespatchNonTrackable)
        Me.pnlNonTrackable.Controls.Add(Me.Label10)
        Me.pnlNonTrackable.Controls.Add(Me.Label6)
        Me.pnlNonTrackable.Controls.Add(Me.Label7)
        Me.pnlNonTrackable.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlNonTrackable.Location = New System.Drawing.Point(0, 443)
        Me.pnlNonTrackable.Name = "pnlNonTrackable"
        Me.pnlNonTrackable.Size = New System.Drawing.Size(842, 61)
        Me.pnlNonTrackable.TabIndex = 2
        '
        'txtNTUndoDespatch
        '
        Me.txtNTUndoDespatch.Location = New System.Drawing.Point(435, 9)
        Me.txtNTUndoDespatch.MaxLength = 4
        Me.txtNTUndoDespatch.Name = "txtNTUndoDespatch"
        Me.txtNTUndoDespatch.Size = New System.Drawing.Size(61, 21)
        Me.txtNTUndoDespatch.TabIndex = 1
        Me.txtNTUndoDespatch.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDespatched
        '
        Me.lblDespatched.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDespatched.Location = New System.Drawing.Point(133, 35)
        Me.lblDespatched.Name = "lblDespatched"
        Me.lblDespatched.Size = New System.Drawing.Size(63, 21)
        Me.lblDespatched.TabIndex = 205
        '
        'lblReturned
        '
        Me.lblReturned.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReturned.Location = New System.Drawing.Point(133, 9)
        Me.lblReturned.Name = "lblReturned"
        Me.lblReturned.Size = New System.Drawing.Size(63, 21)
        Me.lblReturned.TabIndex = 204
        '
        'btnUndoDespatchNonTrackable
        '
        Me.btnUndoDespatchNonTrackable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUndoDespatchNonTrackable.BackgroundImage = CType(resources.GetObject("btnUndoDespatchNonTrackable.BackgroundImage"), System.Drawing.Image)
        Me.btnUndoDespatchNonTrackable.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUndoDespatchNonTrackable.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUndoDespatchNonTrackable.Image = CType(WinResourceFile.ss_sub_undo_despatch, System.Drawing.Image)
        Me.btnUndoDespatchNonTrackable.Location = New System.Drawing.Point(742, 3)
        Me.btnUndoDespatchNonTrackable.Name = "btnUndoDespatchNonTrackable"
        Me.btnUndoDespatchNonTrackable.Size = New System.Drawing.Size(90, 38)
        Me.btnUndoDespatchNonTrackable.TabIndex = 2
        Me.btnUndoDespatchNonTrackable.Text = "Undo Despatch"
        Me.btnUndoDespatchNonTrackable.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUndoDespatchNonTrackable.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(285, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(144, 13)
        Me.Label10.TabIndex = 203
        Me.Label10.Text = "Quantity To Undo Despatch:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(10, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(113, 13)
        Me.Label6.TabIndex = 202
        Me.Label6.Text = "Despatched Quantity:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(10, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 13)
        Me.Label7.TabIndex = 201
        Me.Label7.Text = "Returned Quantity:"
        '
        'pnlTrackable
        '
        Me.pnlTrackable.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlTrackable.Controls.Add(Me.btnUndoDespatchTrackable)
        Me.pnlTrackable.Controls.Add(Me.dgvDespatchedItems)
        Me.pnlTrackable.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlTrackable.Location = New System.Drawing.Point(0, 288)
        Me.pnlTrackable.Name = "pnlTrackable"
        Me.pnlTrackable.Size = New System.Drawing.Size(842, 155)
        Me.pnlTrackable.TabIndex = 1
        '
        'btnUndoDespatchTrackable
        '
        Me.btnUndoDespatchTrackable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUndoDespatchTrackable.BackgroundImage = CType(resources.GetObject("btnUndoDespatchTrackable.BackgroundImage"), System.Drawing.Image)
        Me.btnUndoDespatchTrackable.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUndoDespatchTrackable.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUndoDespatchTrackable.Image = CType(WinResourceFile.ss_sub_undo_despatch, System.Drawing.Image)
        Me.btnUndoDespatchTrackable.Location = New System.Drawing.Point(742, 3)
        Me.btnUndoDespatchTrackable.Name = "btnUndoDespatchTrackable"
        Me.btnUndoDespatchTrackable.Size = New System.Drawing.Size(90, 38)
        Me.btnUndoDespatchTrackable.TabIndex = 1
        Me.btnUndoDespatchTrackable.Text = "Undo Despatch"
        Me.btnUndoDespatchTrackable.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUndoDespatchTrackable.UseVisualStyleBackColor = True
        '
        'dgvDespatchedItems
        '
        Me.dgvDespatchedItems.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDespatchedItems.Location = New System.Drawing.Point(10, 3)
        Me.dgvDespatchedItems.Name = "dgvDespatchedItems"
        Me.dgvDespatchedItems.Size = New System.Drawing.Size(726, 145)
        Me.dgvDespatchedItems.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel1.Controls.Add(Me.dgvDetails)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnDespatch)
        Me.Panel1.Controls.Add(Me.btnDespatchSelect)
        Me.Panel1.Controls.Add(Me.chkShowDespatchedOnly)
        Me.Panel1.Controls.Add(Me.btnUndoDisregard)
        Me.Panel1.Controls.Add(Me.btnDisregard)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(842, 288)
        Me.Panel1.TabIndex = 0
        '
        'dgvDetails
        '
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDetails.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Location = New System.Drawing.Point(10, 28)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.Size = New System.Drawing.Size(726, 253)
        Me.dgvDetails.TabIndex = 1
        '
        'frmSupplierDespatchAdvance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(842, 566)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlTrackable)
        Me.Controls.Add(Me.pnlNonTrackable)
        Me.Controls.Add(Me.Panel2)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(850, 600)
        Me.Name = "frmSupplierDespatchAdvance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "despatch products"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlNonTrackable.ResumeLayout(False)
        Me.pnlNonTrackable.PerformLayout()
        Me.pnlTrackable.ResumeLayout(False)
        CType(Me.dgvDespatchedItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkShowDespatchedOnly As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnDespatch As System.Windows.Forms.Button
    Friend WithEvents btnUndoDisregard As System.Windows.Forms.Button
    Friend WithEvents btnDisregard As System.Windows.Forms.Button
    Friend WithEvents btnDespatchSelect As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pnlNonTrackable As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents pnlTrackable As System.Windows.Forms.Panel
    Friend WithEvents dgvDespatchedItems As System.Windows.Forms.DataGridView
    Friend WithEvents btnUndoDespatchNonTrackable As System.Windows.Forms.Button
    Friend WithEvents btnUndoDespatchTrackable As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblReturned As System.Windows.Forms.Label
    Friend WithEvents lblDespatched As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents txtNTUndoDespatch As NumericTextBox
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkDeselectAll As System.Windows.Forms.CheckBox
End Class
