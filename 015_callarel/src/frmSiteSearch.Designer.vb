<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSiteSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSiteSearch))
        Me.dgvResults = New System.Windows.Forms.DataGridView()
        Me.pnlDispaly = New System.Windows.Forms.Panel()
        Me.pnlMarker = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnNewSite = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlGeneral = New System.Windows.Forms.Panel()
        Me.cmbSearchOption = New System.Windows.Forms.ComboBox()
        Me.txtSiteName = New System.Windows.Forms.TextBox()
        Me.lblSiteName = New System.Windows.Forms.Label()
        Me.pnlSearchCriteria = New System.Windows.Forms.Panel()
        Me.lnkDisplayMode = New System.Windows.Forms.LinkLabel()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.pnlAction = New System.Windows.Forms.Panel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.pnlAdvance = New System.Windows.Forms.Panel()
        Me.cmbRegion = New System.Windows.Forms.ComboBox()
        Me.cmbCountry = New System.Windows.Forms.ComboBox()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.lblRegion = New System.Windows.Forms.Label()
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDispaly.SuspendLayout()
        Me.pnlMarker.SuspendLayout()
        Me.pnlGeneral.SuspendLayout()
        Me.pnlSearchCriteria.SuspendLayout()
        Me.pnlAction.SuspendLayout()
        Me.pnlAdvance.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvResults
        '
        Me.dgvResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvResults.Location = New System.Drawing.Point(0, 12)
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.Size = New System.Drawing.Size(729, 196)
        Me.dgvResults.TabIndex = 40
        '
        'pnlDispaly
        '
        Me.pnlDispaly.BackColor = System.Drawing.Color.Transparent
        Me.pnlDispaly.Controls.Add(Me.dgvResults)
        Me.pnlDispaly.Controls.Add(Me.pnlMarker)
        Me.pnlDispaly.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDispaly.Location = New System.Drawing.Point(10, 117)
        Me.pnlDispaly.Name = "pnlDispaly"
        Me.pnlDispaly.Size = New System.Drawing.Size(729, 208)
        Me.pnlDispaly.TabIndex = 27
        '
        'pnlMarker
        '
        Me.pnlMarker.Controls.Add(Me.GroupBox2)
        Me.pnlMarker.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMarker.Location = New System.Drawing.Point(0, 0)
        Me.pnlMarker.Name = "pnlMarker"
        Me.pnlMarker.Size = New System.Drawing.Size(729, 12)
        Me.pnlMarker.TabIndex = 242
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Location = New System.Drawing.Point(3, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(723, 1)
        Me.GroupBox2.TabIndex = 233
        Me.GroupBox2.TabStop = False
        '
        'btnNewSite
        '
        Me.btnNewSite.BackgroundImage = CType(resources.GetObject("btnNewSite.BackgroundImage"), System.Drawing.Image)
        Me.btnNewSite.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewSite.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewSite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewSite.Image = WinResourceFile.ss_sub_new
        Me.btnNewSite.Location = New System.Drawing.Point(2, 15)
        Me.btnNewSite.Name = "btnNewSite"
        Me.btnNewSite.Size = New System.Drawing.Size(90, 38)
        Me.btnNewSite.TabIndex = 3
        Me.btnNewSite.Text = "New"
        Me.btnNewSite.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(1, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(728, 1)
        Me.GroupBox1.TabIndex = 38
        Me.GroupBox1.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_cancel
        Me.btnCancel.Location = New System.Drawing.Point(639, 16)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlGeneral
        '
        Me.pnlGeneral.Controls.Add(Me.cmbSearchOption)
        Me.pnlGeneral.Controls.Add(Me.txtSiteName)
        Me.pnlGeneral.Controls.Add(Me.lblSiteName)
        Me.pnlGeneral.Location = New System.Drawing.Point(1, 3)
        Me.pnlGeneral.Name = "pnlGeneral"
        Me.pnlGeneral.Size = New System.Drawing.Size(406, 49)
        Me.pnlGeneral.TabIndex = 0
        '
        'cmbSearchOption
        '
        Me.cmbSearchOption.DisplayMember = "1,2,3"
        Me.cmbSearchOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSearchOption.Items.AddRange(New Object() {"Starts with", "Contains", "Match whole word"})
        Me.cmbSearchOption.Location = New System.Drawing.Point(255, 10)
        Me.cmbSearchOption.Name = "cmbSearchOption"
        Me.cmbSearchOption.Size = New System.Drawing.Size(132, 21)
        Me.cmbSearchOption.TabIndex = 237
        '
        'txtSiteName
        '
        Me.txtSiteName.Location = New System.Drawing.Point(3, 10)
        Me.txtSiteName.Name = "txtSiteName"
        Me.txtSiteName.Size = New System.Drawing.Size(233, 21)
        Me.txtSiteName.TabIndex = 2
        '
        'lblSiteName
        '
        Me.lblSiteName.AutoSize = True
        Me.lblSiteName.Location = New System.Drawing.Point(2, 34)
        Me.lblSiteName.Name = "lblSiteName"
        Me.lblSiteName.Size = New System.Drawing.Size(114, 13)
        Me.lblSiteName.TabIndex = 54
        Me.lblSiteName.Text = "(Search by Site Name)"
        '
        'pnlSearchCriteria
        '
        Me.pnlSearchCriteria.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearchCriteria.Controls.Add(Me.lnkDisplayMode)
        Me.pnlSearchCriteria.Controls.Add(Me.pnlGeneral)
        Me.pnlSearchCriteria.Controls.Add(Me.btnSearch)
        Me.pnlSearchCriteria.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearchCriteria.Location = New System.Drawing.Point(10, 10)
        Me.pnlSearchCriteria.Name = "pnlSearchCriteria"
        Me.pnlSearchCriteria.Size = New System.Drawing.Size(729, 62)
        Me.pnlSearchCriteria.TabIndex = 26
        '
        'lnkDisplayMode
        '
        Me.lnkDisplayMode.AutoSize = True
        Me.lnkDisplayMode.Location = New System.Drawing.Point(412, 44)
        Me.lnkDisplayMode.Name = "lnkDisplayMode"
        Me.lnkDisplayMode.Size = New System.Drawing.Size(40, 13)
        Me.lnkDisplayMode.TabIndex = 234
        Me.lnkDisplayMode.TabStop = True
        Me.lnkDisplayMode.Text = "Normal"
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(413, 3)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlAction
        '
        Me.pnlAction.BackColor = System.Drawing.Color.Transparent
        Me.pnlAction.Controls.Add(Me.btnNewSite)
        Me.pnlAction.Controls.Add(Me.GroupBox1)
        Me.pnlAction.Controls.Add(Me.btnCancel)
        Me.pnlAction.Controls.Add(Me.btnOK)
        Me.pnlAction.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlAction.Location = New System.Drawing.Point(10, 325)
        Me.pnlAction.Name = "pnlAction"
        Me.pnlAction.Size = New System.Drawing.Size(729, 55)
        Me.pnlAction.TabIndex = 28
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = WinResourceFile.ss_sub_ok
        Me.btnOK.Location = New System.Drawing.Point(543, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "Select"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlAdvance
        '
        Me.pnlAdvance.BackColor = System.Drawing.Color.Transparent
        Me.pnlAdvance.Controls.Add(Me.cmbRegion)
        Me.pnlAdvance.Controls.Add(Me.cmbCountry)
        Me.pnlAdvance.Controls.Add(Me.chkActive)
        Me.pnlAdvance.Controls.Add(Me.lblCountry)
        Me.pnlAdvance.Controls.Add(Me.lblRegion)
        Me.pnlAdvance.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAdvance.Location = New System.Drawing.Point(10, 72)
        Me.pnlAdvance.Name = "pnlAdvance"
        Me.pnlAdvance.Size = New System.Drawing.Size(729, 45)
        Me.pnlAdvance.TabIndex = 234
        '
        'cmbRegion
        '
        Me.cmbRegion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegion.Location = New System.Drawing.Point(356, 12)
        Me.cmbRegion.Name = "cmbRegion"
        Me.cmbRegion.Size = New System.Drawing.Size(132, 21)
        Me.cmbRegion.TabIndex = 240
        '
        'cmbCountry
        '
        Me.cmbCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCountry.Location = New System.Drawing.Point(105, 12)
        Me.cmbCountry.Name = "cmbCountry"
        Me.cmbCountry.Size = New System.Drawing.Size(132, 21)
        Me.cmbCountry.TabIndex = 239
        '
        'chkActive
        '
        Me.chkActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkActive.Checked = True
        Me.chkActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActive.Location = New System.Drawing.Point(507, 13)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(65, 19)
        Me.chkActive.TabIndex = 236
        Me.chkActive.Text = "Active:            "
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Location = New System.Drawing.Point(5, 16)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(50, 13)
        Me.lblCountry.TabIndex = 238
        Me.lblCountry.Text = "Country:"
        '
        'lblRegion
        '
        Me.lblRegion.AutoSize = True
        Me.lblRegion.Location = New System.Drawing.Point(256, 16)
        Me.lblRegion.Name = "lblRegion"
        Me.lblRegion.Size = New System.Drawing.Size(44, 13)
        Me.lblRegion.TabIndex = 237
        Me.lblRegion.Text = "Region:"
        '
        'frmSiteSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(749, 390)
        Me.Controls.Add(Me.pnlDispaly)
        Me.Controls.Add(Me.pnlAdvance)
        Me.Controls.Add(Me.pnlSearchCriteria)
        Me.Controls.Add(Me.pnlAction)
        Me.Name = "frmSiteSearch"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "site search"
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDispaly.ResumeLayout(False)
        Me.pnlMarker.ResumeLayout(False)
        Me.pnlGeneral.ResumeLayout(False)
        Me.pnlGeneral.PerformLayout()
        Me.pnlSearchCriteria.ResumeLayout(False)
        Me.pnlSearchCriteria.PerformLayout()
        Me.pnlAction.ResumeLayout(False)
        Me.pnlAdvance.ResumeLayout(False)
        Me.pnlAdvance.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvResults As System.Windows.Forms.DataGridView
    Friend WithEvents pnlDispaly As System.Windows.Forms.Panel
    Friend WithEvents btnNewSite As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlGeneral As System.Windows.Forms.Panel
    Friend WithEvents txtSiteName As System.Windows.Forms.TextBox
    Friend WithEvents lblSiteName As System.Windows.Forms.Label
    Friend WithEvents pnlSearchCriteria As System.Windows.Forms.Panel
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents pnlAction As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents cmbSearchOption As System.Windows.Forms.ComboBox
    Friend WithEvents pnlAdvance As System.Windows.Forms.Panel
    Friend WithEvents cmbRegion As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCountry As System.Windows.Forms.ComboBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents lblRegion As System.Windows.Forms.Label
    Friend WithEvents lnkDisplayMode As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlMarker As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
