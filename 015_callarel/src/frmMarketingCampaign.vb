Option Compare Text

Imports Calritro.Model
Imports Guifreaks.NavigationBar
Imports Calritro.View.UserControls
Imports Calritro.View.Utility
Imports Calritro.View.Sale
Imports Calritro.View.Customer
Imports Calritro.View.Repair
Imports Calritro.View.StockTransfer
Imports Calritro.View.Stock
Imports System.Threading
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Security.Permissions

Imports System.Collections.Generic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMarketingCampaign
    Inherits frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblUnAllocatedProspectsReasonEmail As System.Windows.Forms.Label
    Friend WithEvents lnkViewUnAllocatedProspectsEmail As System.Windows.Forms.LinkLabel
    Friend WithEvents dgvAllocationOptionsEmail As System.Windows.Forms.DataGridView
    Friend WithEvents chkSelectAllAllocationsEmail As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtAllocateProspectEmailByName As System.Windows.Forms.RadioButton
    Friend WithEvents rbtAllocateProspectEmailAll As System.Windows.Forms.RadioButton
    Friend WithEvents txtEmailByName As System.Windows.Forms.TextBox
    Friend WithEvents dgvSendingEmails As System.Windows.Forms.DataGridView
    Friend WithEvents pnlBasicAllocationPartTwo As System.Windows.Forms.Panel
    Friend WithEvents gbBasicAllocationPartOne As System.Windows.Forms.GroupBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtAllocateToSpecificByName As System.Windows.Forms.TextBox
    Friend WithEvents rbtAllocateToSpecificByName As System.Windows.Forms.RadioButton
    Friend WithEvents rbtAllocateToSpecificAll As System.Windows.Forms.RadioButton
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents gbDateSequence As System.Windows.Forms.GroupBox
    Friend WithEvents rbtPastDatesFirst As System.Windows.Forms.RadioButton
    Friend WithEvents rbtFutureDatesFirst As System.Windows.Forms.RadioButton
    Friend WithEvents btnProcessingSequence As System.Windows.Forms.Button
    Friend WithEvents btnEmailAccountAuthentication As System.Windows.Forms.Button
    ''' <summary>
    ''' Qualified in full so this binds to the project's own ToolTip type. An unqualified ToolTip
    ''' would resolve to System.Windows.Forms.ToolTip through the imported namespace.
    ''' </summary>
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip

    'Campaign Variables
    Private iCampaignID As Integer ' Campaign ID
    Private iBuiltQueryID As Integer ' Bulit Query ID
    ''' <summary>
    ''' Declared without New, so the list stays Nothing until it is assigned. It must be created
    ''' before anything is added to it or it is enumerated.
    ''' </summary>
    Private iBuiltQueryIDList As List(Of Integer) ' Bulit Query ID List
    'Call List Allocation Variables
    Private iCallListAllocationID As Integer ' Call List Allocation ID
    'Mail Merge
    Private iMailMergeTemplateID As Integer ' Maiel Merge Template ID


    Private sAttachments() As String ' for asign to string array to email attachement

    'Email Sending Variables 
    Private bPopulateProspectsByScheduler As Boolean ' true if prospects must populate by scheduler
    ''' <summary>
    ''' All Boolean fields in this block start False until assigned.
    ''' </summary>
    Private bUserSearchForAllocation As Boolean ' true  if user has clicked search to allocate in combo boxs
    Private bInitiallyLoadedAllocation As Boolean ' true if user view the allocation for the first time
    'Mail Merge Variables
    Private bInitiallyLoadingMailMerge As Boolean ' true when user view mail merge tab fir the first time
    Private bPrintMailMergeDocuments As Boolean ' true when user send documents to printer

    'enumerations
    Private tMode As Mode
    ''' <summary>
    ''' An enum field starts as the member whose underlying value is 0 until it is assigned. If no
    ''' member has that value, it holds plain 0.
    ''' </summary>
    Private tCampaignStatus As CampaignStatus

    Private tCampaignChannel As CampaignChannel
    Private tAllocationType As AllocationType
    Private tAllocationOption As AllocationOption
    Private tCommunicationMediaType As CommunicationMediaType
    Private tAllocationCategory As AllocationCategory

    'datasets
    Private dsCampaign As DataSet
    ''' <summary>
    ''' Like dsCampaign above, every DataSet and DataTable field in this block starts as Nothing.
    ''' Code reading them before the first load has to allow for that.
    ''' </summary>
    Private dsCampaignChanges As DataSet
    Private dsCampaignCopy As DataSet
    Private dsQueryResultProspectList As DataSet
    Private dsCallListAllocation As DataSet

    Private dsCampaignAttachment As DataSet

    Private dsBuiltQuery As DataSet

    Private dsCampaignProspectList As DataSet

    Private dsLookups As DataSet

    Private dsProspectDetailList As DataSet

    Private dsCustomerCommunicationHistory As DataSet

    Private dsMailMergeDocumentList As DataSet

    Private dsCampaignAllocatedEmails As DataSet


    'datatables
    Private dtCallListAllocation As DataTable
    Private dtCallListAllocationDetails As DataTable
    Private dtAllocationOptions As DataTable
    Private dtProspectsForAllocation As DataTable
    Private dtAdvancedAllocationDetails As DataTable
    Private dtCampaignProspectAccountManagers As DataTable
    Private dtCampaignAllocatedEmails As DataTable

    Private dsCampaignProspectListOriginal As DataSet

    Private dtCallListAllocationOriginal As DataTable
    Private dtCallListAllocationDetailsOriginal As DataTable

    Private tAllocationOptionOriginal As AllocationOption 'store current allocation option before background worker operation starts
    Private tAllocationTypeOriginal As AllocationType 'store current allocation type before background worker operation starts

    Private CurrentlyCativeTab As Integer 'To Track rhe currently active tab

    Private dtQuery As DataTable

    'Email authentication variables
    'End
    Const HWND_BROADCAST = &HFFFFL
    ''' <summary>
    ''' Applications listen for WM_WININICHANGE to reread win.ini after a WriteProfileString change.
    ''' Without this broadcast they keep the old value until they reread the file themselves.
    ''' </summary>
    Const WM_WININICHANGE = &H1AL
    ''' <summary>
    ''' Declare with an "A" alias and no Unicode or Auto modifier marshals every String argument as
    ''' ANSI, so characters outside the current system code page can't be passed through this call
    ''' intact.
    ''' </summary>
    Private Declare Function WriteProfileString Lib "kernel32" Alias "WriteProfileStringA" (ByVal lpszSection As String, ByVal lpszKeyName As String, ByVal lpszString As String) As Long
    ''' <summary>
    ''' The lparam is declared as String, so receivers get a pointer to a marshaled ANSI copy of the
    ''' text. That pointer is valid only while the call is in progress.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As IntPtr, ByVal lparam As String) As IntPtr


End Class
