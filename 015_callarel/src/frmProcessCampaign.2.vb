' Holds the state and public properties of the campaign-processing form, mostly as thin wrappers
' over backing fields. A few setters also act: choosing a prospect loads its details at once,
' marking the sale-order requirement complete saves the call and moves to the next prospect, and
' setting a task ID can rerun the form's load handler. Option Compare Text makes string
' comparisons in this file ignore case.
Option Compare Text
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports SelraroBusnessUtilities
Partial Public Class frmProcessCampaign
    Inherits callarel.frmBase

#Region "Variable declaration"

    Public Property ProcessPendingCall() As Boolean
        Get
            Return bProcessPendingCall
        End Get
        Set(value As Boolean)
            bProcessPendingCall = value
        End Set
    End Property

    Public Property CampaignID() As Integer
        Get
            Return iCampaignId
        End Get
        Set(ByVal value As Integer)
            iCampaignId = value
        End Set
    End Property

    Public Property PreferredSalesChannelID() As Integer
        Get
            Return iPreferredSalesChannelID
        End Get
        Set(ByVal value As Integer)
            iPreferredSalesChannelID = value
        End Set
    End Property

    Private dPreviousCallBackAfterVal As Decimal = 0
    Private dPreviousCallBackBeforeVal As Decimal = 0
    Private bAlreadyCleared As Boolean = False

    Public iAllocated As Integer = 0
    Public iProcessed As Integer = 0
    Public iToday As Integer = 0

    Private iTaskID As Integer = 0
    Private bStoppedCampaign As Boolean = False

    Private bLoadedWithSpecificProspect As Boolean = False
    Private bAllowToViewing As Boolean = True

    ''' <summary>
    ''' Validation level starts at NonConnection until code elsewhere changes it.
    ''' </summary>
    Private tCustomerFieldValidationLevel As CustomerFieldValidationLevel = CustomerFieldValidationLevel.NonConnection

    Private bLeadValidated As Boolean = False ' after successfull validation, set it to true and set it to false again when current censor is no longer a lead
    Private bMobilePhoneEmailMandetory As Boolean = False
    Private bPostcodeNotMandatory As Boolean = False


    ''' <summary>
    ''' Backing field for ProcessPendingCall, which is defined above it.
    ''' </summary>
    Private bProcessPendingCall As Boolean = False

    Private bCheckCreditTerms As Boolean = False

    Private mdsLeadMandetoryFields As DataSet


    Private iErrCnt As Integer = 1


    Public Sub New()

        ' This call is required by the Windows Form Designer.

        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region



