<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductFilterationByDepartment
    Inherits Calritro.View.Common.frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProductFilterationByDepartment))
        Me.pnlHeading = New System.Windows.Forms.Panel
        Me.cmbPDepartment = New System.Windows.Forms.ComboBox
        Me.lblProductDepartment = New System.Windows.Forms.Label
        Me.pnlDetail = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkSelectAllSelected = New System.Windows.Forms.CheckBox
        Me.chklstCategorySelected = New System.Windows.Forms.CheckedListBox
        Me.chklstCategory = New System.Windows.Forms.CheckedListBox
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.chkSelectAll = New System.Windows.Forms.CheckBox
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.btnSelect = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pnlHeading.SuspendLayout()
        Me.pnlDetail.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlHeading
        '
        Me.pnlHeading.BackColor = System.Drawing.Color.Transparent
        Me.pnlHeading.Controls.Add(Me.cmbPDepartment)
        Me.pnlHeading.Controls.Add(Me.lblProductDepartment)
        Me.pnlHeading.Location = New System.Drawing.Point(8, 8)
        Me.pnlHeading.Name = "pnlHeading"
        Me.pnlHeading.Size = New System.Drawing.Size(637, 35)
        Me.pnlHeading.TabIndex = 0
        '
        'cmbPDepartment
        '
        Me.cmbPDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPDepartment.FormattingEnabled = True
        Me.cmbPDepartment.Location = New System.Drawing.Point(117, 7)
        Me.cmbPDepartment.Name = "cmbPDepartment"
        Me.cmbPDepartment.Size = New System.Drawing.Size(212, 21)
        Me.cmbPDepartment.TabIndex = 218
        '
        'lblProductDepartment
        '
        Me.lblProductDepartment.AutoSize = True
        Me.lblProductDepartment.Location = New System.Drawing.Point(8, 11)
        Me.lblProductDepartment.Name = "lblProductDepartment"
        Me.lblProductDepartment.Size = New System.Drawing.Size(111, 13)
        Me.lblProductDepartment.TabIndex = 217
        Me.lblProductDepartment.Text = "Product Department :"
        '
        'pnlDetail
        '
        Me.pnlDetail.BackColor = System.Drawing.Color.Transparent
        Me.pnlDetail.Controls.Add(Me.Label2)
        Me.pnlDetail.Controls.Add(Me.Label1)
        Me.pnlDetail.Controls.Add(Me.chkSelectAllSelected)
        Me.pnlDetail.Controls.Add(Me.chklstCategorySelected)
        Me.pnlDetail.Controls.Add(Me.chklstCategory)
        Me.pnlDetail.Controls.Add(Me.btnRemove)
        Me.pnlDetail.Controls.Add(Me.btnAdd)
        Me.pnlDetail.Controls.Add(Me.chkSelectAll)
        Me.pnlDetail.Location = New System.Drawing.Point(8, 42)
        Me.pnlDetail.Name = "pnlDetail"
        Me.pnlDetail.Size = New System.Drawing.Size(637, 418)
        Me.pnlDetail.TabIndex = 18
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(372, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 13)
        Me.Label2.TabIndex = 264
        Me.Label2.Text = "Selected Categories"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 13)
        Me.Label1.TabIndex = 263
        Me.Label1.Text = "Product Categories"
        '
        'chkSelectAllSelected
        '
        Me.chkSelectAllSelected.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSelectAllSelected.AutoSize = True
        Me.chkSelectAllSelected.Location = New System.Drawing.Point(369, 397)
        Me.chkSelectAllSelected.Name = "chkSelectAllSelected"
        Me.chkSelectAllSelected.Size = New System.Drawing.Size(114, 17)
        Me.chkSelectAllSelected.TabIndex = 262
        Me.chkSelectAllSelected.TabStop = False
        Me.chkSelectAllSelected.Text = "Select/Deselect All"
        Me.chkSelectAllSelected.UseVisualStyleBackColor = True
        '
        'chklstCategorySelected
        '
        Me.chklstCategorySelected.CheckOnClick = True
        Me.chklstCategorySelected.FormattingEnabled = True
        Me.chklstCategorySelected.Location = New System.Drawing.Point(369, 23)
        Me.chklstCategorySelected.Name = "chklstCategorySelected"
        Me.chklstCategorySelected.Size = New System.Drawing.Size(260, 372)
        Me.chklstCategorySelected.TabIndex = 261
        '
        'chklstCategory
        '
        Me.chklstCategory.CheckOnClick = True
        Me.chklstCategory.FormattingEnabled = True
        Me.chklstCategory.Location = New System.Drawing.Point(5, 22)
        Me.chklstCategory.Name = "chklstCategory"
        Me.chklstCategory.Size = New System.Drawing.Size(260, 372)
        Me.chklstCategory.TabIndex = 260
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.BackgroundImage = CType(resources.GetObject("btnRemove.BackgroundImage"), System.Drawing.Image)
        Me.btnRemove.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemove.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.Location = New System.Drawing.Point(274, 191)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(86, 38)
        Me.btnRemove.TabIndex = 259
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.BackgroundImage = CType(resources.GetObject("btnAdd.BackgroundImage"), System.Drawing.Image)
        Me.btnAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.Location = New System.Drawing.Point(274, 140)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(86, 38)
        Me.btnAdd.TabIndex = 258
        Me.btnAdd.Text = "Add"
        Me.btnAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'chkSelectAll
        '
        Me.chkSelectAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.Location = New System.Drawing.Point(5, 397)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(114, 17)
        Me.chkSelectAll.TabIndex = 29
        Me.chkSelectAll.TabStop = False
        Me.chkSelectAll.Text = "Select/Deselect All"
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.Controls.Add(Me.btnSelect)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.GroupBox1)
        Me.pnlBottom.Location = New System.Drawing.Point(8, 460)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(637, 56)
        Me.pnlBottom.TabIndex = 19
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.BackgroundImage = CType(resources.GetObject("btnSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelect.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSelect.Image = CType(resources.GetObject("btnSelect.Image"), System.Drawing.Image)
        Me.btnSelect.Location = New System.Drawing.Point(443, 11)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnSelect.TabIndex = 257
        Me.btnSelect.Text = "Select"
        Me.btnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(539, 11)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 256
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(2, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(632, 1)
        Me.GroupBox1.TabIndex = 254
        Me.GroupBox1.TabStop = False
        '
        'frmProductFilterationByDepartment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(652, 525)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlDetail)
        Me.Controls.Add(Me.pnlHeading)
        Me.Name = "frmProductFilterationByDepartment"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "product filtration"
        Me.pnlHeading.ResumeLayout(False)
        Me.pnlHeading.PerformLayout()
        Me.pnlDetail.ResumeLayout(False)
        Me.pnlDetail.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.MaximizeBox = False

    End Sub
    Friend WithEvents pnlHeading As System.Windows.Forms.Panel
    Friend WithEvents lblProductDepartment As System.Windows.Forms.Label
    Friend WithEvents pnlDetail As System.Windows.Forms.Panel
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chklstCategory As System.Windows.Forms.CheckedListBox
    Friend WithEvents chklstCategorySelected As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkSelectAllSelected As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbPDepartment As System.Windows.Forms.ComboBox
End Class
