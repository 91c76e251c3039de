<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLeadNewContactCorporate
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cboTitle = New System.Windows.Forms.ComboBox()
        Me.lblFirstName = New System.Windows.Forms.Label()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.lblLastName = New System.Windows.Forms.Label()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.lblDesignation = New System.Windows.Forms.Label()
        Me.txtDesignation = New System.Windows.Forms.TextBox()
        Me.lblContactCategory = New System.Windows.Forms.Label()
        Me.cboContactCategory = New System.Windows.Forms.ComboBox()
        Me.lblBirthday = New System.Windows.Forms.Label()
        Me.dtpBirthday = New System.Windows.Forms.DateTimePicker()
        Me.chkMainContact = New System.Windows.Forms.CheckBox()
        Me.chkDecisionMaker = New System.Windows.Forms.CheckBox()
        Me.chkPortalAccess = New System.Windows.Forms.CheckBox()
        Me.chkDelete = New System.Windows.Forms.CheckBox()
        Me.colCommunicationType = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.colCommunicationData = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPreferredMedium = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colPreferenceService = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colDisable = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colDelete = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dgvCommunication = New System.Windows.Forms.DataGridView()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.dgvCommunication, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(12, 15)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Text = "Title"
        '
        'cboTitle
        '
        Me.cboTitle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTitle.Location = New System.Drawing.Point(110, 12)
        Me.cboTitle.Name = "cboTitle"
        Me.cboTitle.Size = New System.Drawing.Size(220, 20)
        Me.cboTitle.TabIndex = 0
        '
        'lblFirstName
        '
        Me.lblFirstName.AutoSize = True
        Me.lblFirstName.Location = New System.Drawing.Point(12, 41)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Text = "First Name"
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(110, 38)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(220, 20)
        Me.txtFirstName.TabIndex = 1
        '
        'lblLastName
        '
        Me.lblLastName.AutoSize = True
        Me.lblLastName.Location = New System.Drawing.Point(12, 67)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Text = "Last Name"
        '
        'txtLastName
        '
        Me.txtLastName.Location = New System.Drawing.Point(110, 64)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(220, 20)
        Me.txtLastName.TabIndex = 2
        '
        'lblDesignation
        '
        Me.lblDesignation.AutoSize = True
        Me.lblDesignation.Location = New System.Drawing.Point(12, 93)
        Me.lblDesignation.Name = "lblDesignation"
        Me.lblDesignation.Text = "Job Title"
        '
        'txtDesignation
        '
        Me.txtDesignation.Location = New System.Drawing.Point(110, 90)
        Me.txtDesignation.Name = "txtDesignation"
        Me.txtDesignation.Size = New System.Drawing.Size(220, 20)
        Me.txtDesignation.TabIndex = 3
        '
        'lblContactCategory
        '
        Me.lblContactCategory.AutoSize = True
        Me.lblContactCategory.Location = New System.Drawing.Point(12, 119)
        Me.lblContactCategory.Name = "lblContactCategory"
        Me.lblContactCategory.Text = "Category"
        '
        'cboContactCategory
        '
        Me.cboContactCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboContactCategory.Location = New System.Drawing.Point(110, 116)
        Me.cboContactCategory.Name = "cboContactCategory"
        Me.cboContactCategory.Size = New System.Drawing.Size(220, 20)
        Me.cboContactCategory.TabIndex = 4
        '
        'lblBirthday
        '
        Me.lblBirthday.AutoSize = True
        Me.lblBirthday.Location = New System.Drawing.Point(12, 145)
        Me.lblBirthday.Name = "lblBirthday"
        Me.lblBirthday.Text = "Birthday"
        '
        'dtpBirthday
        '
        Me.dtpBirthday.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBirthday.CustomFormat = "dd/MMM/yyyy"
        Me.dtpBirthday.ShowCheckBox = True
        Me.dtpBirthday.Checked = False
        Me.dtpBirthday.Location = New System.Drawing.Point(110, 142)
        Me.dtpBirthday.Name = "dtpBirthday"
        Me.dtpBirthday.Size = New System.Drawing.Size(220, 20)
        Me.dtpBirthday.TabIndex = 5
        '
        'chkMainContact
        '
        Me.chkMainContact.AutoSize = True
        Me.chkMainContact.Location = New System.Drawing.Point(350, 15)
        Me.chkMainContact.Name = "chkMainContact"
        Me.chkMainContact.TabIndex = 6
        Me.chkMainContact.Text = "Main contact"
        '
        'chkDecisionMaker
        '
        Me.chkDecisionMaker.AutoSize = True
        Me.chkDecisionMaker.Location = New System.Drawing.Point(350, 41)
        Me.chkDecisionMaker.Name = "chkDecisionMaker"
        Me.chkDecisionMaker.TabIndex = 7
        Me.chkDecisionMaker.Text = "Decision maker"
        '
        'chkPortalAccess
        '
        Me.chkPortalAccess.AutoSize = True
        Me.chkPortalAccess.Location = New System.Drawing.Point(350, 67)
        Me.chkPortalAccess.Name = "chkPortalAccess"
        Me.chkPortalAccess.TabIndex = 8
        Me.chkPortalAccess.Text = "Portal access"
        '
        'chkDelete
        '
        Me.chkDelete.AutoSize = True
        Me.chkDelete.Location = New System.Drawing.Point(350, 93)
        Me.chkDelete.Name = "chkDelete"
        Me.chkDelete.TabIndex = 9
        Me.chkDelete.Text = "Delete"
        '
        'colCommunicationType
        '
        Me.colCommunicationType.DataPropertyName = "CommunicationTypeID"
        Me.colCommunicationType.HeaderText = "Type"
        Me.colCommunicationType.Name = "colCommunicationType"
        Me.colCommunicationType.Width = 120
        '
        'colCommunicationData
        '
        Me.colCommunicationData.DataPropertyName = "CommunicationData"
        Me.colCommunicationData.HeaderText = "Detail"
        Me.colCommunicationData.Name = "colCommunicationData"
        Me.colCommunicationData.Width = 200
        '
        'colPreferredMedium
        '
        Me.colPreferredMedium.DataPropertyName = "bPreferredMedium"
        Me.colPreferredMedium.HeaderText = "Preferred"
        Me.colPreferredMedium.Name = "colPreferredMedium"
        Me.colPreferredMedium.Width = 70
        '
        'colPreferenceService
        '
        Me.colPreferenceService.DataPropertyName = "bPreferenceService"
        Me.colPreferenceService.HeaderText = "Service"
        Me.colPreferenceService.Name = "colPreferenceService"
        Me.colPreferenceService.Width = 60
        '
        'colDisable
        '
        Me.colDisable.DataPropertyName = "bDisable"
        Me.colDisable.HeaderText = "Disable"
        Me.colDisable.Name = "colDisable"
        Me.colDisable.Width = 40
        Me.colDisable.Visible = False
        '
        'colDelete
        '
        Me.colDelete.DataPropertyName = "bDelete"
        Me.colDelete.HeaderText = "Delete"
        Me.colDelete.Name = "colDelete"
        Me.colDelete.Width = 50
        '
        'dgvCommunication
        '
        Me.dgvCommunication.AutoGenerateColumns = False
        Me.dgvCommunication.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCommunicationType, Me.colCommunicationData, Me.colPreferredMedium, Me.colPreferenceService, Me.colDisable, Me.colDelete})
        Me.dgvCommunication.Location = New System.Drawing.Point(12, 175)
        Me.dgvCommunication.Name = "dgvCommunication"
        Me.dgvCommunication.RowHeadersVisible = False
        Me.dgvCommunication.Size = New System.Drawing.Size(520, 150)
        Me.dgvCommunication.TabIndex = 10
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(376, 334)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 11
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(457, 334)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        '
        'frmLeadNewContactCorporate
        '
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(544, 368)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.cboTitle)
        Me.Controls.Add(Me.lblFirstName)
        Me.Controls.Add(Me.txtFirstName)
        Me.Controls.Add(Me.lblLastName)
        Me.Controls.Add(Me.txtLastName)
        Me.Controls.Add(Me.lblDesignation)
        Me.Controls.Add(Me.txtDesignation)
        Me.Controls.Add(Me.lblContactCategory)
        Me.Controls.Add(Me.cboContactCategory)
        Me.Controls.Add(Me.lblBirthday)
        Me.Controls.Add(Me.dtpBirthday)
        Me.Controls.Add(Me.chkMainContact)
        Me.Controls.Add(Me.chkDecisionMaker)
        Me.Controls.Add(Me.chkPortalAccess)
        Me.Controls.Add(Me.chkDelete)
        Me.Controls.Add(Me.dgvCommunication)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLeadNewContactCorporate"
        Me.Text = "new contact"
        CType(Me.dgvCommunication, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cboTitle As System.Windows.Forms.ComboBox
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents lblDesignation As System.Windows.Forms.Label
    Friend WithEvents txtDesignation As System.Windows.Forms.TextBox
    Friend WithEvents lblContactCategory As System.Windows.Forms.Label
    Friend WithEvents cboContactCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblBirthday As System.Windows.Forms.Label
    Friend WithEvents dtpBirthday As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkMainContact As System.Windows.Forms.CheckBox
    Friend WithEvents chkDecisionMaker As System.Windows.Forms.CheckBox
    Friend WithEvents chkPortalAccess As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelete As System.Windows.Forms.CheckBox
    Friend WithEvents colCommunicationType As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents colCommunicationData As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPreferredMedium As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colPreferenceService As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colDisable As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colDelete As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgvCommunication As System.Windows.Forms.DataGridView
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
