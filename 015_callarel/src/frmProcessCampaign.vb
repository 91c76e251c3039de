' Declares part of a designer-generated form for processing a campaign: its WithEvents controls, a
' Dispose override, and private state for campaign, prospect, contact, call, sale and recording
' data. Dispose releases the designer's component container before handing off to frmBase. Option
' Compare Text makes String comparisons in this file case-insensitive, so "ABC" = "abc" is True.
Option Compare Text

Imports Salestar_BusinessObjects
Imports Salestar_BusinessLogic
Imports System.Runtime.InteropServices

Imports Microsoft.Office.Interop


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmProcessCampaign
    Inherits frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring controls WithEvents lets methods attach to their events with Handles clauses, and
    ''' Friend access lets any code in the same assembly reach them.
    ''' </summary>
    Friend WithEvents dtpCallBackAfterDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkCallBackBeforeTime As System.Windows.Forms.CheckBox
    Friend WithEvents NumCallBackBefore As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumCallBAckAfter As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents tsSales As System.Windows.Forms.ToolStrip
    Friend WithEvents tssbNewSale As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmiCallCentre As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiB2B As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnViewCampaignNote As System.Windows.Forms.Button
    Friend WithEvents btnSaveNClose As System.Windows.Forms.Button
    Friend WithEvents cmbPhoneNumber As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblCurrentConnectionsPhone As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents tsmiRetail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDistribution As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lnkTask As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can update these
    ''' controls without marshalling.
    ''' </summary>
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents btnCusReciveCall As System.Windows.Forms.Button
    Friend WithEvents lblUpgradeEligibilityStatus As System.Windows.Forms.Label
    Friend WithEvents rbNo As System.Windows.Forms.RadioButton
    Friend WithEvents rbYes As System.Windows.Forms.RadioButton
    Friend WithEvents lblUpgradeApplicableDate As System.Windows.Forms.Label
    Friend WithEvents txtUpgradeApplicableDate As System.Windows.Forms.TextBox
    Friend WithEvents lblAccountManager As System.Windows.Forms.Label
    Friend WithEvents lblAccManager As System.Windows.Forms.Label
    Friend WithEvents cmbContact As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lblReference As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents pnlSalesPerson As System.Windows.Forms.Panel
    Friend WithEvents pnlAccountManager As System.Windows.Forms.Panel
    Friend WithEvents lblPotentialConnectionCount As System.Windows.Forms.Label
    Friend WithEvents lblContractEndDate As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lblActiveConnectionCount As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents pnlCorpCount As System.Windows.Forms.Panel
    Friend WithEvents pnlCompany As System.Windows.Forms.Panel
    Friend WithEvents lnkCompany As System.Windows.Forms.LinkLabel
    Friend WithEvents chkDecisionMakersContactsOnly As System.Windows.Forms.CheckBox
    Friend WithEvents tpOpportunities As System.Windows.Forms.TabPage
    Friend WithEvents dgvOpportunities As System.Windows.Forms.DataGridView
    Friend WithEvents lnkMoreConnections As System.Windows.Forms.LinkLabel
    Friend WithEvents lblInactive As System.Windows.Forms.Label

    ''' <summary>
    ''' The debugger steps over this designer method instead of stopping inside it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is Nothing when the designer created no container, and this check prevents a
        ' NullReferenceException in that case. It is only disposed when disposing is True, meaning
        ' the call came from Dispose rather than a finalizer, where other managed objects must not
        ' be touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether or not components was disposed, so frmBase and the underlying
        ' Form always release their own resources.
        MyBase.Dispose(disposing)
    End Sub

#Region "Declarations"

    ''' <summary>
    ''' The Integer IDs start at 0 until assigned, so 0 cannot tell an unset ID apart from a real ID
    ''' of 0.
    ''' </summary>
    Private iCampaignId As Integer
    Private iPreferredSalesChannelID As Integer
    Private iLogedInSiteID As Integer
    Private iLogedInEmployeeID As Integer
    Private iCustomerLeadID As Integer
    Private iCampaignProspectID As Integer

    ''' <summary>
    ''' Both strike flags start False.
    ''' </summary>
    Private isMobileStrike As Boolean
    Private isPhoneStrike As Boolean

    Private sCampaignCode As String
    Private sCampaignName As String
    Private sCampaignNote As String
    Private sCampaignGroup As String

    ''' <summary>
    ''' The DataTable and DataSet fields start as Nothing, so any code that reads them before they
    ''' are assigned must check for Nothing first.
    ''' </summary>
    Private dtProspectsCount As DataTable
    Private dtProspectDetails As DataTable
    Private dtCampaignProspectList As DataTable

    Private dtCallHistory As DataTable
    Private dtSaleHistory As DataTable
    Private dtOpportunity As DataTable
    Private dtCall As DataTable
    Private dtCustomerCommunicationHistory As DataTable

    Private dtCallResult As DataTable
    Private dtPhoneNumbers As DataTable

    Private dtCampaign As DataTable

    Private dtContact As DataTable
    Private dtContactDistinct As DataTable
    Private dsEmployees As DataSet

    Private tProspectType As ProspectType
    Private tCustomerType As CustomerType
    Private tProspectStatus As ProspectStatus

    ''' <summary>
    ''' Both flags start False, and the name bLaodProspectInitially is used as it stands.
    ''' </summary>
    Private bLaodProspectInitially As Boolean
    Private bUserEdited As Boolean

    ''' <summary>
    ''' Each sales-channel flag starts False, so a channel counts as not allowed until a flag is
    ''' set.
    ''' </summary>
    Private bCallCenterSalesAllowed As Boolean
    Private bB2BSalesAllowed As Boolean
    Private bRetailSalesAllowed As Boolean
    Private bDistributionSalesAllowed As Boolean
    ''' <summary>
    ''' The recording bytes start as Nothing, and the extension and name are kept in separate fields
    ''' beside them.
    ''' </summary>
    Private RecordingfileData As Byte()
    Private RecordingExtention As String
    Private RecordingName As String

    Private iCustomerID As Integer
    ''' <summary>
    ''' These three DataSets start as Nothing, like the other table fields.
    ''' </summary>
    Private mdsLeadMandatoryFields As DataSet
    Private mdsCustomerMandatoryFields As DataSet
    Private mdsLeadMandetoryFieldsFromCstomer As DataSet


    ''' <summary>
    ''' A Const is implicitly Shared, so every form instance uses the same text. It ends with a
    ''' space, so anything appended directly after it stays separated.
    ''' </summary>
    Const LEADMISSINGFILEDMSG As String = "Please enter lead "
    ''' <summary>
    ''' The country table starts as Nothing until assigned.
    ''' </summary>
    Private mdtCountry As DataTable


#End Region

End Class
