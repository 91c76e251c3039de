' A SOAP client proxy for a remote payment service with four operations: MakePayment,
' RefundPayment, AbortPayment and ReleasePayment. Each operation can be called three ways: as a
' blocking call, as a Begin/End pair, or as an event-based Async call. Every style passes the
' operation name and an ordered argument array to the SoapHttpClientProtocol base, and reads
' element 0 of the returned object array as a String array. Async calls complete through a
' per-operation SendOrPostCallback, created on first use, which wraps the base results in that
' operation's EventArgs class and raises the matching public event. The constructor takes the
' endpoint from application settings and turns on default credentials for a localhost endpoint on
' port 1024 or higher, until Url or UseDefaultCredentials is changed.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsPay
    
    ''' <summary>
    ''' The base class owns the HTTP transport, serialization, timeouts and pending-call tracking;
    ''' this class only maps methods and argument order onto the SOAP actions named in the
    ''' attributes. The binding attribute fixes the binding name and XML namespace that every
    ''' request is written in, so changing it changes what the service receives.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="wsPaymentSoap", [Namespace]:="http://tempuri.org/calritroservices/wsPayment")>  _
    Public Class wsPayment
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion delegate for MakePaymentAsync, Nothing until the first such call and then
        ''' reused for every later one, so repeated calls allocate no new delegate.
        ''' </summary>
        Private MakePaymentOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Same lazily created completion delegate, for RefundPaymentAsync.
        ''' </summary>
        Private RefundPaymentOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Same lazily created completion delegate, for AbortPaymentAsync.
        ''' </summary>
        Private AbortPaymentOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Same lazily created completion delegate, for ReleasePaymentAsync.
        ''' </summary>
        Private ReleasePaymentOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials are on because the constructor found a local
        ''' endpoint; the Url setter reads it to decide whether to undo that choice. It becomes true
        ''' for any non-local endpoint and once UseDefaultCredentials is set through this class, and
        ''' nothing here sets it back to false.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' The endpoint comes from the project settings entry callarel_wsPay_wsPayment, and the
            ' assignment runs through the shadowing Url setter below.
            Me.Url = Global.callarel.My.MySettings.Default.callarel_wsPay_wsPayment
            ' For example, a localhost host on port 8080 passes the test, so credentials are
            ' switched on and recorded as automatic rather than explicit.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Any other endpoint counts as an explicit choice, so later Url changes never
                ' alter the credential setting on their own.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base Url only when the variable's declared type is wsPayment; a call
        ''' made through a SoapHttpClientProtocol reference skips the credential rule in this
        ''' setter.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are reset only when all three hold: the current endpoint is local,
                ' credentials were enabled automatically, and the new endpoint is not local.
                ' Moving from localhost:8080 to a remote host turns them off, while moving from
                ' localhost:8080 to localhost:9090 keeps them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writing the base property directly leaves the explicit flag false, unlike
                    ' the shadowing UseDefaultCredentials setter.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new value is stored only after the check, because the check has to look at
                ' the old endpoint held in MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment through this property marks the choice as explicit, and after that the
        ''' Url setter never changes credentials again.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised from OnMakePaymentOperationCompleted when a MakePaymentAsync call finishes. The
        ''' event-based pattern delivers it through the synchronization context captured when the
        ''' call started, such as the UI thread.
        ''' </summary>
        Public Event MakePaymentCompleted As MakePaymentCompletedEventHandler
        
        Public Event RefundPaymentCompleted As RefundPaymentCompletedEventHandler
        
        Public Event AbortPaymentCompleted As AbortPaymentCompletedEventHandler
        
        Public Event ReleasePaymentCompleted As ReleasePaymentCompletedEventHandler
        
        ''' <summary>
        ''' Blocking call: the twenty arguments go into the request in array order, and that order
        ''' must match this parameter list, because the base class pairs array elements with
        ''' parameters by position. Amount, the dates and the other values are passed on as strings,
        ''' with no formatting or checking here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPayment/MakePayment", RequestNamespace:="http://tempuri.org/calritroservices/wsPayment", ResponseNamespace:="http://tempuri.org/calritroservices/wsPayment", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MakePayment(ByVal ExternalSupplierID As Integer, ByVal VendorCode As String, ByVal Amount As String, ByVal Description As String, ByVal CardhoderName As String, ByVal CardNo As String, ByVal StartDate As String, ByVal ExpiryDate As String, ByVal IssueNo As String, ByVal SecurityCode As String, ByVal CardType As String, ByVal Address As String, ByVal Postcode As String, ByVal ClientIPAddres As String, ByVal VendorName As String, ByVal sServerURL As String, ByVal SystemIdentifier As String, ByVal Currency As String, ByVal TxType As String, ByVal sDealerCode As String) As String()
            ' Invoke blocks until the response arrives; a SOAP fault or transport failure surfaces
            ' as an exception thrown from this call.
            Dim results() As Object = Me.Invoke("MakePayment", New Object() {ExternalSupplierID, VendorCode, Amount, Description, CardhoderName, CardNo, StartDate, ExpiryDate, IssueNo, SecurityCode, CardType, Address, Postcode, ClientIPAddres, VendorName, sServerURL, SystemIdentifier, Currency, TxType, sDealerCode})
            ' Under Option Strict Off, a Nothing return value comes back as Nothing, and a value
            ' that is not a String array makes CType throw.
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking. The IAsyncResult must later be passed to
        ''' EndMakePayment on this same instance to get the result or the failure.
        ''' </summary>
        Public Function BeginMakePayment(ByVal ExternalSupplierID As Integer, ByVal VendorCode As String, ByVal Amount As String, ByVal Description As String, ByVal CardhoderName As String, ByVal CardNo As String, ByVal StartDate As String, ByVal ExpiryDate As String, ByVal IssueNo As String, ByVal SecurityCode As String, ByVal CardType As String, ByVal Address As String, ByVal Postcode As String, ByVal ClientIPAddres As String, ByVal VendorName As String, ByVal sServerURL As String, ByVal SystemIdentifier As String, ByVal Currency As String, ByVal TxType As String, ByVal sDealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MakePayment", New Object() {ExternalSupplierID, VendorCode, Amount, Description, CardhoderName, CardNo, StartDate, ExpiryDate, IssueNo, SecurityCode, CardType, Address, Postcode, ClientIPAddres, VendorName, sServerURL, SystemIdentifier, Currency, TxType, sDealerCode}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' EndInvoke waits if the call is still running and rethrows any error the call produced.
        ''' </summary>
        Public Function EndMakePayment(ByVal asyncResult As System.IAsyncResult) As String()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState, so such a call cannot be told
        ''' apart from others in the event or targeted by CancelAsync.
        ''' </summary>
        Public Overloads Sub MakePaymentAsync(ByVal ExternalSupplierID As Integer, ByVal VendorCode As String, ByVal Amount As String, ByVal Description As String, ByVal CardhoderName As String, ByVal CardNo As String, ByVal StartDate As String, ByVal ExpiryDate As String, ByVal IssueNo As String, ByVal SecurityCode As String, ByVal CardType As String, ByVal Address As String, ByVal Postcode As String, ByVal ClientIPAddres As String, ByVal VendorName As String, ByVal sServerURL As String, ByVal SystemIdentifier As String, ByVal Currency As String, ByVal TxType As String, ByVal sDealerCode As String)
            Me.MakePaymentAsync(ExternalSupplierID, VendorCode, Amount, Description, CardhoderName, CardNo, StartDate, ExpiryDate, IssueNo, SecurityCode, CardType, Address, Postcode, ClientIPAddres, VendorName, sServerURL, SystemIdentifier, Currency, TxType, sDealerCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState travels with the call to the completion event's UserState and identifies the
        ''' call to CancelAsync.
        ''' </summary>
        Public Overloads Sub MakePaymentAsync(ByVal ExternalSupplierID As Integer, ByVal VendorCode As String, ByVal Amount As String, ByVal Description As String, ByVal CardhoderName As String, ByVal CardNo As String, ByVal StartDate As String, ByVal ExpiryDate As String, ByVal IssueNo As String, ByVal SecurityCode As String, ByVal CardType As String, ByVal Address As String, ByVal Postcode As String, ByVal ClientIPAddres As String, ByVal VendorName As String, ByVal sServerURL As String, ByVal SystemIdentifier As String, ByVal Currency As String, ByVal TxType As String, ByVal sDealerCode As String, ByVal userState As Object)
            ' The delegate is created on the first call only; later calls reuse the cached field.
            If (Me.MakePaymentOperationCompleted Is Nothing) Then
                Me.MakePaymentOperationCompleted = AddressOf Me.OnMakePaymentOperationCompleted
            End If
            Me.InvokeAsync("MakePayment", New Object() {ExternalSupplierID, VendorCode, Amount, Description, CardhoderName, CardNo, StartDate, ExpiryDate, IssueNo, SecurityCode, CardType, Address, Postcode, ClientIPAddres, VendorName, sServerURL, SystemIdentifier, Currency, TxType, sDealerCode}, Me.MakePaymentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when an Async call completes. The check reads the event's hidden backing field, so
        ''' no args object is built when nothing is subscribed, and the result is then dropped.
        ''' </summary>
        Private Sub OnMakePaymentOperationCompleted(ByVal arg As Object)
            If (Not (Me.MakePaymentCompletedEvent) Is Nothing) Then
                ' The base class always hands over an InvokeCompletedEventArgs; its Results may be
                ' empty when Error is set or the call was cancelled.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MakePaymentCompleted(Me, New MakePaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Eleven positional arguments; the Related values are forwarded unchanged to the service,
        ''' and no checking is done here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPayment/RefundPayment", RequestNamespace:="http://tempuri.org/calritroservices/wsPayment", ResponseNamespace:="http://tempuri.org/calritroservices/wsPayment", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RefundPayment(ByVal ExternalSupplierID As Integer, ByVal VendorCode As String, ByVal Amount As String, ByVal Description As String, ByVal VendorName As String, ByVal RelatedVPSTxID As String, ByVal RelatedVendorTxID As String, ByVal RelatedSecurityKey As String, ByVal RelatedTxAuthNo As String, ByVal SystemIdentifier As String, ByVal Currency As String) As String()
            ' Blocks like MakePayment and throws on a fault; the reply's first element is the
            ' String array returned.
            Dim results() As Object = Me.Invoke("RefundPayment", New Object() {ExternalSupplierID, VendorCode, Amount, Description, VendorName, RelatedVPSTxID, RelatedVendorTxID, RelatedSecurityKey, RelatedTxAuthNo, SystemIdentifier, Currency})
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Begin half of the Begin/End refund pair; the state object comes back on the
        ''' IAsyncResult.
        ''' </summary>
        Public Function BeginRefundPayment(ByVal ExternalSupplierID As Integer, ByVal VendorCode As String, ByVal Amount As String, ByVal Description As String, ByVal VendorName As String, ByVal RelatedVPSTxID As String, ByVal RelatedVendorTxID As String, ByVal RelatedSecurityKey As String, ByVal RelatedTxAuthNo As String, ByVal SystemIdentifier As String, ByVal Currency As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RefundPayment", New Object() {ExternalSupplierID, VendorCode, Amount, Description, VendorName, RelatedVPSTxID, RelatedVendorTxID, RelatedSecurityKey, RelatedTxAuthNo, SystemIdentifier, Currency}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must receive an IAsyncResult from BeginRefundPayment on this instance.
        ''' </summary>
        Public Function EndRefundPayment(ByVal asyncResult As System.IAsyncResult) As String()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Overload with no userState, passing Nothing.
        ''' </summary>
        Public Overloads Sub RefundPaymentAsync(ByVal ExternalSupplierID As Integer, ByVal VendorCode As String, ByVal Amount As String, ByVal Description As String, ByVal VendorName As String, ByVal RelatedVPSTxID As String, ByVal RelatedVendorTxID As String, ByVal RelatedSecurityKey As String, ByVal RelatedTxAuthNo As String, ByVal SystemIdentifier As String, ByVal Currency As String)
            Me.RefundPaymentAsync(ExternalSupplierID, VendorCode, Amount, Description, VendorName, RelatedVPSTxID, RelatedVendorTxID, RelatedSecurityKey, RelatedTxAuthNo, SystemIdentifier, Currency, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-delegate and InvokeAsync path as MakePaymentAsync, with the refund argument
        ''' order.
        ''' </summary>
        Public Overloads Sub RefundPaymentAsync(ByVal ExternalSupplierID As Integer, ByVal VendorCode As String, ByVal Amount As String, ByVal Description As String, ByVal VendorName As String, ByVal RelatedVPSTxID As String, ByVal RelatedVendorTxID As String, ByVal RelatedSecurityKey As String, ByVal RelatedTxAuthNo As String, ByVal SystemIdentifier As String, ByVal Currency As String, ByVal userState As Object)
            If (Me.RefundPaymentOperationCompleted Is Nothing) Then
                Me.RefundPaymentOperationCompleted = AddressOf Me.OnRefundPaymentOperationCompleted
            End If
            Me.InvokeAsync("RefundPayment", New Object() {ExternalSupplierID, VendorCode, Amount, Description, VendorName, RelatedVPSTxID, RelatedVendorTxID, RelatedSecurityKey, RelatedTxAuthNo, SystemIdentifier, Currency}, Me.RefundPaymentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises RefundPaymentCompleted only when a handler is attached; Result on the args
        ''' rethrows any stored error.
        ''' </summary>
        Private Sub OnRefundPaymentOperationCompleted(ByVal arg As Object)
            If (Not (Me.RefundPaymentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RefundPaymentCompleted(Me, New RefundPaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Seven positional arguments. VendorName comes before VendorCode here, the reverse of
        ''' MakePayment and RefundPayment, so callers that pass arguments by position must follow
        ''' each method's own order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPayment/AbortPayment", RequestNamespace:="http://tempuri.org/calritroservices/wsPayment", ResponseNamespace:="http://tempuri.org/calritroservices/wsPayment", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AbortPayment(ByVal ExternalSupplierID As Integer, ByVal VendorName As String, ByVal VendorCode As String, ByVal VPSTxID As String, ByVal SecurityKey As String, ByVal TxAuthNo As String, ByVal SystemIdentifier As String) As String()
            ' The argument array keeps the VendorName-first order of the parameter list.
            Dim results() As Object = Me.Invoke("AbortPayment", New Object() {ExternalSupplierID, VendorName, VendorCode, VPSTxID, SecurityKey, TxAuthNo, SystemIdentifier})
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Begin half of the abort pair; pair it with EndAbortPayment.
        ''' </summary>
        Public Function BeginAbortPayment(ByVal ExternalSupplierID As Integer, ByVal VendorName As String, ByVal VendorCode As String, ByVal VPSTxID As String, ByVal SecurityKey As String, ByVal TxAuthNo As String, ByVal SystemIdentifier As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("AbortPayment", New Object() {ExternalSupplierID, VendorName, VendorCode, VPSTxID, SecurityKey, TxAuthNo, SystemIdentifier}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Rethrows any failure from the abort call when collecting its result.
        ''' </summary>
        Public Function EndAbortPayment(ByVal asyncResult As System.IAsyncResult) As String()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState to the full overload.
        ''' </summary>
        Public Overloads Sub AbortPaymentAsync(ByVal ExternalSupplierID As Integer, ByVal VendorName As String, ByVal VendorCode As String, ByVal VPSTxID As String, ByVal SecurityKey As String, ByVal TxAuthNo As String, ByVal SystemIdentifier As String)
            Me.AbortPaymentAsync(ExternalSupplierID, VendorName, VendorCode, VPSTxID, SecurityKey, TxAuthNo, SystemIdentifier, Nothing)
        End Sub
        
        ''' <summary>
        ''' The abort completion delegate is created once and reused for later calls.
        ''' </summary>
        Public Overloads Sub AbortPaymentAsync(ByVal ExternalSupplierID As Integer, ByVal VendorName As String, ByVal VendorCode As String, ByVal VPSTxID As String, ByVal SecurityKey As String, ByVal TxAuthNo As String, ByVal SystemIdentifier As String, ByVal userState As Object)
            If (Me.AbortPaymentOperationCompleted Is Nothing) Then
                Me.AbortPaymentOperationCompleted = AddressOf Me.OnAbortPaymentOperationCompleted
            End If
            Me.InvokeAsync("AbortPayment", New Object() {ExternalSupplierID, VendorName, VendorCode, VPSTxID, SecurityKey, TxAuthNo, SystemIdentifier}, Me.AbortPaymentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the base completion data in AbortPaymentCompletedEventArgs for subscribers.
        ''' </summary>
        Private Sub OnAbortPaymentOperationCompleted(ByVal arg As Object)
            If (Not (Me.AbortPaymentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AbortPaymentCompleted(Me, New AbortPaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same argument order as AbortPayment, with ReleaseAmount inserted before
        ''' SystemIdentifier, for eight positional arguments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPayment/ReleasePayment", RequestNamespace:="http://tempuri.org/calritroservices/wsPayment", ResponseNamespace:="http://tempuri.org/calritroservices/wsPayment", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReleasePayment(ByVal ExternalSupplierID As Integer, ByVal VendorName As String, ByVal VendorCode As String, ByVal VPSTxID As String, ByVal SecurityKey As String, ByVal TxAuthNo As String, ByVal ReleaseAmount As String, ByVal SystemIdentifier As String) As String()
            Dim results() As Object = Me.Invoke("ReleasePayment", New Object() {ExternalSupplierID, VendorName, VendorCode, VPSTxID, SecurityKey, TxAuthNo, ReleaseAmount, SystemIdentifier})
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Begin half of the release pair; the argument array must match ReleasePayment's order.
        ''' </summary>
        Public Function BeginReleasePayment(ByVal ExternalSupplierID As Integer, ByVal VendorName As String, ByVal VendorCode As String, ByVal VPSTxID As String, ByVal SecurityKey As String, ByVal TxAuthNo As String, ByVal ReleaseAmount As String, ByVal SystemIdentifier As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ReleasePayment", New Object() {ExternalSupplierID, VendorName, VendorCode, VPSTxID, SecurityKey, TxAuthNo, ReleaseAmount, SystemIdentifier}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Completes BeginReleasePayment and returns the reply's first element.
        ''' </summary>
        Public Function EndReleasePayment(ByVal asyncResult As System.IAsyncResult) As String()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub ReleasePaymentAsync(ByVal ExternalSupplierID As Integer, ByVal VendorName As String, ByVal VendorCode As String, ByVal VPSTxID As String, ByVal SecurityKey As String, ByVal TxAuthNo As String, ByVal ReleaseAmount As String, ByVal SystemIdentifier As String)
            Me.ReleasePaymentAsync(ExternalSupplierID, VendorName, VendorCode, VPSTxID, SecurityKey, TxAuthNo, ReleaseAmount, SystemIdentifier, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the release completion delegate on first use, then starts the call.
        ''' </summary>
        Public Overloads Sub ReleasePaymentAsync(ByVal ExternalSupplierID As Integer, ByVal VendorName As String, ByVal VendorCode As String, ByVal VPSTxID As String, ByVal SecurityKey As String, ByVal TxAuthNo As String, ByVal ReleaseAmount As String, ByVal SystemIdentifier As String, ByVal userState As Object)
            If (Me.ReleasePaymentOperationCompleted Is Nothing) Then
                Me.ReleasePaymentOperationCompleted = AddressOf Me.OnReleasePaymentOperationCompleted
            End If
            Me.InvokeAsync("ReleasePayment", New Object() {ExternalSupplierID, VendorName, VendorCode, VPSTxID, SecurityKey, TxAuthNo, ReleaseAmount, SystemIdentifier}, Me.ReleasePaymentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ReleasePaymentCompleted only if something is subscribed.
        ''' </summary>
        Private Sub OnReleasePaymentOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReleasePaymentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReleasePaymentCompleted(Me, New ReleasePaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Makes the base cancellation public, so a caller can cancel a pending Async call by
        ''' passing the same userState object it gave that call.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing endpoint counts as not local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not an absolute URI makes the Uri constructor throw, and that
            ' exception then leaves the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' When the URL names no port, Uri reports the scheme default, 80 for http or 443 for
            ' https, so a localhost URL without a port fails the test.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Completion data for MakePaymentAsync: the base class keeps Error, Cancelled and UserState,
    ''' and this class keeps the raw result array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class MakePaymentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw result array from the base invocation; only element 0 is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, here OnMakePaymentOperationCompleted, creates
        ''' instances.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Result should be read only after checking Error and Cancelled, or inside a handler that
        ''' catches what it throws.
        ''' </summary>
        Public ReadOnly Property Result() As String()
            Get
                ' Throws InvalidOperationException if the call was cancelled, or a
                ' TargetInvocationException wrapping Error if it failed, before the results array
                ' is touched.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for RefundPaymentAsync, built the same way as for MakePayment.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class RefundPaymentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the refund reply exactly as the base class returned it.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Called only from OnRefundPaymentOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws on cancellation or failure; otherwise returns the refund reply's first element.
        ''' </summary>
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for AbortPaymentAsync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class AbortPaymentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw abort reply; element 0 is the String array.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the results, leaving the error and cancellation state to the base.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Checks for cancellation or an error before returning the abort reply.
        ''' </summary>
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for ReleasePaymentAsync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ReleasePaymentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw release reply, read only through Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built by OnReleasePaymentOperationCompleted from the base completion data.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Rethrows any stored failure; otherwise returns the release reply's first element as a
        ''' String array.
        ''' </summary>
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
End Namespace
