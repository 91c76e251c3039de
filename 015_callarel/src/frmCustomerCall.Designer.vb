<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerCall
    Inherits callarel.frmBase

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

    Friend WithEvents gpProspect As System.Windows.Forms.GroupBox
    Friend WithEvents gpCallResult As System.Windows.Forms.GroupBox
    Friend WithEvents tcAllocation As System.Windows.Forms.TabControl
    Friend WithEvents tpAllocateToPage As System.Windows.Forms.TabPage
    Friend WithEvents lblRemove As System.Windows.Forms.Label
    Friend WithEvents lblAdd As System.Windows.Forms.Label
    Friend WithEvents btnAddUsers As System.Windows.Forms.Button
    Friend WithEvents btnAddGroups As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btnRemoveSelected As System.Windows.Forms.Button
    Friend WithEvents tpAllocateToOriginatingSite As System.Windows.Forms.TabPage
    Friend WithEvents cmbCallResult As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.RichTextBox
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents txtVoiceRecordingPath As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseVoiceRecording As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmbTaskAssignedTo As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents chkCreateTask As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlCallBack As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkCallBackAfterTime As System.Windows.Forms.CheckBox
    Friend WithEvents dtpCallBackBeforeDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpCallBackAfterDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkCallBackBeforeTime As System.Windows.Forms.CheckBox
    Friend WithEvents NumCallBackBefore As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumCallBAckAfter As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents btnDealer As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmbCallType As System.Windows.Forms.ComboBox
    Friend WithEvents txtProspect As System.Windows.Forms.LinkLabel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbPhoneNumber As System.Windows.Forms.ComboBox
    Friend WithEvents dgvSalesHistory As System.Windows.Forms.DataGridView
    Friend WithEvents dgvCallHistory As System.Windows.Forms.DataGridView
    Friend WithEvents lblReference As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblMobile As System.Windows.Forms.Label
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnLeadSearch As System.Windows.Forms.Button
    Friend WithEvents btnCustomerSearch As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents tsSales As System.Windows.Forms.ToolStrip
    Friend WithEvents tssbNewSale As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmiCallCentre As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiB2B As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSaveNClose As System.Windows.Forms.Button
    Friend WithEvents tsmiRetail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDistribution As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblCampaign As System.Windows.Forms.Label
    Friend WithEvents cboCampaignCode As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblUpgradeEligibilityStatus As System.Windows.Forms.Label
    Friend WithEvents lblUpgradeApplicableDate As System.Windows.Forms.Label
    Friend WithEvents txtUpgradeAppDate As System.Windows.Forms.TextBox
    Friend WithEvents rbNo As System.Windows.Forms.RadioButton
    Friend WithEvents rbYes As System.Windows.Forms.RadioButton
    Friend WithEvents cmbContact As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblContractEndDate As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lblCurrentConnectionsPhone As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblHandSet As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblTariff As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblNetwork As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pnlSalesPerson As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblSalesperson As System.Windows.Forms.Label
    Friend WithEvents pnlCorpCount As System.Windows.Forms.Panel
    Friend WithEvents lblActiveConnectionCount As System.Windows.Forms.Label
    Friend WithEvents lblPotentialConnectionCount As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents pnlAccountManager As System.Windows.Forms.Panel
    Friend WithEvents lblAccManager As System.Windows.Forms.Label
    Friend WithEvents lblAccountManager As System.Windows.Forms.Label
    Friend WithEvents lblContact As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlContact As System.Windows.Forms.Panel
    Friend WithEvents chkDecisionMakersContactsOnly As System.Windows.Forms.CheckBox
    Friend WithEvents lnkMoreConnections As LinkLabel
    Friend WithEvents tpOpportunities As TabPage
    Friend WithEvents dgvOpportunities As DataGridView
    Friend WithEvents btnSendEmail As Button
End Class
