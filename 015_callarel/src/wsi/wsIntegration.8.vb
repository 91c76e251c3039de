' Client-side proxy that forwards calls over SOAP to a remote web service: each operation packs
' its arguments into an object array in signature order and hands it to the SoapHttpClientProtocol
' base class, which serializes the request and deserializes the reply. Most operations come in
' five forms: a blocking call that returns results(0) cast to the declared type, a Begin/End pair
' on the IAsyncResult pattern, and two event-based Async overloads. The event-based path uses a
' per-operation delegate field and a Completed event of the class. The Async overload fills the
' delegate on first use, InvokeAsync calls it when the reply arrives, and a private On...Completed
' handler wraps the base-class result in a typed event-args object before raising the event. The
' SOAP action, namespaces, literal use and wrapped parameter style on each attribute decide how
' the request is framed, so they must keep agreeing with the service.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsi
    
    Partial Public Class wsIntegration
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices_1/wsIntegration/OrderPlacingParameterLogUpdate"& _ 
            "", RequestNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function OrderPlacingParameterLogUpdate(ByVal orderPlacingID As Integer, ByVal OrderRef As String, ByVal SentXml As String, ByVal responseXML As String, ByVal channel As String, ByVal DealerCode As String) As System.Data.DataSet
            ' Invoke finds this method's SOAP settings by the name passed in and writes the array
            ' entries positionally as the request's parts. It blocks until the reply arrives and
            ' returns an array whose first entry is the return value. The array must list the
            ' parameters in the same order as the signature, or values land in the wrong request
            ' elements. A SOAP fault or transport error is thrown as an exception here rather than
            ' returned.
            Dim results() As Object = Me.Invoke("OrderPlacingParameterLogUpdate", New Object() {orderPlacingID, OrderRef, SentXml, responseXML, channel, DealerCode})
            ' results(0) holds the deserialized return value and CType only casts it, so the
            ' caller must be ready for Nothing if the service sends back no DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginOrderPlacingParameterLogUpdate(ByVal orderPlacingID As Integer, ByVal OrderRef As String, ByVal SentXml As String, ByVal responseXML As String, ByVal channel As String, ByVal DealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Sends the same request without blocking and returns at once. The callback runs when
            ' the reply arrives, and asyncState rides along on the returned IAsyncResult. That
            ' IAsyncResult must later be passed to EndOrderPlacingParameterLogUpdate to collect
            ' the DataSet or the error.
            Return Me.BeginInvoke("OrderPlacingParameterLogUpdate", New Object() {orderPlacingID, OrderRef, SentXml, responseXML, channel, DealerCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndOrderPlacingParameterLogUpdate(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' EndInvoke waits if the call is still running and rethrows any error the call hit, so
            ' failures of the Begin call surface here and not in the callback.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub OrderPlacingParameterLogUpdateAsync(ByVal orderPlacingID As Integer, ByVal OrderRef As String, ByVal SentXml As String, ByVal responseXML As String, ByVal channel As String, ByVal DealerCode As String)
            ' Passing Nothing as userState means a Completed handler cannot tell overlapping calls
            ' made through this overload apart by UserState.
            Me.OrderPlacingParameterLogUpdateAsync(orderPlacingID, OrderRef, SentXml, responseXML, channel, DealerCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub OrderPlacingParameterLogUpdateAsync(ByVal orderPlacingID As Integer, ByVal OrderRef As String, ByVal SentXml As String, ByVal responseXML As String, ByVal channel As String, ByVal DealerCode As String, ByVal userState As Object)
            ' The completion delegate is built once and kept in the field, so every later call on
            ' this instance reuses the same delegate instead of allocating a new one.
            If (Me.OrderPlacingParameterLogUpdateOperationCompleted Is Nothing) Then
                Me.OrderPlacingParameterLogUpdateOperationCompleted = AddressOf Me.OnOrderPlacingParameterLogUpdateOperationCompleted
            End If
            ' InvokeAsync returns immediately and later calls the delegate with an
            ' InvokeCompletedEventArgs, on the synchronization context that was current when the
            ' call started. Errors do not throw here; they arrive in the event's Error property.
            Me.InvokeAsync("OrderPlacingParameterLogUpdate", New Object() {orderPlacingID, OrderRef, SentXml, responseXML, channel, DealerCode}, Me.OrderPlacingParameterLogUpdateOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the base class's completion data as a plain Object and turns it into this
        ''' operation's own event-args type before raising the event.
        ''' </summary>
        Private Sub OnOrderPlacingParameterLogUpdateOperationCompleted(ByVal arg As Object)
            ' OrderPlacingParameterLogUpdateCompletedEvent is the delegate field Visual Basic
            ' generates for the event. Testing it skips the cast and the allocation when nothing
            ' has subscribed.
            If (Not (Me.OrderPlacingParameterLogUpdateCompletedEvent) Is Nothing) Then
                ' The cast expects the InvokeCompletedEventArgs that InvokeAsync hands to its
                ' callback; any other argument type would throw InvalidCastException.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded unchanged, so subscribers
                ' should check Error and Cancelled before using the result.
                RaiseEvent OrderPlacingParameterLogUpdateCompleted(Me, New OrderPlacingParameterLogUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices_1/wsIntegration/URUCheck", RequestNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function URUCheck(ByVal dsProfileDeatails As System.Data.DataSet, ByVal URL As String, ByVal UserName As String, ByVal Password As String, ByVal IPAddress As String, ByVal CustomerReference As String) As String
            ' The DataSet goes through XML serialization along with the five strings, in exactly
            ' the order the signature lists them; the reply is read back as a String.
            Dim results() As Object = Me.Invoke("URUCheck", New Object() {dsProfileDeatails, URL, UserName, Password, IPAddress, CustomerReference})
            ' CType on a Nothing reply gives a Nothing String, so callers should test for Nothing
            ' before using the text.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginURUCheck(ByVal dsProfileDeatails As System.Data.DataSet, ByVal URL As String, ByVal UserName As String, ByVal Password As String, ByVal IPAddress As String, ByVal CustomerReference As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same request as URUCheck without blocking. This argument array must stay in step
            ' with the ones in URUCheck and URUCheckAsync, since all three describe one SOAP
            ' operation.
            Return Me.BeginInvoke("URUCheck", New Object() {dsProfileDeatails, URL, UserName, Password, IPAddress, CustomerReference}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndURUCheck(ByVal asyncResult As System.IAsyncResult) As String
            ' Yields the String URUCheck would have returned, or rethrows the failure of the call
            ' started by BeginURUCheck.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub URUCheckAsync(ByVal dsProfileDeatails As System.Data.DataSet, ByVal URL As String, ByVal UserName As String, ByVal Password As String, ByVal IPAddress As String, ByVal CustomerReference As String)
            ' Delegates to the full overload with no userState, so completion events from this
            ' form carry Nothing in UserState.
            Me.URUCheckAsync(dsProfileDeatails, URL, UserName, Password, IPAddress, CustomerReference, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub URUCheckAsync(ByVal dsProfileDeatails As System.Data.DataSet, ByVal URL As String, ByVal UserName As String, ByVal Password As String, ByVal IPAddress As String, ByVal CustomerReference As String, ByVal userState As Object)
            ' On first use, the field is given one delegate bound to OnURUCheckOperationCompleted,
            ' which then serves every URUCheck async call on this instance.
            If (Me.URUCheckOperationCompleted Is Nothing) Then
                Me.URUCheckOperationCompleted = AddressOf Me.OnURUCheckOperationCompleted
            End If
            ' Several URUCheckAsync calls may be in flight at once. Each one ends with its own
            ' URUCheckCompleted event, and the userState passed here is the only thing that links
            ' an event back to its call.
            Me.InvokeAsync("URUCheck", New Object() {dsProfileDeatails, URL, UserName, Password, IPAddress, CustomerReference}, Me.URUCheckOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when an async URUCheck finishes, whether it succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub OnURUCheckOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the completion is dropped silently, including any error it
            ' carries.
            If (Not (Me.URUCheckCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' URUCheckCompletedEventArgs receives the whole results array; the String reply is
                ' its first entry.
                RaiseEvent URUCheckCompleted(Me, New URUCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices_1/wsIntegration/FonuaIntegration", RequestNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FonuaIntegration(ByVal SupplierID As String, ByVal LastTransactiondate As Date, ByVal SiteIDs As String, ByVal ProdcutDepartments As String, ByVal strDealerCode As String) As System.Data.DataSet
            ' LastTransactiondate is boxed as a Date and serialized as an XML dateTime. The other
            ' four arguments are strings, and the whole set must keep the signature's order to
            ' match the service's parameter elements.
            Dim results() As Object = Me.Invoke("FonuaIntegration", New Object() {SupplierID, LastTransactiondate, SiteIDs, ProdcutDepartments, strDealerCode})
            ' Casts the first reply entry to DataSet; a reply with no DataSet reaches the caller
            ' as Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginFonuaIntegration(ByVal SupplierID As String, ByVal LastTransactiondate As Date, ByVal SiteIDs As String, ByVal ProdcutDepartments As String, ByVal strDealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking twin of FonuaIntegration; finish it with EndFonuaIntegration using the
            ' IAsyncResult returned here.
            Return Me.BeginInvoke("FonuaIntegration", New Object() {SupplierID, LastTransactiondate, SiteIDs, ProdcutDepartments, strDealerCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndFonuaIntegration(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Blocks until the FonuaIntegration request completes, then returns its DataSet or
            ' rethrows its error.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FonuaIntegrationAsync(ByVal SupplierID As String, ByVal LastTransactiondate As Date, ByVal SiteIDs As String, ByVal ProdcutDepartments As String, ByVal strDealerCode As String)
            ' Forwards to the overload that takes userState, passing Nothing.
            Me.FonuaIntegrationAsync(SupplierID, LastTransactiondate, SiteIDs, ProdcutDepartments, strDealerCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub FonuaIntegrationAsync(ByVal SupplierID As String, ByVal LastTransactiondate As Date, ByVal SiteIDs As String, ByVal ProdcutDepartments As String, ByVal strDealerCode As String, ByVal userState As Object)
            ' Creates the completion delegate only once and reuses it for later FonuaIntegration
            ' calls.
            If (Me.FonuaIntegrationOperationCompleted Is Nothing) Then
                Me.FonuaIntegrationOperationCompleted = AddressOf Me.OnFonuaIntegrationOperationCompleted
            End If
            ' The Date and string arguments are packed in the same order as in the blocking call.
            ' The delegate fires later with the outcome, including any error.
            Me.InvokeAsync("FonuaIntegration", New Object() {SupplierID, LastTransactiondate, SiteIDs, ProdcutDepartments, strDealerCode}, Me.FonuaIntegrationOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the generic completion data into FonuaIntegrationCompletedEventArgs for
        ''' subscribers.
        ''' </summary>
        Private Sub OnFonuaIntegrationOperationCompleted(ByVal arg As Object)
            ' Skips building the event args when FonuaIntegrationCompleted has no handlers.
            If (Not (Me.FonuaIntegrationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet reply stays inside invokeArgs.Results and is handed on, together
                ' with the error, cancel flag and caller state.
                RaiseEvent FonuaIntegrationCompleted(Me, New FonuaIntegrationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices_1/wsIntegration/OrderDespatchConfirmation", RequestNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function OrderDespatchConfirmation(ByVal LoginUserID As Integer, ByVal DealerCode As String, ByVal ServiceURL As String) As String
            ' Sends an Integer and two strings. ServiceURL is only data in the request body and
            ' does not change where this client sends the call; the destination comes from the
            ' base class's Url property.
            Dim results() As Object = Me.Invoke("OrderDespatchConfirmation", New Object() {LoginUserID, DealerCode, ServiceURL})
            ' The reply is cast to String; a Nothing reply stays Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginOrderDespatchConfirmation(ByVal LoginUserID As Integer, ByVal DealerCode As String, ByVal ServiceURL As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts OrderDespatchConfirmation without blocking; the three values must be in the
            ' same order as in the blocking call.
            Return Me.BeginInvoke("OrderDespatchConfirmation", New Object() {LoginUserID, DealerCode, ServiceURL}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndOrderDespatchConfirmation(ByVal asyncResult As System.IAsyncResult) As String
            ' Waits for the call started by BeginOrderDespatchConfirmation and returns its String,
            ' or rethrows its failure.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub OrderDespatchConfirmationAsync(ByVal LoginUserID As Integer, ByVal DealerCode As String, ByVal ServiceURL As String)
            ' Supplies Nothing as userState to the full overload.
            Me.OrderDespatchConfirmationAsync(LoginUserID, DealerCode, ServiceURL, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub OrderDespatchConfirmationAsync(ByVal LoginUserID As Integer, ByVal DealerCode As String, ByVal ServiceURL As String, ByVal userState As Object)
            ' Binds OnOrderDespatchConfirmationOperationCompleted into the field the first time
            ' any async call of this operation is made.
            If (Me.OrderDespatchConfirmationOperationCompleted Is Nothing) Then
                Me.OrderDespatchConfirmationOperationCompleted = AddressOf Me.OnOrderDespatchConfirmationOperationCompleted
            End If
            ' Returns at once; the outcome arrives through OrderDespatchConfirmationCompleted.
            Me.InvokeAsync("OrderDespatchConfirmation", New Object() {LoginUserID, DealerCode, ServiceURL}, Me.OrderDespatchConfirmationOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for OrderDespatchConfirmationAsync; it raises the typed event only
        ''' when someone listens.
        ''' </summary>
        Private Sub OnOrderDespatchConfirmationOperationCompleted(ByVal arg As Object)
            ' Checks the event's generated backing field, so an unsubscribed event costs no
            ' allocation.
            If (Not (Me.OrderDespatchConfirmationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the results array, error, cancel flag and user state in
                ' OrderDespatchConfirmationCompletedEventArgs.
                RaiseEvent OrderDespatchConfirmationCompleted(Me, New OrderDespatchConfirmationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices_1/wsIntegration/GetServiceTimeout", RequestNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetServiceTimeout() As Integer
            ' New Object(-1) {} declares an array whose upper bound is -1, that is, one with zero
            ' elements, because this operation takes no parameters.
            Dim results() As Object = Me.Invoke("GetServiceTimeout", New Object(-1) {})
            ' CType gives an Integer value type, so unlike the DataSet and String operations this
            ' method cannot hand Nothing to its caller.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BeginGetServiceTimeout(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Passes the same zero-element array as the blocking call, together with the callback
            ' and state.
            Return Me.BeginInvoke("GetServiceTimeout", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetServiceTimeout(ByVal asyncResult As System.IAsyncResult) As Integer
            ' Returns the Integer from the finished call, or rethrows its error.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetServiceTimeoutAsync()
            ' Starts the parameterless call with no userState.
            Me.GetServiceTimeoutAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetServiceTimeoutAsync(ByVal userState As Object)
            ' Creates the completion delegate on first use.
            If (Me.GetServiceTimeoutOperationCompleted Is Nothing) Then
                Me.GetServiceTimeoutOperationCompleted = AddressOf Me.OnGetServiceTimeoutOperationCompleted
            End If
            ' The empty argument array matches the operation's zero parameters; the reply is
            ' delivered through GetServiceTimeoutCompleted.
            Me.InvokeAsync("GetServiceTimeout", New Object(-1) {}, Me.GetServiceTimeoutOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetServiceTimeoutCompleted with the integer reply inside the results array.
        ''' </summary>
        Private Sub OnGetServiceTimeoutOperationCompleted(ByVal arg As Object)
            ' No subscribers means no event args are built.
            If (Not (Me.GetServiceTimeoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results, error, cancel flag and state are passed through unchanged.
                RaiseEvent GetServiceTimeoutCompleted(Me, New GetServiceTimeoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices_1/wsIntegration/ProcessFullfilmentPurchaseOrder"& _ 
            "s", RequestNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProcessFullfilmentPurchaseOrders(ByVal bNewPORef As Boolean, ByVal strDealerCode As String) As System.Data.DataSet
            ' The Boolean flag is sent first and the dealer code second. The SOAP action on the
            ' attribute is two joined constants that together spell the method's name, and the
            ' joined text must match the server's action exactly. The sibling
            ' ProcessFullfilmentPurchaseOrderList takes the same two arguments but is a separate
            ' operation with its own action.
            Dim results() As Object = Me.Invoke("ProcessFullfilmentPurchaseOrders", New Object() {bNewPORef, strDealerCode})
            ' The first reply entry is cast to DataSet, or Nothing when none is returned.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginProcessFullfilmentPurchaseOrders(ByVal bNewPORef As Boolean, ByVal strDealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins the same request without blocking; pass the returned IAsyncResult to
            ' EndProcessFullfilmentPurchaseOrders.
            Return Me.BeginInvoke("ProcessFullfilmentPurchaseOrders", New Object() {bNewPORef, strDealerCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndProcessFullfilmentPurchaseOrders(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Blocks until the Begin call finishes, then returns its DataSet or rethrows its
            ' failure.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProcessFullfilmentPurchaseOrdersAsync(ByVal bNewPORef As Boolean, ByVal strDealerCode As String)
            ' Forwards to the overload that takes userState, passing Nothing.
            Me.ProcessFullfilmentPurchaseOrdersAsync(bNewPORef, strDealerCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProcessFullfilmentPurchaseOrdersAsync(ByVal bNewPORef As Boolean, ByVal strDealerCode As String, ByVal userState As Object)
            ' Lazily binds OnProcessFullfilmentPurchaseOrdersOperationCompleted so one delegate
            ' serves all async calls of this operation.
            If (Me.ProcessFullfilmentPurchaseOrdersOperationCompleted Is Nothing) Then
                Me.ProcessFullfilmentPurchaseOrdersOperationCompleted = AddressOf Me.OnProcessFullfilmentPurchaseOrdersOperationCompleted
            End If
            ' The flag and dealer code are packed in signature order; the result is reported
            ' through ProcessFullfilmentPurchaseOrdersCompleted.
            Me.InvokeAsync("ProcessFullfilmentPurchaseOrders", New Object() {bNewPORef, strDealerCode}, Me.ProcessFullfilmentPurchaseOrdersOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the generic completion data for this operation into its typed event args.
        ''' </summary>
        Private Sub OnProcessFullfilmentPurchaseOrdersOperationCompleted(ByVal arg As Object)
            If (Not (Me.ProcessFullfilmentPurchaseOrdersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the results array, error, cancel flag and user state unchanged.
                RaiseEvent ProcessFullfilmentPurchaseOrdersCompleted(Me, New ProcessFullfilmentPurchaseOrdersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices_1/wsIntegration/FullfilmentSaleOrderList", RequestNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FullfilmentSaleOrderList(ByVal strDealerCode As String) As System.Data.DataSet
            ' The single dealer-code string is the only request part; the reply is a DataSet.
            Dim results() As Object = Me.Invoke("FullfilmentSaleOrderList", New Object() {strDealerCode})
            ' Returns Nothing when the service sends no DataSet back.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginFullfilmentSaleOrderList(ByVal strDealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking start of FullfilmentSaleOrderList; end it with
            ' EndFullfilmentSaleOrderList.
            Return Me.BeginInvoke("FullfilmentSaleOrderList", New Object() {strDealerCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndFullfilmentSaleOrderList(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Collects the DataSet from the finished call or rethrows its error.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FullfilmentSaleOrderListAsync(ByVal strDealerCode As String)
            ' Calls the full overload with Nothing as userState.
            Me.FullfilmentSaleOrderListAsync(strDealerCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub FullfilmentSaleOrderListAsync(ByVal strDealerCode As String, ByVal userState As Object)
            ' The completion delegate is created once per instance and reused.
            If (Me.FullfilmentSaleOrderListOperationCompleted Is Nothing) Then
                Me.FullfilmentSaleOrderListOperationCompleted = AddressOf Me.OnFullfilmentSaleOrderListOperationCompleted
            End If
            ' Returns at once; FullfilmentSaleOrderListCompleted later carries the DataSet or the
            ' error.
            Me.InvokeAsync("FullfilmentSaleOrderList", New Object() {strDealerCode}, Me.FullfilmentSaleOrderListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises FullfilmentSaleOrderListCompleted when the async call ends, but only if it has
        ''' subscribers.
        ''' </summary>
        Private Sub OnFullfilmentSaleOrderListOperationCompleted(ByVal arg As Object)
            If (Not (Me.FullfilmentSaleOrderListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event args wrap the results array along with the error, cancel flag
                ' and user state.
                RaiseEvent FullfilmentSaleOrderListCompleted(Me, New FullfilmentSaleOrderListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices_1/wsIntegration/ProcessFullfilmentPurchaseOrder"& _ 
            "List", RequestNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProcessFullfilmentPurchaseOrderList(ByVal bNewPORef As Boolean, ByVal strDealerCode As String) As System.Data.DataSet
            ' Same argument shape as ProcessFullfilmentPurchaseOrders, but this is a distinct SOAP
            ' action ending in List, so swapping the method name string here would call the other
            ' operation.
            Dim results() As Object = Me.Invoke("ProcessFullfilmentPurchaseOrderList", New Object() {bNewPORef, strDealerCode})
            ' Casts the first reply entry to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginProcessFullfilmentPurchaseOrderList(ByVal bNewPORef As Boolean, ByVal strDealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the List variant without blocking; the name string must stay the same as in
            ' the blocking call.
            Return Me.BeginInvoke("ProcessFullfilmentPurchaseOrderList", New Object() {bNewPORef, strDealerCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndProcessFullfilmentPurchaseOrderList(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Returns the DataSet of the finished call or rethrows its error.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProcessFullfilmentPurchaseOrderListAsync(ByVal bNewPORef As Boolean, ByVal strDealerCode As String)
            ' Passes Nothing as userState.
            Me.ProcessFullfilmentPurchaseOrderListAsync(bNewPORef, strDealerCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProcessFullfilmentPurchaseOrderListAsync(ByVal bNewPORef As Boolean, ByVal strDealerCode As String, ByVal userState As Object)
            ' Binds the List variant's own completion handler the first time it is needed.
            If (Me.ProcessFullfilmentPurchaseOrderListOperationCompleted Is Nothing) Then
                Me.ProcessFullfilmentPurchaseOrderListOperationCompleted = AddressOf Me.OnProcessFullfilmentPurchaseOrderListOperationCompleted
            End If
            ' Returns immediately; the outcome comes through
            ' ProcessFullfilmentPurchaseOrderListCompleted.
            Me.InvokeAsync("ProcessFullfilmentPurchaseOrderList", New Object() {bNewPORef, strDealerCode}, Me.ProcessFullfilmentPurchaseOrderListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the List variant's async calls.
        ''' </summary>
        Private Sub OnProcessFullfilmentPurchaseOrderListOperationCompleted(ByVal arg As Object)
            If (Not (Me.ProcessFullfilmentPurchaseOrderListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the results, error, cancel flag and state in the typed event args.
                RaiseEvent ProcessFullfilmentPurchaseOrderListCompleted(Me, New ProcessFullfilmentPurchaseOrderListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices_1/wsIntegration/UpdateFulfillmentSaleOrderStatus"& _ 
            "", RequestNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UpdateFulfillmentSaleOrderStatus(ByVal dsSource As System.Data.DataSet, ByVal strFileName As String, ByVal intEmployeeID As Integer, ByVal strDealerCode As String)
            ' The operation has no return value, so the array from Invoke is discarded. The call
            ' still waits for the reply and throws on a fault, so success means the server
            ' finished without error.
            Me.Invoke("UpdateFulfillmentSaleOrderStatus", New Object() {dsSource, strFileName, intEmployeeID, strDealerCode})
        End Sub
        
        '''<remarks/>
        Public Function BeginUpdateFulfillmentSaleOrderStatus(ByVal dsSource As System.Data.DataSet, ByVal strFileName As String, ByVal intEmployeeID As Integer, ByVal strDealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the status update without blocking; EndUpdateFulfillmentSaleOrderStatus must
            ' still be called to learn whether it failed.
            Return Me.BeginInvoke("UpdateFulfillmentSaleOrderStatus", New Object() {dsSource, strFileName, intEmployeeID, strDealerCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Sub EndUpdateFulfillmentSaleOrderStatus(ByVal asyncResult As System.IAsyncResult)
            ' Called only for its effect: it waits for completion and rethrows any failure, with
            ' no value to read.
            Me.EndInvoke(asyncResult)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateFulfillmentSaleOrderStatusAsync(ByVal dsSource As System.Data.DataSet, ByVal strFileName As String, ByVal intEmployeeID As Integer, ByVal strDealerCode As String)
            ' Supplies Nothing as userState to the full overload.
            Me.UpdateFulfillmentSaleOrderStatusAsync(dsSource, strFileName, intEmployeeID, strDealerCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateFulfillmentSaleOrderStatusAsync(ByVal dsSource As System.Data.DataSet, ByVal strFileName As String, ByVal intEmployeeID As Integer, ByVal strDealerCode As String, ByVal userState As Object)
            ' Binds the completion handler once and keeps it in the field for later calls.
            If (Me.UpdateFulfillmentSaleOrderStatusOperationCompleted Is Nothing) Then
                Me.UpdateFulfillmentSaleOrderStatusOperationCompleted = AddressOf Me.OnUpdateFulfillmentSaleOrderStatusOperationCompleted
            End If
            ' The DataSet, file name, employee ID and dealer code are packed in signature order;
            ' completion is reported through UpdateFulfillmentSaleOrderStatusCompleted.
            Me.InvokeAsync("UpdateFulfillmentSaleOrderStatus", New Object() {dsSource, strFileName, intEmployeeID, strDealerCode}, Me.UpdateFulfillmentSaleOrderStatusOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the completion event for the status update when it has subscribers.
        ''' </summary>
        Private Sub OnUpdateFulfillmentSaleOrderStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateFulfillmentSaleOrderStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Because the operation returns nothing, the plain AsyncCompletedEventArgs is used
                ' and invokeArgs.Results is not passed on; subscribers get only the error, cancel
                ' flag and user state.
                RaiseEvent UpdateFulfillmentSaleOrderStatusCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices_1/wsIntegration/FulfilmentOrderPlacementUpdate", RequestNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FulfilmentOrderPlacementUpdate(ByVal strFileName As String, ByVal intCreatedEmployeeID As Integer, ByVal intNoOfPurchaseOrders As Integer, ByVal strDealerCode As String) As Boolean
            ' Sends one string, two Integers and the dealer code in signature order;
            ' intNoOfPurchaseOrders goes out as given, with no range check on this side.
            Dim results() As Object = Me.Invoke("FulfilmentOrderPlacementUpdate", New Object() {strFileName, intCreatedEmployeeID, intNoOfPurchaseOrders, strDealerCode})
            ' The Boolean reply is cast directly; a fault has already been thrown by Invoke before
            ' this line runs.
            Return CType(results(0),Boolean)
        End Function
        
    End Class
    
End Namespace
