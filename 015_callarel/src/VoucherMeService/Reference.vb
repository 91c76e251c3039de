' Client proxy for a SOAP voucher service. VoucherMe sends five operations (HelloWorld,
' GetAuthToken, VoucherSearch, VoucherRedeem, VoucherCreate) over HTTP through its
' SoapHttpClientProtocol base, and the XML-serializable result classes and event-argument classes
' carry the replies back. Each operation can be called three ways: a blocking call through Invoke,
' a Begin/End pair built on IAsyncResult, or an ...Async method whose reply arrives on the
' matching ...Completed event. Every variant passes the operation name to the base class as a
' string, and the base class uses the attributed synchronous method of that name to learn the SOAP
' action and parameter layout. Url and UseDefaultCredentials share one flag, so credentials
' switched on for a local endpoint are switched off again when the address moves elsewhere.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace VoucherMeService
    
    ''' <summary>
    ''' The binding attribute names the SOAP binding that the operations below belong to.
    ''' DebuggerStepThrough makes the debugger step over these members instead of into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4161.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="VoucherMeSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class VoucherMe
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callbacks for the event-based calls, one per operation. Each is created by
        ''' its ...Async method on first use and then reused, and it hands the base class's
        ''' InvokeCompletedEventArgs to the matching On...OperationCompleted method.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAuthTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VoucherSearchOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VoucherRedeemOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VoucherCreateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has assigned UseDefaultCredentials, or when the constructor found a
        ''' non-local endpoint. While it is False, moving Url away from a local endpoint turns
        ''' default credentials back off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from the project settings and chooses the credential mode. For a
        ''' localhost endpoint on port 1024 or higher it sends default credentials but records this
        ''' as not explicit, so a later non-local Url undoes it. For any other endpoint it leaves
        ''' the base default and marks the setting explicit, so later Url changes never touch
        ''' credentials.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.callarel_VoucherMeService_VoucherMe
            ' Parses the configured address. An address that is present but is not a valid
            ' absolute URI makes System.Uri throw, so construction fails.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must come after the line above, because the shadowed UseDefaultCredentials
                ' setter it went through has just set this flag to True.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that moving from a local endpoint to a remote one also withdraws
        ''' credentials the constructor enabled implicitly. Example: constructed with localhost on
        ''' port 8080 (flag False, credentials on), then set to a remote host; all three tests pass,
        ''' and credentials go off before the new address is stored. Because this shadows rather
        ''' than overrides, code that holds the object as SoapHttpClientProtocol reaches the base
        ''' property and skips this logic.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' The old address is read from the base before the assignment below replaces it,
                ' so these two steps cannot swap order. If the caller set credentials themselves,
                ' the flag test fails and their choice stands.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so the explicit flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment through this property, True or False, marks credentials as the caller's
        ''' choice. After that, Url changes leave them alone.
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
        
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        Public Event GetAuthTokenCompleted As GetAuthTokenCompletedEventHandler
        
        Public Event VoucherSearchCompleted As VoucherSearchCompletedEventHandler
        
        Public Event VoucherRedeemCompleted As VoucherRedeemCompletedEventHandler
        
        Public Event VoucherCreateCompleted As VoucherCreateCompletedEventHandler
        
        ''' <summary>
        ''' The attribute supplies the SOAP action and the wrapped literal layout: the request body
        ''' is one element named after the operation, with the arguments as child elements. Invoke
        ''' blocks until the reply arrives, and a SOAP fault surfaces as an exception thrown from
        ''' Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' New Object(-1) {} is an empty argument array, because this operation takes no
            ' parameters. Index 0 of the result array is the operation's return value.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking. The returned IAsyncResult must be passed to
        ''' EndHelloWorld, which waits if needed and then returns the reply or throws the call's
        ''' error.
        ''' </summary>
        Public Function BeginHelloWorld(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("HelloWorld", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndHelloWorld(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub HelloWorldAsync()
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based variant: the reply is delivered through HelloWorldCompleted, posted via the
        ''' SynchronizationContext that was current when the call started. userState travels with
        ''' the call to the event arguments and is the key CancelAsync uses, so each outstanding
        ''' call needs its own value.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            ' Created once and cached, so repeated calls reuse one delegate instead of allocating
            ' a new one each time.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class calls this when the event-based call finishes. With no handler attached,
        ''' the reply is dropped. Otherwise the raw result array, error, cancellation flag and user
        ''' state are rewrapped in the typed event arguments.
        ''' </summary>
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' HelloWorldCompletedEvent is the hidden delegate field Visual Basic creates for the
            ' event; Nothing means no handler is attached.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same request pattern as HelloWorld, with no arguments. The reply's result element is
        ''' deserialized into CreateTokenResult, whose token and type are plain strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAuthToken", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAuthToken() As CreateTokenResult
            Dim results() As Object = Me.Invoke("GetAuthToken", New Object(-1) {})
            Return CType(results(0),CreateTokenResult)
        End Function
        
        Public Function BeginGetAuthToken(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetAuthToken", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetAuthToken(ByVal asyncResult As System.IAsyncResult) As CreateTokenResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),CreateTokenResult)
        End Function
        
        Public Overloads Sub GetAuthTokenAsync()
            Me.GetAuthTokenAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetAuthTokenAsync(ByVal userState As Object)
            If (Me.GetAuthTokenOperationCompleted Is Nothing) Then
                Me.GetAuthTokenOperationCompleted = AddressOf Me.OnGetAuthTokenOperationCompleted
            End If
            Me.InvokeAsync("GetAuthToken", New Object(-1) {}, Me.GetAuthTokenOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAuthTokenOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAuthTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAuthTokenCompleted(Me, New GetAuthTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Arguments go out as child elements named VoucherCode, CustomerID and EmployeeID, in this
        ''' signature's order. The base class pairs array positions with this method's parameters,
        ''' so every array built below must list the values in the same order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/VoucherSearch", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VoucherSearch(ByVal VoucherCode As String, ByVal CustomerID As Integer, ByVal EmployeeID As Integer) As SearchVoucherResult
            Dim results() As Object = Me.Invoke("VoucherSearch", New Object() {VoucherCode, CustomerID, EmployeeID})
            Return CType(results(0),SearchVoucherResult)
        End Function
        
        ''' <summary>
        ''' Takes the same three arguments as VoucherSearch plus callback and state, and the call is
        ''' finished by EndVoucherSearch on this same proxy.
        ''' </summary>
        Public Function BeginVoucherSearch(ByVal VoucherCode As String, ByVal CustomerID As Integer, ByVal EmployeeID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("VoucherSearch", New Object() {VoucherCode, CustomerID, EmployeeID}, callback, asyncState)
        End Function
        
        Public Function EndVoucherSearch(ByVal asyncResult As System.IAsyncResult) As SearchVoucherResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),SearchVoucherResult)
        End Function
        
        Public Overloads Sub VoucherSearchAsync(ByVal VoucherCode As String, ByVal CustomerID As Integer, ByVal EmployeeID As Integer)
            Me.VoucherSearchAsync(VoucherCode, CustomerID, EmployeeID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Swapping CustomerID and EmployeeID in this array would still compile, since both are
        ''' Integer, and would silently send each value under the other's element name.
        ''' </summary>
        Public Overloads Sub VoucherSearchAsync(ByVal VoucherCode As String, ByVal CustomerID As Integer, ByVal EmployeeID As Integer, ByVal userState As Object)
            If (Me.VoucherSearchOperationCompleted Is Nothing) Then
                Me.VoucherSearchOperationCompleted = AddressOf Me.OnVoucherSearchOperationCompleted
            End If
            Me.InvokeAsync("VoucherSearch", New Object() {VoucherCode, CustomerID, EmployeeID}, Me.VoucherSearchOperationCompleted, userState)
        End Sub
        
        Private Sub OnVoucherSearchOperationCompleted(ByVal arg As Object)
            If (Not (Me.VoucherSearchCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Result on these event arguments throws if the call failed or was cancelled, so
                ' handlers should check Error and Cancelled first.
                RaiseEvent VoucherSearchCompleted(Me, New VoucherSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends five arguments in this order and returns RedeemVoucherResult. Amount is a Decimal,
        ''' so it is written as an XML decimal with no binary floating-point rounding.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/VoucherRedeem", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VoucherRedeem(ByVal VoucherCode As String, ByVal Amount As Decimal, ByVal CustomerID As Integer, ByVal EmployeeID As Integer, ByVal SaleOrderID As Integer) As RedeemVoucherResult
            Dim results() As Object = Me.Invoke("VoucherRedeem", New Object() {VoucherCode, Amount, CustomerID, EmployeeID, SaleOrderID})
            Return CType(results(0),RedeemVoucherResult)
        End Function
        
        ''' <summary>
        ''' Begin/End pair for VoucherRedeem. The IAsyncResult returned here must go to
        ''' EndVoucherRedeem.
        ''' </summary>
        Public Function BeginVoucherRedeem(ByVal VoucherCode As String, ByVal Amount As Decimal, ByVal CustomerID As Integer, ByVal EmployeeID As Integer, ByVal SaleOrderID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("VoucherRedeem", New Object() {VoucherCode, Amount, CustomerID, EmployeeID, SaleOrderID}, callback, asyncState)
        End Function
        
        Public Function EndVoucherRedeem(ByVal asyncResult As System.IAsyncResult) As RedeemVoucherResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RedeemVoucherResult)
        End Function
        
        Public Overloads Sub VoucherRedeemAsync(ByVal VoucherCode As String, ByVal Amount As Decimal, ByVal CustomerID As Integer, ByVal EmployeeID As Integer, ByVal SaleOrderID As Integer)
            Me.VoucherRedeemAsync(VoucherCode, Amount, CustomerID, EmployeeID, SaleOrderID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Each call starts a separate request. The cached callback is shared by all of them, so
        ''' concurrent results can be told apart only by userState.
        ''' </summary>
        Public Overloads Sub VoucherRedeemAsync(ByVal VoucherCode As String, ByVal Amount As Decimal, ByVal CustomerID As Integer, ByVal EmployeeID As Integer, ByVal SaleOrderID As Integer, ByVal userState As Object)
            If (Me.VoucherRedeemOperationCompleted Is Nothing) Then
                Me.VoucherRedeemOperationCompleted = AddressOf Me.OnVoucherRedeemOperationCompleted
            End If
            Me.InvokeAsync("VoucherRedeem", New Object() {VoucherCode, Amount, CustomerID, EmployeeID, SaleOrderID}, Me.VoucherRedeemOperationCompleted, userState)
        End Sub
        
        Private Sub OnVoucherRedeemOperationCompleted(ByVal arg As Object)
            If (Not (Me.VoucherRedeemCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the raw reply so that handlers read a typed RedeemVoucherResult through
                ' Result instead of casting results(0) themselves.
                RaiseEvent VoucherRedeemCompleted(Me, New VoucherRedeemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no voucher code, unlike VoucherRedeem. The reply's CreateVoucherResult carries a
        ''' Code, the Amount and a PDF string alongside Success and Error.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/VoucherCreate", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VoucherCreate(ByVal Amount As Decimal, ByVal CustomerID As Integer, ByVal EmployeeID As Integer, ByVal SaleOrderID As Integer) As CreateVoucherResult
            Dim results() As Object = Me.Invoke("VoucherCreate", New Object() {Amount, CustomerID, EmployeeID, SaleOrderID})
            Return CType(results(0),CreateVoucherResult)
        End Function
        
        Public Function BeginVoucherCreate(ByVal Amount As Decimal, ByVal CustomerID As Integer, ByVal EmployeeID As Integer, ByVal SaleOrderID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The array order must match VoucherCreate's parameters: Amount, CustomerID,
            ' EmployeeID, SaleOrderID.
            Return Me.BeginInvoke("VoucherCreate", New Object() {Amount, CustomerID, EmployeeID, SaleOrderID}, callback, asyncState)
        End Function
        
        Public Function EndVoucherCreate(ByVal asyncResult As System.IAsyncResult) As CreateVoucherResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),CreateVoucherResult)
        End Function
        
        Public Overloads Sub VoucherCreateAsync(ByVal Amount As Decimal, ByVal CustomerID As Integer, ByVal EmployeeID As Integer, ByVal SaleOrderID As Integer)
            Me.VoucherCreateAsync(Amount, CustomerID, EmployeeID, SaleOrderID, Nothing)
        End Sub
        
        Public Overloads Sub VoucherCreateAsync(ByVal Amount As Decimal, ByVal CustomerID As Integer, ByVal EmployeeID As Integer, ByVal SaleOrderID As Integer, ByVal userState As Object)
            If (Me.VoucherCreateOperationCompleted Is Nothing) Then
                Me.VoucherCreateOperationCompleted = AddressOf Me.OnVoucherCreateOperationCompleted
            End If
            ' As with the other operations, the callback is cached on first use and userState keys
            ' this call for cancellation.
            Me.InvokeAsync("VoucherCreate", New Object() {Amount, CustomerID, EmployeeID, SaleOrderID}, Me.VoucherCreateOperationCompleted, userState)
        End Sub
        
        Private Sub OnVoucherCreateOperationCompleted(ByVal arg As Object)
            If (Not (Me.VoucherCreateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when at least one handler is attached; otherwise the reply is
                ' discarded.
                RaiseEvent VoucherCreateCompleted(Me, New VoucherCreateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the outstanding event-based call that was started with the same userState. Its
        ''' completed event then reports Cancelled as True, and reading Result there throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address is a local endpoint: host localhost in any letter case and
        ''' port 1024 or above. Examples: localhost on 8080 gives True; localhost on the default
        ''' HTTP port 80 gives False; any other host gives False even on a high port, including a
        ''' loopback address written as digits. Nothing gives False before parsing, and an address
        ''' System.Uri rejects throws instead of returning False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Uri.Port falls back to the scheme's default (80 for http, 443 for https) when no
            ' port is written, so such addresses fail this test.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Reply shape for GetAuthToken. XmlSerializer fills it through the public properties, matching
    ''' element names in the service namespace set on the type, so renaming a property breaks
    ''' deserialization unless an XML name attribute is added.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4161.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CreateTokenResult
        
        Private tokenField As String
        
        Private typeField As String
        
        Public Property token() As String
            Get
                Return Me.tokenField
            End Get
            Set
                Me.tokenField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Bracketed only because Type is a Visual Basic keyword; the XML element name is still
        ''' type.
        ''' </summary>
        Public Property [type]() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply of VoucherCreate. When the reply omits an element, the matching property keeps its
    ''' default: False for Success, 0 for Amount and Nothing for the strings, so a missing Success
    ''' reads the same as a failure.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4161.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CreateVoucherResult
        
        Private successField As Boolean
        
        Private codeField As String
        
        Private amountField As Decimal
        
        Private pDFField As String
        
        Private errorField As String
        
        Public Property Success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
        
        Public Property Code() As String
            Get
                Return Me.codeField
            End Get
            Set
                Me.codeField = value
            End Set
        End Property
        
        Public Property Amount() As Decimal
            Get
                Return Me.amountField
            End Get
            Set
                Me.amountField = value
            End Set
        End Property
        
        Public Property PDF() As String
            Get
                Return Me.pDFField
            End Get
            Set
                Me.pDFField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Bracketed because Error is a Visual Basic keyword; the element name stays Error.
        ''' </summary>
        Public Property [Error]() As String
            Get
                Return Me.errorField
            End Get
            Set
                Me.errorField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply of VoucherRedeem. Redeemed_amount is a Decimal, but Current_balance arrives as a
    ''' string, so callers must parse it before any arithmetic. A parse under a different culture
    ''' may read its separators differently.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4161.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class RedeemVoucherResult
        
        Private successField As Boolean
        
        Private redeemed_amountField As Decimal
        
        Private current_balanceField As String
        
        Private errorField As String
        
        Private pDFField As String
        
        Public Property Success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The underscore is part of the element name, so the property name has to keep it for
        ''' deserialization to match.
        ''' </summary>
        Public Property Redeemed_amount() As Decimal
            Get
                Return Me.redeemed_amountField
            End Get
            Set
                Me.redeemed_amountField = value
            End Set
        End Property
        
        Public Property Current_balance() As String
            Get
                Return Me.current_balanceField
            End Get
            Set
                Me.current_balanceField = value
            End Set
        End Property
        
        Public Property [Error]() As String
            Get
                Return Me.errorField
            End Get
            Set
                Me.errorField = value
            End Set
        End Property
        
        Public Property PDF() As String
            Get
                Return Me.pDFField
            End Get
            Set
                Me.pDFField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply of VoucherSearch. It has the same element matching and defaults as the other result
    ''' classes, and it carries the balance only as text in Current_balance.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4161.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class SearchVoucherResult
        
        Private successField As Boolean
        
        Private current_balanceField As String
        
        Private errorField As String
        
        Public Property Success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
        
        Public Property Current_balance() As String
            Get
                Return Me.current_balanceField
            End Get
            Set
                Me.current_balanceField = value
            End Set
        End Property
        
        Public Property [Error]() As String
            Get
                Return Me.errorField
            End Get
            Set
                Me.errorField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Typed arguments for HelloWorldCompleted. The base class keeps Error, Cancelled and
    ''' UserState, and this class keeps the raw result array. The constructor is Friend, so only
    ''' code in this assembly can create it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4161.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' RaiseExceptionIfNecessary throws InvalidOperationException when the call was
                ' cancelled, and a TargetInvocationException wrapping Error when it failed, so
                ' results(0) is read only after a successful call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed arguments for GetAuthTokenCompleted, built the same way as those for HelloWorld.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4161.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAuthTokenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CreateTokenResult
            Get
                ' A handler that reads Result without checking Error first gets an exception
                ' rather than a Nothing token.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CreateTokenResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed arguments for VoucherSearchCompleted, holding the raw reply until Result is read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4161.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class VoucherSearchCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SearchVoucherResult
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 0 holds the deserialized SearchVoucherResult; the cast runs only after the
                ' error and cancellation guard.
                Return CType(Me.results(0),SearchVoucherResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed arguments for VoucherRedeemCompleted, created only by
    ''' OnVoucherRedeemOperationCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4161.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class VoucherRedeemCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RedeemVoucherResult
            Get
                ' Throws on failure or cancellation, so a redeem that never completed can't be
                ' mistaken for one that returned a result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RedeemVoucherResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed arguments for VoucherCreateCompleted, the last of the five per-operation wrappers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4161.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class VoucherCreateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CreateVoucherResult
            Get
                ' Same guard as the other Result properties, so each access either throws or
                ' returns the deserialized CreateVoucherResult.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CreateVoucherResult)
            End Get
        End Property
    End Class
    
End Namespace
