Partial Class frmLeads
    Inherits callarel.frmBase

    Friend WithEvents grpCommunication As System.Windows.Forms.GroupBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txtComunicationType3 As System.Windows.Forms.TextBox
    Friend WithEvents txtComunicationType2 As System.Windows.Forms.TextBox
    Friend WithEvents lblComunicationType1 As System.Windows.Forms.Label
    Friend WithEvents txtComunicationType1 As System.Windows.Forms.TextBox
    Friend WithEvents lblComunicationType2 As System.Windows.Forms.Label
    Friend WithEvents lblComunicationType3 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents btnNavigateNext As System.Windows.Forms.Button
    Friend WithEvents btnNavigatePrevious As System.Windows.Forms.Button
    Friend WithEvents lblDeleted As System.Windows.Forms.Label
    Friend WithEvents dtpDOB As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCommDelete As System.Windows.Forms.Button
    Friend WithEvents btnCommSelect As System.Windows.Forms.Button
    Friend WithEvents dgvCommHis As System.Windows.Forms.DataGridView
    Friend WithEvents Label170 As System.Windows.Forms.Label
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents dtpCommAudioConversationDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnCommView As System.Windows.Forms.Button
    Friend WithEvents pnlCommViewImg As System.Windows.Forms.Panel
    Friend WithEvents pnlCommViewWeb As System.Windows.Forms.Panel
    Friend WithEvents pnlConnViewText As System.Windows.Forms.Panel
    Friend WithEvents txtCommView As System.Windows.Forms.TextBox
    Friend WithEvents webComm As System.Windows.Forms.WebBrowser
    Friend WithEvents picCommView As System.Windows.Forms.PictureBox
    Friend WithEvents wmPlayer2 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents Label171 As System.Windows.Forms.Label
    Friend WithEvents txtCommAudioDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label172 As System.Windows.Forms.Label
    Friend WithEvents txtCommAudioName As System.Windows.Forms.TextBox
    Friend WithEvents btnCommSaveFolder As System.Windows.Forms.Button
    Friend WithEvents btnCommSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnComBrowse As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtComName As System.Windows.Forms.TextBox
    Friend WithEvents txtComDesc As System.Windows.Forms.TextBox
    Friend WithEvents btnComSave As System.Windows.Forms.Button
    Friend WithEvents btnCommAttSale As System.Windows.Forms.Button

End Class
