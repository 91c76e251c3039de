<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmValidatePortRequest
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmValidatePortRequest))
        Me.gbParameters = New System.Windows.Forms.GroupBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label19f = New System.Windows.Forms.Label()
        Me.dtpEstimatedActivationDate = New System.Windows.Forms.DateTimePicker()
        Me.txtPACResponse = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPACNumber = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtExistingPortPhoneNo = New System.Windows.Forms.TextBox()
        Me.gbControls = New System.Windows.Forms.GroupBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnValidate = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gbParameters.SuspendLayout()
        Me.gbControls.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbParameters
        '
        Me.gbParameters.BackColor = System.Drawing.Color.Transparent
        Me.gbParameters.Controls.Add(Me.Label41)
        Me.gbParameters.Controls.Add(Me.Label2)
        Me.gbParameters.Controls.Add(Me.Label19f)
        Me.gbParameters.Controls.Add(Me.dtpEstimatedActivationDate)
        Me.gbParameters.Controls.Add(Me.txtPACResponse)
        Me.gbParameters.Controls.Add(Me.Label1)
        Me.gbParameters.Controls.Add(Me.txtPACNumber)
        Me.gbParameters.Controls.Add(Me.Label16)
        Me.gbParameters.Controls.Add(Me.Label39)
        Me.gbParameters.Controls.Add(Me.txtExistingPortPhoneNo)
        Me.gbParameters.Location = New System.Drawing.Point(8, 2)
        Me.gbParameters.Name = "gbParameters"
        Me.gbParameters.Size = New System.Drawing.Size(372, 128)
        Me.gbParameters.TabIndex = 0
        Me.gbParameters.TabStop = False
        '
        'Label41
        '
        Me.Label41.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label41.Location = New System.Drawing.Point(3, 79)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(135, 13)
        Me.Label41.TabIndex = 128
        Me.Label41.Text = "Estimated Activation Date:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(350, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 17)
        Me.Label2.TabIndex = 127
        Me.Label2.Text = "*"
        '
        'Label19f
        '
        Me.Label19f.BackColor = System.Drawing.Color.Transparent
        Me.Label19f.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19f.ForeColor = System.Drawing.Color.Red
        Me.Label19f.Location = New System.Drawing.Point(350, 20)
        Me.Label19f.Name = "Label19f"
        Me.Label19f.Size = New System.Drawing.Size(16, 17)
        Me.Label19f.TabIndex = 127
        Me.Label19f.Text = "*"
        '
        'dtpEstimatedActivationDate
        '
        Me.dtpEstimatedActivationDate.Checked = False
        Me.dtpEstimatedActivationDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpEstimatedActivationDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpEstimatedActivationDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEstimatedActivationDate.Location = New System.Drawing.Point(167, 73)
        Me.dtpEstimatedActivationDate.Name = "dtpEstimatedActivationDate"
        Me.dtpEstimatedActivationDate.ShowCheckBox = True
        Me.dtpEstimatedActivationDate.Size = New System.Drawing.Size(182, 20)
        Me.dtpEstimatedActivationDate.TabIndex = 2
        '
        'txtPACResponse
        '
        Me.txtPACResponse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPACResponse.Location = New System.Drawing.Point(167, 99)
        Me.txtPACResponse.Name = "txtPACResponse"
        Me.txtPACResponse.ReadOnly = True
        Me.txtPACResponse.Size = New System.Drawing.Size(182, 20)
        Me.txtPACResponse.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 103)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 13)
        Me.Label1.TabIndex = 124
        Me.Label1.Text = "Status :"
        '
        'txtPACNumber
        '
        Me.txtPACNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPACNumber.Location = New System.Drawing.Point(167, 47)
        Me.txtPACNumber.Name = "txtPACNumber"
        Me.txtPACNumber.Size = New System.Drawing.Size(182, 20)
        Me.txtPACNumber.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(3, 51)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 13)
        Me.Label16.TabIndex = 124
        Me.Label16.Text = "PAC Number:"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label39.Location = New System.Drawing.Point(3, 24)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(160, 13)
        Me.Label39.TabIndex = 122
        Me.Label39.Text = "Existing phone number for port:"
        '
        'txtExistingPortPhoneNo
        '
        Me.txtExistingPortPhoneNo.Location = New System.Drawing.Point(167, 20)
        Me.txtExistingPortPhoneNo.Name = "txtExistingPortPhoneNo"
        Me.txtExistingPortPhoneNo.Size = New System.Drawing.Size(182, 21)
        Me.txtExistingPortPhoneNo.TabIndex = 0
        '
        'gbControls
        '
        Me.gbControls.BackColor = System.Drawing.Color.Transparent
        Me.gbControls.Controls.Add(Me.btnCancel)
        Me.gbControls.Controls.Add(Me.btnValidate)
        Me.gbControls.Location = New System.Drawing.Point(8, 181)
        Me.gbControls.Name = "gbControls"
        Me.gbControls.Size = New System.Drawing.Size(372, 55)
        Me.gbControls.TabIndex = 1
        Me.gbControls.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = CType(WinResourceFile.ss_sub_close, System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(269, 9)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 40)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnValidate
        '
        Me.btnValidate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnValidate.BackgroundImage = CType(resources.GetObject("btnValidate.BackgroundImage"), System.Drawing.Image)
        Me.btnValidate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnValidate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnValidate.Image = CType(WinResourceFile.ss_sub_ok, System.Drawing.Image)
        Me.btnValidate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnValidate.Location = New System.Drawing.Point(184, 9)
        Me.btnValidate.Name = "btnValidate"
        Me.btnValidate.Size = New System.Drawing.Size(80, 40)
        Me.btnValidate.TabIndex = 0
        Me.btnValidate.Text = "Validate"
        Me.btnValidate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 127)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(372, 54)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(342, 31)
        Me.Label3.TabIndex = 125
        Me.Label3.Text = "To validate port details for another number, fill in the details and validate aga" & _
    "in"
        '
        'frmValidatePortRequest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 245)
        Me.Controls.Add(Me.gbParameters)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gbControls)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmValidatePortRequest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Validate Port Details"
        Me.gbParameters.ResumeLayout(False)
        Me.gbParameters.PerformLayout()
        Me.gbControls.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbControls As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnValidate As System.Windows.Forms.Button
    Friend WithEvents gbParameters As System.Windows.Forms.GroupBox
    Friend WithEvents txtPACNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtExistingPortPhoneNo As System.Windows.Forms.TextBox
    Friend WithEvents dtpEstimatedActivationDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtPACResponse As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label19f As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
