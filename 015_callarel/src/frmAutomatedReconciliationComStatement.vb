' Declares the controls and working state of a Windows Forms dialog derived from callarel.frmBase,
' with its constructor and disposal logic. InitializeComponent, called from the constructor,
' creates the controls. The other fields hold IDs, flags, column names and datasets that the rest
' of the partial class shares. Option Compare Text makes every string comparison in this file
' case-insensitive, so "ABC" = "abc" is True.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmAutomatedReconciliationComStatement
    Inherits callarel.frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind to these controls through Handles clauses, and rebinds
    ''' them whenever a field is reassigned.
    ''' </summary>
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtStatementRef As System.Windows.Forms.TextBox
    Friend WithEvents dtpStatementDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtServiceProvider As System.Windows.Forms.TextBox
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents pnlSummary As System.Windows.Forms.Panel
    Friend WithEvents txtOverPaid As System.Windows.Forms.TextBox
    Friend WithEvents lblOverPaidCount As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtUnderPaid As System.Windows.Forms.TextBox
    Friend WithEvents lblUnderPaidCount As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtExpectedPaid As System.Windows.Forms.TextBox
    Friend WithEvents lblExpectedPaidCount As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtTotalConnections As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents pnlBody As System.Windows.Forms.Panel
    Friend WithEvents clstNetwork As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnChangeMapping As System.Windows.Forms.Button
    Friend WithEvents btnRejectFile As System.Windows.Forms.Button
    Friend WithEvents btnAcceptFile As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpMainPeriodStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label

    ''' <summary>
    ''' Starts at -1, while miCurrentConnectionID below starts at the Integer default of 0.
    ''' </summary>
    Private miCommissionStatementID As Integer = -1
    Private miCurrentConnectionID As Integer
    ''' <summary>
    ''' Declared as Integer, not Boolean. Its initial -1 equals CInt(True) in Visual Basic, so a
    ''' comparison against True converts to the same value.
    ''' </summary>
    Private bPrePay As Integer = -1
    ''' <summary>
    ''' Set to 10 when the form is created.
    ''' </summary>
    Dim miCutOffCountForFileCheck As Integer = 10
    Dim bIsClawback As Boolean
    Dim bDirectClose As Boolean
    Dim sSelectedNetworks As String
    ''' <summary>
    ''' A single Dim declares three String fields, each Nothing until it is assigned.
    ''' </summary>
    Dim sIMEIColName, sPhoneNumberColName, sCommissionTypeColName As String
    Dim sAgreementNumberColName As String
    Dim sCurrentConnectionComponentIDs As String

    ''' <summary>
    ''' These DataSet fields are Nothing until assigned, so any code that reads them first must
    ''' check for Nothing.
    ''' </summary>
    Private mdsReconciliationSearch As DataSet
    Private mdsConnectionDetail As DataSet
    Private mdsConnectionElementPaymentDetail As DataSet
    Private mdsConnectionCommissionPayment As DataSet
    ''' <summary>
    ''' Decimal keeps money amounts exact, with no binary rounding, and starts at 0.
    ''' </summary>
    Dim dCommissionDueForPeriod As Decimal = 0
    ''' <summary>
    ''' Public, so the creating form can assign itself here.
    ''' </summary>
    Public ofrmOwner As frmAutomatedReconciliation

    ''' <summary>
    ''' InitializeComponent must run before any control field is used, or those fields are still
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call. During finalization the managed
        ' components are left alone.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base class disposes in every case, whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub

End Class
