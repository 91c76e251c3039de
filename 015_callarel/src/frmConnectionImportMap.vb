' Holds the control fields, mapping-code constants and data fields of a Windows Forms form that
' derives from frmBase, shared by every part of this partial class. The constructor runs the base
' form's setup first and then InitializeComponent. Dispose releases the component container before
' handing off to the base class. Most DataSet and DataTable fields start as Nothing and are filled
' later. tmpNetwork and dtComp are created empty when the form is constructed.
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConnectionImportMap
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure MyBase.Dispose still runs even if disposing the component
        ' container throws.
        Try
            ' The container is disposed only when disposing is True and it was actually created.
            ' On the finalizer path (disposing False), other managed objects must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, Handles clauses elsewhere in the class can
    ''' attach to them. Assigning a new control to one of these fields moves its handlers to the new
    ''' instance.
    ''' </summary>
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents dgvMapData As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnImpot As System.Windows.Forms.Button
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnFileSearch As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cmbConfiguration As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNetwork As System.Windows.Forms.ComboBox
    Friend WithEvents cmbWorkSheet As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSaveComponent As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblNetworkDealer As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents btnDealerSearch As System.Windows.Forms.Button
    Friend WithEvents txtDealer As System.Windows.Forms.TextBox
    Friend WithEvents radDealer As System.Windows.Forms.RadioButton
    Friend WithEvents radNetwork As System.Windows.Forms.RadioButton
    Friend WithEvents rdoprepay As System.Windows.Forms.RadioButton
    Friend WithEvents lblTariff As System.Windows.Forms.Label
    Friend WithEvents cmbTariff As System.Windows.Forms.ComboBox
    Friend WithEvents btnHistory As System.Windows.Forms.Button
    Friend WithEvents lblCommIMPOption As System.Windows.Forms.Label
    Friend WithEvents cmbCommissionIMPOpt As System.Windows.Forms.ComboBox
    Friend WithEvents grCommissionOpt As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtdesc As System.Windows.Forms.TextBox
    Friend WithEvents txtref As System.Windows.Forms.TextBox
    Friend WithEvents dtpPFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpCutoffDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpBillingDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpPToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents btnImportLate As System.Windows.Forms.Button
    Friend WithEvents btnConnect As System.Windows.Forms.Button

    ''' <summary>
    ''' The public map-field codes 1 through 4 are distinct values. As Public Const members, other
    ''' classes can read them without an instance of the form.
    ''' </summary>
    Public Const miMapFieldDoNotImport As Integer = 1 'Dont import field row
    ''' <summary>
    ''' This constant is Private, so unlike the map-field codes it is visible only inside this class
    ''' and its other partial parts.
    ''' </summary>
    Private Const miComboRowIndex As Integer = 0
    Public Const miMapFieldCommissionID As Integer = 2 'Action row
    Public Const miMapFieldIMEIID As Integer = 3 'Action row
    Public Const miMapFieldPhoneNumber As Integer = 4 'Action row
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Starts at -1 instead of the Integer default of 0.
    ''' </summary>
    Private miConfigurationID As Integer = -1
    Public sXlsFilepath As String
    Public sXlsFileName As String

    Public mdsLookUp As DataSet
    Public mdsDropDown As DataSet
    Private dtNetworkSelect As DataTable
    Public mdsMain As DataSet
    Public mdsConfiguration As DataSet
    Public mdsCommissionStatement As DataSet
    ''' <summary>
    ''' Created when the form is constructed, so it is an empty table rather than Nothing before
    ''' anything fills it.
    ''' </summary>
    Public tmpNetwork As New DataTable
    Public miServiceProviderID As Integer
    Public mstrServiceProviderName As String

    Private DtImportdata As DataTable
    Private DtImportdataCommission As DataTable
    Public dsFields As DataTable

    ''' <summary>
    ''' Defaults to False until code in the class sets it.
    ''' </summary>
    Private bFileLoaded As Boolean

    ''' <summary>
    ''' Starts at -1, the same starting value as miConfigurationID.
    ''' </summary>
    Private iLoadedConfigID As Integer = -1

    Private dSTariff As DataSet

    ''' <summary>
    ''' Created empty when the form is constructed, like tmpNetwork.
    ''' </summary>
    Private dtComp As DataTable = New DataTable

    Public fileDealerId As Integer
    Public fileDealerName As String
    Public fileDealerReference As String

    ''' <summary>
    ''' The explicit False matches the Boolean default.
    ''' </summary>
    Private bLoad As Boolean = False

#End Region

    Public Sub New()
        ' The frmBase constructor runs before InitializeComponent, so base-class setup is finished
        ' before the controls are built and assigned to the fields above.
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
