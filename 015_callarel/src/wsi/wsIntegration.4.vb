' Client proxy methods that call a remote SOAP service named wsIntegration for address matching,
' customer creation, payment details, port intentions, credit checks, registration, handset
' changes, deposits and sale cancellation. Operations come in three calling styles. A blocking
' call goes through Invoke. A Begin/End pair goes through BeginInvoke and EndInvoke. An
' event-based Async call goes through InvokeAsync, whose completion runs a private
' On…OperationCompleted handler that raises the matching Completed event. Every request sends
' strUID, strPass and url as ordinary body parameters after the operation's own data. The
' operation name string and the order of the object array must match the attributed method,
' because the base class maps the call and its parameters by that name and position.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsi
    
    Partial Public Class wsIntegration
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub MatchAddressAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal addressMatch As AddressMatch, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal userState As Object)
            ' The completion delegate is created on the first MatchAddressAsync call on this
            ' instance and then kept in the field, so later calls reuse it instead of allocating a
            ' new one.
            If (Me.MatchAddressOperationCompleted Is Nothing) Then
                ' AddressOf binds the handler to this instance, and InvokeAsync later passes it
                ' the completion data boxed as Object.
                Me.MatchAddressOperationCompleted = AddressOf Me.OnMatchAddressOperationCompleted
            End If
            ' The six values are serialized in array order into the wrapped MatchAddress request.
            ' userState is never sent; it comes back unchanged in the completion args, so callers
            ' can tell overlapping calls apart.
            Me.InvokeAsync("MatchAddress", New Object() {iNetworkID, saleID, addressMatch, strUID, strPass, url}, Me.MatchAddressOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once the asynchronous MatchAddress request ends, whether with a result, a fault or
        ''' a cancellation. The base class posts it through the synchronization context that was
        ''' current when MatchAddressAsync was called.
        ''' </summary>
        Private Sub OnMatchAddressOperationCompleted(ByVal arg As Object)
            ' MatchAddressCompletedEvent is the hidden backing delegate of the
            ' MatchAddressCompleted event. When no handler is attached, the outcome is dropped and
            ' no event args are built.
            If (Not (Me.MatchAddressCompletedEvent) Is Nothing) Then
                ' The base class hands this callback an InvokeCompletedEventArgs, so the cast
                ' holds for calls started through MatchAddressAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied as they are. A fault or
                ' transport failure arrives in Error instead of being thrown here, so handlers
                ' must check Error and Cancelled before using the result.
                RaiseEvent MatchAddressCompleted(Me, New MatchAddressCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/CreateCustomer", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateCustomer(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal customer As Customer, ByVal addressHistory As AddressHistory, ByVal email As EmailAddress, ByVal telephone As Telephone, ByVal strUID As String, ByVal strPass As String, ByVal url As String) As String
            ' Blocks until the response arrives. The nine arguments, credentials and url included,
            ' are written in this order into the wrapped CreateCustomer element. SOAP faults
            ' surface as SoapException and network failures as WebException, both thrown out of
            ' Invoke.
            Dim results() As Object = Me.Invoke("CreateCustomer", New Object() {iNetworkID, saleID, customer, addressHistory, email, telephone, strUID, strPass, url})
            ' Invoke returns the return value at index 0, followed by any out parameters.
            ' CreateCustomer has none, so only index 0 is read, and a Nothing there stays Nothing
            ' after CType.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginCreateCustomer(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal customer As Customer, ByVal addressHistory As AddressHistory, ByVal email As EmailAddress, ByVal telephone As Telephone, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the same request without waiting and returns at once. The callback runs when
            ' the response is ready, and asyncState is exposed as the IAsyncResult's AsyncState.
            Return Me.BeginInvoke("CreateCustomer", New Object() {iNetworkID, saleID, customer, addressHistory, email, telephone, strUID, strPass, url}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndCreateCustomer(ByVal asyncResult As System.IAsyncResult) As String
            ' EndInvoke waits if the request is still running and rethrows any fault or transport
            ' error. Errors from BeginCreateCustomer therefore appear here, and the IAsyncResult
            ' must come from BeginCreateCustomer on this instance.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same unpacking as the blocking call: index 0 is the returned string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateCustomerAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal customer As Customer, ByVal addressHistory As AddressHistory, ByVal email As EmailAddress, ByVal telephone As Telephone, ByVal strUID As String, ByVal strPass As String, ByVal url As String)
            ' Passing Nothing as userState leaves completion handlers no state to tell concurrent
            ' CreateCustomer calls apart.
            Me.CreateCustomerAsync(iNetworkID, saleID, customer, addressHistory, email, telephone, strUID, strPass, url, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateCustomerAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal customer As Customer, ByVal addressHistory As AddressHistory, ByVal email As EmailAddress, ByVal telephone As Telephone, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal userState As Object)
            ' The CreateCustomer completion delegate is created lazily and kept for every later
            ' call on this instance.
            If (Me.CreateCustomerOperationCompleted Is Nothing) Then
                Me.CreateCustomerOperationCompleted = AddressOf Me.OnCreateCustomerOperationCompleted
            End If
            ' Argument order matches the synchronous CreateCustomer signature. Reordering the
            ' array would send values under the wrong element names.
            Me.InvokeAsync("CreateCustomer", New Object() {iNetworkID, saleID, customer, addressHistory, email, telephone, strUID, strPass, url}, Me.CreateCustomerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for CreateCustomerAsync, posted back by the base class when the request
        ''' finishes or fails.
        ''' </summary>
        Private Sub OnCreateCustomerOperationCompleted(ByVal arg As Object)
            ' Skips building event args when no CreateCustomerCompleted handler is attached.
            If (Not (Me.CreateCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Any exception from the request reaches handlers through the Error argument, not
                ' as a throw from this method.
                RaiseEvent CreateCustomerCompleted(Me, New CreateCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/CreatePaymentDetails", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreatePaymentDetails(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal enumPaytype As PaymentType, ByVal bank As BankDetails, ByVal strUID As String, ByVal strPass As String, ByVal url As String) As String
            ' enumPaytype is serialized as the text name of its PaymentType member (or its XmlEnum
            ' name), not as a number. bank goes in as a nested element built from its public
            ' members.
            Dim results() As Object = Me.Invoke("CreatePaymentDetails", New Object() {iNetworkID, saleID, enumPaytype, bank, strUID, strPass, url})
            ' The single string result sits at index 0. Nothing is returned as Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginCreatePaymentDetails(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal enumPaytype As PaymentType, ByVal bank As BankDetails, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts CreatePaymentDetails without blocking. Pair each call with one
            ' EndCreatePaymentDetails call to collect the result and any error.
            Return Me.BeginInvoke("CreatePaymentDetails", New Object() {iNetworkID, saleID, enumPaytype, bank, strUID, strPass, url}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndCreatePaymentDetails(ByVal asyncResult As System.IAsyncResult) As String
            ' Rethrows here any SoapException or WebException that occurred during the background
            ' request.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Index 0 holds the service's string reply.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreatePaymentDetailsAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal enumPaytype As PaymentType, ByVal bank As BankDetails, ByVal strUID As String, ByVal strPass As String, ByVal url As String)
            ' Forwards to the overload with userState Nothing.
            Me.CreatePaymentDetailsAsync(iNetworkID, saleID, enumPaytype, bank, strUID, strPass, url, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreatePaymentDetailsAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal enumPaytype As PaymentType, ByVal bank As BankDetails, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal userState As Object)
            ' The delegate field is filled once per proxy instance and reused for later
            ' CreatePaymentDetailsAsync calls.
            If (Me.CreatePaymentDetailsOperationCompleted Is Nothing) Then
                Me.CreatePaymentDetailsOperationCompleted = AddressOf Me.OnCreatePaymentDetailsOperationCompleted
            End If
            ' The seven values are serialized in signature order. userState only travels locally
            ' to the completion handler.
            Me.InvokeAsync("CreatePaymentDetails", New Object() {iNetworkID, saleID, enumPaytype, bank, strUID, strPass, url}, Me.CreatePaymentDetailsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the base class completion data into the typed CreatePaymentDetailsCompleted event.
        ''' </summary>
        Private Sub OnCreatePaymentDetailsOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the completion is ignored, including any error it carries.
            If (Not (Me.CreatePaymentDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass straight through unchanged.
                RaiseEvent CreatePaymentDetailsCompleted(Me, New CreatePaymentDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/AddIntentionToPort", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddIntentionToPort(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal intentionToPort As IntentionToPort, ByVal strUID As String, ByVal strPass As String, ByVal url As String) As String
            ' intentionToPort is serialized as a nested element between saleID and the
            ' credentials, following the method's parameter order.
            Dim results() As Object = Me.Invoke("AddIntentionToPort", New Object() {iNetworkID, saleID, intentionToPort, strUID, strPass, url})
            ' Returns the string at index 0, or Nothing if the service sent none.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginAddIntentionToPort(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal intentionToPort As IntentionToPort, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins AddIntentionToPort asynchronously. The callback receives the IAsyncResult
            ' that EndAddIntentionToPort needs.
            Return Me.BeginInvoke("AddIntentionToPort", New Object() {iNetworkID, saleID, intentionToPort, strUID, strPass, url}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndAddIntentionToPort(ByVal asyncResult As System.IAsyncResult) As String
            ' Blocks until the request ends if it has not yet, then rethrows any failure.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The string reply is the first and only element of results.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddIntentionToPortAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal intentionToPort As IntentionToPort, ByVal strUID As String, ByVal strPass As String, ByVal url As String)
            ' Delegates to the userState overload with Nothing.
            Me.AddIntentionToPortAsync(iNetworkID, saleID, intentionToPort, strUID, strPass, url, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddIntentionToPortAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal intentionToPort As IntentionToPort, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal userState As Object)
            ' Lazily creates the AddIntentionToPort completion delegate on first use.
            If (Me.AddIntentionToPortOperationCompleted Is Nothing) Then
                Me.AddIntentionToPortOperationCompleted = AddressOf Me.OnAddIntentionToPortOperationCompleted
            End If
            ' The array order must stay in step with the AddIntentionToPort signature, because
            ' parameters are matched by position.
            Me.InvokeAsync("AddIntentionToPort", New Object() {iNetworkID, saleID, intentionToPort, strUID, strPass, url}, Me.AddIntentionToPortOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when an AddIntentionToPortAsync request completes.
        ''' </summary>
        Private Sub OnAddIntentionToPortOperationCompleted(ByVal arg As Object)
            ' Avoids allocating event args when no AddIntentionToPortCompleted handler exists.
            If (Not (Me.AddIntentionToPortCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the outcome, including any error or cancellation, to subscribers.
                RaiseEvent AddIntentionToPortCompleted(Me, New AddIntentionToPortCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/CreditCheck", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreditCheck(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String) As String()
            ' CreditCheck sends only identifiers and credentials, with no payload object: five
            ' values in this order.
            Dim results() As Object = Me.Invoke("CreditCheck", New Object() {iNetworkID, saleID, strUID, strPass, url})
            ' Unlike most operations here, the reply is a string array. CType is a direct cast
            ' from the deserialized array, and a missing array stays Nothing, so callers must
            ' check for Nothing before reading its length.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Function BeginCreditCheck(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts CreditCheck in the background. The result is collected with EndCreditCheck.
            Return Me.BeginInvoke("CreditCheck", New Object() {iNetworkID, saleID, strUID, strPass, url}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndCreditCheck(ByVal asyncResult As System.IAsyncResult) As String()
            ' Rethrows any SOAP fault or transport error from the background request.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Returns the same string array that the blocking CreditCheck would, possibly Nothing.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreditCheckAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String)
            ' Forwards with userState Nothing.
            Me.CreditCheckAsync(iNetworkID, saleID, strUID, strPass, url, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreditCheckAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal userState As Object)
            ' Creates the CreditCheck completion delegate once and keeps it for later calls.
            If (Me.CreditCheckOperationCompleted Is Nothing) Then
                Me.CreditCheckOperationCompleted = AddressOf Me.OnCreditCheckOperationCompleted
            End If
            ' Same five values as the blocking call. userState is passed to the base class only
            ' for the completion args.
            Me.InvokeAsync("CreditCheck", New Object() {iNetworkID, saleID, strUID, strPass, url}, Me.CreditCheckOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Posted by the base class when a CreditCheckAsync request finishes.
        ''' </summary>
        Private Sub OnCreditCheckOperationCompleted(ByVal arg As Object)
            ' Without a CreditCheckCompleted subscriber nothing happens.
            If (Not (Me.CreditCheckCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive the array result through the event args, along with Error
                ' and Cancelled.
                RaiseEvent CreditCheckCompleted(Me, New CreditCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/CreditStatusCheck", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreditStatusCheck(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String) As String()
            ' Same argument shape as CreditCheck but a different operation name, so the request
            ' element and SOAP action differ.
            Dim results() As Object = Me.Invoke("CreditStatusCheck", New Object() {iNetworkID, saleID, strUID, strPass, url})
            ' Also returns a string array. A Nothing element stays Nothing after the cast.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Function BeginCreditStatusCheck(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking start of CreditStatusCheck. The matching End call returns the array.
            Return Me.BeginInvoke("CreditStatusCheck", New Object() {iNetworkID, saleID, strUID, strPass, url}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndCreditStatusCheck(ByVal asyncResult As System.IAsyncResult) As String()
            ' Waits for completion if needed and rethrows any error.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Casts the first result to String(). There are no out parameters to skip.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreditStatusCheckAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String)
            ' Forwards with userState Nothing.
            Me.CreditStatusCheckAsync(iNetworkID, saleID, strUID, strPass, url, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreditStatusCheckAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal userState As Object)
            ' The delegate is set once per proxy instance and then reused.
            If (Me.CreditStatusCheckOperationCompleted Is Nothing) Then
                Me.CreditStatusCheckOperationCompleted = AddressOf Me.OnCreditStatusCheckOperationCompleted
            End If
            ' userState is returned in the completion args and is never serialized.
            Me.InvokeAsync("CreditStatusCheck", New Object() {iNetworkID, saleID, strUID, strPass, url}, Me.CreditStatusCheckOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for CreditStatusCheckAsync.
        ''' </summary>
        Private Sub OnCreditStatusCheckOperationCompleted(ByVal arg As Object)
            ' Returns early when no CreditStatusCheckCompleted handler is attached.
            If (Not (Me.CreditStatusCheckCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes through the array result, error, cancel flag and user state.
                RaiseEvent CreditStatusCheckCompleted(Me, New CreditStatusCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/Register", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Register(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal order As Order, ByVal strUID As String, ByVal strPass As String, ByVal url As String) As String
            ' The order object is serialized as a nested element after saleID, followed by the
            ' credentials and url.
            Dim results() As Object = Me.Invoke("Register", New Object() {iNetworkID, saleID, order, strUID, strPass, url})
            ' Returns the string reply at index 0.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginRegister(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal order As Order, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts Register asynchronously. The callback and asyncState are handled by the base
            ' class.
            Return Me.BeginInvoke("Register", New Object() {iNetworkID, saleID, order, strUID, strPass, url}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndRegister(ByVal asyncResult As System.IAsyncResult) As String
            ' Rethrows any failure of the background Register request.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same unpacking as the blocking Register.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RegisterAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal order As Order, ByVal strUID As String, ByVal strPass As String, ByVal url As String)
            ' Forwards with userState Nothing.
            Me.RegisterAsync(iNetworkID, saleID, order, strUID, strPass, url, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RegisterAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal order As Order, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal userState As Object)
            ' Registers the completion delegate on the first RegisterAsync call only.
            If (Me.RegisterOperationCompleted Is Nothing) Then
                Me.RegisterOperationCompleted = AddressOf Me.OnRegisterOperationCompleted
            End If
            ' The array keeps the Register signature order so each value lands in the right
            ' element.
            Me.InvokeAsync("Register", New Object() {iNetworkID, saleID, order, strUID, strPass, url}, Me.RegisterOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Posted when a RegisterAsync request completes, fails or is cancelled.
        ''' </summary>
        Private Sub OnRegisterOperationCompleted(ByVal arg As Object)
            ' No event args are built when RegisterCompleted has no handler.
            If (Not (Me.RegisterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error carries any exception from the request, so handlers must not assume
                ' success.
                RaiseEvent RegisterCompleted(Me, New RegisterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/ChangeHandsetType", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ChangeHandsetType(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal deviceID As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String) As String
            ' deviceID is a plain string parameter, sent between saleID and the credentials.
            Dim results() As Object = Me.Invoke("ChangeHandsetType", New Object() {iNetworkID, saleID, deviceID, strUID, strPass, url})
            ' Returns the string reply, or Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginChangeHandsetType(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal deviceID As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins ChangeHandsetType without blocking.
            Return Me.BeginInvoke("ChangeHandsetType", New Object() {iNetworkID, saleID, deviceID, strUID, strPass, url}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndChangeHandsetType(ByVal asyncResult As System.IAsyncResult) As String
            ' Rethrows any fault from the background request.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Index 0 is the only result element.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ChangeHandsetTypeAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal deviceID As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String)
            ' Forwards with userState Nothing.
            Me.ChangeHandsetTypeAsync(iNetworkID, saleID, deviceID, strUID, strPass, url, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ChangeHandsetTypeAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal deviceID As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal userState As Object)
            ' The ChangeHandsetType completion delegate is created once and reused.
            If (Me.ChangeHandsetTypeOperationCompleted Is Nothing) Then
                Me.ChangeHandsetTypeOperationCompleted = AddressOf Me.OnChangeHandsetTypeOperationCompleted
            End If
            ' Values follow the ChangeHandsetType signature order.
            Me.InvokeAsync("ChangeHandsetType", New Object() {iNetworkID, saleID, deviceID, strUID, strPass, url}, Me.ChangeHandsetTypeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for ChangeHandsetTypeAsync.
        ''' </summary>
        Private Sub OnChangeHandsetTypeOperationCompleted(ByVal arg As Object)
            ' Skips work when no ChangeHandsetTypeCompleted handler is attached.
            If (Not (Me.ChangeHandsetTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the result and status to subscribers.
                RaiseEvent ChangeHandsetTypeCompleted(Me, New ChangeHandsetTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/DepositTaken", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DepositTaken(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal dealerDeposit As DealerDeposit, ByVal strUID As String, ByVal strPass As String, ByVal url As String) As String
            ' dealerDeposit is serialized as a nested element built from its public members.
            Dim results() As Object = Me.Invoke("DepositTaken", New Object() {iNetworkID, saleID, dealerDeposit, strUID, strPass, url})
            ' Returns the string reply at index 0.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginDepositTaken(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal dealerDeposit As DealerDeposit, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins DepositTaken asynchronously.
            Return Me.BeginInvoke("DepositTaken", New Object() {iNetworkID, saleID, dealerDeposit, strUID, strPass, url}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndDepositTaken(ByVal asyncResult As System.IAsyncResult) As String
            ' Waits for the request and rethrows any error.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The returned string is the first result.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DepositTakenAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal dealerDeposit As DealerDeposit, ByVal strUID As String, ByVal strPass As String, ByVal url As String)
            ' Forwards with userState Nothing.
            Me.DepositTakenAsync(iNetworkID, saleID, dealerDeposit, strUID, strPass, url, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DepositTakenAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal dealerDeposit As DealerDeposit, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal userState As Object)
            ' Lazily sets the DepositTaken completion delegate.
            If (Me.DepositTakenOperationCompleted Is Nothing) Then
                Me.DepositTakenOperationCompleted = AddressOf Me.OnDepositTakenOperationCompleted
            End If
            ' Array order mirrors the DepositTaken parameters.
            Me.InvokeAsync("DepositTaken", New Object() {iNetworkID, saleID, dealerDeposit, strUID, strPass, url}, Me.DepositTakenOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Posted when a DepositTakenAsync request ends.
        ''' </summary>
        Private Sub OnDepositTakenOperationCompleted(ByVal arg As Object)
            ' No subscriber means the outcome is discarded.
            If (Not (Me.DepositTakenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands Results, Error, Cancelled and UserState to DepositTakenCompleted handlers.
                RaiseEvent DepositTakenCompleted(Me, New DepositTakenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/CancelSale", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CancelSale(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal CancelReasonCode As String, ByVal notes As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String) As String
            ' CancelReasonCode and notes are sent as plain strings after saleID. An empty notes
            ' value is still sent as an element.
            Dim results() As Object = Me.Invoke("CancelSale", New Object() {iNetworkID, saleID, CancelReasonCode, notes, strUID, strPass, url})
            ' Returns the service's string reply, or Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginCancelSale(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal CancelReasonCode As String, ByVal notes As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins CancelSale without blocking. Pair it with EndCancelSale.
            Return Me.BeginInvoke("CancelSale", New Object() {iNetworkID, saleID, CancelReasonCode, notes, strUID, strPass, url}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndCancelSale(ByVal asyncResult As System.IAsyncResult) As String
            ' Rethrows any fault or transport error from the background request.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Reads the single string result.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CancelSaleAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal CancelReasonCode As String, ByVal notes As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String)
            ' Forwards to the overload that takes userState, passing Nothing.
            Me.CancelSaleAsync(iNetworkID, saleID, CancelReasonCode, notes, strUID, strPass, url, Nothing)
        End Sub
        
    End Class
    
End Namespace
