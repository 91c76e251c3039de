' Holds the designer-side declarations and per-record state for the connection view form, which
' inherits frmBase. The Friend WithEvents fields are the form's controls. The private fields hold
' the IDs, data tables and flags for the record being shown. The constructor builds the controls
' through InitializeComponent, and Dispose frees the designer's components container before
' handing off to the base form. Option Compare Text makes every string comparison with = or Like
' in this file case-insensitive.
Option Compare Text

Imports System.Data.Odbc
Imports Calritro.View.Commission
Imports Calritro.View.Customer
Imports Calritro.View.Repair
Imports System.Xml.Serialization
Imports Calritro.View.StaffCommission
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Calritro.View.Sale
Imports Calritro.View
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConnectionView
    Inherits callarel.frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the partial class attach to these controls with
    ''' Handles clauses; Friend exposes them to the rest of the assembly.
    ''' </summary>
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPhoneNumber As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents llblDealer As System.Windows.Forms.LinkLabel
    Friend WithEvents txtChannel As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnNavigateNext As System.Windows.Forms.Button
    Friend WithEvents btnNavigatePrevious As System.Windows.Forms.Button
    Friend WithEvents lblDealerCommissionPaid As System.Windows.Forms.Label
    Friend WithEvents lblDealerCommission As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents btnEnterPayments As System.Windows.Forms.Button
    ''' <summary>
    ''' This tooltip uses the Calritro.View.Common.ToolTip type, not System.Windows.Forms.ToolTip,
    ''' so any member called on it must exist on that type.
    ''' </summary>
    Friend WithEvents ttpConnectionView As Calritro.View.Common.ToolTip
    Friend WithEvents btnDisconnect As System.Windows.Forms.Button
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents lblMinimumExpected As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents lblMinimumDealer As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtClawBackReason As System.Windows.Forms.TextBox
    Friend WithEvents txtPACNo As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents txtAgreementRef As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents llblSimPhoneNumber As System.Windows.Forms.LinkLabel
    Friend WithEvents txtAltAgreementRef As System.Windows.Forms.TextBox
    Friend WithEvents txtRenewalEligibilityDate As System.Windows.Forms.TextBox
    Friend WithEvents lblRenewalEligibilityDate As System.Windows.Forms.Label
    Friend WithEvents llblPIN As System.Windows.Forms.LinkLabel
    Friend WithEvents txtOfferID As TextBox
    Friend WithEvents Label41 As Label
    Friend WithEvents pnlKitFund As Panel
    Friend WithEvents flpCashBackKitFund As FlowLayoutPanel
    Friend WithEvents pnlCashBack As Panel
    Friend WithEvents lblCashbackPaid As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents lblCashbackTotal As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label44 As Label
    Friend WithEvents lblKitFundTotal As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents lblTrackableFormatID As Label
    Friend WithEvents btnReconnect As Button

#Region "Declarations"
    ''' <summary>
    ''' All seven IDs share one Integer declaration, so each starts at 0 until assigned.
    ''' </summary>
    Private miCurrentConnectionID, miCustomerID, miDealerID, miSaleOrderID, miChannelID, miInvoiceID, miEmployeeID As Integer
    ''' <summary>
    ''' Starts at 0, the lowest index of a VB array such as iConnectionIDs.
    ''' </summary>
    Private miCurrentElement As Integer = 0
    ''' <summary>
    ''' These arrays are declared without a size, so they are Nothing until assigned; reading Length
    ''' or an element before then throws a NullReferenceException.
    ''' </summary>
    Private iConnectionIDs() As Integer
    Private bInsuranceExists As Boolean = False
    Private mbDealItem As Boolean = False
    Private msActiveIMEI As String
    Private msActiveSIMSerial As String
    Private miServiceProviderID As Integer
    Private iProductIDs() As Integer
    Private iTrackableItemIDs() As Integer
    ''' <summary>
    ''' The DataTable fields are likewise Nothing until code assigns them.
    ''' </summary>
    Private dtConnection, dtConnectionComponent As DataTable
    Private dtInsurance As DataTable
    Private dtProduct As DataTable
    Private bAllowTerminateConnection As Boolean
    Private iConnectionStatus As Integer
    ''' <summary>
    ''' A DateTime field with no initializer starts as DateTime.MinValue, not Nothing.
    ''' </summary>
    Private dtActivateddate As DateTime

    Private bDealerConnection As Boolean = False
    Private msDealerConnectionURL As String
    Private msDealerCode As String
    Private msUser As String
    Private msPassword As String
    ''' <summary>
    ''' Unlike the DataTable fields, this DataSet is created when the form is constructed, so it is
    ''' never Nothing at first use.
    ''' </summary>
    Private mdsDiscennected As New DataSet
    Private msActivePIN As String
    Private bChangedPhoneNo As Boolean

#End Region

    ''' <summary>
    ''' InitializeComponent must run before any control field is touched, because until then every
    ''' WithEvents field is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this method.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' disposing is False on the finalizer path, where managed objects must not be touched.
            ' components stays Nothing if the designer created no components, hence the null
            ' check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The Finally block lets the base form release its resources even if disposing
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
