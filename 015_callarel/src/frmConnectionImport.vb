' Holds the working state of a Windows form derived from frmBase: many DataTable, DataSet, flag
' and scalar fields that the class reads and writes, plus its construction and disposal. Option
' Compare Text makes string comparisons with =, <> and Like in this file case-insensitive, so
' compared text matches regardless of letter case. Field initializers run when an instance is
' created, before the constructor body calls InitializeComponent, so tables built with New already
' exist when the designer code runs. Fields declared without New stay Nothing until some code
' assigns them.
Option Compare Text

Imports callarel.Common.UI
Imports System
Imports System.IO
Imports callarel.CSV_File_Reader
Imports callarel.callarel_DataAccess

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConnectionImport
    Inherits frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblDiscon As System.Windows.Forms.Label
    Friend WithEvents LblConnections As System.Windows.Forms.Label
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents btnProductMap As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtDealer As System.Windows.Forms.TextBox
    Friend WithEvents radDirectConnection As System.Windows.Forms.RadioButton
    Friend WithEvents chkChangeTariff As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Public and unset at construction, so it is Nothing until a caller assigns it.
    ''' </summary>
    Public FileRefNo As String

    ''' <summary>
    ''' Used to check if the dealer name in the import file is wrong
    ''' </summary>
    ''' <remarks></remarks>
    Dim DealerNotFound As Boolean = False

    ''' <summary>
    ''' Used to check if the dealer name in the import file do not match
    ''' to the dealer name in the connect screen
    ''' </summary>
    ''' <remarks></remarks>
    Dim DealerMissMatch As Boolean = False

    Dim RecordChange As Boolean = False

    ''' <summary>
    ''' Typed as Object even though it starts as the Boolean False, so later tests on it go through
    ''' late-bound conversion rather than a direct Boolean check.
    ''' </summary>
    Dim completeImport As Object = False

    Public XTarif As Boolean

#Region " Variable and constant declarations "

    ''' <summary>
    ''' These tables and the dataset below have no New, so each is Nothing until assigned; reading
    ''' one earlier throws a NullReferenceException.
    ''' </summary>
    Dim dtConnection As DataTable
    Dim dtConnectionComponent As DataTable
    Dim dtProof As DataTable
    Dim dtProofConnection As DataTable
    Dim dtProofCustomer As DataTable
    Dim dtProductSupplierList As DataTable
    Dim dsDealerNetwork As DataSet
    Dim dtNetworkSelect As DataTable
    Dim dtProductClass As DataTable
    Public dtImportData As DataTable

    ''' <summary>
    ''' Created empty with the instance, so these can take columns or rows straight away without a
    ''' separate allocation step.
    ''' </summary>
    Dim dtConnectionDefinition As New DataTable

    Dim dtConnectionDefinitionComponentProductClass As New DataTable
    Dim dtConnectionDefinitionComponent As New DataTable
    Public dtProduct As New DataTable
    Public dtComp As New DataTable
    Dim dtCustomer As DataTable
    Dim dtImportDealers As New DataTable
    Public dtMapProduct As New DataTable
    Dim tmpmapdata As DataTable
    Dim Pid As Integer
    Dim ImportRowID As Integer

#End Region
    Dim iDealerID As Integer
    Dim dealerName As String
    Dim iDealerCode As String

    Public iNetworkID As Integer

    ''' <summary>
    ''' Both public switches start False, so callers must set them explicitly to turn either
    ''' behaviour on.
    ''' </summary>
    Public ChkUpdate As Boolean = False
    Public ChkDuration As Boolean = False

