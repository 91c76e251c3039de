Partial Class frmLeads
    Inherits callarel.frmBase

    Friend WithEvents txtComunicationType7Cor As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents txtJobTitleCor As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents lblCompanyNameCor As System.Windows.Forms.Label
    Friend WithEvents lblOfficePhoneCor As System.Windows.Forms.Label
    Friend WithEvents lblDesignationCor As System.Windows.Forms.Label
    Friend WithEvents lblLasNameCor As System.Windows.Forms.Label
    Friend WithEvents lblFirstNameCor As System.Windows.Forms.Label
    Friend WithEvents lblTitleCor As System.Windows.Forms.Label
    Friend WithEvents lblOfficeEmailCor As System.Windows.Forms.Label
    Friend WithEvents lblCompanyRegNo As System.Windows.Forms.Label
    Friend WithEvents PnlOpp1 As System.Windows.Forms.Panel
    Friend WithEvents txtHandset As System.Windows.Forms.TextBox
    Friend WithEvents lblHandset As System.Windows.Forms.Label
    Friend WithEvents txtMonthlyExpenditure As callarel.CurrencyTextBox
    Friend WithEvents txtTarif As System.Windows.Forms.TextBox
    Friend WithEvents lblTariff As System.Windows.Forms.Label
    Friend WithEvents lblMonthlyExpenditure As System.Windows.Forms.Label
    Friend WithEvents cmbCampaignManager As System.Windows.Forms.ComboBox
    Friend WithEvents lblCampaignManager As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents chkIsDecisionMakerCorp As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents tpCommuniHistory As System.Windows.Forms.TabPage
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsBrowse As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmiAudio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDocument As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnViewListen As System.Windows.Forms.Button
End Class
