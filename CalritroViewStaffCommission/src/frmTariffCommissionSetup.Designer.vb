<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTariffCommissionSetup
    Inherits FormBase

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbHandsetCategory = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbTariffCategory = New System.Windows.Forms.ComboBox()
        Me.cmbDateOption = New System.Windows.Forms.ComboBox()
        Me.dtpStaffCommissionAsOf = New System.Windows.Forms.DateTimePicker()
        Me.chkShowActiveProductOnly = New System.Windows.Forms.CheckBox()
        Me.bttSearch = New System.Windows.Forms.Button()
        Me.dgvCommissionSetup = New System.Windows.Forms.DataGridView()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.bttCancel = New System.Windows.Forms.Button()
        Me.bttClose = New System.Windows.Forms.Button()
        Me.pnlMain.SuspendLayout()
        CType(Me.dgvCommissionSetup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.Label1)
        Me.pnlMain.Controls.Add(Me.cmbHandsetCategory)
        Me.pnlMain.Controls.Add(Me.Label2)
        Me.pnlMain.Controls.Add(Me.cmbTariffCategory)
        Me.pnlMain.Controls.Add(Me.cmbDateOption)
        Me.pnlMain.Controls.Add(Me.dtpStaffCommissionAsOf)
        Me.pnlMain.Controls.Add(Me.chkShowActiveProductOnly)
        Me.pnlMain.Controls.Add(Me.bttSearch)
        Me.pnlMain.Location = New System.Drawing.Point(12, 12)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(897, 80)
        Me.pnlMain.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Handset Category"
        '
        'cmbHandsetCategory
        '
        Me.cmbHandsetCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHandsetCategory.Location = New System.Drawing.Point(120, 8)
        Me.cmbHandsetCategory.Name = "cmbHandsetCategory"
        Me.cmbHandsetCategory.Size = New System.Drawing.Size(200, 21)
        Me.cmbHandsetCategory.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Tariff Category"
        '
        'cmbTariffCategory
        '
        Me.cmbTariffCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTariffCategory.Location = New System.Drawing.Point(120, 40)
        Me.cmbTariffCategory.Name = "cmbTariffCategory"
        Me.cmbTariffCategory.Size = New System.Drawing.Size(200, 21)
        Me.cmbTariffCategory.TabIndex = 2
        '
        'cmbDateOption
        '
        Me.cmbDateOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDateOption.Items.AddRange(New Object() {Common.mCommon.TranslateText("Today", ""), Common.mCommon.TranslateText("Latest", ""), Common.mCommon.TranslateText("Specified Date", "")})
        Me.cmbDateOption.Location = New System.Drawing.Point(360, 8)
        Me.cmbDateOption.Name = "cmbDateOption"
        Me.cmbDateOption.Size = New System.Drawing.Size(146, 21)
        Me.cmbDateOption.TabIndex = 3
        '
        'dtpStaffCommissionAsOf
        '
        Me.dtpStaffCommissionAsOf.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpStaffCommissionAsOf.Location = New System.Drawing.Point(520, 8)
        Me.dtpStaffCommissionAsOf.Name = "dtpStaffCommissionAsOf"
        Me.dtpStaffCommissionAsOf.Size = New System.Drawing.Size(110, 21)
        Me.dtpStaffCommissionAsOf.TabIndex = 4
        '
        'chkShowActiveProductOnly
        '
        Me.chkShowActiveProductOnly.AutoSize = True
        Me.chkShowActiveProductOnly.Location = New System.Drawing.Point(360, 42)
        Me.chkShowActiveProductOnly.Name = "chkShowActiveProductOnly"
        Me.chkShowActiveProductOnly.TabIndex = 5
        Me.chkShowActiveProductOnly.Text = "Show active products only"
        '
        'bttSearch
        '
        Me.bttSearch.Location = New System.Drawing.Point(800, 38)
        Me.bttSearch.Name = "bttSearch"
        Me.bttSearch.Size = New System.Drawing.Size(85, 25)
        Me.bttSearch.TabIndex = 6
        Me.bttSearch.Text = "Search"
        '
        'dgvCommissionSetup
        '
        Me.dgvCommissionSetup.AllowUserToAddRows = False
        Me.dgvCommissionSetup.AllowUserToDeleteRows = False
        Me.dgvCommissionSetup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCommissionSetup.Location = New System.Drawing.Point(12, 108)
        Me.dgvCommissionSetup.Name = "dgvCommissionSetup"
        Me.dgvCommissionSetup.Size = New System.Drawing.Size(897, 353)
        Me.dgvCommissionSetup.TabIndex = 1
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(642, 476)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(85, 25)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Save"
        '
        'bttCancel
        '
        Me.bttCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttCancel.Location = New System.Drawing.Point(733, 476)
        Me.bttCancel.Name = "bttCancel"
        Me.bttCancel.Size = New System.Drawing.Size(85, 25)
        Me.bttCancel.TabIndex = 3
        Me.bttCancel.Text = "Cancel"
        '
        'bttClose
        '
        Me.bttClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttClose.Location = New System.Drawing.Point(824, 476)
        Me.bttClose.Name = "bttClose"
        Me.bttClose.Size = New System.Drawing.Size(85, 25)
        Me.bttClose.TabIndex = 4
        Me.bttClose.Text = "Close"
        '
        'frmTariffCommissionSetup
        '
        Me.ClientSize = New System.Drawing.Size(922, 524)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.dgvCommissionSetup)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.bttCancel)
        Me.Controls.Add(Me.bttClose)
        Me.Name = "frmTariffCommissionSetup"
        Me.Text = "tariff staff commission setup"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.dgvCommissionSetup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbHandsetCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbTariffCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDateOption As System.Windows.Forms.ComboBox
    Friend WithEvents dtpStaffCommissionAsOf As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkShowActiveProductOnly As System.Windows.Forms.CheckBox
    Friend WithEvents bttSearch As System.Windows.Forms.Button
    Friend WithEvents dgvCommissionSetup As System.Windows.Forms.DataGridView
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents bttCancel As System.Windows.Forms.Button
    Friend WithEvents bttClose As System.Windows.Forms.Button
End Class