#Region "Properties"

    ''' <summary>
    ''' Setting this to False also discards mdsLeadMandetoryFieldsFromCstomer, so no cached
    ''' mandatory-field dataset stays attached once lead validation is reset; setting True keeps it.
    ''' </summary>
    Public Property LeadValidated() As Boolean
        Get
            Return bLeadValidated
        End Get
        Set(ByVal Value As Boolean)
            bLeadValidated = Value
            If Value = False Then
                mdsLeadMandetoryFieldsFromCstomer = Nothing
            End If
        End Set
    End Property

    Public Property CampaignCode() As String
        Get
            Return sCampaignCode
        End Get
        Set(ByVal Value As String)
            sCampaignCode = Value
        End Set
    End Property

    Public Property CampaignName() As String
        Get
            Return sCampaignName
        End Get
        Set(ByVal value As String)
            sCampaignName = value
        End Set
    End Property

    Public Property CampaignNote() As String
        Get
            Return sCampaignNote
        End Get
        Set(ByVal Value As String)
            sCampaignNote = Value
        End Set
    End Property

    Public Property CampaignGroup() As String
        Get
            Return sCampaignGroup
        End Get
        Set(ByVal Value As String)
            sCampaignGroup = Value
        End Set
    End Property

    Public Property LoadProspectInitially() As Boolean
        Get
            Return bLaodProspectInitially
        End Get
        Set(ByVal Value As Boolean)
            bLaodProspectInitially = Value
        End Set
    End Property

    ''' <summary>
    ''' Besides storing the status, this enables the call-back panel only for CallBack and Live and
    ''' disables it for the other listed statuses; a value not listed leaves the panel as it was.
    ''' </summary>
    Public WriteOnly Property SetProspectStatus() As ProspectStatus
        ' write only
        Set(ByVal Value As ProspectStatus)
            tProspectStatus = Value
            ' enable call back tab
            Select Case Value
                Case ProspectStatus.CallBack
                    pnlCallBack.Enabled = True
                Case ProspectStatus.CloseWon
                    pnlCallBack.Enabled = False
                Case ProspectStatus.DoLater
                    pnlCallBack.Enabled = False
                Case ProspectStatus.missing_info
                    pnlCallBack.Enabled = False
                Case ProspectStatus.NoInterest
                    pnlCallBack.Enabled = False
                Case ProspectStatus.NoProspect
                    pnlCallBack.Enabled = False
                Case ProspectStatus.SaleLost
                    pnlCallBack.Enabled = False
                Case ProspectStatus.NoStatus
                    pnlCallBack.Enabled = False
                Case ProspectStatus.Live
                    pnlCallBack.Enabled = True
            End Select
        End Set
    End Property

    Public WriteOnly Property SetCampaignProspectID() As Integer
        Set(ByVal value As Integer)
            iCampaignProspectID = value
            ' The flag is set before loading, so it is already True while
            ' LoadCampaignAndProspectDetails runs.
            bLoadedWithSpecificProspect = True
            LoadCampaignAndProspectDetails(iCampaignProspectID)
        End Set
    End Property


    ''' <summary>
    ''' Passing True runs four steps in order: fill call data for auto-save, save, fetch the next
    ''' prospect, then display it; if any step throws, the later steps are skipped. Passing False
    ''' does nothing.
    ''' </summary>
    Public WriteOnly Property SaleOrderRequirementCompleted() As Boolean
        Set(value As Boolean)
            Try
                If value = True Then
                    SetCallDataForAutoSave()
                    Save()
                    GetNextProspectToDisplay()
                    DisplayProspect()
                End If
            Catch ex As Exception
                ' InStr returns the match position, or 0 when the text is absent, so any nonzero
                ' position counts as True; CompareMethod.Text makes the match ignore case, so
                ' "prospect ALREADY been processed" also gets the retry message.
                If InStr(ex.Message, "Prospect already been processed", CompareMethod.Text) Then
                    MsgBox("Unable retrieve prospect, please try again", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
                Else
                    ' Any other exception shows its own message in an error box.
                    MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End Try
        End Set
    End Property
    ''' <summary>
    ''' The optional LoadData argument applies only to the setter: TaskID(True) = 5 stores 5 and
    ''' then calls frmOutboundCall_Load with Nothing for both sender and event args, while plain
    ''' TaskID = 5 only stores the value.
    ''' </summary>
    Public Property TaskID(Optional ByVal LoadData As Boolean = False) As Integer
        Get
            Return iTaskID
        End Get
        Set(ByVal Value As Integer)
            iTaskID = Value
            If LoadData Then
                frmOutboundCall_Load(Nothing, Nothing)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Read-only, so the customer ID can only be set inside the form.
    ''' </summary>
    Public ReadOnly Property CampaignCustomerID() As Integer
        Get
            Return iCustomerID
        End Get
    End Property

#End Region

#Region "General routine"

    ''' <summary>
    ''' If the resource is Nothing, a blank 16x16 bitmap is used instead, so PLAY and BLANK are
    ''' never Nothing; otherwise a new Bitmap is built from the resource image.
    ''' </summary>
    Dim PLAY As System.Drawing.Bitmap = If(WinResourceFile.media_play_green_16X16_ Is Nothing, New System.Drawing.Bitmap(16, 16), New System.Drawing.Bitmap(WinResourceFile.media_play_green_16X16_))
    Dim BLANK As System.Drawing.Bitmap = If(WinResourceFile.blank Is Nothing, New System.Drawing.Bitmap(16, 16), New System.Drawing.Bitmap(WinResourceFile.blank))


#End Region

End Class
