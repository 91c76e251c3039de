' Option Compare Text makes string comparisons in this class case-insensitive. This part of the
' call form holds the lead, customer and prospect-type state, the constructors and the Load
' handler. Load checks the employee's right to make an outbound call or receive an inbound one,
' then fills the call-type list. If a lead ID is set, it loads the prospect in a fixed order:
' ClearScreen, GetProspectToDisplay, LoadLookUPs, DisplayProspect, LoadLeadData.
' SaleOrderRequirementCompleted repeats that reload after an autosave. The constructors set the
' prospect type and campaign before the lead ID, because the lead-ID setter reads both.
Option Compare Text

Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Drawing.Imaging
Imports Calritro.Reports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Office.Interop
Imports callarel.mCommon
Imports Calritro.PDFGenarator
Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports Calritro.View.Customer

Partial Public Class frmCustomerCall
    Inherits callarel.frmBase

#Region "Properties"

    Public Property PreferredSalesChannelID() As Integer
        Get
            Return iPreferredSalesChannelID
        End Get
        Set(ByVal value As Integer)
            iPreferredSalesChannelID = value
        End Set
    End Property

    Public Property Customer() As DataRow
        Get
            Return customerInstance
        End Get
        Set(ByVal value As DataRow)
            customerInstance = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this to False also discards the cached mandatory-field data held in
    ''' mdsLeadMandetoryFieldsFromCstomer; setting True leaves that cache untouched.
    ''' </summary>
    Private bLeadValidated As Boolean = False
    Public Property LeadValidated() As Boolean
        Get
            Return bLeadValidated
        End Get
        Set(ByVal value As Boolean)
            bLeadValidated = value
            If value = False Then
                mdsLeadMandetoryFieldsFromCstomer = Nothing
            End If
        End Set
    End Property

    Public Property CustomerLeadOriginalID(Optional ByVal intCampaignID As Integer = 0) As Integer
        Get
            Return iCustomerLeadOriginalID
        End Get
        Set(ByVal value As Integer)
            iCustomerLeadOriginalID = value
        End Set
    End Property

    ''' <summary>
    ''' The setter also rebuilds the campaign drop-down from the new ID, the current tProspectType
    ''' and the given campaign (0 when omitted). Set ProspectTypeID first, as the four-argument
    ''' constructor does.
    ''' </summary>
    Public Property CustomerLeadID(Optional ByVal intCampaignID As Integer = 0) As Integer
        Get
            Return iCustomerLeadID
        End Get
        Set(ByVal value As Integer)
            iCustomerLeadID = value
            SetCampaignDropDown(iCustomerLeadID, tProspectType, intCampaignID)
        End Set
    End Property

    Private bMobilePhoneEmailMandetory As Boolean = False

    ''' <summary>
    ''' Setting True autosaves the call and, only if that succeeds, reloads the prospect in the same
    ''' order Load uses. Setting False does nothing.
    ''' </summary>
    Public WriteOnly Property SaleOrderRequirementCompleted() As Boolean
        Set(ByVal value As Boolean)
            If value = True Then
                If Not CallDataAutoSave() Then Exit Property
                ' Assigning the property to itself re-runs its setter, so the campaign drop-down
                ' is rebuilt, with campaign 0 since no argument is given.
                CustomerLeadID = CustomerLeadID
                ClearScreen()
                GetProspectToDisplay()
                LoadLookUPs()
                DisplayProspect()
                LoadLeadData()

                ' Moving to the second tab and back makes the tab control treat the first tab as
                ' newly selected, even when it was already showing.
                tcAllocation.SelectedIndex = 1
                tcAllocation.SelectedIndex = 0

                ' These controls are locked after the reload exactly as they are at the end of
                ' Load.
                cmbCallType.Enabled = False
                chkCreateTask.Enabled = False
                cmbTaskAssignedTo.Enabled = False
                btnDealer.Enabled = False

            End If
        End Set
    End Property


    Private dPreviousCallBackAfterVal As Decimal = 0
    Private dPreviousCallBackBeforeVal As Decimal = 0

    Private bAllowToViewing As Boolean = True


    Dim tCustomerFieldValidationLevel As CustomerFieldValidationLevel = CustomerFieldValidationLevel.NonConnection

    Dim bPostcodeNotMandatory As Boolean = False
    Dim bCheckCreditTerms As Boolean = False

#End Region

    Public Property ProspectTypeID() As ProspectType
        Get
            Return tProspectType
        End Get
        Set(ByVal value As ProspectType)
            tProspectType = value
        End Set
    End Property

    Public ReadOnly Property SaleCustomerID() As Integer
        Get
            Return iSaleCustomerLeadID
        End Get
    End Property


    ''' <summary>
    ''' SelectedValue is converted to Integer here; with no selection it is Nothing, which converts
    ''' to 0.
    ''' </summary>
    Public ReadOnly Property CallResultID() As Integer
        Get
            Return cmbCallResult.SelectedValue
        End Get
    End Property

    Public Property AllowProcessNextProspect() As Boolean
        Get
            Return bAllowProcessNextProspect
        End Get
        Set(ByVal value As Boolean)
            Me.bAllowProcessNextProspect = value
        End Set
    End Property

    Private bAllowProcessNextProspect As Boolean = False
    ''' <summary>
    ''' Each icon falls back to a blank 16x16 bitmap when its resource is missing; otherwise the
    ''' form uses its own Bitmap copy of the resource.
    ''' </summary>
    Private PLAY As Bitmap = If(WinResourceFile.media_play_green_16X16_ Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.media_play_green_16X16_))
    Private BLANK As Bitmap = If(WinResourceFile.blank Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.blank))

    Private word As Bitmap = If(WinResourceFile.ani_button_doc_deactive Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.ani_button_doc_deactive))
    Private wav As Bitmap = If(WinResourceFile.media_play_green_16X16_ Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.media_play_green_16X16_))
    Private email As Bitmap = If(WinResourceFile.email Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.email))
    Private outBound As Bitmap = If(WinResourceFile.call_out_16x16 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.call_out_16x16))
    Private inBound As Bitmap = If(WinResourceFile.call_in_16x16 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.call_in_16x16))
    Private noFile As Bitmap = If(WinResourceFile.delete2 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.delete2))


#Region "New"

    Public Sub New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' bMakeCall is stored before CustomerLeadID because the lead-ID setter immediately rebuilds
    ''' the campaign drop-down, here with campaign 0.
    ''' </summary>
    Public Sub New(ByVal makeCall As Boolean, ByVal customerID As Integer)

        InitializeComponent()
        bMakeCall = makeCall
        CustomerLeadID = customerID


    End Sub

    ''' <summary>
    ''' The campaign and prospect type are assigned before the lead ID so that the
    ''' SetCampaignDropDown call made by the CustomerLeadID setter sees them.
    ''' </summary>
    Public Sub New(ByVal makeCall As Boolean, ByVal enProspectTypeID As ProspectType, ByVal customerID As Integer, ByVal intCampaignID As Integer)


        InitializeComponent()
        bMakeCall = makeCall
        iCampaignId = intCampaignID
        ProspectTypeID = enProspectTypeID
        CustomerLeadID(intCampaignID) = customerID

    End Sub
#End Region

    Private Sub btnSaveNClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub btnLeadSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub frmCustomerCall_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCustomerCall_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Try
            ' Processing of the next prospect is switched off each time the form loads; only the
            ' public property can turn it back on.
            bAllowProcessNextProspect = False
            Dim bResult As Boolean

            Dim dsEmployeeFunctions As New DataSet
            dsEmployeeFunctions = cSession.EmployeeFunction

            bResult = True

            bAllowToViewing = mCommon.ValidateUserRights(195)

            ' Setting 55 is read only when its row exists; otherwise mobile phone and email stay
            ' not mandatory. The Value column is converted with CBool, so it must hold something
            ' CBool accepts.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=55").Length > 0 Then
                bMobilePhoneEmailMandetory = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=55")(0)("Value"))
            End If

            Dim dsCountry As DataSet
            dsCountry = cSession.CountryList
            ' mdtCountry is taken from the first table only when the country dataset has at least
            ' one table; otherwise it keeps its earlier value.
            If Not dsCountry Is Nothing AndAlso Not dsCountry.Tables Is Nothing AndAlso dsCountry.Tables.Count > 0 Then
                mdtCountry = dsCountry.Tables(0)
            End If

            bPostcodeNotMandatory = False

            If bMakeCall = True Then

                ' The right counts only when the function row appears exactly once. Zero rows, or
                ' two, show the message, close the form and skip the rest of Load.
                Dim dr() As DataRow = dsEmployeeFunctions.Tables(0).Select("FunctionID=248") ' Make Outbound Call
                bResult = CType(IIf(dr.Length = 1, True, False), Boolean)

                If bResult = False Then
                    mCommon.MsgBox("No proper rights to continue with make call.", MsgBoxStyle.Information, "calritro connect")
                    Close()
                    Exit Sub
                End If
            Else

                Dim dr() As DataRow = dsEmployeeFunctions.Tables(0).Select("FunctionID=246") ' Receive Inbound Call
                bResult = CType(IIf(dr.Length = 1, True, False), Boolean)

                If bResult = False Then
                    mCommon.MsgBox("No proper rights to continue with receive call.", MsgBoxStyle.Information, "calritro connect")
                    Close()
                    Exit Sub
                End If
            End If

            ClearScreen()
            SetSalesButtons()

            ' A step of 0.01 lets the arrows move the callback values by hundredths.
            NumCallBAckAfter.Increment = 0.01
            NumCallBAckAfter.InterceptArrowKeys = False
            NumCallBackBefore.Increment = 0.01

            Dim ds As DataSet = Nothing
            ds = Common.oWS.CallTypeList(0, cSession.DealerCode)

            Dim iSelectedIndex As Integer

            ' Index 0 is chosen for outbound calls and 1 for inbound, so this relies on the order
            ' of rows in the returned tblCallType table.
            If bMakeCall = True Then
                iSelectedIndex = 0
            Else
                iSelectedIndex = 1
            End If

            With cmbCallType
                .DisplayMember = "Name"
                .ValueMember = "CallTypeID"
                .DataSource = ds.Tables("tblCallType")
                .SelectedIndex = iSelectedIndex

            End With


            CreateGridColumnStyleForCallHistory()
            CreateGridColumnStyleForSaleHistory()
            CreateGridColumnStyleForOpportunity()
            If CustomerLeadID <> 0 Then
                ' Unless the form was opened from frmLeads or frmProcessCampaign, the prospect is
                ' treated as a customer whatever type the constructor set.
                If Not (Not CalritroOwner Is Nothing AndAlso TypeOf CalritroOwner Is frmLeads) AndAlso Not (Not CalritroOwner Is Nothing AndAlso TypeOf CalritroOwner Is frmProcessCampaign) Then
                    tProspectType = ProspectType.Customer
                End If

                GetProspectToDisplay()

                LoadLookUPs()
                DisplayProspect()

                LoadLeadData()

            End If


            ' When employees are listed, new tasks default to the logged-in employee and the list
            ' is locked.
            If Not Me.cmbTaskAssignedTo Is Nothing AndAlso Me.cmbTaskAssignedTo.Items.Count > 0 Then
                Me.cmbTaskAssignedTo.SelectedValue = cSession.LogedInEmployeeID
                Me.cmbTaskAssignedTo.Enabled = False
            End If

            tcAllocation.SelectedIndex = 1
            tcAllocation.SelectedIndex = 0

            ' The call type, task option, assignee and dealer button are always locked once
            ' loading finishes, even if no prospect was loaded.
            cmbCallType.Enabled = False
            chkCreateTask.Enabled = False
            cmbTaskAssignedTo.Enabled = False
            btnDealer.Enabled = False


        Catch ex As Exception
            ' Any failure during load is shown in a message box. The form stays open with whatever
            ' was loaded up to that point.
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


End Class
