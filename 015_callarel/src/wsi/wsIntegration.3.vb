' Calls a remote SOAP web service for address lookups by address, postcode, country or ID, bank
' detail lookups, and creating sales, adding retailers and matching addresses. Each operation
' comes in up to three calling styles: a blocking call through Invoke, a Begin/End pair on the
' IAsyncResult pattern, and an Async overload pair on the event-based pattern, which ends in a
' private handler that raises the matching Completed event. The operation name string passed to
' Invoke, BeginInvoke or InvokeAsync selects the SOAP action and namespaces declared in that
' operation's SoapDocumentMethodAttribute, so each object array must keep the parameter order of
' that operation. Requests go to the inherited Url property; the URL arguments travel only as
' ordinary message fields. Option Compare Text makes = and Like on strings in this file
' case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsi
    
    Partial Public Class wsIntegration
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Function BeginFindDetailByAddress(ByVal address As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the request without blocking and returns the IAsyncResult that
            ' EndFindDetailByAddress needs. callback runs when the reply arrives, and asyncState
            ' comes back as AsyncState on that result. The four values are sent in the listed
            ' order, which is the order the operation's message declares.
            Return Me.BeginInvoke("FindDetailByAddress", New Object() {address, URL, AccountCode, LicenseNumber}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndFindDetailByAddress(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' EndInvoke waits if the reply has not arrived yet. It rethrows any fault or transport
            ' error from the call, and it must receive the IAsyncResult returned by
            ' BeginFindDetailByAddress.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The return value is always element 0 of results, and this operation has no out
            ' values. If the reply carries no data, results(0) is Nothing and CType passes Nothing
            ' through.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FindDetailByAddressAsync(ByVal address As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String)
            ' This overload forwards Nothing as userState, so Completed handlers cannot tell
            ' concurrent calls apart by state.
            Me.FindDetailByAddressAsync(address, URL, AccountCode, LicenseNumber, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub FindDetailByAddressAsync(ByVal address As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal userState As Object)
            ' The completion delegate is built on first use and kept in the field, so later calls
            ' reuse one instance instead of creating a new delegate each time.
            If (Me.FindDetailByAddressOperationCompleted Is Nothing) Then
                Me.FindDetailByAddressOperationCompleted = AddressOf Me.OnFindDetailByAddressOperationCompleted
            End If
            ' InvokeAsync returns at once. When the reply arrives, it calls the stored delegate
            ' with an InvokeCompletedEventArgs, posted through the synchronization context
            ' captured at this call, so handlers in a UI client run on the calling UI thread.
            Me.InvokeAsync("FindDetailByAddress", New Object() {address, URL, AccountCode, LicenseNumber}, Me.FindDetailByAddressOperationCompleted, userState)
        End Sub
        
        Private Sub OnFindDetailByAddressOperationCompleted(ByVal arg As Object)
            ' FindDetailByAddressCompletedEvent is the hidden backing delegate of the
            ' FindDetailByAddressCompleted event. With no handler attached, the cast and the
            ' allocation of the args are skipped and the reply is discarded.
            If (Not (Me.FindDetailByAddressCompletedEvent) Is Nothing) Then
                ' The parameter is typed Object to fit SendOrPostCallback. InvokeAsync hands its
                ' callback an InvokeCompletedEventArgs, so this cast holds.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failed or cancelled call arrives here with Error or Cancelled set instead of
                ' throwing, so handlers must check those before reading the results.
                RaiseEvent FindDetailByAddressCompleted(Me, New FindDetailByAddressCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/FindInternationalDetailByAddress", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FindInternationalDetailByAddress(ByVal address As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal CountryCode As String) As System.Data.DataSet
            ' Blocks until the reply arrives or the inherited Timeout runs out, and a fault from
            ' the service surfaces as a SoapException. With the Wrapped style, the five values
            ' become child elements of one request element, matched by position to this method's
            ' parameters.
            Dim results() As Object = Me.Invoke("FindInternationalDetailByAddress", New Object() {address, URL, AccountCode, LicenseNumber, CountryCode})
            ' For example, a reply holding one DataSet gives a results array of length 1, and
            ' results(0) is that DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginFindInternationalDetailByAddress(ByVal address As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal CountryCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The payload is the same as the blocking call, with CountryCode last. Swapping two
            ' strings here would send each value under the other's element name without any
            ' compile error.
            Return Me.BeginInvoke("FindInternationalDetailByAddress", New Object() {address, URL, AccountCode, LicenseNumber, CountryCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndFindInternationalDetailByAddress(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' This must be called exactly once per BeginFindInternationalDetailByAddress result.
            ' Calling it blocks until that request finishes.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' An element of another type in results(0) would make CType throw
            ' InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FindInternationalDetailByAddressAsync(ByVal address As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal CountryCode As String)
            ' CountryCode stays in fifth place when forwarding, with Nothing appended as
            ' userState.
            Me.FindInternationalDetailByAddressAsync(address, URL, AccountCode, LicenseNumber, CountryCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub FindInternationalDetailByAddressAsync(ByVal address As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal CountryCode As String, ByVal userState As Object)
            ' The delegate field is checked for Nothing before assignment, so only the first call
            ' through this method builds the delegate.
            If (Me.FindInternationalDetailByAddressOperationCompleted Is Nothing) Then
                Me.FindInternationalDetailByAddressOperationCompleted = AddressOf Me.OnFindInternationalDetailByAddressOperationCompleted
            End If
            ' The array here must list the same values in the same order as in
            ' FindInternationalDetailByAddress, since both name the same operation.
            Me.InvokeAsync("FindInternationalDetailByAddress", New Object() {address, URL, AccountCode, LicenseNumber, CountryCode}, Me.FindInternationalDetailByAddressOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs after each FindInternationalDetailByAddressAsync request completes, successful
        ''' or not.
        ''' </summary>
        Private Sub OnFindInternationalDetailByAddressOperationCompleted(ByVal arg As Object)
            ' The event is raised only when at least one handler is subscribed.
            If (Not (Me.FindInternationalDetailByAddressCompletedEvent) Is Nothing) Then
                ' The arg always comes from InvokeAsync here, so it is an
                ' InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is the object array from the reply, passed on unread. Typed access to
                ' element 0 is left to the event args class.
                RaiseEvent FindInternationalDetailByAddressCompleted(Me, New FindInternationalDetailByAddressCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/FindAddressDetailInternational", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FindAddressDetailInternational(ByVal PostCode As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal CountryCode As String) As System.Data.DataSet
            ' This lookup takes PostCode in the first position where the two address lookups above
            ' take a free address string. URL, AccountCode and LicenseNumber follow in the same
            ' order in each case.
            Dim results() As Object = Me.Invoke("FindAddressDetailInternational", New Object() {PostCode, URL, AccountCode, LicenseNumber, CountryCode})
            ' Returns the first reply element as a DataSet, or Nothing when the reply holds no
            ' data.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginFindAddressDetailInternational(ByVal PostCode As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal CountryCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The callback may run on a thread-pool thread, not the caller's thread, unlike the
            ' event-based overloads below.
            Return Me.BeginInvoke("FindAddressDetailInternational", New Object() {PostCode, URL, AccountCode, LicenseNumber, CountryCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndFindAddressDetailInternational(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Any fault raised by the service is thrown here, not from
            ' BeginFindAddressDetailInternational.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' There are no out parameters, so results has length 1 on success.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FindAddressDetailInternationalAsync(ByVal PostCode As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal CountryCode As String)
            ' The user-state-free entry point, which delegates to the six-argument overload.
            Me.FindAddressDetailInternationalAsync(PostCode, URL, AccountCode, LicenseNumber, CountryCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub FindAddressDetailInternationalAsync(ByVal PostCode As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal CountryCode As String, ByVal userState As Object)
            ' Lazy creation of the delegate keeps one cached callback for all calls of this
            ' operation.
            If (Me.FindAddressDetailInternationalOperationCompleted Is Nothing) Then
                Me.FindAddressDetailInternationalOperationCompleted = AddressOf Me.OnFindAddressDetailInternationalOperationCompleted
            End If
            ' userState travels with the request and comes back unchanged in the Completed event's
            ' UserState.
            Me.InvokeAsync("FindAddressDetailInternational", New Object() {PostCode, URL, AccountCode, LicenseNumber, CountryCode}, Me.FindAddressDetailInternationalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The handler translates the generic completion callback into the strongly named
        ''' FindAddressDetailInternationalCompleted event.
        ''' </summary>
        Private Sub OnFindAddressDetailInternationalOperationCompleted(ByVal arg As Object)
            ' Skipping work when the backing field is Nothing also means an unsubscribed caller
            ' never sees errors from the call.
            If (Not (Me.FindAddressDetailInternationalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Error, Cancelled and UserState values are copied straight from the
                ' framework's completion args.
                RaiseEvent FindAddressDetailInternationalCompleted(Me, New FindAddressDetailInternationalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/FindAddressDetailCopy", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FindAddressDetailCopy(ByVal PostCode As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String) As System.Data.DataSet
            ' This is the four-argument postcode lookup, with no CountryCode. Its element order is
            ' PostCode, URL, AccountCode, LicenseNumber.
            Dim results() As Object = Me.Invoke("FindAddressDetailCopy", New Object() {PostCode, URL, AccountCode, LicenseNumber})
            ' The cast result is Nothing when the service returns an empty response element.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginFindAddressDetailCopy(ByVal PostCode As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The IAsyncResult returned here is the only handle for collecting the reply through
            ' EndFindAddressDetailCopy.
            Return Me.BeginInvoke("FindAddressDetailCopy", New Object() {PostCode, URL, AccountCode, LicenseNumber}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndFindAddressDetailCopy(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' EndInvoke waits if the request is still running, so calling it straight after Begin
            ' gives blocking behaviour.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Only element 0 is read, because the operation returns a single DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FindAddressDetailCopyAsync(ByVal PostCode As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String)
            ' Forwards with userState Nothing, keeping the argument order.
            Me.FindAddressDetailCopyAsync(PostCode, URL, AccountCode, LicenseNumber, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub FindAddressDetailCopyAsync(ByVal PostCode As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal userState As Object)
            ' This is the same lazy, one-time creation of the completion delegate used by every
            ' Async method here.
            If (Me.FindAddressDetailCopyOperationCompleted Is Nothing) Then
                Me.FindAddressDetailCopyOperationCompleted = AddressOf Me.OnFindAddressDetailCopyOperationCompleted
            End If
            ' The call is queued and this method returns without waiting; the result appears only
            ' through FindAddressDetailCopyCompleted.
            Me.InvokeAsync("FindAddressDetailCopy", New Object() {PostCode, URL, AccountCode, LicenseNumber}, Me.FindAddressDetailCopyOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called back through the captured synchronization context when the FindAddressDetailCopy
        ''' request ends.
        ''' </summary>
        Private Sub OnFindAddressDetailCopyOperationCompleted(ByVal arg As Object)
            ' Without a subscribed handler, there is nothing to notify and the method returns.
            If (Not (Me.FindAddressDetailCopyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completion data in FindAddressDetailCopyCompletedEventArgs, with this
                ' proxy as sender.
                RaiseEvent FindAddressDetailCopyCompleted(Me, New FindAddressDetailCopyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/GetAddress", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAddress(ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal AddressID As Integer) As System.Data.DataSet
            ' URL comes first here, with no search text. AddressID is an Integer, so it is
            ' serialized as a number, unlike GetAddressFromID, which sends its ID as a string.
            Dim results() As Object = Me.Invoke("GetAddress", New Object() {URL, AccountCode, LicenseNumber, AddressID})
            ' The reply's single DataSet is returned as-is, or Nothing if the service sent none.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginGetAddress(ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal AddressID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The Integer AddressID is boxed into the Object array. Its position, fourth, must
            ' match GetAddress.
            Return Me.BeginInvoke("GetAddress", New Object() {URL, AccountCode, LicenseNumber, AddressID}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetAddress(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Blocks until the GetAddress request finishes and rethrows its failure, if any.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Casting to DataSet mirrors the blocking GetAddress return type.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAddressAsync(ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal AddressID As Integer)
            ' Delegates with Nothing for userState.
            Me.GetAddressAsync(URL, AccountCode, LicenseNumber, AddressID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAddressAsync(ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal AddressID As Integer, ByVal userState As Object)
            ' The delegate is created once and cached for all later GetAddressAsync calls.
            If (Me.GetAddressOperationCompleted Is Nothing) Then
                Me.GetAddressOperationCompleted = AddressOf Me.OnGetAddressOperationCompleted
            End If
            ' The values are packed in GetAddress order: URL, AccountCode, LicenseNumber,
            ' AddressID.
            Me.InvokeAsync("GetAddress", New Object() {URL, AccountCode, LicenseNumber, AddressID}, Me.GetAddressOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the completion callback for GetAddress into the GetAddressCompleted event.
        ''' </summary>
        Private Sub OnGetAddressOperationCompleted(ByVal arg As Object)
            ' Guards on the hidden GetAddressCompletedEvent field so no args object is built when
            ' nobody listens.
            If (Not (Me.GetAddressCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Results, Error, Cancelled and UserState into the typed args.
                RaiseEvent GetAddressCompleted(Me, New GetAddressCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/GetAddressFromID", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAddressFromID(ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal AddressID As String) As System.Data.DataSet
            ' AddressID is a String in this operation, so a value such as "42" goes into the
            ' message as text. It is not converted to a number.
            Dim results() As Object = Me.Invoke("GetAddressFromID", New Object() {URL, AccountCode, LicenseNumber, AddressID})
            ' Returns element 0 of the reply as a DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginGetAddressFromID(ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal AddressID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Sends the same four values as GetAddressFromID, in the same order.
            Return Me.BeginInvoke("GetAddressFromID", New Object() {URL, AccountCode, LicenseNumber, AddressID}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetAddressFromID(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' EndInvoke must receive the result of BeginGetAddressFromID, not one from another
            ' operation.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' This is the same single-return extraction as the blocking form.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAddressFromIDAsync(ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal AddressID As String)
            ' Calls the five-argument overload with userState Nothing.
            Me.GetAddressFromIDAsync(URL, AccountCode, LicenseNumber, AddressID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAddressFromIDAsync(ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal AddressID As String, ByVal userState As Object)
            ' The completion delegate is cached on first use.
            If (Me.GetAddressFromIDOperationCompleted Is Nothing) Then
                Me.GetAddressFromIDOperationCompleted = AddressOf Me.OnGetAddressFromIDOperationCompleted
            End If
            ' The queued call reports back through OnGetAddressFromIDOperationCompleted.
            Me.InvokeAsync("GetAddressFromID", New Object() {URL, AccountCode, LicenseNumber, AddressID}, Me.GetAddressFromIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when a GetAddressFromIDAsync request completes or fails.
        ''' </summary>
        Private Sub OnGetAddressFromIDOperationCompleted(ByVal arg As Object)
            ' The event is raised only if a handler is attached.
            If (Not (Me.GetAddressFromIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Error and Cancelled flags are passed on so handlers can reject failed
                ' lookups.
                RaiseEvent GetAddressFromIDCompleted(Me, New GetAddressFromIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/FindBankDetail", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FindBankDetail(ByVal BankSortCode As String, ByVal BankAccountNumber As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String) As System.Data.DataSet
            ' BankSortCode and BankAccountNumber come first, ahead of URL, AccountCode and
            ' LicenseNumber. This is unlike the address operations, where the connection-style
            ' values lead or follow the search text.
            Dim results() As Object = Me.Invoke("FindBankDetail", New Object() {BankSortCode, BankAccountNumber, URL, AccountCode, LicenseNumber})
            ' The bank lookup result is the first reply element, cast to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginFindBankDetail(ByVal BankSortCode As String, ByVal BankAccountNumber As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Keeps the order: sort code, account number, URL, account code, licence number.
            Return Me.BeginInvoke("FindBankDetail", New Object() {BankSortCode, BankAccountNumber, URL, AccountCode, LicenseNumber}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndFindBankDetail(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Waits for and returns the FindBankDetail reply, or throws its error.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' This is the single-value cast, as in the blocking call.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FindBankDetailAsync(ByVal BankSortCode As String, ByVal BankAccountNumber As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String)
            ' Forwards all five values and adds Nothing as userState.
            Me.FindBankDetailAsync(BankSortCode, BankAccountNumber, URL, AccountCode, LicenseNumber, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub FindBankDetailAsync(ByVal BankSortCode As String, ByVal BankAccountNumber As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal userState As Object)
            ' The delegate for FindBankDetail is created once per proxy instance.
            If (Me.FindBankDetailOperationCompleted Is Nothing) Then
                Me.FindBankDetailOperationCompleted = AddressOf Me.OnFindBankDetailOperationCompleted
            End If
            ' Returns immediately, and the outcome arrives through FindBankDetailCompleted.
            Me.InvokeAsync("FindBankDetail", New Object() {BankSortCode, BankAccountNumber, URL, AccountCode, LicenseNumber}, Me.FindBankDetailOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This is the completion handler for FindBankDetailAsync.
        ''' </summary>
        Private Sub OnFindBankDetailOperationCompleted(ByVal arg As Object)
            ' No subscriber means no work is done.
            If (Not (Me.FindBankDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds FindBankDetailCompletedEventArgs from the framework's completion data.
                RaiseEvent FindBankDetailCompleted(Me, New FindBankDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/CreateSale", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateSale(ByVal iNetworkID As Integer, ByVal enumSaleType As callarel.wsi.SaleType, ByVal strIntegratorId As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String) As String
            ' enumSaleType is an enum, which XmlSerializer writes as its member name, not as its
            ' number. strUID and strPass travel as message fields, not through the inherited
            ' Credentials property.
            Dim results() As Object = Me.Invoke("CreateSale", New Object() {iNetworkID, enumSaleType, strIntegratorId, strUID, strPass, url})
            ' CreateSale returns a String, so results(0) is cast to String. A missing return
            ' element gives Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginCreateSale(ByVal iNetworkID As Integer, ByVal enumSaleType As SaleType, ByVal strIntegratorId As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' These are the same six values as CreateSale, boxed in order, with the enum and
            ' Integer values boxed.
            Return Me.BeginInvoke("CreateSale", New Object() {iNetworkID, enumSaleType, strIntegratorId, strUID, strPass, url}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndCreateSale(ByVal asyncResult As System.IAsyncResult) As String
            ' Collects the CreateSale reply for the matching BeginCreateSale call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' This is the String cast of the single return value.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateSaleAsync(ByVal iNetworkID As Integer, ByVal enumSaleType As callarel.wsi.SaleType, ByVal strIntegratorId As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String)
            ' Forwards to the seven-argument overload with userState Nothing.
            Me.CreateSaleAsync(iNetworkID, enumSaleType, strIntegratorId, strUID, strPass, url, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateSaleAsync(ByVal iNetworkID As Integer, ByVal enumSaleType As callarel.wsi.SaleType, ByVal strIntegratorId As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal userState As Object)
            ' The CreateSale completion delegate is built once and reused.
            If (Me.CreateSaleOperationCompleted Is Nothing) Then
                Me.CreateSaleOperationCompleted = AddressOf Me.OnCreateSaleOperationCompleted
            End If
            ' Queues the call. The string reply is reachable only through CreateSaleCompleted.
            Me.InvokeAsync("CreateSale", New Object() {iNetworkID, enumSaleType, strIntegratorId, strUID, strPass, url}, Me.CreateSaleOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when a CreateSaleAsync request ends, raising CreateSaleCompleted if anyone listens.
        ''' </summary>
        Private Sub OnCreateSaleOperationCompleted(ByVal arg As Object)
            ' This guard on the backing field avoids allocating event args when the event has no
            ' subscribers.
            If (Not (Me.CreateSaleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the completion data unchanged to CreateSaleCompletedEventArgs.
                RaiseEvent CreateSaleCompleted(Me, New CreateSaleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/AddRetailer", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddRetailer(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal retailerDetails As callarel.wsi.RetailerDetails, ByVal strUID As String, ByVal strPass As String, ByVal url As String) As String
            ' saleID is passed as the second value. retailerDetails is serialized by XmlSerializer
            ' from its public fields and properties into a nested element.
            Dim results() As Object = Me.Invoke("AddRetailer", New Object() {iNetworkID, saleID, retailerDetails, strUID, strPass, url})
            ' The service's String reply is returned as element 0.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginAddRetailer(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal retailerDetails As RetailerDetails, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The argument order matches AddRetailer, with the RetailerDetails object in third
            ' place.
            Return Me.BeginInvoke("AddRetailer", New Object() {iNetworkID, saleID, retailerDetails, strUID, strPass, url}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndAddRetailer(ByVal asyncResult As System.IAsyncResult) As String
            ' Blocks until AddRetailer completes and rethrows any error it raised.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Casts the single return value to String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddRetailerAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal retailerDetails As callarel.wsi.RetailerDetails, ByVal strUID As String, ByVal strPass As String, ByVal url As String)
            ' Supplies Nothing as userState and keeps the other six arguments in place.
            Me.AddRetailerAsync(iNetworkID, saleID, retailerDetails, strUID, strPass, url, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddRetailerAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal retailerDetails As callarel.wsi.RetailerDetails, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal userState As Object)
            ' The completion delegate for AddRetailer is created on first use.
            If (Me.AddRetailerOperationCompleted Is Nothing) Then
                Me.AddRetailerOperationCompleted = AddressOf Me.OnAddRetailerOperationCompleted
            End If
            ' Queues AddRetailer; the result is delivered through OnAddRetailerOperationCompleted.
            Me.InvokeAsync("AddRetailer", New Object() {iNetworkID, saleID, retailerDetails, strUID, strPass, url}, Me.AddRetailerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the AddRetailer completion callback into the AddRetailerCompleted event.
        ''' </summary>
        Private Sub OnAddRetailerOperationCompleted(ByVal arg As Object)
            ' Does nothing when AddRetailerCompleted has no handlers.
            If (Not (Me.AddRetailerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled reach the handler here, not as exceptions.
                RaiseEvent AddRetailerCompleted(Me, New AddRetailerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/MatchAddress", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MatchAddress(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal addressMatch As callarel.wsi.AddressMatch, ByVal strUID As String, ByVal strPass As String, ByVal url As String) As callarel.wsi.UKAddress()
            ' Sends an AddressMatch object in the third position, serialized as a nested element.
            ' The reply is an array of addresses.
            Dim results() As Object = Me.Invoke("MatchAddress", New Object() {iNetworkID, saleID, addressMatch, strUID, strPass, url})
            ' results(0) is cast to a UKAddress array. For example, a reply with two address
            ' elements yields an array of length 2.
            Return CType(results(0),callarel.wsi.UKAddress())
        End Function
        
        '''<remarks/>
        Public Function BeginMatchAddress(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal addressMatch As AddressMatch, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The values are packed in MatchAddress order, with addressMatch third.
            Return Me.BeginInvoke("MatchAddress", New Object() {iNetworkID, saleID, addressMatch, strUID, strPass, url}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndMatchAddress(ByVal asyncResult As System.IAsyncResult) As UKAddress()
            ' Waits for the MatchAddress reply and rethrows its failure, if any.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Returns the reply's first element as a UKAddress array, matching the blocking form.
            Return CType(results(0),UKAddress())
        End Function
        
        '''<remarks/>
        Public Overloads Sub MatchAddressAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal addressMatch As callarel.wsi.AddressMatch, ByVal strUID As String, ByVal strPass As String, ByVal url As String)
            ' Forwards to the seven-argument MatchAddressAsync overload with Nothing as userState.
            Me.MatchAddressAsync(iNetworkID, saleID, addressMatch, strUID, strPass, url, Nothing)
        End Sub
        
    End Class
    
End Namespace
