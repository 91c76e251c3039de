' Acts as a SOAP client proxy for an integration web service: it inherits SoapHttpClientProtocol,
' takes its endpoint address from application settings and sends calls through the base class's
' HTTP machinery. The constructor reads the configured URL and decides whether Windows default
' credentials are used. The shadowed Url and UseDefaultCredentials properties cooperate through
' the private useDefaultCredentialsSetExplicitly flag, so that credentials switched on
' automatically for a local file-system endpoint are switched off again when the URL moves
' elsewhere, unless a caller chose them deliberately. SendOrPostCallback fields and public
' Completed events are declared under operation names for asynchronous use, and Option Compare
' Text makes = string comparisons in this file case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsi
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="wsIntegrationSoap", [Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Partial Public Class wsIntegration
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' These fields hold SendOrPostCallback delegates, the type a SynchronizationContext runs
        ''' through Post; the constructor assigns none of them, so each starts as Nothing.
        ''' </summary>
        Private FulfillmentPurchaseOrderUpdateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FindAddressDetailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FindDetailByAddressOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FindInternationalDetailByAddressOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FindAddressDetailInternationalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FindAddressDetailCopyOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The address-lookup, sale, customer, credit and registration operations below follow the
        ''' same pattern of one private callback field per name.
        ''' </summary>
        Private GetAddressOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAddressFromIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FindBankDetailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateSaleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddRetailerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MatchAddressOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreatePaymentDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddIntentionToPortOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreditCheckOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreditStatusCheckOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegisterOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ChangeHandsetTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DepositTakenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelSaleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProvisionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegisterWithNetworkOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateSalewithRetailerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateCustomerAddressHistoryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateThreeCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CompleteRegistrationOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The DS-prefixed and zero-value order fields have no matching Completed event declared in
        ''' this class; only the names through CompleteRegistration have one.
        ''' </summary>
        Private DSReservedIMEIOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDSProductAvailabilityOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DSOrderPlacingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DSCancelOrderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DSCheckOrderStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DSChangeOrderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProductAvaliabilityOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PlaceZeroValuePurchaseOrderPlacingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DSZeroValuePurchaseOrderPlacingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AmendZeroValueOrderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DSChangeZeroValueOrderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelZeroValueOrderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PlaceOrderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ExportSaleOrdersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendEmail_ConfirmAndAllocated_DistributionSalesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReserveIMEIOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckOrderStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelOrderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ResubmitOrderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AmendOrderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ImportDataselectProductCatalogueOperationCompleted As System.Threading.SendOrPostCallback
        
        Private OrderPlacingParameterLogUpdateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private URUCheckOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FonuaIntegrationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private OrderDespatchConfirmationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetServiceTimeoutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProcessFullfilmentPurchaseOrdersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FullfilmentSaleOrderListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProcessFullfilmentPurchaseOrderListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateFulfillmentSaleOrderStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were switched on automatically for a local
        ''' file-system URL; any explicit assignment through the UseDefaultCredentials property sets
        ''' it True, and after that a URL change no longer touches credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Order matters here: the URL is assigned first, then the credential choice is made from
        ''' it, and the flag is written last.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Goes through the shadowed Url setter rather than MyBase.Url, so the local-to-remote
            ' check in that setter runs on the first assignment as well.
            Me.Url = Global.callarel.My.MySettings.Default.callarel_wsi_wsIntegration
            ' Uses the inherited IsLocalFileSystemWebService test on the configured URL to choose
            ' between the two credential branches.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed setter, which sets the flag to True as
                ' a side effect.
                Me.UseDefaultCredentials = true
                ' Must come after the line above: it undoes the True that the setter just wrote,
                ' marking the credentials as automatic so a later move to a remote URL can clear
                ' them.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A remote endpoint leaves UseDefaultCredentials at the base default, and setting
                ' the flag True means later Url changes never alter credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base property only when the object is used as wsIntegration; a caller
        ''' holding a SoapHttpClientProtocol reference sets MyBase.Url directly and skips the
        ''' credential check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: the settings URL is a local file path, so the constructor turned
                ' credentials on with the flag False; assigning a remote URL now passes all three
                ' tests, and default credentials are dropped. If the caller had set
                ' UseDefaultCredentials themselves, the flag is True and nothing changes.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase rather than Me so the flag stays False; going through the
                    ' shadowed setter would mark this automatic change as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base URL is replaced only after the test above, because that test needs the
                ' old URL still in place.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed so that every assignment made through this class is recorded as an explicit
        ''' choice, which stops the Url setter from overriding it.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Set after the base value, and never cleared again from outside the constructor,
                ' so one explicit assignment permanently disables the automatic clearing in the
                ' Url setter.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Public events that subscribers attach handlers to; an event with no handlers is Nothing,
        ''' and a RaiseEvent on it does nothing rather than failing.
        ''' </summary>
        Public Event FulfillmentPurchaseOrderUpdateCompleted As FulfillmentPurchaseOrderUpdateCompletedEventHandler
        
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        Public Event FindAddressDetailCompleted As FindAddressDetailCompletedEventHandler
        
        Public Event FindDetailByAddressCompleted As FindDetailByAddressCompletedEventHandler
        
        Public Event FindInternationalDetailByAddressCompleted As FindInternationalDetailByAddressCompletedEventHandler
        
        Public Event FindAddressDetailInternationalCompleted As FindAddressDetailInternationalCompletedEventHandler
        
        Public Event FindAddressDetailCopyCompleted As FindAddressDetailCopyCompletedEventHandler
        
        Public Event GetAddressCompleted As GetAddressCompletedEventHandler
        
        Public Event GetAddressFromIDCompleted As GetAddressFromIDCompletedEventHandler
        
        Public Event FindBankDetailCompleted As FindBankDetailCompletedEventHandler
        
        ''' <summary>
        ''' The handler delegate types such as CreateSaleCompletedEventHandler are not declared in
        ''' this class, so their signatures set what each subscriber receives.
        ''' </summary>
        Public Event CreateSaleCompleted As CreateSaleCompletedEventHandler
        
        Public Event AddRetailerCompleted As AddRetailerCompletedEventHandler
        
        Public Event MatchAddressCompleted As MatchAddressCompletedEventHandler
        
        Public Event CreateCustomerCompleted As CreateCustomerCompletedEventHandler
        
        Public Event CreatePaymentDetailsCompleted As CreatePaymentDetailsCompletedEventHandler
        
        Public Event AddIntentionToPortCompleted As AddIntentionToPortCompletedEventHandler
        
        Public Event CreditCheckCompleted As CreditCheckCompletedEventHandler
        
        Public Event CreditStatusCheckCompleted As CreditStatusCheckCompletedEventHandler
        
        Public Event RegisterCompleted As RegisterCompletedEventHandler
        
        Public Event ChangeHandsetTypeCompleted As ChangeHandsetTypeCompletedEventHandler
        
        Public Event DepositTakenCompleted As DepositTakenCompletedEventHandler
        
        Public Event CancelSaleCompleted As CancelSaleCompletedEventHandler
        
        Public Event ProvisionCompleted As ProvisionCompletedEventHandler
        
        Public Event RegisterWithNetworkCompleted As RegisterWithNetworkCompletedEventHandler
        
        Public Event CreateSalewithRetailerCompleted As CreateSalewithRetailerCompletedEventHandler
        
        Public Event CreateCustomerAddressHistoryCompleted As CreateCustomerAddressHistoryCompletedEventHandler
        
        Public Event CreateThreeCustomerCompleted As CreateThreeCustomerCompletedEventHandler
        
        ''' <summary>
        ''' The last event declared; from DSReservedIMEI onward the callback fields above have no
        ''' event of the same name in this class.
        ''' </summary>
        Public Event CompleteRegistrationCompleted As CompleteRegistrationCompletedEventHandler
        
    End Class
    
End Namespace
