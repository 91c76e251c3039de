' Declares a Windows Forms dialog that reprints or emails documents for a single sale order,
' listing its checkboxes, buttons and labels and the fields that hold the chosen order's details.
' The constructor builds the controls through InitializeComponent, and Dispose releases the
' component container before the base form cleans up. Option Compare Text makes the =, < and Like
' string comparisons in this file ignore case.
Option Compare Text

Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports BarTender
Imports System.Management
Imports System.Data.SqlClient
Imports Salestar.Reports
Imports CrystalDecisions
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports Salestar.DAL
Imports Microsoft.Office.Interop
Imports System.EventArgs
Imports Salestar
Imports Salestar.Service.Logging
Imports Salestar.Service.BL
Imports Salestar.Service.Printer
Imports Salestar.Util
Imports Salestar.DAL.Connection
Imports Salestar.ThirdParty.Epson

Imports System.IO.Ports
Imports Microsoft.Office.Interop.Word
Imports Salestar.Service.Msmq.Sender
Imports Salestar.Service.Messages.Msmq
Imports Salestar.Service.Serializers.Msmq

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSaleReprint
    Inherits callarel.frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind directly to these controls' events; the objects
    ''' themselves are created when the constructor calls InitializeComponent.
    ''' </summary>
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents chkReceipt As System.Windows.Forms.CheckBox
    Friend WithEvents chkCashbackVoucher As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents lblSelectedSO As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblSaleDate As System.Windows.Forms.Label
    Friend WithEvents lblCustomerName As System.Windows.Forms.Label
    Friend WithEvents chkPrintInsuranceApplication As System.Windows.Forms.CheckBox
    Friend WithEvents btnRePrintCashback As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents chkConnectionproof As System.Windows.Forms.CheckBox
    Friend WithEvents chkTermsConditions As System.Windows.Forms.CheckBox
    Friend WithEvents chkConnectionList As System.Windows.Forms.CheckBox
    Friend WithEvents chkDespatchNote As System.Windows.Forms.CheckBox
    Friend WithEvents chkETopupVoucher As System.Windows.Forms.CheckBox
    Friend WithEvents chkDespatchLetter As System.Windows.Forms.CheckBox
    Friend WithEvents cboTemplates As System.Windows.Forms.ComboBox
    Friend WithEvents chkEmailReceipt As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmailInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkPrintWelcomeLetter As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmailWelcomeLetter As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmailContractAgreement As System.Windows.Forms.CheckBox
    Friend WithEvents chkbxVoucher As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' These fields describe the currently chosen sale order; zero IDs and empty strings are their
    ''' starting values before any order is chosen.
    ''' </summary>
    Dim mblSOsLoaded As Boolean = False
    Dim mintSOID As Int32 = 0
    ''' <summary>
    ''' Despite its prefix, mintSORef is a String, not an integer.
    ''' </summary>
    Dim mintSORef As String = ""
    ''' <summary>
    ''' Now is read when field initializers run during construction, so this holds the form's
    ''' creation time until it is replaced.
    ''' </summary>
    Dim mintSODate As Date = Now
    Dim mintInvoiceID As Int32 = 0
    Dim mintSOChannelID As Int32 = 0
    Dim msDespatchIDs As String = ""
    Dim msInvoiceIDs As String = ""
    Dim dsCompanyData As System.Data.DataSet
    ''' <summary>
    ''' Both counters start at zero for each new form instance.
    ''' </summary>
    Private iNoOfTermsAndCons As Integer = 0
    Private iNoOfConnectionlist As Integer = 0
    Dim dsSaleOrderDetail As System.Data.DataSet


    ''' <summary>
    ''' Only declared here, so oPort stays Nothing until something assigns a SerialPort to it.
    ''' </summary>
    Dim oPort As System.IO.Ports.SerialPort
    Private mintChannelID As Integer = 0

    ' Added for additional setting Paper charge and dynamic text value.
    Private strAdditionalSettingPaperCharge As String = Nothing
    ''' <summary>
    ''' This starts as Nothing rather than an empty string.
    ''' </summary>
    Private strAdditionalSettingDynamicText1 As String = Nothing
    Private ModernAuthAttachmentPath As String = ""
    Dim bUseModernAuth As Boolean = False

    ''' <summary>
    ''' Field initializers run before this body, so every default above is already set when
    ''' InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are disposed only on an explicit Dispose, not from the finalizer, and
        ' only when a container was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own handle and resources are released.
        MyBase.Dispose(disposing)
    End Sub
End Class
