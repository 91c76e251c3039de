' Calls a remote SOAP web service that updates order placements, and defines the data classes that
' XmlSerializer maps to that service's XML namespace. The wsIntegration client offers each remote
' operation in up to three forms: a blocking Invoke, a Begin/End pair built on IAsyncResult, and
' an event-based Async method. Every form passes the operation name plus an Object array of
' arguments in a fixed order, and reads the return value from index 0 of the results array. The
' event-based form sends its completion through a cached SendOrPostCallback to a private handler,
' which raises the public Completed event only when someone has subscribed. The remaining classes
' are plain property bags; a few of them use Specified flags, a nullable element and XmlInclude to
' control which elements are written and which derived types are accepted.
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
    
    Partial Public Class wsIntegration
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Cached completion delegate for the event-based FulfilmentOrderPlacementUpdate call. It
        ''' stays Nothing until the first Async call creates it, and that same instance is then
        ''' reused for every later call. The two fields below follow the same rule for their own
        ''' operations.
        ''' </summary>
        Private FulfilmentOrderPlacementUpdateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion delegate for FulfilmentOrderPlacementDetailUpdateAsync. It is created on
        ''' first use and points at OnFulfilmentOrderPlacementDetailUpdateOperationCompleted.
        ''' </summary>
        Private FulfilmentOrderPlacementDetailUpdateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion delegate for FulfilmentOrderPlacementItemUpdateAsync. It is created on first
        ''' use and points at OnFulfilmentOrderPlacementItemUpdateOperationCompleted.
        ''' </summary>
        Private FulfilmentOrderPlacementItemUpdateOperationCompleted As System.Threading.SendOrPostCallback
        
        '''<remarks/>
        Public Event FulfilmentOrderPlacementUpdateCompleted As FulfilmentOrderPlacementUpdateCompletedEventHandler
        
        '''<remarks/>
        Public Event FulfilmentOrderPlacementDetailUpdateCompleted As FulfilmentOrderPlacementDetailUpdateCompletedEventHandler
        
        '''<remarks/>
        Public Event FulfilmentOrderPlacementItemUpdateCompleted As FulfilmentOrderPlacementItemUpdateCompletedEventHandler
        
        '''<remarks/>
        Public Function BeginFulfilmentOrderPlacementUpdate(ByVal strFileName As String, ByVal intCreatedEmployeeID As Integer, ByVal intNoOfPurchaseOrders As Integer, ByVal strDealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the call without blocking. The four arguments are packed in the order the
            ' remote operation expects them. The name string must match a SOAP method on this
            ' class, because the base protocol finds the message layout by that name. The returned
            ' IAsyncResult must later be handed to EndFulfilmentOrderPlacementUpdate.
            Return Me.BeginInvoke("FulfilmentOrderPlacementUpdate", New Object() {strFileName, intCreatedEmployeeID, intNoOfPurchaseOrders, strDealerCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndFulfilmentOrderPlacementUpdate(ByVal asyncResult As System.IAsyncResult) As Boolean
            ' EndInvoke blocks until the call started by BeginFulfilmentOrderPlacementUpdate
            ' finishes. It rethrows any SOAP fault or transport error from that call, so a failure
            ' appears here and not in Begin.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Index 0 holds the operation's return value. With Option Strict Off, the conversion
            ' to Boolean is checked only at run time.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FulfilmentOrderPlacementUpdateAsync(ByVal strFileName As String, ByVal intCreatedEmployeeID As Integer, ByVal intNoOfPurchaseOrders As Integer, ByVal strDealerCode As String)
            ' This overload passes Nothing as userState, so CancelAsync cannot later single out
            ' this call by a distinct state object.
            Me.FulfilmentOrderPlacementUpdateAsync(strFileName, intCreatedEmployeeID, intNoOfPurchaseOrders, strDealerCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub FulfilmentOrderPlacementUpdateAsync(ByVal strFileName As String, ByVal intCreatedEmployeeID As Integer, ByVal intNoOfPurchaseOrders As Integer, ByVal strDealerCode As String, ByVal userState As Object)
            ' Creates the completion delegate only once; every later call skips this and reuses
            ' the stored one.
            If (Me.FulfilmentOrderPlacementUpdateOperationCompleted Is Nothing) Then
                Me.FulfilmentOrderPlacementUpdateOperationCompleted = AddressOf Me.OnFulfilmentOrderPlacementUpdateOperationCompleted
            End If
            ' Queues the request and returns at once. When the call ends, the base class invokes
            ' the cached delegate with the completion data. userState comes back unchanged in that
            ' data, which is how callers tell concurrent calls apart and how CancelAsync picks one
            ' out.
            Me.InvokeAsync("FulfilmentOrderPlacementUpdate", New Object() {strFileName, intCreatedEmployeeID, intNoOfPurchaseOrders, strDealerCode}, Me.FulfilmentOrderPlacementUpdateOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the event-based call. It turns the base class's generic
        ''' completion data into the event arguments specific to this operation.
        ''' </summary>
        Private Sub OnFulfilmentOrderPlacementUpdateOperationCompleted(ByVal arg As Object)
            ' FulfilmentOrderPlacementUpdateCompletedEvent is the hidden delegate field Visual
            ' Basic creates for the event. When it is Nothing, no one is listening, so the cast
            ' and the new arguments object are skipped and the result is dropped.
            If (Not (Me.FulfilmentOrderPlacementUpdateCompletedEvent) Is Nothing) Then
                ' The base class hands this callback an InvokeCompletedEventArgs, which carries
                ' the results array, any error, the cancel flag and the caller's state.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four values are forwarded unchanged. Subscribers should check Error and
                ' Cancelled before they read the result.
                RaiseEvent FulfilmentOrderPlacementUpdateCompleted(Me, New FulfilmentOrderPlacementUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices_1/wsIntegration/FulfilmentOrderPlacementDetailUp"& _ 
            "date", RequestNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FulfilmentOrderPlacementDetailUpdate(ByVal dsSource As System.Data.DataSet, ByVal strDealerCode As String) As System.Data.DataSet
            ' Blocks until the reply arrives. The SoapDocumentMethod attribute makes the message
            ' literal and wrapped, so dsSource and strDealerCode are written, in this order, as
            ' children of a single element named after the operation. A SOAP fault comes back as
            ' an exception thrown from Invoke.
            Dim results() As Object = Me.Invoke("FulfilmentOrderPlacementDetailUpdate", New Object() {dsSource, strDealerCode})
            ' Index 0 of the results holds the reply's return value, cast to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginFulfilmentOrderPlacementDetailUpdate(ByVal dsSource As System.Data.DataSet, ByVal strDealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking start of the same detail update. The operation name and argument order
            ' must stay in step with the blocking method above, or the request will not match its
            ' message layout.
            Return Me.BeginInvoke("FulfilmentOrderPlacementDetailUpdate", New Object() {dsSource, strDealerCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndFulfilmentOrderPlacementDetailUpdate(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Waits for the detail call to end and rethrows its error, if any. asyncResult must be
            ' the object returned by BeginFulfilmentOrderPlacementDetailUpdate.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FulfilmentOrderPlacementDetailUpdateAsync(ByVal dsSource As System.Data.DataSet, ByVal strDealerCode As String)
            ' Forwards to the full overload with a Nothing userState.
            Me.FulfilmentOrderPlacementDetailUpdateAsync(dsSource, strDealerCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub FulfilmentOrderPlacementDetailUpdateAsync(ByVal dsSource As System.Data.DataSet, ByVal strDealerCode As String, ByVal userState As Object)
            ' Builds the detail-update completion delegate on the first call only.
            If (Me.FulfilmentOrderPlacementDetailUpdateOperationCompleted Is Nothing) Then
                Me.FulfilmentOrderPlacementDetailUpdateOperationCompleted = AddressOf Me.OnFulfilmentOrderPlacementDetailUpdateOperationCompleted
            End If
            ' Queues the detail update. On completion, the cached delegate runs
            ' OnFulfilmentOrderPlacementDetailUpdateOperationCompleted, with userState carried
            ' through.
            Me.InvokeAsync("FulfilmentOrderPlacementDetailUpdate", New Object() {dsSource, strDealerCode}, Me.FulfilmentOrderPlacementDetailUpdateOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the generic completion data for the detail update into
        ''' FulfilmentOrderPlacementDetailUpdateCompletedEventArgs.
        ''' </summary>
        Private Sub OnFulfilmentOrderPlacementDetailUpdateOperationCompleted(ByVal arg As Object)
            ' Does nothing when the event has no subscribers, so a detail result that nobody
            ' listens for is discarded.
            If (Not (Me.FulfilmentOrderPlacementDetailUpdateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through unchanged to the
                ' event's listeners.
                RaiseEvent FulfilmentOrderPlacementDetailUpdateCompleted(Me, New FulfilmentOrderPlacementDetailUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices_1/wsIntegration/FulfilmentOrderPlacementItemUpd"& _ 
            "ate", RequestNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FulfilmentOrderPlacementItemUpdate(ByVal dsSource As System.Data.DataSet, ByVal strDealerCode As String) As System.Data.DataSet
            ' Same pattern as the detail update, but for the item operation. The blocking call
            ' sends dsSource then strDealerCode inside one wrapped literal element, and throws if
            ' the service returns a fault.
            Dim results() As Object = Me.Invoke("FulfilmentOrderPlacementItemUpdate", New Object() {dsSource, strDealerCode})
            ' The reply's first result is cast to DataSet and returned.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginFulfilmentOrderPlacementItemUpdate(ByVal dsSource As System.Data.DataSet, ByVal strDealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking start of the item update. Keep the name and argument order identical to
            ' the blocking method above.
            Return Me.BeginInvoke("FulfilmentOrderPlacementItemUpdate", New Object() {dsSource, strDealerCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndFulfilmentOrderPlacementItemUpdate(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Blocks until the item call started by BeginFulfilmentOrderPlacementItemUpdate
            ' finishes. It rethrows that call's error, if any.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FulfilmentOrderPlacementItemUpdateAsync(ByVal dsSource As System.Data.DataSet, ByVal strDealerCode As String)
            ' Forwards with a Nothing userState.
            Me.FulfilmentOrderPlacementItemUpdateAsync(dsSource, strDealerCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub FulfilmentOrderPlacementItemUpdateAsync(ByVal dsSource As System.Data.DataSet, ByVal strDealerCode As String, ByVal userState As Object)
            ' Creates the item-update completion delegate once and keeps it for later calls.
            If (Me.FulfilmentOrderPlacementItemUpdateOperationCompleted Is Nothing) Then
                Me.FulfilmentOrderPlacementItemUpdateOperationCompleted = AddressOf Me.OnFulfilmentOrderPlacementItemUpdateOperationCompleted
            End If
            ' Queues the item update. OnFulfilmentOrderPlacementItemUpdateOperationCompleted runs
            ' when it ends, and receives userState back.
            Me.InvokeAsync("FulfilmentOrderPlacementItemUpdate", New Object() {dsSource, strDealerCode}, Me.FulfilmentOrderPlacementItemUpdateOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds the item-specific event arguments from the base class's completion data.
        ''' </summary>
        Private Sub OnFulfilmentOrderPlacementItemUpdateOperationCompleted(ByVal arg As Object)
            ' Skips all work when FulfilmentOrderPlacementItemUpdateCompleted has no handlers
            ' attached.
            If (Not (Me.FulfilmentOrderPlacementItemUpdateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Listeners receive the raw results array, the error, the cancel flag and the
                ' caller's state exactly as the base class reported them.
                RaiseEvent FulfilmentOrderPlacementItemUpdateCompleted(Me, New FulfilmentOrderPlacementItemUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending event-based call that was started with this userState. That
            ' call's Completed event then reports Cancelled as True. Shadows re-declares the base
            ' method on this type and passes straight through to it.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for an absolute URL whose host is localhost, in any letter case, and
        ''' whose port is 1024 or higher. Every other URL gives False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or empty input returns False before the Uri constructor is reached.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes the Uri constructor throw UriFormatException
            ' instead of returning False.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Class RetailerDetails
        
        ''' <summary>
        ''' XmlSerializer writes each public property of this class as a child element named exactly
        ''' like the property, in the namespace given by XmlType. Renaming a property therefore
        ''' changes the XML. Like every class below, it is Serializable, stepped over by the
        ''' debugger, and opened as code in the designer.
        ''' </summary>
        Private sellerIdField As String
        
        ''' <summary>
        ''' String properties such as this one are left out of the XML when they are Nothing, and
        ''' read back as Nothing when their element is absent.
        ''' </summary>
        Private nameField As String
        
        Private storePostCodeField As String
        
        '''<remarks/>
        Public Property sellerId() As String
            Get
                Return Me.sellerIdField
            End Get
            Set
                Me.sellerIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property storePostCode() As String
            Get
                Return Me.storePostCodeField
            End Get
            Set
                Me.storePostCodeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Class SupplierRespond
        
        ''' <summary>
        ''' Three string values of a response. Any that are Nothing produce no element, and any
        ''' missing element leaves its property Nothing after reading.
        ''' </summary>
        Private orderStatusField As String
        
        Private supplierOrderNoField As String
        
        Private errorStringField As String
        
        '''<remarks/>
        Public Property OrderStatus() As String
            Get
                Return Me.orderStatusField
            End Get
            Set
                Me.orderStatusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SupplierOrderNo() As String
            Get
                Return Me.supplierOrderNoField
            End Get
            Set
                Me.supplierOrderNoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErrorString() As String
            Get
                Return Me.errorStringField
            End Get
            Set
                Me.errorStringField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Class DeliveryAddress
        
        ''' <summary>
        ''' Ten string fields, each serialized under its property name, spelling as it stands. No
        ''' field is checked or required here, so an empty address serializes as an empty element.
        ''' </summary>
        Private addessIDField As String
        
        Private addressLine1Field As String
        
        Private addressLine2Field As String
        
        Private addressLine3Field As String
        
        Private addressLine4Field As String
        
        Private addressLine5Field As String
        
        Private cityField As String
        
        Private stateField As String
        
        Private postCodeField As String
        
        Private countryField As String
        
        '''<remarks/>
        Public Property AddessID() As String
            Get
                Return Me.addessIDField
            End Get
            Set
                Me.addessIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AddressLine1() As String
            Get
                Return Me.addressLine1Field
            End Get
            Set
                Me.addressLine1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AddressLine2() As String
            Get
                Return Me.addressLine2Field
            End Get
            Set
                Me.addressLine2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AddressLine3() As String
            Get
                Return Me.addressLine3Field
            End Get
            Set
                Me.addressLine3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AddressLine4() As String
            Get
                Return Me.addressLine4Field
            End Get
            Set
                Me.addressLine4Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AddressLine5() As String
            Get
                Return Me.addressLine5Field
            End Get
            Set
                Me.addressLine5Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property State() As String
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PostCode() As String
            Get
                Return Me.postCodeField
            End Get
            Set
                Me.postCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Country() As String
            Get
                Return Me.countryField
            End Get
            Set
                Me.countryField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Class CustomerDetails
        
        ''' <summary>
        ''' Four string name fields. The element names are the property names as written, including
        ''' their letter case.
        ''' </summary>
        Private companynameField As String
        
        Private customerTitleField As String
        
        Private customerFristNameField As String
        
        Private customerLastNameField As String
        
        '''<remarks/>
        Public Property Companyname() As String
            Get
                Return Me.companynameField
            End Get
            Set
                Me.companynameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CustomerTitle() As String
            Get
                Return Me.customerTitleField
            End Get
            Set
                Me.customerTitleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CustomerFristName() As String
            Get
                Return Me.customerFristNameField
            End Get
            Set
                Me.customerFristNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CustomerLastName() As String
            Get
                Return Me.customerLastNameField
            End Get
            Set
                Me.customerLastNameField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Class Handset
        
        ''' <summary>
        ''' Three string identifiers, held as text with no format check, so leading zeros or other
        ''' characters pass through unchanged.
        ''' </summary>
        Private iccidField As String
        
        Private imeiField As String
        
        Private msisdnField As String
        
        '''<remarks/>
        Public Property iccid() As String
            Get
                Return Me.iccidField
            End Get
            Set
                Me.iccidField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property imei() As String
            Get
                Return Me.imeiField
            End Get
            Set
                Me.imeiField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property msisdn() As String
            Get
                Return Me.msisdnField
            End Get
            Set
                Me.msisdnField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Class DealerDeposit
        
        ''' <summary>
        ''' amount is a Double value type with no Specified flag, so it is always written, as 0 when
        ''' it was never set.
        ''' </summary>
        Private amountField As Double
        
        ''' <summary>
        ''' reference is a string and is left out when Nothing.
        ''' </summary>
        Private referenceField As String
        
        '''<remarks/>
        Public Property amount() As Double
            Get
                Return Me.amountField
            End Get
            Set
                Me.amountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property reference() As String
            Get
                Return Me.referenceField
            End Get
            Set
                Me.referenceField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Class Order
        
        ''' <summary>
        ''' The four text fields are written only when they are not Nothing. additions is the only
        ''' repeated value in this class.
        ''' </summary>
        Private catalogueField As String
        
        Private propositionField As String
        
        Private tariffField As String
        
        Private deviceField As String
        
        ''' <summary>
        ''' An array becomes a wrapper element named additions, with one child per entry; by
        ''' XmlSerializer's default, each child is named string. Nothing writes no wrapper, and an
        ''' empty array writes an empty wrapper.
        ''' </summary>
        Private additionsField() As String
        
        '''<remarks/>
        Public Property catalogue() As String
            Get
                Return Me.catalogueField
            End Get
            Set
                Me.catalogueField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property proposition() As String
            Get
                Return Me.propositionField
            End Get
            Set
                Me.propositionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property tariff() As String
            Get
                Return Me.tariffField
            End Get
            Set
                Me.tariffField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property device() As String
            Get
                Return Me.deviceField
            End Get
            Set
                Me.deviceField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property additions() As String()
            Get
                Return Me.additionsField
            End Get
            Set
                Me.additionsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Class IntentionToPort
        
        Private msisdnField As String
        
        ''' <summary>
        ''' network and tariffType are value types without a Specified flag, so both are always
        ''' written, even when never set.
        ''' </summary>
        Private networkField As NetworkType
        
        Private tariffTypeField As TariffType
        
        '''<remarks/>
        Public Property msisdn() As String
            Get
                Return Me.msisdnField
            End Get
            Set
                Me.msisdnField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property network() As NetworkType
            Get
                Return Me.networkField
            End Get
            Set
                Me.networkField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property tariffType() As TariffType
            Get
                Return Me.tariffTypeField
            End Get
            Set
                Me.tariffTypeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Class BankDetails
        
        ''' <summary>
        ''' Three string fields, stored and sent as given, with no masking or format check in this
        ''' class.
        ''' </summary>
        Private accountHolderField As String
        
        Private accountNumberField As String
        
        Private sortCodeField As String
        
        '''<remarks/>
        Public Property accountHolder() As String
            Get
                Return Me.accountHolderField
            End Get
            Set
                Me.accountHolderField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property accountNumber() As String
            Get
                Return Me.accountNumberField
            End Get
            Set
                Me.accountNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sortCode() As String
            Get
                Return Me.sortCodeField
            End Get
            Set
                Me.sortCodeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Class Telephone
        
        ''' <summary>
        ''' areaCode and number are kept as separate strings. Nothing joins them, so each becomes
        ''' its own element.
        ''' </summary>
        Private areaCodeField As String
        
        Private numberField As String
        
        '''<remarks/>
        Public Property areaCode() As String
            Get
                Return Me.areaCodeField
            End Get
            Set
                Me.areaCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property number() As String
            Get
                Return Me.numberField
            End Get
            Set
                Me.numberField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Class EmailAddress
        
        ''' <summary>
        ''' address is written only when it is not Nothing.
        ''' </summary>
        Private addressField As String
        
        Private addressTypeField As AddressType
        
        ''' <summary>
        ''' Backs addressTypeSpecified. XmlSerializer recognizes that flag by its name: it writes
        ''' addressType only when the flag is True, and sets the flag to True when addressType is
        ''' read. Example: setting addressType to a value but leaving this False writes no
        ''' addressType element.
        ''' </summary>
        Private addressTypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Backs addressTypeSpecified1, which is serialized as an element literally named
        ''' addressTypeSpecified. The two Booleans are independent: setting one does not change the
        ''' other.
        ''' </summary>
        Private addressTypeSpecified1Field As Boolean
        
        '''<remarks/>
        Public Property address() As String
            Get
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property addressType() As AddressType
            Get
                Return Me.addressTypeField
            End Get
            Set
                Me.addressTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property addressTypeSpecified() As Boolean
            Get
                ' XmlIgnore keeps this flag out of the XML itself; it only steers whether
                ' addressType is written.
                Return Me.addressTypeFieldSpecified
            End Get
            Set
                Me.addressTypeFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("addressTypeSpecified")>  _
        Public Property addressTypeSpecified1() As Boolean
            Get
                ' This value is always written, as an element named addressTypeSpecified, because
                ' Boolean has no omitted state here.
                Return Me.addressTypeSpecified1Field
            End Get
            Set
                Me.addressTypeSpecified1Field = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Class AddressHistory
        
        ''' <summary>
        ''' currentAddress is typed BillableAddress, which is MustInherit. A value must therefore be
        ''' a derived instance such as UKAddress, written with an xsi:type attribute so the reader
        ''' knows which class to create.
        ''' </summary>
        Private currentAddressField As BillableAddress
        
        ''' <summary>
        ''' The previous addresses take any AbstractAddress subtype that XmlInclude names, such as
        ''' UKAddress. Nothing leaves the element out.
        ''' </summary>
        Private previousAddressField As AbstractAddress
        
        Private previousPreviousAddressField As AbstractAddress
        
        '''<remarks/>
        Public Property currentAddress() As BillableAddress
            Get
                Return Me.currentAddressField
            End Get
            Set
                Me.currentAddressField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property previousAddress() As AbstractAddress
            Get
                Return Me.previousAddressField
            End Get
            Set
                Me.previousAddressField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property previousPreviousAddress() As AbstractAddress
            Get
                Return Me.previousPreviousAddressField
            End Get
            Set
                Me.previousPreviousAddressField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UKAddress))>  _
    Public MustInherit Class BillableAddress
        Inherits AbstractAddress
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BillableAddress)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UKAddress))>  _
    Public MustInherit Class AbstractAddress
        
        ''' <summary>
        ''' Every address subtype inherits this duration, which is written before the subtype's own
        ''' fields. When it is Nothing, the element is omitted.
        ''' </summary>
        Private durationField As Duration
        
        '''<remarks/>
        Public Property duration() As Duration
            Get
                Return Me.durationField
            End Get
            Set
                Me.durationField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Class Duration
        
        ''' <summary>
        ''' years and months are Integer values, always written and 0 when unset. Nothing here
        ''' normalizes them, so 0 years and 14 months stays exactly as given.
        ''' </summary>
        Private yearsField As Integer
        
        Private monthsField As Integer
        
        '''<remarks/>
        Public Property years() As Integer
            Get
                Return Me.yearsField
            End Get
            Set
                Me.yearsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property months() As Integer
            Get
                Return Me.monthsField
            End Get
            Set
                Me.monthsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Class UKAddress
        Inherits BillableAddress
        
        ''' <summary>
        ''' These string fields are written after the inherited duration and left out when they are
        ''' Nothing.
        ''' </summary>
        Private streetNameField As String
        
        Private houseNameField As String
        
        Private postcodeField As String
        
        Private countyField As String
        
        Private houseNumberField As String
        
        Private flatNumberField As String
        
        Private townField As String
        
        Private localityField As String
        
        ''' <summary>
        ''' Communal is a Nullable Boolean with IsNullable True. Nothing is written as an element
        ''' marked xsi:nil="true" rather than being left out, and reading that element yields
        ''' Nothing again.
        ''' </summary>
        Private communalField As System.Nullable(Of Boolean)
        
        ''' <summary>
        ''' AddressId is a plain string and is omitted when Nothing.
        ''' </summary>
        Private addressIdField As String
        
        '''<remarks/>
        Public Property streetName() As String
            Get
                Return Me.streetNameField
            End Get
            Set
                Me.streetNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property houseName() As String
            Get
                Return Me.houseNameField
            End Get
            Set
                Me.houseNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property postcode() As String
            Get
                Return Me.postcodeField
            End Get
            Set
                Me.postcodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property county() As String
            Get
                Return Me.countyField
            End Get
            Set
                Me.countyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property houseNumber() As String
            Get
                Return Me.houseNumberField
            End Get
            Set
                Me.houseNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property flatNumber() As String
            Get
                Return Me.flatNumberField
            End Get
            Set
                Me.flatNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property town() As String
            Get
                Return Me.townField
            End Get
            Set
                Me.townField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property locality() As String
            Get
                Return Me.localityField
            End Get
            Set
                Me.localityField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Communal() As System.Nullable(Of Boolean)
            Get
                Return Me.communalField
            End Get
            Set
                Me.communalField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AddressId() As String
            Get
                Return Me.addressIdField
            End Get
            Set
                Me.addressIdField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Class DateHolder
        
        ''' <summary>
        ''' Date is a value type, so value is always written. If it was never set, it holds Date's
        ''' default value, which is still sent.
        ''' </summary>
        Private valueField As Date
        
        '''<remarks/>
        Public Property value() As Date
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")>  _
    Public Class Customer
        
        ''' <summary>
        ''' maidenName, initial, firstName and surname are strings and are omitted when Nothing.
        ''' </summary>
        Private maidenNameField As String
        
        ''' <summary>
        ''' maritalStatus, employmentStatus and residentialStatus are enum values with no Specified
        ''' flag, so all three are always written.
        ''' </summary>
        Private maritalStatusField As MaritalStatus
        
        Private employmentStatusField As EmploymentStatus
        
        Private residentialStatusField As ResidentialStatus
        
        Private initialField As String
        
        ''' <summary>
        ''' title and gender are also always written, since nothing marks them as unset.
        ''' </summary>
        Private titleField As Title
        
        Private genderField As Gender
        
        ''' <summary>
        ''' dob holds a DateHolder reference instead of a bare Date, so leaving it Nothing omits the
        ''' birth date element, which a Date field could not do.
        ''' </summary>
        Private dobField As DateHolder
        
        Private firstNameField As String
        
        Private surnameField As String
        
        Private employmentTypeField As EmploymentType
        
        ''' <summary>
        ''' Same convention as EmailAddress: employmentType is written only when this flag is True,
        ''' and the flag is set to True when employmentType is read.
        ''' </summary>
        Private employmentTypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Backs a separate element literally named employmentTypeSpecified. It does not affect
        ''' whether employmentType itself is written.
        ''' </summary>
        Private employmentTypeSpecified1Field As Boolean
        
        ''' <summary>
        ''' Both Durations are references and are written only when they are set, each as years and
        ''' months.
        ''' </summary>
        Private timeWithEmployerField As Duration
        
        Private timeWithBankField As Duration
        
        '''<remarks/>
        Public Property maidenName() As String
            Get
                Return Me.maidenNameField
            End Get
            Set
                Me.maidenNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property maritalStatus() As MaritalStatus
            Get
                Return Me.maritalStatusField
            End Get
            Set
                Me.maritalStatusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property employmentStatus() As EmploymentStatus
            Get
                Return Me.employmentStatusField
            End Get
            Set
                Me.employmentStatusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property residentialStatus() As ResidentialStatus
            Get
                Return Me.residentialStatusField
            End Get
            Set
                Me.residentialStatusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property initial() As String
            Get
                Return Me.initialField
            End Get
            Set
                Me.initialField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property title() As Title
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property gender() As Gender
            Get
                Return Me.genderField
            End Get
            Set
                Me.genderField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property dob() As DateHolder
            Get
                Return Me.dobField
            End Get
            Set
                Me.dobField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property firstName() As String
            Get
                Return Me.firstNameField
            End Get
            Set
                Me.firstNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property surname() As String
            Get
                Return Me.surnameField
            End Get
            Set
                Me.surnameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property employmentType() As EmploymentType
            Get
                Return Me.employmentTypeField
            End Get
            Set
                Me.employmentTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property employmentTypeSpecified() As Boolean
            Get
                ' XmlIgnore keeps this flag out of the message; it only controls whether
                ' employmentType appears.
                Return Me.employmentTypeFieldSpecified
            End Get
            Set
                Me.employmentTypeFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("employmentTypeSpecified")>  _
        Public Property employmentTypeSpecified1() As Boolean
            Get
                ' Always written, as employmentTypeSpecified, because a Boolean cannot be omitted
                ' here.
                Return Me.employmentTypeSpecified1Field
            End Get
            Set
                Me.employmentTypeSpecified1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property timeWithEmployer() As Duration
            Get
                Return Me.timeWithEmployerField
            End Get
            Set
                Me.timeWithEmployerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property timeWithBank() As Duration
            Get
                Return Me.timeWithBankField
            End Get
            Set
                Me.timeWithBankField = value
            End Set
        End Property
    End Class
    
End Namespace