#Region " Connection Transfer variable "
    Dim iConnectionTypeID As Integer
    Dim iServiceProviderID As Integer
    Dim bNonMobileConnection As Boolean     'whether the connection is a non-mobile connection
    Public iConnectionDefinitionID As Integer     'id of connectiontype from the Comboselector

    Dim mbCreatingConnection As Boolean

    Dim ErrDescription As String = ""

    Dim CompRow As Integer
    Dim ReferenceNo As String

    Dim TariffProductID As Integer
    Dim TariffProductTypeID As Integer
    Dim TariffPrice As Integer
    Dim TariffCost As Integer
    Dim TariffCommission As Integer
    Dim TariffCommissionProviderID As Integer
    Dim TariffName As String
    Dim iComponentRow As Boolean = False

    Dim HandsetProductID As Integer
    Dim HandsetProductName As String
    Dim HandsetProductTypeID As Integer
    Dim HandsetPrice As Integer
    Dim HandsetCost As Integer
    Dim HandsetCommission As Integer
    Dim HandsetCommissionProviderID As Integer
    Dim HandsetIMEINo As String
    Dim HandsetDealerID As Integer
    Dim HandsetTrackableNo As Integer
    Dim HandsetSupplierId As Integer

    Dim SimProductID As Integer
    Dim SimProductName As String
    Dim SimProductTypeID As Integer
    Dim SimPrice As Integer
    Dim SimCost As Integer
    Dim SimCommission As Integer
    Dim SimCommissionProviderID As Integer
    Dim SimSerialNo As String
    Dim SimDealerID As Integer
    Dim SimTrackableNo As Integer
    Dim SimSupplierId As Integer

    Dim PhoneNo As String = ""
    Dim Duration As String = ""
    Dim iUpgrade As String

    ''' <summary>
    ''' Formatting today as a day-month-year string and converting it back to Date drops the time
    ''' part. An instance created at 14:30 holds that day at 00:00. The value is fixed at
    ''' construction and does not advance while the form stays open.
    ''' </summary>
    Dim mDate As Date = Format(Date.Now, "dd/MMM/yyyy")
    Dim DiscDate As Date

    Dim UserName As String

    Dim ISConnect As Boolean
#End Region

#Region " Public Variable Delcaration "

    Public cDealer As String
    Public dsFields As New DataTable
    Public mConnect As Boolean

#End Region

    '************************************
    '     Start Tracking
    '************************************
    Private iConnectionID As Integer

    ''' <summary>
    ''' Both datasets exist from construction and start with no tables.
    ''' </summary>
    Dim mdsHandsetTrackableDetail As New DataSet
    Dim mdsSimTrackableDetail As New DataSet

    Dim dtConnectionComponentTemp As DataTable
    Dim dtTrackableItem As DataTable
    Dim dtTrackableNumber As DataTable

    Dim dtProductClassTracking As DataTable
    Dim dtTrackableFormatAll As DataTable
    Dim dtTrackableFormat As DataTable
    Dim iRemoveItem As Boolean = False
    'End Tracking********************************


    Dim TrackableType As String

#Region " Property SellOutOut "
    Public RefreshScreen As Boolean
#End Region 'End Propety Sellout in

#Region "   Variable    "
    Private dsImportData As DataSet
#End Region


    Dim CellChange As Boolean
    Dim CellValue As String
    Dim NewTrackableID As Integer

    ''' <summary>
    ''' Unlike the other tables, this one gets a TableName at creation, which matters if it is added
    ''' to a DataSet or written to XML.
    ''' </summary>
    Private dtTmpProduct As New DataTable("tblProductSupplier")

    Private UnknownContracMainTariff As String
    Private UnknownContractSharerTariff As String
    Private UnknownUpgradeTariff As String

    Private UnknownContracMainTariffID As Integer
    Private UnknownContractSharerTariffID As Integer
    Private UnknownUpgradeTariffID As Integer

    Private NetworkServiceProvider As Integer

    ''' <summary>
    ''' The only Boolean field here declared True; the others default to False.
    ''' </summary>
    Private ChqbConnect As Boolean = True

    Private DisconnectionDate As Date

    ''' <summary>
    ''' All field initializers above have already run by the time InitializeComponent builds the
    ''' controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are disposed only on the Dispose(True) path, not during finalization, when
        ' managed objects may already be gone. The Finally block makes sure frmBase still releases
        ' its own resources even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
