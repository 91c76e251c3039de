<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutomatedReconciliationAddComElement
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutomatedReconciliationAddComElement))
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.pnlRule1 = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbRule1Value = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbRule1Source = New System.Windows.Forms.ComboBox
        Me.txtRule1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.clstRule1ComElements = New System.Windows.Forms.CheckedListBox
        Me.pnlBottom.SuspendLayout()
        Me.pnlRule1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlBottom.Controls.Add(Me.GroupBox3)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.btnOK)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(10, 251)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(382, 55)
        Me.pnlBottom.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(-3, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(427, 1)
        Me.GroupBox3.TabIndex = 232
        Me.GroupBox3.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(290, 15)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Image = WinResourceFile.ss_sub_ok
        Me.btnOK.Location = New System.Drawing.Point(195, 15)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'pnlRule1
        '
        Me.pnlRule1.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlRule1.Controls.Add(Me.Label5)
        Me.pnlRule1.Controls.Add(Me.Label4)
        Me.pnlRule1.Controls.Add(Me.Label9)
        Me.pnlRule1.Controls.Add(Me.cmbRule1Value)
        Me.pnlRule1.Controls.Add(Me.Label3)
        Me.pnlRule1.Controls.Add(Me.Label1)
        Me.pnlRule1.Controls.Add(Me.cmbRule1Source)
        Me.pnlRule1.Controls.Add(Me.txtRule1)
        Me.pnlRule1.Controls.Add(Me.Label2)
        Me.pnlRule1.Controls.Add(Me.clstRule1ComElements)
        Me.pnlRule1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRule1.Location = New System.Drawing.Point(10, 10)
        Me.pnlRule1.Name = "pnlRule1"
        Me.pnlRule1.Size = New System.Drawing.Size(382, 241)
        Me.pnlRule1.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(262, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 13)
        Me.Label5.TabIndex = 153
        Me.Label5.Text = "*"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(262, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(13, 13)
        Me.Label4.TabIndex = 152
        Me.Label4.Text = "*"
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(262, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(13, 13)
        Me.Label9.TabIndex = 151
        Me.Label9.Text = "*"
        '
        'cmbRule1Value
        '
        Me.cmbRule1Value.BackColor = System.Drawing.Color.White
        Me.cmbRule1Value.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRule1Value.Location = New System.Drawing.Point(79, 55)
        Me.cmbRule1Value.Name = "cmbRule1Value"
        Me.cmbRule1Value.Size = New System.Drawing.Size(181, 21)
        Me.cmbRule1Value.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(1, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 150
        Me.Label3.Text = "Value:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 148
        Me.Label1.Text = "Rule Name:"
        '
        'cmbRule1Source
        '
        Me.cmbRule1Source.BackColor = System.Drawing.Color.White
        Me.cmbRule1Source.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRule1Source.Location = New System.Drawing.Point(79, 29)
        Me.cmbRule1Source.Name = "cmbRule1Source"
        Me.cmbRule1Source.Size = New System.Drawing.Size(181, 21)
        Me.cmbRule1Source.TabIndex = 1
        '
        'txtRule1
        '
        Me.txtRule1.BackColor = System.Drawing.SystemColors.Window
        Me.txtRule1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRule1.Location = New System.Drawing.Point(79, 3)
        Me.txtRule1.MaxLength = 50
        Me.txtRule1.Name = "txtRule1"
        Me.txtRule1.Size = New System.Drawing.Size(181, 21)
        Me.txtRule1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(1, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 149
        Me.Label2.Text = "Source Field: "
        '
        'clstRule1ComElements
        '
        Me.clstRule1ComElements.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clstRule1ComElements.CheckOnClick = True
        Me.clstRule1ComElements.ColumnWidth = 185
        Me.clstRule1ComElements.FormattingEnabled = True
        Me.clstRule1ComElements.Location = New System.Drawing.Point(4, 94)
        Me.clstRule1ComElements.MultiColumn = True
        Me.clstRule1ComElements.Name = "clstRule1ComElements"
        Me.clstRule1ComElements.Size = New System.Drawing.Size(375, 148)
        Me.clstRule1ComElements.TabIndex = 3
        '
        'frmAutomatedReconciliationAddComElement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(402, 316)
        Me.Controls.Add(Me.pnlRule1)
        Me.Controls.Add(Me.pnlBottom)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(410, 350)
        Me.MinimumSize = New System.Drawing.Size(410, 350)
        Me.Name = "frmAutomatedReconciliationAddComElement"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "add rule"
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlRule1.ResumeLayout(False)
        Me.pnlRule1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pnlRule1 As System.Windows.Forms.Panel
    Friend WithEvents cmbRule1Value As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbRule1Source As System.Windows.Forms.ComboBox
    Friend WithEvents txtRule1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents clstRule1ComElements As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
