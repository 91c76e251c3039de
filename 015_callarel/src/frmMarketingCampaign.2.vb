' Builds a form derived from frmBase: the constructor creates its designer controls, and Dispose
' releases the designer component list before handing off to the base form's disposal. The fields
' hold per-instance state: counters starting at zero, two IDs starting at -1, a temp folder path,
' Boolean flags, and user name, password, server, domain, port and SSL settings.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.Math
Imports calritro.cardtransaction
Partial Public Class frmMarketingCampaign
    Inherits frmBase

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run first so the controls exist before any other code on the form
    ''' touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if disposing the component list throws.
        Try
            ' The component list is disposed only when disposing is True and the list was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

#End Region
    Dim iManagerEmployeeID As Int32 = 0
    Dim iUnAllocatedProspectCount As Int32 = 0
    Dim iSelectedCallListDetailCount As Int32 = 0
    Dim iSelectedCallListAllocateProspectsCount As Int32 = 0
    Dim iReassignCallListAllocatePeospectsCount As Int32 = 0
    Dim iTempCallListAllocationDetailID As Int32 = -1
    Dim iTempCampaignAttachmentID As Int32 = -1
    Dim iAdvancedUnallocatedProspectCount As Int32 = 0
    Dim iAdvancedAllocatedProspectCount As Int32 = 0
    ''' <summary>
    ''' The path is read from the current user's temp folder once, when the form instance is
    ''' created.
    ''' </summary>
    Dim sMailAttachementDirectory = My.Computer.FileSystem.SpecialDirectories.Temp
    Dim bSendingMails As Boolean = False
    Dim bCancledEvent As Boolean = False
    Dim bAllAllowCall As Boolean = False
    Dim bAllAllowMailMerg As Boolean = False
    Dim bAllAllowEmail As Boolean = False
    Dim bAllAllowSMS As Boolean = False
    Dim bAllAllowOther As Boolean = False
    Dim bUseEmailAccountAuthenticationSettings As Boolean = False
    Dim strUserName As String = ""
    Dim strPassWord As String = ""
    Dim strOutgoingServer As String = ""
    Dim strDomain As String = ""
    Dim intPort As Int32 = 0
    Dim boolSSL As Boolean = False
    Dim boolBlankPassword As Boolean = False
    Dim strBBCEmail As String = ""

End Class
