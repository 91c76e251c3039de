' Holds the field state, constructors and public properties of the sale form, which serves both
' sales and sale returns. The constructor used decides the starting mode: a default sale, a return
' through the Boolean flag, or a sale with network, service provider, connection type and
' optionally connection category preset. The note properties read and write columns of the first
' row of dtSaleOrder and copy the value into the matching text box. The print properties set a
' flag and tick the matching check box together, so the two agree. SaleOrderDate rebuilds the
' stored date from its date and time parts, and its getter always reads back from the date picker.
Imports System.Web
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Drawing.Printing
Imports Guifreaks.NavigationBar
Imports Calritro.View.StaffCommission
Imports Calritro.View.Utility
Imports callarel.PprService
Imports callarel.PocService
Imports callarel.WSUtilityAPI
Imports callarel.WebIDTEService
Imports callarel.salesService
Imports callarel.UpgradeEligibilityService
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Math
Imports System.ComponentModel
Imports Calritro.View.Common


Partial Public Class frmRetailNew
    Inherits frmBase

#Region "Variables"

    Dim mSupResComments As String = ""
    Dim dtSaleOrderTemplate As DataTable = New DataTable
    ''' <summary>
    ''' Starts at zero; the value is only kept on the instance, with no check or bound applied to it
    ''' here.
    ''' </summary>
    Private miCurrentElement As Int32 = 0
    Private mbVirtualSite As Boolean = False
    Private mbDisplaySaleOrder As Boolean = False
    Private mbLayawaySaleOrder As Boolean = False
    Dim ds As New DataSet
    ''' <summary>
    ''' Declared with New Integer, so it starts at 0 until CampaignID is assigned.
    ''' </summary>
    Private iCampaignID As New Integer
    Private bSaleSaved As Boolean = False   ' bunched
    Private mdecAmountPaid As New Decimal   ' bunched
    Dim mbsupplierrespondstatus As Int16 = 0
    Dim dsChanges As New DataSet
    Dim dsReturn As New DataSet
    Private bVerifiedUserRights As Boolean = False
    Private bEditSaleDateSysSetting As Boolean = False

    '   To set the customer detail field validation while adding new connection
    Private bCustomerMandetoryFieldValidation As Boolean = False
    ''' <summary>
    ''' Keyed by an integer and holding one DataSet per key; a Dictionary throws on Add with a key
    ''' already present, so repeat keys must be replaced, not added.
    ''' </summary>
    Private lstDictionaryTarrifServiceCon As Dictionary(Of Integer, DataSet) = New Dictionary(Of Integer, DataSet)
    Private tCustomerFieldValidationLevel As CustomerFieldValidationLevel = CustomerFieldValidationLevel.NonConnection
    Private bSaleDateValidated As Boolean = False
    Private bIsCancelSaleOrder As Boolean = False
    '   On customer change we require to load the wallet value nit only on Campaign_Discount_Before_Call_Handset_LoanCharge_Paid_By_Customer  , but on
    '   Campaign_Discount_Before_Call used to set in terms of Customer Credit in Sales detail , so this propery is keep the track of the previos customer in case of
    '   after pay option will be use.
    Private iPreviousSaleCustomerID As Integer = 0

    Private bMobilePhoneEmailMandetory As Boolean = False
    Private bPostcodeNotMandatory As Boolean = False
    Private bMarkAsVatExempt As Boolean = False
    Private bNewSale As Boolean = False


    '   To check setting for connection wizard with new sale.
    Private bShwConnectionWizard As Integer = 0 '0Cancel,1Wizard,2Blank

    ' Deal Corrections
    Private dsDeals As DataSet = New DataSet()

    Private isFromGrids As Boolean = False
    Private isFromUpgradeEligibility As Boolean = False
    Private isFrmNetworkSelection As Boolean = False
    ''' <summary>
    ''' Starts at -1, which is not a valid row index, so the first row selection cannot match the
    ''' stored value.
    ''' </summary>
    Private iPrevSelectedRow As Integer = -1
    '   -- Property to specify Integrated Connection Option is open from Complete Sale
    '   Complete Sales        = True
    '   Normal Sales          = False
    Private bIsCompletedSale As Boolean = False
    Private bIntegratedConnection As Boolean = False
    Private bCancelled As Boolean = False
    '   All existing numbers from all connections in sale
    Private listDictionaryExistingNumbers As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)()
    Private bLoadCompleted As Boolean = False
    Dim MVNO_NETWORK_ID As Integer = 23 'VANILLA MVNO NETWORKS
    Private bEEAutoLoadEEConnectionVizard As Boolean = False

    Private iEENetworkIntegCreditCheckID As Integer = 0
    Private iEEConnectionTypeID As Integer = 0
    Private iEEServiceProviderID As Integer = 0
    Private bDirectRetailConnectionSale As Boolean = False

    Private bClosingCompletedLayawaySale As Boolean = False
    Private bOnSaleorderComplete As Boolean = False
    Private mbDisplayInFC As Boolean = False
    ''' <summary>
    ''' Created empty at construction, so it is never Nothing before first use.
    ''' </summary>
    Dim dtConnectionTemp As New DataTable

    Dim minGP As Decimal = 0.0
    Dim prvQty As Decimal = 0.0
    Dim currentQty As Decimal = 0.0
    Private dAccountBalance As New Decimal
    Private bPriceChanged As Boolean = False

    Private iFullfilmentSiteID As Integer = 0
    Private bFulfillmentSiteAllowed As Boolean = False
    Private bInitialLoadOfFulfillmentSite As Boolean = False

