<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDealerPayments
    Inherits frmBase

    Dim rptRemitList As Calritro.Reports.rptRemmitenceAdvice
    Dim tblRemittanceList As DataTable
    Dim strCompanyAddrss As String = ""
    Dim strCompanyName As String = ""
    Dim strRegistration As String = ""
    Dim CSV_File_Extention As String = "CSV"
    Dim dsSearchDate As DataSet
    Dim strCompanyVatNo As String
    Private fromDate As Date
    Private CreatedDate As Date
    Private SalesLedgerBalance As Decimal
    Private PurchLedgerBalance As Decimal
    Private OutstandingBalance As Decimal
    Private CreditLimit As Decimal
    Private AccountCode As String
    Private CustomerDisplayName As String
    Private arrSelectedDealers As ArrayList
    Private mClosingBalance As Decimal = 0
    Dim CalculateClosingBalance As Boolean = True
    Dim CRegName As String = ""
    Dim CTempAddress As String = ""
    Dim CAddress As String = ""
    Dim CPhone As String = ""
    Dim ComAddress As String = ""

    Dim sReportAddress As String = ""
    Dim miAccountStatementAlternateFormat As Integer = 1

    Public Sub New()
        InitializeComponent()
    End Sub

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

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPrevDealerPayments As System.Windows.Forms.Button
    Friend WithEvents dtpCutOffDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents chkSelect As System.Windows.Forms.CheckBox
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents btnPayUsingOtherMethods As System.Windows.Forms.Button
    Friend WithEvents dgvResults As System.Windows.Forms.DataGridView
    Friend WithEvents btnPostBACSpayments As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSelectBACS As System.Windows.Forms.CheckBox
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents lnkLblShowHide As System.Windows.Forms.LinkLabel
    Friend WithEvents dgvBACSpayments As System.Windows.Forms.DataGridView
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents btnMadePayments As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents dtpPaymentDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnPrintStatment As System.Windows.Forms.Button
    Friend WithEvents btnPreview As Button
    Friend WithEvents btnSendAccountStatement As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents chkPrintInCurtomerCurrency As CheckBox
    Friend WithEvents tsPrintList As ToolStrip
    Friend WithEvents tsmiPrintList As ToolStripMenuItem
    Friend WithEvents tsmiPrintPaymentList As ToolStripMenuItem
End Class
