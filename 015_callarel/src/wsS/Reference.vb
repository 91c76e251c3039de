' Wraps a remote SOAP synchronization service in a client class, wsSynchronize, that calls two
' operations, HelloWorld and ProductSynchronizing. Each operation can be called in three ways: a
' blocking Invoke, a Begin/End pair built on IAsyncResult, or an Async method that raises a
' Completed event through a callback delegate created on first use. The constructor reads the
' endpoint from application settings. Url and UseDefaultCredentials shadow the base properties so
' that default credentials turned on automatically for a local endpoint are turned off again when
' the URL moves elsewhere, unless the caller set them. Two event-argument classes hold the result
' array and check for failure before any value is read.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsS
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="wsSynchronizeSoap", [Namespace]:="http://tempuri.org/salestarservices/wsSynchronize")>  _
    Partial Public Class wsSynchronize
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first HelloWorldAsync call and reused by later calls, it sends each
        ''' completion to OnHelloWorldOperationCompleted.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Created lazily by ProductSynchronizingAsync, in the same way as the HelloWorld delegate.
        ''' </summary>
        Private ProductSynchronizingOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were switched on automatically for a local
        ''' endpoint; while it is False, the Url setter may turn them off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' This assignment runs through the shadowing Url setter below, while the flag still
            ' has its default value of False.
            Me.Url = My.MySettings.Default.callarel_wsS_wsSynchronize
            ' The shadowing UseDefaultCredentials setter sets the flag to True, so the next line
            ' resets it to False to mark the credentials as automatic. For a remote endpoint the
            ' flag becomes True, and the Url setter then never changes credentials.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold. For example, moving from localhost on port 8080
                ' to a remote host while credentials are still automatic clears them. If the
                ' caller had assigned UseDefaultCredentials, the value is kept.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes to MyBase directly, so the flag stays False and is not marked as
                    ' set by the caller.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even False, fixes the value so that later Url changes leave it
                ' alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        '''<remarks/>
        Public Event ProductSynchronizingCompleted As ProductSynchronizingCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices/wsSynchronize/HelloWorld", RequestNamespace:="http://tempuri.org/salestarservices/wsSynchronize", ResponseNamespace:="http://tempuri.org/salestarservices/wsSynchronize", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' The operation takes no arguments, so an empty array is sent; results(0) holds the
            ' string that comes back.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginHelloWorld(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("HelloWorld", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndHelloWorld(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync()
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' userState is returned in the event arguments, and the base class uses it to match a
            ' later CancelAsync call to this request.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when the call completes. If no handler is attached to HelloWorldCompleted, the
        ''' result is discarded.
        ''' </summary>
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices/wsSynchronize/ProductSynchronizing", RequestNamespace:="http://tempuri.org/salestarservices/wsSynchronize", ResponseNamespace:="http://tempuri.org/salestarservices/wsSynchronize", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProductSynchronizing(ByVal DSConsideredProduct As System.Data.DataSet, ByVal DSProductType As System.Data.DataSet, ByVal EmployeeID As Integer, ByVal RepositoryURL As String, ByVal FinacialDetailFrom As Date, ByVal Latest As Boolean, ByVal RepositoryCode As String, ByVal DealerCode As String, ByRef SynchronizingID As Integer, ByVal IsSynchronizeWithRRP As Boolean) As Integer
            ' The array order must match the service's message parts. SynchronizingID is sent to
            ' the service and its returned value comes back in results(1), while results(0) holds
            ' the Integer return value.
            Dim results() As Object = Me.Invoke("ProductSynchronizing", New Object() {DSConsideredProduct, DSProductType, EmployeeID, RepositoryURL, FinacialDetailFrom, Latest, RepositoryCode, DealerCode, SynchronizingID, IsSynchronizeWithRRP})
            SynchronizingID = CType(results(1),Integer)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BeginProductSynchronizing(ByVal DSConsideredProduct As System.Data.DataSet, ByVal DSProductType As System.Data.DataSet, ByVal EmployeeID As Integer, ByVal RepositoryURL As String, ByVal FinacialDetailFrom As Date, ByVal Latest As Boolean, ByVal RepositoryCode As String, ByVal DealerCode As String, ByVal SynchronizingID As Integer, ByVal IsSynchronizeWithRRP As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Here SynchronizingID is passed by value; its returned value is available only
            ' through the ByRef parameter of EndProductSynchronizing.
            Return Me.BeginInvoke("ProductSynchronizing", New Object() {DSConsideredProduct, DSProductType, EmployeeID, RepositoryURL, FinacialDetailFrom, Latest, RepositoryCode, DealerCode, SynchronizingID, IsSynchronizeWithRRP}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndProductSynchronizing(ByVal asyncResult As System.IAsyncResult, ByRef SynchronizingID As Integer) As Integer
            ' The result array has the same layout as in the blocking call: results(0) holds the
            ' return value and results(1) holds SynchronizingID.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            SynchronizingID = CType(results(1),Integer)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProductSynchronizingAsync(ByVal DSConsideredProduct As System.Data.DataSet, ByVal DSProductType As System.Data.DataSet, ByVal EmployeeID As Integer, ByVal RepositoryURL As String, ByVal FinacialDetailFrom As Date, ByVal Latest As Boolean, ByVal RepositoryCode As String, ByVal DealerCode As String, ByVal SynchronizingID As Integer, ByVal IsSynchronizeWithRRP As Boolean)
            ' Forwards the call with Nothing as userState, so the completion cannot be told apart
            ' from other calls that also pass Nothing.
            Me.ProductSynchronizingAsync(DSConsideredProduct, DSProductType, EmployeeID, RepositoryURL, FinacialDetailFrom, Latest, RepositoryCode, DealerCode, SynchronizingID, IsSynchronizeWithRRP, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProductSynchronizingAsync(ByVal DSConsideredProduct As System.Data.DataSet, ByVal DSProductType As System.Data.DataSet, ByVal EmployeeID As Integer, ByVal RepositoryURL As String, ByVal FinacialDetailFrom As Date, ByVal Latest As Boolean, ByVal RepositoryCode As String, ByVal DealerCode As String, ByVal SynchronizingID As Integer, ByVal IsSynchronizeWithRRP As Boolean, ByVal userState As Object)
            If (Me.ProductSynchronizingOperationCompleted Is Nothing) Then
                Me.ProductSynchronizingOperationCompleted = AddressOf Me.OnProductSynchronizingOperationCompleted
            End If
            ' On this path the caller reads the returned SynchronizingID from the event arguments,
            ' not from a ByRef parameter.
            Me.InvokeAsync("ProductSynchronizing", New Object() {DSConsideredProduct, DSProductType, EmployeeID, RepositoryURL, FinacialDetailFrom, Latest, RepositoryCode, DealerCode, SynchronizingID, IsSynchronizeWithRRP}, Me.ProductSynchronizingOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when the call completes. Results, error, cancellation and state are copied
        ''' into the typed event arguments, and nothing is raised if no handler is attached.
        ''' </summary>
        Private Sub OnProductSynchronizingOperationCompleted(ByVal arg As Object)
            If (Not (Me.ProductSynchronizingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProductSynchronizingCompleted(Me, New ProductSynchronizingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Passes the request straight to the base class, which cancels the pending call
            ' started with the same userState.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' A URL counts as local only when its host is localhost, compared without regard to case,
        ''' and its port is 1024 or higher. For example, localhost on port 8080 gives True, while
        ''' localhost on port 80 or any other host gives False. A string that is not an absolute URI
        ''' makes the Uri constructor throw.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw response values exactly as the completion callback passed them.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' RaiseExceptionIfNecessary throws if the call failed or was cancelled, so a
                ' result is never read from an incomplete response.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ProductSynchronizingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the response values: the return value at index 0 and SynchronizingID at index 1.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 0 holds the Integer return value of the operation.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property SynchronizingID() As Integer
            Get
                ' The same check applies here, so reading SynchronizingID after a failed or
                ' cancelled call throws instead of returning a value.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property
    End Class
End Namespace
