' Declares the private state of one part of the partial form class frmCustomerCall, derived from
' frmBase: IDs, flags, strings, data tables and data sets held at class level so that all parts of
' the class share them. Option Compare Text makes string comparisons with =, <>, Like and Select
' Case in this file ignore case.
Option Compare Text

Imports Calritro.BusinessLogic
Imports Calritro.Objects
Imports System.Media
Imports System.Net.Mail
Imports System.text.RegularExpressions
Imports Calritro.BusinessLogic.Services
Imports Calritro.View.Commission
Imports Calritro.View.UserControls
Imports Calritro.View.StaffCommission


Imports System.Web


Public Partial Class frmCustomerCall
   Inherits frmBase

#Region "Declaration"

   ''' <summary>
   ''' Integer fields start at 0 until assigned, so a value of 0 alone does not show whether an ID
   ''' was ever set.
   ''' </summary>
   Private iCampaignId As Integer
   Private iPreferredSalesChannelID As Integer
   Private iLogedInSiteID As Integer
   Private iLogedInEmployeeID As Integer
   Private iCustomerLeadID As Integer
   ''' <summary>
   ''' Boolean fields declared with As Boolean start as False until assigned.
   ''' </summary>
   Private bMakeCall As Boolean
   ''' <summary>
   ''' At class level Dim declares a private field, the same as Private.
   ''' </summary>
   Dim isMobileStrike As Boolean
   Dim isPhoneStrike As Boolean
   ''' <summary>
   ''' String fields start as Nothing until assigned.
   ''' </summary>
   Private sCampaignCode As String
   Private sCampaignName As String
   Private sCampaignNote As String
   Private sCampaignGroup As String
   Private sMobileNo As String

   ''' <summary>
   ''' These DataTable and DataSet fields start as Nothing; reading rows or columns from one before
   ''' it is assigned throws a NullReferenceException.
   ''' </summary>
   Dim dtProspectsCount As DataTable
   Dim dtProspectDetails As DataTable
   Dim dtCallHistory As DataTable
   Dim dtSaleHistory As DataTable
   Dim dtOpportunity As DataTable
   Dim dtCall As DataTable
   Dim dtCustomerCommunicationHistory As DataTable
   Dim dtCallResult As DataTable
   Dim dtPhoneNumbers As DataTable
   Dim bUserEdited As Boolean
   Dim dtCampaignProspectList As DataTable

   Dim dtContact As DataTable
   Dim dtContactDistinct As DataTable


   Dim dsEmployees As DataSet
   Dim tProspectType As ProspectType
   Dim tCustomerType As CustomerType
   Dim tProspectStatus As ProspectStatus
   Private bLaodProspectInitially As Boolean
   Private customerInstance As DataRow
   Private bCallCenterSalesAllowed As Boolean
   Private bB2BSalesAllowed As Boolean
   Private bRetailSalesAllowed As Boolean
   Private bDistributionSalesAllowed As Boolean
   ''' <summary>
   ''' Until it is assigned, this array is Nothing rather than empty.
   ''' </summary>
   Private RecordingfileData() As Byte
   Private RecordingExtention As String
   Private RecordingName As String
   Private iSelectedCampaignID As Integer
   Private iSaleCustomerLeadID As Integer
   Private mdsLeadMandatoryFields As DataSet
   Private mdsCustomerMandatoryFields As DataSet
   Private mdsLeadMandetoryFieldsFromCstomer As DataSet
   ''' <summary>
   ''' The trailing space is part of the constant's value, so any text concatenated after it is
   ''' separated by one space.
   ''' </summary>
   Private Const LEADMISSINGFILEDMSG As String = "Please enter lead "
   Private mdtCountry As DataTable
   Dim mdsCustomerCommuHistory As DataSet
   Dim strEmailSender As String
   Dim strEmailMessage As String
   Dim strEmailSubject As String
   ''' <summary>
   ''' With no As clause this field is typed Object and starts as Nothing, not False, until a value
   ''' is assigned.
   ''' </summary>
   Dim bIsEmailHTML
   Private iCustomerLeadOriginalID As Integer
#End Region
End Class
