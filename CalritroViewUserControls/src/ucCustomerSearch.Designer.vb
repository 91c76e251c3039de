<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucCustomerSearch
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.lblSurname = New System.Windows.Forms.Label
        Me.txtSurname = New System.Windows.Forms.TextBox
        Me.lblPostCode = New System.Windows.Forms.Label
        Me.txtPostCode = New System.Windows.Forms.TextBox
        Me.lblMobileNo = New System.Windows.Forms.Label
        Me.txtMobileNo = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblSurname
        '
        Me.lblSurname.AutoSize = True
        Me.lblSurname.Location = New System.Drawing.Point(3, 6)
        Me.lblSurname.Name = "lblSurname"
        Me.lblSurname.TabIndex = 0
        Me.lblSurname.Text = "Surname:"
        '
        'txtSurname
        '
        Me.txtSurname.Location = New System.Drawing.Point(62, 3)
        Me.txtSurname.Name = "txtSurname"
        Me.txtSurname.Size = New System.Drawing.Size(120, 20)
        Me.txtSurname.TabIndex = 1
        '
        'lblPostCode
        '
        Me.lblPostCode.AutoSize = True
        Me.lblPostCode.Location = New System.Drawing.Point(192, 6)
        Me.lblPostCode.Name = "lblPostCode"
        Me.lblPostCode.TabIndex = 2
        Me.lblPostCode.Text = "Post Code:"
        '
        'txtPostCode
        '
        Me.txtPostCode.Location = New System.Drawing.Point(256, 3)
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(80, 20)
        Me.txtPostCode.TabIndex = 3
        '
        'lblMobileNo
        '
        Me.lblMobileNo.AutoSize = True
        Me.lblMobileNo.Location = New System.Drawing.Point(346, 6)
        Me.lblMobileNo.Name = "lblMobileNo"
        Me.lblMobileNo.TabIndex = 4
        Me.lblMobileNo.Text = "Mobile:"
        '
        'txtMobileNo
        '
        Me.txtMobileNo.Location = New System.Drawing.Point(394, 3)
        Me.txtMobileNo.Name = "txtMobileNo"
        Me.txtMobileNo.Size = New System.Drawing.Size(100, 20)
        Me.txtMobileNo.TabIndex = 5
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(504, 1)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(70, 24)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "Search"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(580, 1)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(70, 24)
        Me.btnAdd.TabIndex = 7
        Me.btnAdd.Text = "New"
        '
        'ucCustomerSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblSurname)
        Me.Controls.Add(Me.txtSurname)
        Me.Controls.Add(Me.lblPostCode)
        Me.Controls.Add(Me.txtPostCode)
        Me.Controls.Add(Me.lblMobileNo)
        Me.Controls.Add(Me.txtMobileNo)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnAdd)
        Me.Name = "ucCustomerSearch"
        Me.Size = New System.Drawing.Size(656, 28)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblSurname As System.Windows.Forms.Label
    Friend WithEvents txtSurname As System.Windows.Forms.TextBox
    Friend WithEvents lblPostCode As System.Windows.Forms.Label
    Friend WithEvents txtPostCode As System.Windows.Forms.TextBox
    Friend WithEvents lblMobileNo As System.Windows.Forms.Label
    Friend WithEvents txtMobileNo As System.Windows.Forms.TextBox
    Public WithEvents btnOK As System.Windows.Forms.Button
    Public WithEvents btnAdd As System.Windows.Forms.Button
End Class