#End Region

#Region "DataType"

    'New DataTypes
    Private NaviBand_EditPrice_GroupComposition As New List(Of NaviGroup)
    Private NaviBand_Notes_GroupComposition As New List(Of NaviGroup)
    Private NaviBand_Address_GroupComposition As New List(Of NaviGroup)

    Private alEditProduct_0 As New ArrayList
    Private alEditProduct_1 As New ArrayList
    Private alEditProduct_2 As New ArrayList
    Private alPrint_0 As New ArrayList
    Private alLayway_0 As New ArrayList
    Private alNotes_0 As New ArrayList
    Private alNotes_1 As New ArrayList
    Private alNotes_2 As New ArrayList
    Private alAddress_0 As New ArrayList
    Private alAddress_1 As New ArrayList

#End Region

#Region "Properties"

    Private bPrePayConnectionAdded As Boolean = False
    ''' <summary>
    ''' Int64 with a starting value of -1 rather than 0, so it can be told apart from any assigned
    ''' positive id.
    ''' </summary>
    Private iSaleOrderID As Int64 = -1

    Private mNetworkID As Integer = 0
    Private mServiceProviderID As Integer = 0
    Private mConnectionType As Integer = 0

    Friend cApplyMRCThreshold As String = ""
    Private iConnectionCategory As Integer = 0

    ' Implement Touch
    Private EuFeeItems As New List(Of EuFeeItem)()
    Private AdvancePaymentItems As New List(Of EuFeeItem)()
    Dim mCreditCheckDetails As New List(Of CreditCheckDetails)

    ' Implement Easy Redeem flow with print option in vanilla
    Dim IsVoucherMeAllowed As Boolean = False
    Dim IsVoucherInSale As Boolean = False
    Dim VoucherMeTpointURL As String = ""

    ' VoucherME
    Dim tempProductTypeId As Integer = 0
    ' VoucherME
    Dim IsVoucherSaleReturn As Boolean = False
    ' VoucherME
    Dim tsoidforvoucherprint As Integer = -1
    Dim IsVoucherPostFail As Boolean = False
    Dim VoucherPostFailMessage As String = ""
    ' One step Redeem Voucher on web 
    Dim tempScanProductTypeId As Integer = 0


    Dim xPartialyVoucherRedeemBalance As Decimal = 0.0
    Dim xIsPartialyVoucherRedeemed As Boolean = False

    ' Verbal sphere permission: Online
    Private xLayawayFulfillmentSiteId As Integer = 0
    Private xIsLayawayConcurrency As Boolean = False 'A flag to know concurrency because of layaway functionality

    'End for Implement Touch

    Dim asdad As Decimal = 0.0

    'This Boolean property added for checking auto-sign off(set in Utility SQL) is allowed or not.
    Dim bUsePaymentIntegration As Boolean = False

#End Region

