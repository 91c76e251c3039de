<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrackableFormatDetails
    Inherits Common.frmBase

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblName = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblDescription = New System.Windows.Forms.Label
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.lblDataType = New System.Windows.Forms.Label
        Me.cmbDataType = New System.Windows.Forms.ComboBox
        Me.lblFormatType = New System.Windows.Forms.Label
        Me.cmbFormatType = New System.Windows.Forms.ComboBox
        Me.lblMinLength = New System.Windows.Forms.Label
        Me.nudMinLength = New System.Windows.Forms.NumericUpDown
        Me.lblMaxLength = New System.Windows.Forms.Label
        Me.nudMaxLength = New System.Windows.Forms.NumericUpDown
        Me.chkEnteredAtPOS = New System.Windows.Forms.CheckBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        CType(Me.nudMinLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMaxLength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(12, 15)
        Me.lblName.Name = "lblName"
        Me.lblName.AutoSize = True
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(130, 12)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(252, 21)
        Me.txtName.TabIndex = 1
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(12, 41)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.AutoSize = True
        Me.lblDescription.TabIndex = 2
        Me.lblDescription.Text = "Description"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(130, 38)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(252, 21)
        Me.txtDescription.TabIndex = 3
        '
        'lblDataType
        '
        Me.lblDataType.Location = New System.Drawing.Point(12, 67)
        Me.lblDataType.Name = "lblDataType"
        Me.lblDataType.AutoSize = True
        Me.lblDataType.TabIndex = 4
        Me.lblDataType.Text = "Data Type"
        '
        'cmbDataType
        '
        Me.cmbDataType.Location = New System.Drawing.Point(130, 64)
        Me.cmbDataType.Name = "cmbDataType"
        Me.cmbDataType.Size = New System.Drawing.Size(252, 21)
        Me.cmbDataType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataType.TabIndex = 5
        '
        'lblFormatType
        '
        Me.lblFormatType.Location = New System.Drawing.Point(12, 94)
        Me.lblFormatType.Name = "lblFormatType"
        Me.lblFormatType.AutoSize = True
        Me.lblFormatType.TabIndex = 6
        Me.lblFormatType.Text = "Trackable Format Type"
        '
        'cmbFormatType
        '
        Me.cmbFormatType.Location = New System.Drawing.Point(130, 91)
        Me.cmbFormatType.Name = "cmbFormatType"
        Me.cmbFormatType.Size = New System.Drawing.Size(252, 21)
        Me.cmbFormatType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormatType.TabIndex = 7
        '
        'lblMinLength
        '
        Me.lblMinLength.Location = New System.Drawing.Point(12, 121)
        Me.lblMinLength.Name = "lblMinLength"
        Me.lblMinLength.AutoSize = True
        Me.lblMinLength.TabIndex = 8
        Me.lblMinLength.Text = "Min Length"
        '
        'nudMinLength
        '
        Me.nudMinLength.Location = New System.Drawing.Point(130, 118)
        Me.nudMinLength.Name = "nudMinLength"
        Me.nudMinLength.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudMinLength.Size = New System.Drawing.Size(80, 20)
        Me.nudMinLength.TabIndex = 9
        '
        'lblMaxLength
        '
        Me.lblMaxLength.Location = New System.Drawing.Point(12, 147)
        Me.lblMaxLength.Name = "lblMaxLength"
        Me.lblMaxLength.AutoSize = True
        Me.lblMaxLength.TabIndex = 10
        Me.lblMaxLength.Text = "Max Length"
        '
        'nudMaxLength
        '
        Me.nudMaxLength.Location = New System.Drawing.Point(130, 144)
        Me.nudMaxLength.Name = "nudMaxLength"
        Me.nudMaxLength.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudMaxLength.Size = New System.Drawing.Size(80, 20)
        Me.nudMaxLength.TabIndex = 11
        '
        'chkEnteredAtPOS
        '
        Me.chkEnteredAtPOS.Location = New System.Drawing.Point(130, 170)
        Me.chkEnteredAtPOS.Name = "chkEnteredAtPOS"
        Me.chkEnteredAtPOS.AutoSize = True
        Me.chkEnteredAtPOS.TabIndex = 12
        Me.chkEnteredAtPOS.Text = "Entered At POS"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(130, 205)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 28)
        Me.btnSave.TabIndex = 13
        Me.btnSave.Text = "Save"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(216, 205)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(80, 28)
        Me.btnDelete.TabIndex = 14
        Me.btnDelete.Text = "Delete"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(302, 205)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 28)
        Me.btnClose.TabIndex = 15
        Me.btnClose.Text = "Close"
        '
        'TrackableFormatDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 245)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.lblDataType)
        Me.Controls.Add(Me.cmbDataType)
        Me.Controls.Add(Me.lblFormatType)
        Me.Controls.Add(Me.cmbFormatType)
        Me.Controls.Add(Me.lblMinLength)
        Me.Controls.Add(Me.nudMinLength)
        Me.Controls.Add(Me.lblMaxLength)
        Me.Controls.Add(Me.nudMaxLength)
        Me.Controls.Add(Me.chkEnteredAtPOS)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TrackableFormatDetails"
        Me.Text = "Trackable Format Details"
        CType(Me.nudMinLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMaxLength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblDataType As System.Windows.Forms.Label
    Friend WithEvents cmbDataType As System.Windows.Forms.ComboBox
    Friend WithEvents lblFormatType As System.Windows.Forms.Label
    Friend WithEvents cmbFormatType As System.Windows.Forms.ComboBox
    Friend WithEvents lblMinLength As System.Windows.Forms.Label
    Friend WithEvents nudMinLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMaxLength As System.Windows.Forms.Label
    Friend WithEvents nudMaxLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkEnteredAtPOS As System.Windows.Forms.CheckBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
