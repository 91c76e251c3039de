<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class gpAllocateTo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(gpAllocateTo))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.chkLoadImport = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.lnkViewShedule = New System.Windows.Forms.LinkLabel
        Me.btnBrowseCompaign = New System.Windows.Forms.Button
        Me.txtCompaign = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.btnBroeswUsersGroups = New System.Windows.Forms.Button
        Me.txtUsersGroups = New System.Windows.Forms.TextBox
        Me.rbnSite = New System.Windows.Forms.RadioButton
        Me.rbnUsersGroups = New System.Windows.Forms.RadioButton
        Me.gbCriteria = New System.Windows.Forms.GroupBox
        Me.btnViewEditQuery = New System.Windows.Forms.Button
        Me.btnSelectQuery = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtQuery = New System.Windows.Forms.RichTextBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnNewCopy = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.gbCriteria.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(22, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(643, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Define or Edit Prospect Routing Rules.This will allow allocating the propects to " & _
            "user groups or users automaticaly."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(22, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Prospect routing rule name:"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(168, 43)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(232, 21)
        Me.TextBox1.TabIndex = 2
        '
        'btnBrowse
        '
        Me.btnBrowse.BackgroundImage = CType(resources.GetObject("btnBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnBrowse.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnBrowse.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnBrowse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.Location = New System.Drawing.Point(406, 43)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(31, 21)
        Me.btnBrowse.TabIndex = 165
        Me.btnBrowse.Text = "----"
        Me.btnBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'chkLoadImport
        '
        Me.chkLoadImport.AutoSize = True
        Me.chkLoadImport.BackColor = System.Drawing.Color.Transparent
        Me.chkLoadImport.Location = New System.Drawing.Point(479, 47)
        Me.chkLoadImport.Name = "chkLoadImport"
        Me.chkLoadImport.Size = New System.Drawing.Size(146, 17)
        Me.chkLoadImport.TabIndex = 166
        Me.chkLoadImport.Text = "Use when loads imported"
        Me.chkLoadImport.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(22, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 167
        Me.Label3.Text = "Description:"
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(168, 72)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(232, 21)
        Me.txtDesc.TabIndex = 168
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.Location = New System.Drawing.Point(479, 70)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(214, 17)
        Me.CheckBox1.TabIndex = 169
        Me.CheckBox1.Text = "Use in the Prospect processing Shedule"
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'lnkViewShedule
        '
        Me.lnkViewShedule.AutoSize = True
        Me.lnkViewShedule.BackColor = System.Drawing.Color.Transparent
        Me.lnkViewShedule.Location = New System.Drawing.Point(706, 74)
        Me.lnkViewShedule.Name = "lnkViewShedule"
        Me.lnkViewShedule.Size = New System.Drawing.Size(70, 13)
        Me.lnkViewShedule.TabIndex = 170
        Me.lnkViewShedule.TabStop = True
        Me.lnkViewShedule.Text = "View Shedule"
        '
        'btnBrowseCompaign
        '
        Me.btnBrowseCompaign.BackgroundImage = CType(resources.GetObject("btnBrowseCompaign.BackgroundImage"), System.Drawing.Image)
        Me.btnBrowseCompaign.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnBrowseCompaign.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnBrowseCompaign.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseCompaign.Location = New System.Drawing.Point(745, 101)
        Me.btnBrowseCompaign.Name = "btnBrowseCompaign"
        Me.btnBrowseCompaign.Size = New System.Drawing.Size(31, 21)
        Me.btnBrowseCompaign.TabIndex = 173
        Me.btnBrowseCompaign.Text = "----"
        Me.btnBrowseCompaign.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtCompaign
        '
        Me.txtCompaign.Location = New System.Drawing.Point(558, 101)
        Me.txtCompaign.Name = "txtCompaign"
        Me.txtCompaign.ReadOnly = True
        Me.txtCompaign.Size = New System.Drawing.Size(181, 21)
        Me.txtCompaign.TabIndex = 172
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(476, 101)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 171
        Me.Label4.Text = "Campaign:"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.ComboBox2)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.btnBroeswUsersGroups)
        Me.GroupBox1.Controls.Add(Me.txtUsersGroups)
        Me.GroupBox1.Controls.Add(Me.rbnSite)
        Me.GroupBox1.Controls.Add(Me.rbnUsersGroups)
        Me.GroupBox1.Location = New System.Drawing.Point(25, 132)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(756, 100)
        Me.GroupBox1.TabIndex = 174
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Allocate to"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(533, 43)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(181, 21)
        Me.ComboBox2.TabIndex = 178
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(406, 43)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(103, 21)
        Me.ComboBox1.TabIndex = 177
        '
        'btnBroeswUsersGroups
        '
        Me.btnBroeswUsersGroups.BackgroundImage = CType(resources.GetObject("btnBroeswUsersGroups.BackgroundImage"), System.Drawing.Image)
        Me.btnBroeswUsersGroups.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnBroeswUsersGroups.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnBroeswUsersGroups.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBroeswUsersGroups.Location = New System.Drawing.Point(239, 43)
        Me.btnBroeswUsersGroups.Name = "btnBroeswUsersGroups"
        Me.btnBroeswUsersGroups.Size = New System.Drawing.Size(31, 21)
        Me.btnBroeswUsersGroups.TabIndex = 176
        Me.btnBroeswUsersGroups.Text = "----"
        Me.btnBroeswUsersGroups.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtUsersGroups
        '
        Me.txtUsersGroups.Location = New System.Drawing.Point(34, 43)
        Me.txtUsersGroups.Name = "txtUsersGroups"
        Me.txtUsersGroups.ReadOnly = True
        Me.txtUsersGroups.Size = New System.Drawing.Size(199, 21)
        Me.txtUsersGroups.TabIndex = 175
        '
        'rbnSite
        '
        Me.rbnSite.AutoSize = True
        Me.rbnSite.Location = New System.Drawing.Point(381, 20)
        Me.rbnSite.Name = "rbnSite"
        Me.rbnSite.Size = New System.Drawing.Size(43, 17)
        Me.rbnSite.TabIndex = 1
        Me.rbnSite.TabStop = True
        Me.rbnSite.Text = "Site"
        Me.rbnSite.UseVisualStyleBackColor = True
        '
        'rbnUsersGroups
        '
        Me.rbnUsersGroups.AutoSize = True
        Me.rbnUsersGroups.Location = New System.Drawing.Point(34, 20)
        Me.rbnUsersGroups.Name = "rbnUsersGroups"
        Me.rbnUsersGroups.Size = New System.Drawing.Size(90, 17)
        Me.rbnUsersGroups.TabIndex = 0
        Me.rbnUsersGroups.TabStop = True
        Me.rbnUsersGroups.Text = "Users/Groups"
        Me.rbnUsersGroups.UseVisualStyleBackColor = True
        '
        'gbCriteria
        '
        Me.gbCriteria.BackColor = System.Drawing.Color.Transparent
        Me.gbCriteria.Controls.Add(Me.txtQuery)
        Me.gbCriteria.Controls.Add(Me.Label5)
        Me.gbCriteria.Controls.Add(Me.btnViewEditQuery)
        Me.gbCriteria.Controls.Add(Me.btnSelectQuery)
        Me.gbCriteria.Location = New System.Drawing.Point(25, 238)
        Me.gbCriteria.Name = "gbCriteria"
        Me.gbCriteria.Size = New System.Drawing.Size(756, 208)
        Me.gbCriteria.TabIndex = 175
        Me.gbCriteria.TabStop = False
        Me.gbCriteria.Text = "Criteria"
        '
        'btnViewEditQuery
        '
        Me.btnViewEditQuery.BackgroundImage = CType(resources.GetObject("btnViewEditQuery.BackgroundImage"), System.Drawing.Image)
        Me.btnViewEditQuery.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnViewEditQuery.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnViewEditQuery.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnViewEditQuery.Location = New System.Drawing.Point(647, 20)
        Me.btnViewEditQuery.Name = "btnViewEditQuery"
        Me.btnViewEditQuery.Size = New System.Drawing.Size(90, 38)
        Me.btnViewEditQuery.TabIndex = 32
        Me.btnViewEditQuery.Text = "View/Edit Query"
        Me.btnViewEditQuery.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSelectQuery
        '
        Me.btnSelectQuery.BackgroundImage = CType(resources.GetObject("btnSelectQuery.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectQuery.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelectQuery.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelectQuery.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectQuery.Location = New System.Drawing.Point(550, 20)
        Me.btnSelectQuery.Name = "btnSelectQuery"
        Me.btnSelectQuery.Size = New System.Drawing.Size(90, 38)
        Me.btnSelectQuery.TabIndex = 31
        Me.btnSelectQuery.Text = "Select Query"
        Me.btnSelectQuery.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(16, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(167, 13)
        Me.Label5.TabIndex = 168
        Me.Label5.Text = "Use the query ""B2B large clients"" "
        '
        'txtQuery
        '
        Me.txtQuery.BackColor = System.Drawing.SystemColors.Info
        Me.txtQuery.Location = New System.Drawing.Point(19, 71)
        Me.txtQuery.Name = "txtQuery"
        Me.txtQuery.Size = New System.Drawing.Size(718, 121)
        Me.txtQuery.TabIndex = 169
        Me.txtQuery.Text = ""
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.GroupBox2)
        Me.Panel3.Controls.Add(Me.btnNew)
        Me.Panel3.Controls.Add(Me.btnSave)
        Me.Panel3.Controls.Add(Me.btnClose)
        Me.Panel3.Controls.Add(Me.btnNewCopy)
        Me.Panel3.Location = New System.Drawing.Point(25, 461)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(756, 57)
        Me.Panel3.TabIndex = 176
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(0, -6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(756, 10)
        Me.GroupBox2.TabIndex = 156
        Me.GroupBox2.TabStop = False
        '
        'btnNew
        '
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Image = WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(7, 11)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 155
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(554, 11)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 154
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnClose
        '
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(650, 11)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 152
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnNewCopy
        '
        Me.btnNewCopy.BackgroundImage = CType(resources.GetObject("btnNewCopy.BackgroundImage"), System.Drawing.Image)
        Me.btnNewCopy.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewCopy.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewCopy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewCopy.Location = New System.Drawing.Point(103, 11)
        Me.btnNewCopy.Name = "btnNewCopy"
        Me.btnNewCopy.Size = New System.Drawing.Size(90, 38)
        Me.btnNewCopy.TabIndex = 151
        Me.btnNewCopy.Text = "New Copy"
        Me.btnNewCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'gpAllocateTo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 520)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.gbCriteria)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnBrowseCompaign)
        Me.Controls.Add(Me.txtCompaign)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lnkViewShedule)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkLoadImport)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "gpAllocateTo"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "prospect routing rules"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbCriteria.ResumeLayout(False)
        Me.gbCriteria.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents chkLoadImport As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents lnkViewShedule As System.Windows.Forms.LinkLabel
    Friend WithEvents btnBrowseCompaign As System.Windows.Forms.Button
    Friend WithEvents txtCompaign As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBroeswUsersGroups As System.Windows.Forms.Button
    Friend WithEvents txtUsersGroups As System.Windows.Forms.TextBox
    Friend WithEvents rbnSite As System.Windows.Forms.RadioButton
    Friend WithEvents rbnUsersGroups As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents gbCriteria As System.Windows.Forms.GroupBox
    Friend WithEvents btnViewEditQuery As System.Windows.Forms.Button
    Friend WithEvents btnSelectQuery As System.Windows.Forms.Button
    Friend WithEvents txtQuery As System.Windows.Forms.RichTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnNewCopy As System.Windows.Forms.Button
End Class
