' Client-side calls to a remote SOAP service that places, amends, changes, cancels and exports
' orders, mostly offered in three calling styles over the same named operation. The synchronous
' methods call Invoke and block until the reply arrives. The Begin/End pairs split that into a
' start that returns an IAsyncResult and a finish that unpacks the reply. The Async overloads
' start the call and later raise a Completed event. Every style packs its arguments into an object
' array in declaration order and reads results back by position: index 0 is the return value and
' index 1, when present, is the DataSet returned through a ByRef parameter.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsi
    
    Partial Public Class wsIntegration
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Starts the PlaceZeroValuePurchaseOrderPlacing call without blocking and returns at once;
        ''' the reply is only available by passing the returned IAsyncResult to
        ''' EndPlaceZeroValuePurchaseOrderPlacing. The base class uses the operation name string to
        ''' find the SOAP description of the same-named method in this class, so the string must
        ''' match that method's name exactly. ds is ByVal here because the updated DataSet comes
        ''' back through the End method instead.
        ''' </summary>
        Public Function BeginPlaceZeroValuePurchaseOrderPlacing(ByVal ds As System.Data.DataSet, ByVal OrderReference As String, ByVal AllowSplit As Boolean, ByVal Customer As CustomerDetails, ByVal DeliveryDetails As DeliveryAddress, ByVal DeliveryInstration As String, ByVal OrderType As OrderType, ByVal Channel As String, ByVal UserName As String, ByVal Password As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PlaceZeroValuePurchaseOrderPlacing", New Object() {ds, OrderReference, AllowSplit, Customer, DeliveryDetails, DeliveryInstration, OrderType, Channel, UserName, Password, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks until the call begun with asyncResult finishes; an error raised by the service or
        ''' the transport surfaces here as an exception rather than at the Begin call.
        ''' </summary>
        Public Function EndPlaceZeroValuePurchaseOrderPlacing(ByVal asyncResult As System.IAsyncResult, ByRef ds As System.Data.DataSet) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Index 1 holds the DataSet the service sends back for the ByRef parameter, and it
            ' replaces whatever reference the caller's variable held, so that variable no longer
            ' points at the DataSet handed to Begin.
            ds = CType(results(1),System.Data.DataSet)
            ' Index 0 is the operation's return value; a Nothing entry passes through CType as
            ' Nothing rather than throwing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState; such a call cannot be singled out
        ''' later by CancelAsync, which matches on the userState object.
        ''' </summary>
        Public Overloads Sub PlaceZeroValuePurchaseOrderPlacingAsync(ByVal ds As System.Data.DataSet, ByVal OrderReference As String, ByVal AllowSplit As Boolean, ByVal Customer As CustomerDetails, ByVal DeliveryDetails As DeliveryAddress, ByVal DeliveryInstration As String, ByVal OrderType As OrderType, ByVal Channel As String, ByVal UserName As String, ByVal Password As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String)
            Me.PlaceZeroValuePurchaseOrderPlacingAsync(ds, OrderReference, AllowSplit, Customer, DeliveryDetails, DeliveryInstration, OrderType, Channel, UserName, Password, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based start: the reply is delivered through the
        ''' PlaceZeroValuePurchaseOrderPlacingCompleted event, raised on the synchronization context
        ''' captured here, so a caller on a UI thread gets the event back on that thread.
        ''' </summary>
        Public Overloads Sub PlaceZeroValuePurchaseOrderPlacingAsync(ByVal ds As System.Data.DataSet, ByVal OrderReference As String, ByVal AllowSplit As Boolean, ByVal Customer As CustomerDetails, ByVal DeliveryDetails As DeliveryAddress, ByVal DeliveryInstration As String, ByVal OrderType As OrderType, ByVal Channel As String, ByVal UserName As String, ByVal Password As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String, ByVal userState As Object)
            ' The completion delegate is built on first use and then kept in the field, so
            ' repeated calls reuse one delegate instead of allocating a new one each time.
            If (Me.PlaceZeroValuePurchaseOrderPlacingOperationCompleted Is Nothing) Then
                Me.PlaceZeroValuePurchaseOrderPlacingOperationCompleted = AddressOf Me.OnPlaceZeroValuePurchaseOrderPlacingOperationCompleted
            End If
            ' The argument array must list values in the same order as the operation's parameters,
            ' because the base class serializes them by position; swapping two values of the same
            ' type, such as SendingSiteGenericCode and ReceivingSiteGenericCode, would still
            ' compile but send each value under the other's element.
            Me.InvokeAsync("PlaceZeroValuePurchaseOrderPlacing", New Object() {ds, OrderReference, AllowSplit, Customer, DeliveryDetails, DeliveryInstration, OrderType, Channel, UserName, Password, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode}, Me.PlaceZeroValuePurchaseOrderPlacingOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous call ends, whether it succeeded, failed or was cancelled; all
        ''' three outcomes go through the same event and are told apart by the Error and Cancelled
        ''' values carried over from arg.
        ''' </summary>
        Private Sub OnPlaceZeroValuePurchaseOrderPlacingOperationCompleted(ByVal arg As Object)
            ' PlaceZeroValuePurchaseOrderPlacingCompletedEvent is the hidden backing field Visual
            ' Basic creates for the event; testing it skips building event args when no handler is
            ' attached, and in that case the reply is simply dropped.
            If (Not (Me.PlaceZeroValuePurchaseOrderPlacingCompletedEvent) Is Nothing) Then
                ' The base class hands its completion data over as a plain Object; the cast
                ' recovers Results, Error, Cancelled and UserState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Results array is passed on unchanged, so it has the same layout EndInvoke
                ' gives: return value at index 0, returned DataSet at index 1.
                RaiseEvent PlaceZeroValuePurchaseOrderPlacingCompleted(Me, New PlaceZeroValuePurchaseOrderPlacingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Synchronous DSZeroValuePurchaseOrderPlacing call. The attribute fixes the SOAPAction
        ''' value, built here from two string literals joined with &amp;, and selects literal,
        ''' wrapped messaging: the request body is one element named after the operation, holding
        ''' one child per parameter. Changing the action text or the namespaces makes the request
        ''' stop matching what the service expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/DSZeroValuePurchaseOrderPlac"& _ 
            "ing", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DSZeroValuePurchaseOrderPlacing(ByRef dsProductDetail As System.Data.DataSet, ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal Customer As CustomerDetails, ByVal DeliveryAddress As DeliveryAddress, ByVal DeliveryInstration As String, ByVal DeliveryServiceCode As String, ByVal SupplierName As String, ByVal SupplierGenCode As String, ByVal ReceivingSiteGenericCode As String, ByVal UserID As String, ByVal Password As String, ByVal SendingSiteGenericCode As String, ByVal DealerCode As String) As SupplierRespond
            ' Blocks the calling thread until the reply arrives or the request fails, and failures
            ' surface as exceptions from Invoke. SaleDate is a Date value, so it is always sent,
            ' even if the caller never set it.
            Dim results() As Object = Me.Invoke("DSZeroValuePurchaseOrderPlacing", New Object() {dsProductDetail, ChannelID, OrderReference, SaleDate, Customer, DeliveryAddress, DeliveryInstration, DeliveryServiceCode, SupplierName, SupplierGenCode, ReceivingSiteGenericCode, UserID, Password, SendingSiteGenericCode, DealerCode})
            ' dsProductDetail is ByRef, so after return it refers to the DataSet from index 1 of
            ' the reply and not to the one passed in. For example, a caller that passes D1 and
            ' gets a reply echoing D2 ends up holding D2, and receives the SupplierRespond from
            ' index 0 as the function result.
            dsProductDetail = CType(results(1),System.Data.DataSet)
            Return CType(results(0),SupplierRespond)
        End Function
        
        ''' <summary>
        ''' Pair each call with exactly one EndDSZeroValuePurchaseOrderPlacing on the returned
        ''' IAsyncResult, because that is the only place the SupplierRespond and the returned
        ''' DataSet become available. If callback is not Nothing, it runs when the call ends and is
        ''' the usual place to call End.
        ''' </summary>
        Public Function BeginDSZeroValuePurchaseOrderPlacing(ByVal dsProductDetail As System.Data.DataSet, ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal Customer As CustomerDetails, ByVal DeliveryAddress As DeliveryAddress, ByVal DeliveryInstration As String, ByVal DeliveryServiceCode As String, ByVal SupplierName As String, ByVal SupplierGenCode As String, ByVal ReceivingSiteGenericCode As String, ByVal UserID As String, ByVal Password As String, ByVal SendingSiteGenericCode As String, ByVal DealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DSZeroValuePurchaseOrderPlacing", New Object() {dsProductDetail, ChannelID, OrderReference, SaleDate, Customer, DeliveryAddress, DeliveryInstration, DeliveryServiceCode, SupplierName, SupplierGenCode, ReceivingSiteGenericCode, UserID, Password, SendingSiteGenericCode, DealerCode}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Does the same result unpacking as the synchronous form, with the return value cast to
        ''' SupplierRespond; calling it before the operation ends blocks until it does.
        ''' </summary>
        Public Function EndDSZeroValuePurchaseOrderPlacing(ByVal asyncResult As System.IAsyncResult, ByRef dsProductDetail As System.Data.DataSet) As SupplierRespond
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dsProductDetail = CType(results(1),System.Data.DataSet)
            Return CType(results(0),SupplierRespond)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState, so completion arrives only through
        ''' DSZeroValuePurchaseOrderPlacingCompleted, with no caller-chosen token to tell
        ''' overlapping calls apart.
        ''' </summary>
        Public Overloads Sub DSZeroValuePurchaseOrderPlacingAsync(ByVal dsProductDetail As System.Data.DataSet, ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal Customer As CustomerDetails, ByVal DeliveryAddress As DeliveryAddress, ByVal DeliveryInstration As String, ByVal DeliveryServiceCode As String, ByVal SupplierName As String, ByVal SupplierGenCode As String, ByVal ReceivingSiteGenericCode As String, ByVal UserID As String, ByVal Password As String, ByVal SendingSiteGenericCode As String, ByVal DealerCode As String)
            Me.DSZeroValuePurchaseOrderPlacingAsync(dsProductDetail, ChannelID, OrderReference, SaleDate, Customer, DeliveryAddress, DeliveryInstration, DeliveryServiceCode, SupplierName, SupplierGenCode, ReceivingSiteGenericCode, UserID, Password, SendingSiteGenericCode, DealerCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState travels untouched to the completion event and is the key CancelAsync uses, so
        ''' a distinct object per outstanding call lets the caller match replies and cancel one call
        ''' alone.
        ''' </summary>
        Public Overloads Sub DSZeroValuePurchaseOrderPlacingAsync(ByVal dsProductDetail As System.Data.DataSet, ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal Customer As CustomerDetails, ByVal DeliveryAddress As DeliveryAddress, ByVal DeliveryInstration As String, ByVal DeliveryServiceCode As String, ByVal SupplierName As String, ByVal SupplierGenCode As String, ByVal ReceivingSiteGenericCode As String, ByVal UserID As String, ByVal Password As String, ByVal SendingSiteGenericCode As String, ByVal DealerCode As String, ByVal userState As Object)
            If (Me.DSZeroValuePurchaseOrderPlacingOperationCompleted Is Nothing) Then
                Me.DSZeroValuePurchaseOrderPlacingOperationCompleted = AddressOf Me.OnDSZeroValuePurchaseOrderPlacingOperationCompleted
            End If
            ' The field set just above is passed as the callback; because the field is only filled
            ' when it is Nothing, it is not replaced once set.
            Me.InvokeAsync("DSZeroValuePurchaseOrderPlacing", New Object() {dsProductDetail, ChannelID, OrderReference, SaleDate, Customer, DeliveryAddress, DeliveryInstration, DeliveryServiceCode, SupplierName, SupplierGenCode, ReceivingSiteGenericCode, UserID, Password, SendingSiteGenericCode, DealerCode}, Me.DSZeroValuePurchaseOrderPlacingOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the base class completion into this operation's own event args type, so
        ''' DSZeroValuePurchaseOrderPlacingCompleted handlers receive only replies from this
        ''' operation.
        ''' </summary>
        Private Sub OnDSZeroValuePurchaseOrderPlacingOperationCompleted(ByVal arg As Object)
            If (Not (Me.DSZeroValuePurchaseOrderPlacingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Error carried over is not thrown here; a handler has to check it, and
                ' Cancelled, before relying on the results.
                RaiseEvent DSZeroValuePurchaseOrderPlacingCompleted(Me, New DSZeroValuePurchaseOrderPlacingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The attribute binds AmendZeroValueOrder to its own SOAPAction and namespaces; it is also
        ''' the metadata the Begin and Async forms reach through the "AmendZeroValueOrder" name
        ''' string. Unlike the DS operations, this one takes an OrderType and returns a DataSet
        ''' rather than a SupplierRespond.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/AmendZeroValueOrder", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AmendZeroValueOrder(ByRef ds As System.Data.DataSet, ByVal OrderReference As String, ByVal OrderType As OrderType, ByVal Channel As String, ByVal UserName As String, ByVal Password As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String) As System.Data.DataSet
            ' The nine values are sent in declaration order; ds goes out with the request and, on
            ' return, is replaced by the DataSet in the reply.
            Dim results() As Object = Me.Invoke("AmendZeroValueOrder", New Object() {ds, OrderReference, OrderType, Channel, UserName, Password, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode})
            ' Assigning index 1 to ds is what makes the ByRef parameter carry the service's
            ' returned DataSet back; the function result at index 0 is a separate DataSet.
            ds = CType(results(1),System.Data.DataSet)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starting form: the input DataSet is passed ByVal, and the returned one must be collected
        ''' from EndAmendZeroValueOrder.
        ''' </summary>
        Public Function BeginAmendZeroValueOrder(ByVal ds As System.Data.DataSet, ByVal OrderReference As String, ByVal OrderType As OrderType, ByVal Channel As String, ByVal UserName As String, ByVal Password As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("AmendZeroValueOrder", New Object() {ds, OrderReference, OrderType, Channel, UserName, Password, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Rethrows any failure of the call started by BeginAmendZeroValueOrder, and otherwise
        ''' returns the same pair of DataSets the synchronous form gives.
        ''' </summary>
        Public Function EndAmendZeroValueOrder(ByVal asyncResult As System.IAsyncResult, ByRef ds As System.Data.DataSet) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ds = CType(results(1),System.Data.DataSet)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Overload that supplies Nothing as userState.
        ''' </summary>
        Public Overloads Sub AmendZeroValueOrderAsync(ByVal ds As System.Data.DataSet, ByVal OrderReference As String, ByVal OrderType As OrderType, ByVal Channel As String, ByVal UserName As String, ByVal Password As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String)
            Me.AmendZeroValueOrderAsync(ds, OrderReference, OrderType, Channel, UserName, Password, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the same event-based pattern: a lazily created delegate, an argument array in
        ''' declaration order, and the reply delivered through AmendZeroValueOrderCompleted.
        ''' </summary>
        Public Overloads Sub AmendZeroValueOrderAsync(ByVal ds As System.Data.DataSet, ByVal OrderReference As String, ByVal OrderType As OrderType, ByVal Channel As String, ByVal UserName As String, ByVal Password As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String, ByVal userState As Object)
            If (Me.AmendZeroValueOrderOperationCompleted Is Nothing) Then
                Me.AmendZeroValueOrderOperationCompleted = AddressOf Me.OnAmendZeroValueOrderOperationCompleted
            End If
            ' If this array and the one in AmendZeroValueOrder ever differ in order or count, the
            ' two calling styles send different messages for the same arguments.
            Me.InvokeAsync("AmendZeroValueOrder", New Object() {ds, OrderReference, OrderType, Channel, UserName, Password, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode}, Me.AmendZeroValueOrderOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Does nothing when no handler is attached to AmendZeroValueOrderCompleted at the moment
        ''' the call finishes, so such a call ends without any notice.
        ''' </summary>
        Private Sub OnAmendZeroValueOrderOperationCompleted(ByVal arg As Object)
            If (Not (Me.AmendZeroValueOrderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps Results, Error, Cancelled and UserState into
                ' AmendZeroValueOrderCompletedEventArgs and raises the event with this client as
                ' sender, so one handler can serve several client instances.
                RaiseEvent AmendZeroValueOrderCompleted(Me, New AmendZeroValueOrderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' DSChangeZeroValueOrder sends a SupplierOrderRef alongside the customer's OrderReference
        ''' and a SaleDate; the attribute maps it to its own SOAPAction in the same namespace as the
        ''' other operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/DSChangeZeroValueOrder", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DSChangeZeroValueOrder(ByRef dsProductDetail As System.Data.DataSet, ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal SupplierOrderRef As String, ByVal SupplierName As String, ByVal ReceivingSiteGenericCode As String, ByVal UserID As String, ByVal Password As String, ByVal SendingSiteGenericCode As String, ByVal DealerCode As String) As SupplierRespond
            ' Positional order matters here as well: ChannelID, OrderReference and
            ' SupplierOrderRef are all strings, so a misordered array compiles but swaps their
            ' meaning in the message.
            Dim results() As Object = Me.Invoke("DSChangeZeroValueOrder", New Object() {dsProductDetail, ChannelID, OrderReference, SaleDate, SupplierOrderRef, SupplierName, ReceivingSiteGenericCode, UserID, Password, SendingSiteGenericCode, DealerCode})
            ' Replaces the caller's dsProductDetail with the DataSet the reply returns at index 1.
            dsProductDetail = CType(results(1),System.Data.DataSet)
            Return CType(results(0),SupplierRespond)
        End Function
        
        ''' <summary>
        ''' Begin form: the eleven request values follow the same order as in the synchronous
        ''' method, and callback and asyncState are handed straight to BeginInvoke.
        ''' </summary>
        Public Function BeginDSChangeZeroValueOrder(ByVal dsProductDetail As System.Data.DataSet, ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal SupplierOrderRef As String, ByVal SupplierName As String, ByVal ReceivingSiteGenericCode As String, ByVal UserID As String, ByVal Password As String, ByVal SendingSiteGenericCode As String, ByVal DealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DSChangeZeroValueOrder", New Object() {dsProductDetail, ChannelID, OrderReference, SaleDate, SupplierOrderRef, SupplierName, ReceivingSiteGenericCode, UserID, Password, SendingSiteGenericCode, DealerCode}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Takes the IAsyncResult from BeginDSChangeZeroValueOrder on this same client, blocks
        ''' until that call ends, then unpacks the SupplierRespond and the returned DataSet.
        ''' </summary>
        Public Function EndDSChangeZeroValueOrder(ByVal asyncResult As System.IAsyncResult, ByRef dsProductDetail As System.Data.DataSet) As SupplierRespond
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dsProductDetail = CType(results(1),System.Data.DataSet)
            Return CType(results(0),SupplierRespond)
        End Function
        
        ''' <summary>
        ''' Delegates to the userState overload with Nothing.
        ''' </summary>
        Public Overloads Sub DSChangeZeroValueOrderAsync(ByVal dsProductDetail As System.Data.DataSet, ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal SupplierOrderRef As String, ByVal SupplierName As String, ByVal ReceivingSiteGenericCode As String, ByVal UserID As String, ByVal Password As String, ByVal SendingSiteGenericCode As String, ByVal DealerCode As String)
            Me.DSChangeZeroValueOrderAsync(dsProductDetail, ChannelID, OrderReference, SaleDate, SupplierOrderRef, SupplierName, ReceivingSiteGenericCode, UserID, Password, SendingSiteGenericCode, DealerCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion is reported through DSChangeZeroValueOrderCompleted, and every
        ''' DSChangeZeroValueOrderAsync call on this instance shares the one delegate field.
        ''' </summary>
        Public Overloads Sub DSChangeZeroValueOrderAsync(ByVal dsProductDetail As System.Data.DataSet, ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal SupplierOrderRef As String, ByVal SupplierName As String, ByVal ReceivingSiteGenericCode As String, ByVal UserID As String, ByVal Password As String, ByVal SendingSiteGenericCode As String, ByVal DealerCode As String, ByVal userState As Object)
            If (Me.DSChangeZeroValueOrderOperationCompleted Is Nothing) Then
                Me.DSChangeZeroValueOrderOperationCompleted = AddressOf Me.OnDSChangeZeroValueOrderOperationCompleted
            End If
            ' Returns without waiting; each call that ends produces one raise of the event if a
            ' handler is attached.
            Me.InvokeAsync("DSChangeZeroValueOrder", New Object() {dsProductDetail, ChannelID, OrderReference, SaleDate, SupplierOrderRef, SupplierName, ReceivingSiteGenericCode, UserID, Password, SendingSiteGenericCode, DealerCode}, Me.DSChangeZeroValueOrderOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The cast assumes arg is the InvokeCompletedEventArgs the base class passes to completion
        ''' callbacks; this method is handed to InvokeAsync as that callback.
        ''' </summary>
        Private Sub OnDSChangeZeroValueOrderOperationCompleted(ByVal arg As Object)
            If (Not (Me.DSChangeZeroValueOrderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the SupplierRespond only through the event args' results, not
                ' as a return value.
                RaiseEvent DSChangeZeroValueOrderCompleted(Me, New DSChangeZeroValueOrderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' CancelZeroValueOrder takes no DataSet and has no ByRef parameters, so its reply holds
        ''' only the SupplierRespond. It sends both the customer's and the supplier's order
        ''' references, together with the order type, sale date and channel.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/CancelZeroValueOrder", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CancelZeroValueOrder(ByVal CustomerOrderReference As String, ByVal OrderType As OrderType, ByVal SupplierOrderRef As String, ByVal SaleDate As Date, ByVal ChannelId As String, ByVal SupplierName As String, ByVal UserName As String, ByVal Password As String, ByVal DealerCode As String) As SupplierRespond
            ' Sends the nine values as one wrapped request and waits for the response.
            Dim results() As Object = Me.Invoke("CancelZeroValueOrder", New Object() {CustomerOrderReference, OrderType, SupplierOrderRef, SaleDate, ChannelId, SupplierName, UserName, Password, DealerCode})
            ' Only index 0 needs reading here, since the operation returns nothing through its
            ' parameters.
            Return CType(results(0),SupplierRespond)
        End Function
        
        ''' <summary>
        ''' Begin form for cancelling; no DataSet is involved, so EndCancelZeroValueOrder needs only
        ''' the IAsyncResult.
        ''' </summary>
        Public Function BeginCancelZeroValueOrder(ByVal CustomerOrderReference As String, ByVal OrderType As OrderType, ByVal SupplierOrderRef As String, ByVal SaleDate As Date, ByVal ChannelId As String, ByVal SupplierName As String, ByVal UserName As String, ByVal Password As String, ByVal DealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CancelZeroValueOrder", New Object() {CustomerOrderReference, OrderType, SupplierOrderRef, SaleDate, ChannelId, SupplierName, UserName, Password, DealerCode}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks until the cancel request completes and returns its SupplierRespond; a failed call
        ''' throws here.
        ''' </summary>
        Public Function EndCancelZeroValueOrder(ByVal asyncResult As System.IAsyncResult) As SupplierRespond
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),SupplierRespond)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub CancelZeroValueOrderAsync(ByVal CustomerOrderReference As String, ByVal OrderType As OrderType, ByVal SupplierOrderRef As String, ByVal SaleDate As Date, ByVal ChannelId As String, ByVal SupplierName As String, ByVal UserName As String, ByVal Password As String, ByVal DealerCode As String)
            Me.CancelZeroValueOrderAsync(CustomerOrderReference, OrderType, SupplierOrderRef, SaleDate, ChannelId, SupplierName, UserName, Password, DealerCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' CancelZeroValueOrderAsync starts the remote cancel operation; it is unrelated to the
        ''' base class CancelAsync, which abandons a pending asynchronous call identified by its
        ''' userState.
        ''' </summary>
        Public Overloads Sub CancelZeroValueOrderAsync(ByVal CustomerOrderReference As String, ByVal OrderType As OrderType, ByVal SupplierOrderRef As String, ByVal SaleDate As Date, ByVal ChannelId As String, ByVal SupplierName As String, ByVal UserName As String, ByVal Password As String, ByVal DealerCode As String, ByVal userState As Object)
            If (Me.CancelZeroValueOrderOperationCompleted Is Nothing) Then
                Me.CancelZeroValueOrderOperationCompleted = AddressOf Me.OnCancelZeroValueOrderOperationCompleted
            End If
            ' Every asynchronous cancel on this instance uses this same completion delegate field,
            ' and the reply comes through CancelZeroValueOrderCompleted.
            Me.InvokeAsync("CancelZeroValueOrder", New Object() {CustomerOrderReference, OrderType, SupplierOrderRef, SaleDate, ChannelId, SupplierName, UserName, Password, DealerCode}, Me.CancelZeroValueOrderOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the finished cancel call to CancelZeroValueOrderCompleted subscribers, if there
        ''' are any at that moment.
        ''' </summary>
        Private Sub OnCancelZeroValueOrderOperationCompleted(ByVal arg As Object)
            If (Not (Me.CancelZeroValueOrderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CancelZeroValueOrderCompleted(Me, New CancelZeroValueOrderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' PlaceOrder takes the same values as BeginPlaceZeroValuePurchaseOrderPlacing, plus a URL
        ''' string between Password and SendingSiteGenericCode; the attribute ties it to its own
        ''' SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/PlaceOrder", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PlaceOrder(ByRef ds As System.Data.DataSet, ByVal OrderReference As String, ByVal AllowSplit As Boolean, ByVal Customer As CustomerDetails, ByVal DeliveryDetails As DeliveryAddress, ByVal DeliveryInstration As String, ByVal OrderType As OrderType, ByVal Channel As String, ByVal UserName As String, ByVal Password As String, ByVal URL As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String) As System.Data.DataSet
            ' Blocks until the reply arrives; AllowSplit is a Boolean value and so is always sent,
            ' as False when the caller leaves it unset.
            Dim results() As Object = Me.Invoke("PlaceOrder", New Object() {ds, OrderReference, AllowSplit, Customer, DeliveryDetails, DeliveryInstration, OrderType, Channel, UserName, Password, URL, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode})
            ' ds is overwritten with the DataSet at index 1 of the reply.
            ds = CType(results(1),System.Data.DataSet)
            ' Returns the separate DataSet at index 0, so callers get two DataSets from one call:
            ' one as the return value and one through ds.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts PlaceOrder without blocking; URL sits in the same slot as in the synchronous
        ''' array, so both styles send the same message for the same arguments.
        ''' </summary>
        Public Function BeginPlaceOrder(ByVal ds As System.Data.DataSet, ByVal OrderReference As String, ByVal AllowSplit As Boolean, ByVal Customer As CustomerDetails, ByVal DeliveryDetails As DeliveryAddress, ByVal DeliveryInstration As String, ByVal OrderType As OrderType, ByVal Channel As String, ByVal UserName As String, ByVal Password As String, ByVal URL As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PlaceOrder", New Object() {ds, OrderReference, AllowSplit, Customer, DeliveryDetails, DeliveryInstration, OrderType, Channel, UserName, Password, URL, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Completes a BeginPlaceOrder call and gives the same two DataSets as PlaceOrder.
        ''' </summary>
        Public Function EndPlaceOrder(ByVal asyncResult As System.IAsyncResult, ByRef ds As System.Data.DataSet) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ds = CType(results(1),System.Data.DataSet)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Overload without userState.
        ''' </summary>
        Public Overloads Sub PlaceOrderAsync(ByVal ds As System.Data.DataSet, ByVal OrderReference As String, ByVal AllowSplit As Boolean, ByVal Customer As CustomerDetails, ByVal DeliveryDetails As DeliveryAddress, ByVal DeliveryInstration As String, ByVal OrderType As OrderType, ByVal Channel As String, ByVal UserName As String, ByVal Password As String, ByVal URL As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String)
            Me.PlaceOrderAsync(ds, OrderReference, AllowSplit, Customer, DeliveryDetails, DeliveryInstration, OrderType, Channel, UserName, Password, URL, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based PlaceOrder: the result arrives later through PlaceOrderCompleted, on the
        ''' context that was current when this method ran.
        ''' </summary>
        Public Overloads Sub PlaceOrderAsync(ByVal ds As System.Data.DataSet, ByVal OrderReference As String, ByVal AllowSplit As Boolean, ByVal Customer As CustomerDetails, ByVal DeliveryDetails As DeliveryAddress, ByVal DeliveryInstration As String, ByVal OrderType As OrderType, ByVal Channel As String, ByVal UserName As String, ByVal Password As String, ByVal URL As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String, ByVal userState As Object)
            If (Me.PlaceOrderOperationCompleted Is Nothing) Then
                Me.PlaceOrderOperationCompleted = AddressOf Me.OnPlaceOrderOperationCompleted
            End If
            ' The fourteen values are packed in declaration order and sent with the shared
            ' completion delegate.
            Me.InvokeAsync("PlaceOrder", New Object() {ds, OrderReference, AllowSplit, Customer, DeliveryDetails, DeliveryInstration, OrderType, Channel, UserName, Password, URL, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode}, Me.PlaceOrderOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises PlaceOrderCompleted only if a handler is attached at the moment the call
        ''' finishes.
        ''' </summary>
        Private Sub OnPlaceOrderOperationCompleted(ByVal arg As Object)
            If (Not (Me.PlaceOrderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PlaceOrderCompleted(Me, New PlaceOrderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ExportSaleOrders sends VirtualSiteID as a Short, StartTime as a Date and delay as an
        ''' Integer, and gets back a single string. The attribute gives it the same namespaces and
        ''' the same wrapped, literal style as the other operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/ExportSaleOrders", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ExportSaleOrders(ByVal VirtualSiteID As Short, ByVal StartTime As Date, ByVal delay As Integer, ByVal DealerCode As String, ByVal UserName As String, ByVal password As String) As String
            ' Blocks until the service replies; the six values are placed in the order the
            ' signature declares them.
            Dim results() As Object = Me.Invoke("ExportSaleOrders", New Object() {VirtualSiteID, StartTime, delay, DealerCode, UserName, password})
            ' Index 0 is the only result, since no parameter is ByRef; a Nothing reply value comes
            ' back as Nothing.
            Return CType(results(0),String)
        End Function
        
    End Class
    
End Namespace
