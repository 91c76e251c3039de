' Declares the controls and the state of the form frmLeads, which inherits frmBase: its
' designer-created controls as WithEvents fields, plus private fields for loaded datasets, current
' IDs, postcode-service settings and "previous" copies of entered values. No methods appear here,
' so each field starts at its language default until assigned. Numbers start at 0, Booleans at
' False, dates at DateTime.MinValue, and strings, arrays, datasets and images at Nothing. Option
' Compare Text makes every =, <>, Like and default-mode StrComp string comparison in this file
' case-insensitive, using the current culture's text ordering.
Option Compare Text

Imports System.Data.SqlClient
Imports SharedLibrary
Imports callarel.database.database
Imports callarel.database.databaseConnection
Imports Calritro.View.Common
Imports System.Web.Mail
Imports AxWMPLib
Imports WMPLib
Imports System.DateTime
Imports Microsoft.Office.Interop
Imports System.Math
Imports System.Web.HttpUtility
Imports System.Delegate

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLeads
    Inherits callarel.frmBase

    ''' <summary>
    ''' Container for the designer's non-control components; disposing it disposes every component
    ''' registered in it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods bind to these controls through Handles clauses. Assigning a
    ''' different instance to one of these fields detaches those handlers from the old object and
    ''' attaches them to the new one.
    ''' </summary>
    Friend WithEvents dgvComHistory As System.Windows.Forms.DataGridView
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents cbMediaType As System.Windows.Forms.ComboBox
    Friend WithEvents Label176 As System.Windows.Forms.Label
    Friend WithEvents Label175 As System.Windows.Forms.Label
    Friend WithEvents txtFreeText As System.Windows.Forms.TextBox
    Friend WithEvents btnComSearch As System.Windows.Forms.Button
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label173 As System.Windows.Forms.Label
    Friend WithEvents Label174 As System.Windows.Forms.Label
    Friend WithEvents btnNewActivity As System.Windows.Forms.Button
    Friend WithEvents chkPS1Cor As System.Windows.Forms.CheckBox
    Friend WithEvents chkPS2Cor As System.Windows.Forms.CheckBox
    Friend WithEvents chkPS7Cor As System.Windows.Forms.CheckBox
    Friend WithEvents chkFaxFPSCor As System.Windows.Forms.CheckBox
    Friend WithEvents chkPS9Cor As System.Windows.Forms.CheckBox
    Friend WithEvents chkPS3Cor As System.Windows.Forms.CheckBox
    Friend WithEvents chkPS3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFaxFPS As System.Windows.Forms.CheckBox
    Friend WithEvents chkPS2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPS1 As System.Windows.Forms.CheckBox
    Friend WithEvents tsCall As System.Windows.Forms.ToolStrip
    Friend WithEvents tsCustomerCall As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmiMakeCall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiReceiveCall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnActivityDelete As System.Windows.Forms.Button
    Friend WithEvents lblHouseName As System.Windows.Forms.Label
    Friend WithEvents txtHouseName As System.Windows.Forms.TextBox
    Friend WithEvents tsSales As System.Windows.Forms.ToolStrip
    Friend WithEvents tssbNewSale As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmiRetail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCallCentre As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiB2B As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnViewNote As System.Windows.Forms.Button
    Friend WithEvents cboContactCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cboContactCategoryCorp As System.Windows.Forms.ComboBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents chkFax18FPSCor As System.Windows.Forms.CheckBox
    Friend WithEvents txtFax18Cor As System.Windows.Forms.TextBox
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents chkPS10Cor As System.Windows.Forms.CheckBox
    Friend WithEvents txtComunicationType10Cor As System.Windows.Forms.TextBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents tpCommunicationList As System.Windows.Forms.TabPage
    Friend WithEvents dgvCommunicationList As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' This is a grid column object, not an ID value. As a combo-box column, each of its cell
    ''' values must exist in its items source, otherwise the grid raises its DataError event.
    ''' </summary>
    Friend WithEvents CommunicationTypeID As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents cmbCampaignManagerCorp As System.Windows.Forms.ComboBox
    Friend WithEvents Label68 As System.Windows.Forms.Label

    ' <summary>
    ' A constant used when a required field is missing
    ' </summary>
    Private Const MISSINGFILEDMSG As String = "Please enter "

    ' <summary>
    ' The Look ups Dataset used for control look up values
    ' </summary>
    Private mdsDataLookups As DataSet

    ''' <summary>
    ''' These arrays are Nothing until they are sized or assigned, so reading Length or an element
    ''' before then throws NullReferenceException.
    ''' </summary>
    Private miLeadIDs() As Integer
    Private mstrLeadReferences() As String
    Private mstrLeadRef As String
    Private miLeadID As Integer

    Private miCallID As Integer
    Private miLeadContactID As Integer
    Private miLeadAddressID As Integer
    Private miOpportunityID As Integer

    Private mdsLead As DataSet
    Private mdsLeadContact As DataSet
    Private mdsLeadContactAddress As DataSet
    Private mdsLeadContactComunication As DataSet

    Private mdsLeadOpportunity As DataSet
    Private mdrLead As DataRow
    Private mdsData As DataSet

    Private mdsLeadMandatoryFields As DataSet
    Private mdsCustomerMandatoryFields As DataSet
    Private mbFromSaleBase As Boolean
    Private mbFromCustomerCall As Boolean
    Private miContactID As Integer
    Private mCurrentCity As String
    Private mCurrentState As String
    Private mCurrentPostCode As String

    ''' <summary>
    ''' Defaults to False, so the postcode service strings below stay Nothing unless code sets them.
    ''' </summary>
    Private mbUsePostCodeAutomation As Boolean
    Private msPostCodeServiceAddress As String
    Private msPostCodeSystemIdentifier As String
    Private msPostCodeAccountCode As String
    Private msPostCodeLicenceNumber As String

    Private msPreviousNote As String
    Private msPreviousCompany As String
    Private msPreviousCompanyRegNo As String
    Private msPreviousVatNo As String
    ''' <summary>
    ''' Starts at Date.MinValue, 1 January of year 1. A DateTimePicker throws if given that as
    ''' Value, because its MinDate is 1 January 1753.
    ''' </summary>
    Private msPreviousDateRegistered As Date
    ''' <summary>
    ''' These three are Decimal, while the matching preBuget is Double and preCustomerType is
    ''' Integer, so comparing a previous value with its counterpart involves a type conversion.
    ''' </summary>
    Private miPreviousCompanySize As Decimal
    Private miPreviousBudget As Decimal
    Private miPreviousCustomerTypeID As Decimal
    Private mbPreviousBDecisionMaker As Boolean
    Private mbPreviousbVarified As Boolean
    Private mbBySub As Boolean
    Private mbPreviousSendToThirdParty As Boolean
    Private mbMarketingAllowed As Boolean
    Private miAudioID As Integer
    Private mdsAudio As DataSet
    Private fileData() As Byte
    Private sExtention As String
    Private sPreviousAudioFilePath As String
    Private sPreviousFileExtention As String
    Private mdsCommHistory As DataSet
    Private iPreferredSalesChannelID As Integer
    Private bCallCenterSalesAllowed As Boolean
    Private bB2BSalesAllowed As Boolean
    Private bRetailSalesAllowed As Boolean
    Private mdtCountry As DataTable
    Private mdsLeadMandetoryFieldsFromCstomer As DataSet
    Private miCustomerHistoryID As Integer
    Private imgCommuniProof As Image
    Private miFileExtention As String
    Private miCustomerType As Integer
    Private miCustomerUD As Integer

    ''' <summary>
    ''' In a declaration with several names, one As clause types every name before it, so all five
    ''' here are Integer and start at 0.
    ''' </summary>
    Private preTitle, preMarialStatus, preResidentialStatus, preEmployeeStatis, preEmployeeType As Integer
    ''' <summary>
    ''' All twenty-seven names share the single As String, so each is a String starting as Nothing.
    ''' </summary>
    Private preFirstName, preMiddleName, preLastName, preSex, preAddressLine1, preAddressLine2, preAddressLine3, preAddressLine4, preAddressLine5, preCity, preState, preCountry, prePhone, preMobile, preFax, preEmail, preEmailOffice, prePhoneOffice, preJobTitle, preCompany, preVATNumber, preCompanyRegNo, preCompanySize, preDemographicCat, prepostCode, preNote, pretxtTarif As String
    ''' <summary>
    ''' All three are DateTime, each starting at DateTime.MinValue, with the same DateTimePicker
    ''' limit noted above.
    ''' </summary>
    Private preDateOfBith, preDateOfRegistered, predtpRenewalDate As DateTime
    Private preLeadSource, preCustomerType, preAddressType, preNetwork, preEmployeeCountID As Integer
    Private preBuget As Double
    ''' <summary>
    ''' Seven Booleans, each starting at False.
    ''' </summary>
    Private preVarified, preDecisionMaker, preMarBypost, preMarByFax, preMarByPhone, preMarByEmail, preMarByText As Boolean
    ''' <summary>
    ''' Declared apart from preBuget but with the same Double type, starting at 0.
    ''' </summary>
    Private pretxtMonthlyExpenditure As Double

    Private mdsLeadContactOther As DataSet
    Private mdsLeadContactComunicationOther As DataSet
    Private mdtDisplayContactCommunication As DataTable
    Private dsValidateNewContact As DataSet
    Private preIndustry As String
    ''' <summary>
    ''' The only Public member declared here, so it is reachable from outside the assembly. The
    ''' controls are Friend, visible within the assembly only, and every other field is Private.
    ''' </summary>
    Public sNote As String
    ''' <summary>
    ''' Nothing until sized or assigned, like the arrays above.
    ''' </summary>
    Private sNewActivity() As String

End Class
