' Declares the completion delegates and the XML-serializable enums used with the integration web
' service's asynchronous calls. Each delegate fixes the handler signature for one call's
' completion: an Object sender and an args object specific to that call, except
' FulfillmentPurchaseOrderUpdate, whose handler gets the base AsyncCompletedEventArgs. The enums
' are value sets carried in the service's XML messages; XmlTypeAttribute places them in the
' service's XML namespace, and XmlSerializer writes and reads each value by member name. No state
' is held and no call order is required; Option Strict Off allows implicit narrowing and late
' binding throughout the file.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsi
    
    ''' <summary>
    ''' GeneratedCodeAttribute only tags each delegate below as tool-made and changes no behaviour.
    ''' The attribute, the line continuation and the declaration form a single statement, so no
    ''' blank line or comment may be inserted between them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub CancelSaleCompletedEventHandler(ByVal sender As Object, ByVal e As CancelSaleCompletedEventArgs)
    
    ''' <summary>
    ''' A handler bound with AddressOf must accept an Object and a CreateSaleCompletedEventArgs; VB
    ''' relaxed delegate conversion also lets it omit both parameters, but it then cannot read the
    ''' call's outcome.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub CreateSaleCompletedEventHandler(ByVal sender As Object, ByVal e As CreateSaleCompletedEventArgs)
    
    ''' <summary>
    ''' Like every delegate here this is a Sub, so a completion handler returns nothing and can pass
    ''' the outcome on only through its own state or further calls.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub FonuaIntegrationCompletedEventHandler(ByVal sender As Object, ByVal e As FonuaIntegrationCompletedEventArgs)
    
    ''' <summary>
    ''' FindAddressDetailCompletedEventHandler, further down, is a separate delegate with its own
    ''' args type, so each of these two calls needs a handler typed to its own args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub FindAddressDetailCopyCompletedEventHandler(ByVal sender As Object, ByVal e As FindAddressDetailCopyCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub CheckOrderStatusCompletedEventHandler(ByVal sender As Object, ByVal e As CheckOrderStatusCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub ChangeHandsetTypeCompletedEventHandler(ByVal sender As Object, ByVal e As ChangeHandsetTypeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub CompleteRegistrationCompletedEventHandler(ByVal sender As Object, ByVal e As CompleteRegistrationCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub RegisterWithNetworkCompletedEventHandler(ByVal sender As Object, ByVal e As RegisterWithNetworkCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub AddIntentionToPortCompletedEventHandler(ByVal sender As Object, ByVal e As AddIntentionToPortCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub PlaceZeroValuePurchaseOrderPlacingCompletedEventHandler(ByVal sender As Object, ByVal e As PlaceZeroValuePurchaseOrderPlacingCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub CreateCustomerAddressHistoryCompletedEventHandler(ByVal sender As Object, ByVal e As CreateCustomerAddressHistoryCompletedEventArgs)
    
    ''' <summary>
    ''' Like any .NET delegate this type is multicast: when several handlers are combined, each runs
    ''' in invocation-list order with the same sender and the same args object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub DepositTakenCompletedEventHandler(ByVal sender As Object, ByVal e As DepositTakenCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub FindAddressDetailInternationalCompletedEventHandler(ByVal sender As Object, ByVal e As FindAddressDetailInternationalCompletedEventArgs)
    
    ''' <summary>
    ''' Unlike its neighbours, this handler receives the base
    ''' System.ComponentModel.AsyncCompletedEventArgs, which exposes Error, Cancelled and UserState
    ''' but no Result. This call therefore delivers no return value, and a handler learns of failure
    ''' only by finding Error set to something other than Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub FulfillmentPurchaseOrderUpdateCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub GetProductAvaliabilityCompletedEventHandler(ByVal sender As Object, ByVal e As GetProductAvaliabilityCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub DSOrderPlacingCompletedEventHandler(ByVal sender As Object, ByVal e As DSOrderPlacingCompletedEventArgs)
    
    ''' <summary>
    ''' When combined handlers are invoked and one of them throws, the handlers after it in the
    ''' invocation list do not run, and the exception reaches the code that raised the event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub GetAddressCompletedEventHandler(ByVal sender As Object, ByVal e As GetAddressCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub CreateThreeCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As CreateThreeCustomerCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub FullfilmentSaleOrderListCompletedEventHandler(ByVal sender As Object, ByVal e As FullfilmentSaleOrderListCompletedEventArgs)
    
    ''' <summary>
    ''' ProcessFullfilmentPurchaseOrders here and ProcessFullfilmentPurchaseOrderList further down
    ''' differ only in their last word, yet they are separate delegates with separate args types;
    ''' pick the one matching the call that was started.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub ProcessFullfilmentPurchaseOrdersCompletedEventHandler(ByVal sender As Object, ByVal e As ProcessFullfilmentPurchaseOrdersCompletedEventArgs)
    
    ''' <summary>
    ''' Several DS-prefixed delegates share a base name with an unprefixed one, for example
    ''' CheckOrderStatus and DSCheckOrderStatus, or CancelOrder and DSCancelOrder. Each one still
    ''' declares its own args type, so the handler must match the exact call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub DSCheckOrderStatusCompletedEventHandler(ByVal sender As Object, ByVal e As DSCheckOrderStatusCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub DSChangeOrderCompletedEventHandler(ByVal sender As Object, ByVal e As DSChangeOrderCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub DSZeroValuePurchaseOrderPlacingCompletedEventHandler(ByVal sender As Object, ByVal e As DSZeroValuePurchaseOrderPlacingCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub CreateSalewithRetailerCompletedEventHandler(ByVal sender As Object, ByVal e As CreateSalewithRetailerCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub CancelZeroValueOrderCompletedEventHandler(ByVal sender As Object, ByVal e As CancelZeroValueOrderCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub FindDetailByAddressCompletedEventHandler(ByVal sender As Object, ByVal e As FindDetailByAddressCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub ExportSaleOrdersCompletedEventHandler(ByVal sender As Object, ByVal e As ExportSaleOrdersCompletedEventArgs)
    
    ''' <summary>
    ''' The args type is written fully qualified through the root namespace callarel, so it resolves
    ''' to this namespace's HelloWorldCompletedEventArgs. The wsS namespace also declares a
    ''' HelloWorldCompletedEventHandler, and the two delegates are distinct types despite the shared
    ''' name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As callarel.wsi.HelloWorldCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub GetAddressFromIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetAddressFromIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub DSChangeZeroValueOrderCompletedEventHandler(ByVal sender As Object, ByVal e As DSChangeZeroValueOrderCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub CreditStatusCheckCompletedEventHandler(ByVal sender As Object, ByVal e As CreditStatusCheckCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub AmendZeroValueOrderCompletedEventHandler(ByVal sender As Object, ByVal e As AmendZeroValueOrderCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub GetServiceTimeoutCompletedEventHandler(ByVal sender As Object, ByVal e As GetServiceTimeoutCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub FindAddressDetailCompletedEventHandler(ByVal sender As Object, ByVal e As FindAddressDetailCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub CreateCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As CreateCustomerCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub ReserveIMEICompletedEventHandler(ByVal sender As Object, ByVal e As ReserveIMEICompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub OrderPlacingParameterLogUpdateCompletedEventHandler(ByVal sender As Object, ByVal e As OrderPlacingParameterLogUpdateCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub ResubmitOrderCompletedEventHandler(ByVal sender As Object, ByVal e As ResubmitOrderCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub AmendOrderCompletedEventHandler(ByVal sender As Object, ByVal e As AmendOrderCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub AddRetailerCompletedEventHandler(ByVal sender As Object, ByVal e As AddRetailerCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub CancelOrderCompletedEventHandler(ByVal sender As Object, ByVal e As CancelOrderCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub CreatePaymentDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As CreatePaymentDetailsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub CreditCheckCompletedEventHandler(ByVal sender As Object, ByVal e As CreditCheckCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub DSCancelOrderCompletedEventHandler(ByVal sender As Object, ByVal e As DSCancelOrderCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub DSReservedIMEICompletedEventHandler(ByVal sender As Object, ByVal e As DSReservedIMEICompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub FindBankDetailCompletedEventHandler(ByVal sender As Object, ByVal e As FindBankDetailCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub FindInternationalDetailByAddressCompletedEventHandler(ByVal sender As Object, ByVal e As FindInternationalDetailByAddressCompletedEventArgs)
    
    ''' <summary>
    ''' The three FulfilmentOrderPlacement delegates here each carry a different args type. Unlike
    ''' FulfillmentPurchaseOrderUpdate above, all three get a call-specific args object rather than
    ''' the base AsyncCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub FulfilmentOrderPlacementDetailUpdateCompletedEventHandler(ByVal sender As Object, ByVal e As FulfilmentOrderPlacementDetailUpdateCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub FulfilmentOrderPlacementItemUpdateCompletedEventHandler(ByVal sender As Object, ByVal e As FulfilmentOrderPlacementItemUpdateCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub FulfilmentOrderPlacementUpdateCompletedEventHandler(ByVal sender As Object, ByVal e As FulfilmentOrderPlacementUpdateCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub GetDSProductAvailabilityCompletedEventHandler(ByVal sender As Object, ByVal e As GetDSProductAvailabilityCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub ImportDataselectProductCatalogueCompletedEventHandler(ByVal sender As Object, ByVal e As ImportDataselectProductCatalogueCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub MatchAddressCompletedEventHandler(ByVal sender As Object, ByVal e As MatchAddressCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub OrderDespatchConfirmationCompletedEventHandler(ByVal sender As Object, ByVal e As OrderDespatchConfirmationCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub PlaceOrderCompletedEventHandler(ByVal sender As Object, ByVal e As PlaceOrderCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub ProcessFullfilmentPurchaseOrderListCompletedEventHandler(ByVal sender As Object, ByVal e As ProcessFullfilmentPurchaseOrderListCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub ProvisionCompletedEventHandler(ByVal sender As Object, ByVal e As ProvisionCompletedEventArgs)
    
    ''' <summary>
    ''' Register and RegisterWithNetwork, above, are different delegates with different args types
    ''' despite the shared prefix.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub RegisterCompletedEventHandler(ByVal sender As Object, ByVal e As RegisterCompletedEventArgs)
    
    ''' <summary>
    ''' Serializable and XmlTypeAttribute let XmlSerializer carry this enum in service messages
    ''' under the service's XML namespace. It writes the member name, here Home or Work, as text, so
    ''' renaming a member changes the wire value, and an incoming name the enum lacks makes
    ''' deserialization fail.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Enum AddressType
        ''' <summary>
        ''' Home is 0, so an AddressType field that is never assigned holds Home, not an empty or
        ''' unknown value.
        ''' </summary>
        Home
        Work
    End Enum
    
    ''' <summary>
    ''' Members number implicitly from NotSpecified = 0 to Other = 10. Inserting or reordering
    ''' members shifts those integers, which matters wherever a value is stored or compared as a
    ''' number, but not in XML, where only the name travels.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Enum EmploymentStatus
        NotSpecified
        FullTime
        LongTerm
        ''' <summary>
        ''' Shortened names such as SelfEmpl and HousePrsn are sent exactly as written, because the
        ''' member name is the serialized value.
        ''' </summary>
        SelfEmpl
        Student
        HousePrsn
        Retired
        PartTime
        ShortTerm
        Unemployed
        Other
    End Enum
    
    ''' <summary>
    ''' Nine members numbered 0 to 8; NotSpecified is 0 and is therefore the value of an unassigned
    ''' field.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Enum EmploymentType
        NotSpecified
        Management
        Professional
        Supervisor
        Skilled
        SemiSkilled
        Unskilled
        Junior
        Other
    End Enum
    
    ''' <summary>
    ''' Gender has no NotSpecified member, unlike the neighbouring enums. Male is 0, so an
    ''' unassigned Gender reads as Male and cannot be told apart from an explicit choice.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Enum Gender
        Male
        Female
    End Enum
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Enum MaritalStatus
        NotSpecified
        Divorced
        Married
        Partnered
        Separated
        ''' <summary>
        ''' The brackets escape the VB keyword Single; the member's name, and therefore its XML text
        ''' and its ToString result, is plain Single.
        ''' </summary>
        [Single]
        Widowed
        Other
    End Enum
    
    ''' <summary>
    ''' Six members, 0 to 5, with Other as the catch-all; only these names can be written or read,
    ''' so a network not listed here can be expressed only as Other.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Enum NetworkType
        Vodafone
        O2
        Orange
        TMobile
        Virgin
        Other
    End Enum
    
    ''' <summary>
    ''' SaleOrder is 0 and the default; the member names, including PurchersOrder exactly as
    ''' written, are the values placed in XML.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Enum OrderType
        SaleOrder
        PurchersOrder
        StockTransfer
        Distribution
        SiteDespatch
    End Enum
    
    ''' <summary>
    ''' There are just two values: DirectDebit = 0 is the default, so an unassigned PaymentType
    ''' reads as DirectDebit until BillMe is set.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Enum PaymentType
        DirectDebit
        BillMe
    End Enum
    
    ''' <summary>
    ''' Nine members from NotSpecified = 0 to Other = 8; as elsewhere, the XML value is the name,
    ''' and the integer matters only in code.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Enum ResidentialStatus
        NotSpecified
        Owner
        Council
        Unfurnished
        Parents
        Furnished
        OtherTenant
        JointOwner
        Other
    End Enum
    
    ''' <summary>
    ''' PayMonthly = 0 and ThreePay = 1, so PayMonthly is what an unassigned SaleType holds.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Enum SaleType
        PayMonthly
        ThreePay
    End Enum
    
End Namespace