#Region "Create New Sale Return"
    ''' <summary>
    ''' Leaves bSaleReturn, the network fields and iConnectionCategory at their defaults, giving an
    ''' ordinary sale with no preset network.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Creates a new instance of Sales Return form
    ''' </summary>
    ''' <param name="bReturn">Is this a sale return</param>
    ''' <remarks>Currently we are using same form frmRetailNew for sale and sale return</remarks>
    Public Sub New(ByVal bReturn As Boolean)
        ' MyBase.New and InitializeComponent run first, so the controls exist before bSaleReturn
        ' is set.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        bSaleReturn = bReturn
    End Sub

    ''' <summary>
    ''' Presets the network, service provider and connection type, and marks the form as opened from
    ''' network selection; iConnectionCategory stays 0 on this path.
    ''' </summary>
    Public Sub New(ByVal isFromNetworkSelection As Boolean, ByVal networkID As Integer, ByVal serProviderID As Integer, ByVal connType As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mNetworkID = networkID
        mServiceProviderID = serProviderID
        mConnectionType = connType

        isFrmNetworkSelection = isFromNetworkSelection
    End Sub

    ''' <summary>
    ''' Matches the four-argument constructor and also stores the connection category, so callers
    ''' that know the category use this overload.
    ''' </summary>
    Public Sub New(ByVal isFromNetworkSelection As Boolean, ByVal networkID As Integer, ByVal serProviderID As Integer, ByVal connType As Integer, ByVal ConnectionCategory As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        iConnectionCategory = ConnectionCategory

        mNetworkID = networkID
        mServiceProviderID = serProviderID
        mConnectionType = connType

        isFrmNetworkSelection = isFromNetworkSelection
    End Sub
#End Region

    Public Property SaleNote() As String
        Get
            ' Returns "" when dtSaleOrder is Nothing or has no rows, so callers never get Nothing;
            ' only row 0 is read, even if more rows exist.
            If Not IsNothing(dtSaleOrder) Then
                If dtSaleOrder.Rows.Count > 0 Then
                    Return dtSaleOrder.Rows(0)("Note").ToString
                End If
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            ' With no sale order row the value is dropped without error and txtNote is left as it
            ' was, so setting the note before the sale order loads has no effect.
            If Not IsNothing(dtSaleOrder) Then
                If dtSaleOrder.Rows.Count > 0 Then
                    dtSaleOrder.Rows(0)("Note") = value
                    txtNote.Text = value
                End If
            End If
        End Set
    End Property

    Public Property InternalNoteDespatch() As String
        Get
            ' Same rule as SaleNote, applied to the InternalNote column of row 0, with "" for a
            ' missing table or an empty table.
            If Not IsNothing(dtSaleOrder) Then
                If dtSaleOrder.Rows.Count > 0 Then
                    Return dtSaleOrder.Rows(0)("InternalNote").ToString
                End If
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            ' The text box is updated only when the row write happens, so txtInternalNote and the
            ' row stay in step.
            If Not IsNothing(dtSaleOrder) Then
                If dtSaleOrder.Rows.Count > 0 Then
                    dtSaleOrder.Rows(0)("InternalNote") = value
                    txtInternalNote.Text = value
                End If
            End If
        End Set
    End Property

    ' Summary tab changes
    Public Property ShortNote() As String
        Get
            ' Reads the ShortNote column of row 0 and returns "" when there is no sale order row
            ' to read.
            If Not IsNothing(dtSaleOrder) Then
                If dtSaleOrder.Rows.Count > 0 Then
                    Return dtSaleOrder.Rows(0)("ShortNote").ToString
                End If
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            ' The value is ignored when no row exists; otherwise row 0 and txtShortNote both
            ' receive it.
            If Not IsNothing(dtSaleOrder) Then
                If dtSaleOrder.Rows.Count > 0 Then
                    dtSaleOrder.Rows(0)("ShortNote") = value
                    txtShortNote.Text = value
                End If
            End If
        End Set
    End Property

    ' Summary tab changes
    Public Property WarrantyNotes() As String
        Get
            ' Reads the WarrantyNotes column of row 0 and returns "" when dtSaleOrder is Nothing
            ' or empty.
            If Not IsNothing(dtSaleOrder) Then
                If dtSaleOrder.Rows.Count > 0 Then
                    Return dtSaleOrder.Rows(0)("WarrantyNotes").ToString
                End If
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            ' The value is written only when row 0 exists, and then it is copied into
            ' txtWarrantyNote as well.
            If Not IsNothing(dtSaleOrder) Then
                If dtSaleOrder.Rows.Count > 0 Then
                    dtSaleOrder.Rows(0)("WarrantyNotes") = value
                    txtWarrantyNote.Text = value
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Typed as Object, so the getter returns a boxed Integer and the setter converts with CType:
    ''' Nothing becomes 0, a numeric string such as "12" becomes 12, and a value that cannot convert
    ''' raises an InvalidCastException.
    ''' </summary>
    Public Property CampaignID() As Object
        Get
            Return iCampaignID
        End Get
        Set(ByVal value As Object)
            iCampaignID = CType(value, Int32)
        End Set
    End Property

    ''' <summary>
    ''' Stores only the row reference passed in; there is no getter.
    ''' </summary>
    Public WriteOnly Property CampaignSaleCustomer() As DataRow
        Set(ByVal value As DataRow)
            drCampaignCustomer = value
        End Set
    End Property

    Public WriteOnly Property NewSupplierProductCode() As String
        Set(ByVal value As String)
            ' Writes to whichever dvSOD row the form's CurrencyManager points at, so the intended
            ' product row must be current before this is set.
            Try

                ' A blank or all-space code leaves the row unchanged; a Nothing value throws at
                ' Trim, and the Catch shows it in a message box.
                If Not value.Trim.Equals("") Then
                    Dim dv As CurrencyManager = CType(Me.BindingContext(dvSOD), CurrencyManager)
                    ' Editing is allowed only for this one assignment and switched off again right
                    ' after, so other edits through dvSOD stay blocked.
                    dvSOD.AllowEdit = True
                    CType(dv.Current, DataRowView)("SupplierProductCode") = value
                    dvSOD.AllowEdit = False
                End If

                ' Runs for blank values too, so the grid is repainted whether or not a code was
                ' written.
                dgvProducts.Refresh()

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            End Try
        End Set
    End Property

    ''' <summary>
    ''' This and the next five properties pass values straight to and from their fields with no
    ''' checks, so any value given is kept as is.
    ''' </summary>
    Property PrePayTrackableFormatTypeID() As Integer
        Get
            Return iPrePayTrackableFormatTypeID
        End Get
        Set(ByVal Value As Integer)
            iPrePayTrackableFormatTypeID = Value
        End Set
    End Property

    Property PrepaySIMProductID() As Integer
        Get
            Return iPrepaySIMProductID
        End Get
        Set(ByVal Value As Integer)
            iPrepaySIMProductID = Value
        End Set
    End Property

    Property PrepayTrackableItemID() As Integer
        Get
            Return iPrepayTrackableItemID
        End Get
        Set(ByVal Value As Integer)
            iPrepayTrackableItemID = Value
        End Set
    End Property

    Property PrepaySIMSerialNo() As String
        Get
            Return strPrepaySerialNo
        End Get
        Set(ByVal Value As String)
            strPrepaySerialNo = Value
        End Set
    End Property

    Property IntegratedConnection() As Boolean
        Get
            Return bIntegratedConnection
        End Get
        Set(ByVal Value As Boolean)
            bIntegratedConnection = Value
        End Set
    End Property

    Property TariffAndOption() As DataSet
        Get
            Return dsTariffAndOptions
        End Get
        Set(ByVal Value As DataSet)
            dsTariffAndOptions = Value
        End Set
    End Property

    Property CreditClass() As String
        Get
            Return strCreditClass
        End Get
        Set(ByVal Value As String)
            strCreditClass = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter converts with CType to Boolean, so True, a non-zero number or a string such as
    ''' "True" gives True, and a value that cannot convert raises an InvalidCastException.
    ''' </summary>
    Public Property IsSaleReturn() As Object
        Get
            Return bSaleReturn
        End Get
        Set(ByVal Value As Object)
            bSaleReturn = CType(Value, Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Read-only, so only code inside the form can change bNewSale.
    ''' </summary>
    ReadOnly Property NewSale() As Boolean
        Get
            Return bNewSale
        End Get
    End Property

    ' Returns true if the sale is marked as ex vat
    ReadOnly Property MarkAsVatExempt() As Boolean
        Get
            ' Read-only view of bMarkAsVatExempt; outside callers can read it but cannot set it.
            Return bMarkAsVatExempt
        End Get
    End Property

    '   Added 18.Sep.2010
    '   Sales must always be linked to receipt site
    Public Property FulfillmentSiteID() As Integer
        Get
            Return iFullfilmentSiteID
        End Get
        Set(ByVal value As Integer)
            iFullfilmentSiteID = value
        End Set
    End Property

    '   Property to enable option to print sale order receipt
    WriteOnly Property PrintReceiptOption() As Boolean
        Set(ByVal Value As Boolean)
            ' The flag and the check box are set together so the stored option matches what the
            ' user sees; there is no getter.
            bPrintReceipt = Value
            chkPrintReceipt.Checked = bPrintReceipt
        End Set
    End Property

    '   Property to enable option to print invoice
    WriteOnly Property PrintInvoice() As Boolean
        Set(ByVal Value As Boolean)
            ' Same pairing as PrintReceiptOption: flag and chkPrintInvoice are set together.
            bPrintInvoice = Value
            chkPrintInvoice.Checked = bPrintInvoice
        End Set
    End Property

    '   Property to enable option to print connection agreements
    WriteOnly Property PrintConnection() As Boolean
        Set(ByVal Value As Boolean)
            ' Sets bPrintConnection and ticks or clears chkPrintConnection to match.
            bPrintConnection = Value
            chkPrintConnection.Checked = bPrintConnection
        End Set
    End Property

    '    Property to enable option to print cashback voucher
    WriteOnly Property PrintCashback() As Boolean
        Set(ByVal Value As Boolean)
            ' Keeps bPrintCashback and chkPrintCashBackVoucher in agreement.
            bPrintCashback = Value
            chkPrintCashBackVoucher.Checked = bPrintCashback
        End Set
    End Property

    '    Property to enable option to print email
    WriteOnly Property PrintEmail() As Boolean
        Set(ByVal Value As Boolean)
            ' Keeps bPrintEmail and chkPrintEmailInvoice in agreement.
            bPrintEmail = Value
            chkPrintEmailInvoice.Checked = bPrintEmail
        End Set
    End Property

    'New Insur app changes
    'Purpose of the property is to tick checkbox chkPrintInsuranceApplication
    WriteOnly Property PrintInsuranceApplicationCheck() As Boolean
        Set(ByVal Value As Boolean)
            ' Sets bPrintInsuranceApplication and ticks or clears chkPrintInsuranceApplication to
            ' match.
            bPrintInsuranceApplication = Value
            chkPrintInsuranceApplication.Checked = bPrintInsuranceApplication
        End Set
    End Property

    ' Edit Sale date
    Public Property SaleOrderDate() As DateTime
        Get
            ' dtSODate is reloaded from the picker on every read, so a date the user changes in
            ' the picker takes precedence over a value set earlier.
            dtSODate = dtpSaleOrderDate.Value
            Return dtSODate
        End Get
        Set(ByVal value As DateTime)

            dtSODate = value
            ' The time is kept only to whole seconds, so a value at 14:07:09.750 is stored as
            ' 14:07:09 and the fractional part is lost.
            Dim timeValue As String = value.ToString("HH':'mm':'ss")
            ' The date part, formatted with a month name and a trailing space, is joined to the
            ' time text, for example "... 14:07:09", and parsed back by CDate; the month name
            ' comes from the current culture and is parsed in that culture too, and the result
            ' then goes through addTimeFormat before it is stored.
            dtSODate = addTimeFormat(CDate(Format(dtSODate, "dd/MMM/yyyy ") & timeValue))
            ' Assigning the picker last means the next read of SaleOrderDate returns this adjusted
            ' value.
            dtpSaleOrderDate.Value = dtSODate
        End Set
    End Property

    ' For setting automatic EE connection wizard
    Public Property AutoLoadEEConnectionVizard() As Boolean
        Get
            ' Plain flag storage; reading or setting it starts no action here.
            Return bEEAutoLoadEEConnectionVizard
        End Get
        Set(ByVal value As Boolean)
            bEEAutoLoadEEConnectionVizard = value
        End Set
    End Property
    ''' <summary>
    ''' This and the next two properties store the integer ids with no range check, so 0 stays the
    ''' value until one is assigned.
    ''' </summary>
    Public Property EENetworkIntegCreditCheckID() As Integer
        Get
            Return iEENetworkIntegCreditCheckID
        End Get
        Set(ByVal value As Integer)
            iEENetworkIntegCreditCheckID = value
        End Set
    End Property
    Public Property EEConnectionTypeID() As Integer
        Get
            Return iEEConnectionTypeID
        End Get
        Set(ByVal value As Integer)
            iEEConnectionTypeID = value
        End Set
    End Property
    Public Property EEServiceProviderID() As Integer
        Get
            Return iEEServiceProviderID
        End Get
        Set(ByVal value As Integer)
            iEEServiceProviderID = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the DataSet reference given to it; the setter does not copy it, so later changes made
    ''' through the caller's reference show up here.
    ''' </summary>
    Public Property NetworkIntegCreditClassByID() As DataSet
        Get
            Return dsNetworkIntegCreditClassByID
        End Get
        Set(ByVal value As DataSet)
            dsNetworkIntegCreditClassByID = value
        End Set
    End Property
End Class
