' Wraps a set of remote SOAP operations so callers can reach each one as a blocking call, as a
' Begin/End pair, or as an event-based Async call with a completion event. Every route passes the
' operation name and a positional object array to the SoapHttpClientProtocol base class. The base
' class serializes the arguments as a document/literal wrapped message and returns the response
' parts as an object array, with the return value first. Each Async route lazily creates one
' completion delegate per operation and caches it in a field. That delegate turns the base class's
' InvokeCompletedEventArgs into an operation-specific event argument and raises the public
' Completed event. The options above make string comparison case-insensitive and allow implicit
' narrowing conversions.
Option Compare Text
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
        Public Overloads Sub CancelSaleAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal CancelReasonCode As String, ByVal notes As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal userState As Object)
            ' The completion delegate is created on the first call and cached in the field, so
            ' later CancelSaleAsync calls on this instance reuse the same handler. The base class
            ' invokes it once when the request succeeds, fails or is cancelled.
            If (Me.CancelSaleOperationCompleted Is Nothing) Then
                Me.CancelSaleOperationCompleted = AddressOf Me.OnCancelSaleOperationCompleted
            End If
            ' The argument array is positional: the base class maps each entry to the CancelSale
            ' proxy method's parameters in declaration order, so this order must match that
            ' signature. userState travels unchanged with the call and comes back in the
            ' completion event, which lets a caller tell overlapping requests apart or pass it to
            ' CancelAsync.
            Me.InvokeAsync("CancelSale", New Object() {iNetworkID, saleID, CancelReasonCode, notes, strUID, strPass, url}, Me.CancelSaleOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the base class finishes an InvokeAsync call for CancelSale. arg is an
        ''' InvokeCompletedEventArgs that carries the raw result array, any exception, the cancelled
        ''' flag and the caller's userState.
        ''' </summary>
        Private Sub OnCancelSaleOperationCompleted(ByVal arg As Object)
            ' CancelSaleCompletedEvent is the hidden backing delegate that Visual Basic generates
            ' for the CancelSaleCompleted event. When no handler is attached nothing is raised,
            ' and the results, including any Error, are dropped without being observed.
            If (Not (Me.CancelSaleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed through untouched, so a failed or cancelled call
                ' still raises the event exactly once. Reading a typed value from Results is left
                ' to the event argument class.
                RaiseEvent CancelSaleCompleted(Me, New CancelSaleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/Provision", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Provision(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal handset As Handset, ByVal strUID As String, ByVal strPass As String, ByVal url As String) As String
            ' Invoke locates this proxy method by the name string, so the string must stay equal
            ' to the method name. The request is a wrapped literal document whose child elements
            ' take the parameter names, so renaming a parameter changes the message the service
            ' receives. The handset object is serialized by XmlSerializer alongside the scalar
            ' arguments.
            Dim results() As Object = Me.Invoke("Provision", New Object() {iNetworkID, saleID, handset, strUID, strPass, url})
            ' results(0) holds the operation's return value. CType of Nothing to String gives
            ' Nothing, so a missing value is not an error here. A fault returned by the service
            ' surfaces as a SoapException thrown from Invoke before this line runs.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginProvision(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal handset As Handset, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the same request without blocking and returns the IAsyncResult that must
            ' later be handed to EndProvision. callback fires on completion, and asyncState is
            ' available afterwards through IAsyncResult.AsyncState.
            Return Me.BeginInvoke("Provision", New Object() {iNetworkID, saleID, handset, strUID, strPass, url}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndProvision(ByVal asyncResult As System.IAsyncResult) As String
            ' EndInvoke waits if the request is still running. It rethrows any transport or SOAP
            ' fault captured during the call, so failures of BeginProvision appear here rather
            ' than at the Begin call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Uses the same result layout as the blocking call: the first entry is the string
            ' return value.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProvisionAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal handset As Handset, ByVal strUID As String, ByVal strPass As String, ByVal url As String)
            ' Forwards with a Nothing userState, so completions of calls started through this
            ' overload cannot be told apart from one another by their state object.
            Me.ProvisionAsync(iNetworkID, saleID, handset, strUID, strPass, url, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProvisionAsync(ByVal iNetworkID As Integer, ByVal saleID As String, ByVal handset As Handset, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal userState As Object)
            ' Lazily creates the shared Provision completion delegate, which every later
            ' ProvisionAsync call on this instance reuses.
            If (Me.ProvisionOperationCompleted Is Nothing) Then
                Me.ProvisionOperationCompleted = AddressOf Me.OnProvisionOperationCompleted
            End If
            ' This object array must keep the same order as the arrays in Provision and
            ' BeginProvision, because all three describe the one Provision operation to the base
            ' class.
            Me.InvokeAsync("Provision", New Object() {iNetworkID, saleID, handset, strUID, strPass, url}, Me.ProvisionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class delivers this callback through the synchronization context captured when
        ''' ProvisionAsync was called, not necessarily on a worker thread.
        ''' </summary>
        Private Sub OnProvisionOperationCompleted(ByVal arg As Object)
            ' Skips raising the event when nobody has subscribed to ProvisionCompleted; in that
            ' case any error from the call goes unreported.
            If (Not (Me.ProvisionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Each completion, successful or not, produces one ProvisionCompleted event that
                ' carries the Results array, Error, Cancelled flag and userState from the base
                ' class.
                RaiseEvent ProvisionCompleted(Me, New ProvisionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/RegisterWithNetwork", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegisterWithNetwork(ByVal iNetworkID As Integer, ByVal CustomerID As Integer, ByVal bPrepay As Boolean, ByVal NetworkSaleID As String, ByVal bBillme As Boolean, ByVal sortcode As String, ByVal accountNum As String, ByVal accholderName As String, ByVal intentiontoport_msisdn As String, ByVal intentiontoport_network As String, ByVal intentiontoport_tarriftype As String, ByVal threeproposition As String, ByVal Catalogue As String, ByVal threedevice As String, ByVal threetariff As String, ByVal threeadditions() As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String) As String()
            ' Nineteen positional arguments go out in exactly this order. Swapping two adjacent
            ' arguments of the same type, such as sortcode and accountNum, would still compile but
            ' would send the wrong data. threeadditions is a string array and is serialized as
            ' repeated items inside its own parameter element.
            Dim results() As Object = Me.Invoke("RegisterWithNetwork", New Object() {iNetworkID, CustomerID, bPrepay, NetworkSaleID, bBillme, sortcode, accountNum, accholderName, intentiontoport_msisdn, intentiontoport_network, intentiontoport_tarriftype, threeproposition, Catalogue, threedevice, threetariff, threeadditions, strUID, strPass, url})
            ' The return value is a string array. CType only reinterprets the deserialized object,
            ' so a Nothing response yields Nothing, and callers must check for it before indexing.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Function BeginRegisterWithNetwork(ByVal iNetworkID As Integer, ByVal CustomerID As Integer, ByVal bPrepay As Boolean, ByVal NetworkSaleID As String, ByVal bBillme As Boolean, ByVal sortcode As String, ByVal accountNum As String, ByVal accholderName As String, ByVal intentiontoport_msisdn As String, ByVal intentiontoport_network As String, ByVal intentiontoport_tarriftype As String, ByVal threeproposition As String, ByVal Catalogue As String, ByVal threedevice As String, ByVal threetariff As String, ByVal threeadditions() As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' This argument array duplicates the one in the blocking call. Any change to this
            ' operation's parameters must be made in RegisterWithNetwork, BeginRegisterWithNetwork
            ' and RegisterWithNetworkAsync together.
            Return Me.BeginInvoke("RegisterWithNetwork", New Object() {iNetworkID, CustomerID, bPrepay, NetworkSaleID, bBillme, sortcode, accountNum, accholderName, intentiontoport_msisdn, intentiontoport_network, intentiontoport_tarriftype, threeproposition, Catalogue, threedevice, threetariff, threeadditions, strUID, strPass, url}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndRegisterWithNetwork(ByVal asyncResult As System.IAsyncResult) As String()
            ' Blocks until the request begun by BeginRegisterWithNetwork finishes and rethrows any
            ' failure from it. The first entry of the returned array is the string-array result.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub RegisterWithNetworkAsync(ByVal iNetworkID As Integer, ByVal CustomerID As Integer, ByVal bPrepay As Boolean, ByVal NetworkSaleID As String, ByVal bBillme As Boolean, ByVal sortcode As String, ByVal accountNum As String, ByVal accholderName As String, ByVal intentiontoport_msisdn As String, ByVal intentiontoport_network As String, ByVal intentiontoport_tarriftype As String, ByVal threeproposition As String, ByVal Catalogue As String, ByVal threedevice As String, ByVal threetariff As String, ByVal threeadditions() As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String)
            ' Forwards every argument unchanged, adding Nothing as userState.
            Me.RegisterWithNetworkAsync(iNetworkID, CustomerID, bPrepay, NetworkSaleID, bBillme, sortcode, accountNum, accholderName, intentiontoport_msisdn, intentiontoport_network, intentiontoport_tarriftype, threeproposition, Catalogue, threedevice, threetariff, threeadditions, strUID, strPass, url, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RegisterWithNetworkAsync(ByVal iNetworkID As Integer, ByVal CustomerID As Integer, ByVal bPrepay As Boolean, ByVal NetworkSaleID As String, ByVal bBillme As Boolean, ByVal sortcode As String, ByVal accountNum As String, ByVal accholderName As String, ByVal intentiontoport_msisdn As String, ByVal intentiontoport_network As String, ByVal intentiontoport_tarriftype As String, ByVal threeproposition As String, ByVal Catalogue As String, ByVal threedevice As String, ByVal threetariff As String, ByVal threeadditions() As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal userState As Object)
            ' The delegate is assigned only once, so the check costs nothing on later calls and
            ' all RegisterWithNetworkAsync completions go through the same handler.
            If (Me.RegisterWithNetworkOperationCompleted Is Nothing) Then
                Me.RegisterWithNetworkOperationCompleted = AddressOf Me.OnRegisterWithNetworkOperationCompleted
            End If
            ' Sends the same 19-item array as the blocking call. The base class holds userState
            ' until completion and returns it in RegisterWithNetworkCompleted.
            Me.InvokeAsync("RegisterWithNetwork", New Object() {iNetworkID, CustomerID, bPrepay, NetworkSaleID, bBillme, sortcode, accountNum, accholderName, intentiontoport_msisdn, intentiontoport_network, intentiontoport_tarriftype, threeproposition, Catalogue, threedevice, threetariff, threeadditions, strUID, strPass, url}, Me.RegisterWithNetworkOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for RegisterWithNetworkAsync; arg is always the base class's
        ''' InvokeCompletedEventArgs for that request.
        ''' </summary>
        Private Sub OnRegisterWithNetworkOperationCompleted(ByVal arg As Object)
            ' Without subscribers the completed request is discarded, including a non-Nothing
            ' Error.
            If (Not (Me.RegisterWithNetworkCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is handed over as the raw object array; the string-array value sits at
                ' index 0, just as in the blocking call.
                RaiseEvent RegisterWithNetworkCompleted(Me, New RegisterWithNetworkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/CreateSalewithRetailer", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateSalewithRetailer(ByVal intNetworkID As Integer, ByVal bprepay As Boolean, ByVal strIntegratorID As String, ByVal strEbuisnessUID As String, ByVal strEbuisnessPass As String, ByVal strEBuisnessUrl As String, ByVal strSallername As String, ByVal strSallerID As String, ByVal strSallerPostcode As String) As String()
            ' Unlike most operations in this class, this one does not end with a trailing strUID,
            ' strPass and url trio; its login-style strings sit in the middle of the list. Check
            ' positional order against the signature here rather than assuming the usual layout.
            Dim results() As Object = Me.Invoke("CreateSalewithRetailer", New Object() {intNetworkID, bprepay, strIntegratorID, strEbuisnessUID, strEbuisnessPass, strEBuisnessUrl, strSallername, strSallerID, strSallerPostcode})
            ' Returns the deserialized string array from the first response part, or Nothing if
            ' the service sent none.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Function BeginCreateSalewithRetailer(ByVal intNetworkID As Integer, ByVal bprepay As Boolean, ByVal strIntegratorID As String, ByVal strEbuisnessUID As String, ByVal strEbuisnessPass As String, ByVal strEBuisnessUrl As String, ByVal strSallername As String, ByVal strSallerID As String, ByVal strSallerPostcode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Asynchronous start of CreateSalewithRetailer; the nine-item array must match the
            ' blocking call entry for entry.
            Return Me.BeginInvoke("CreateSalewithRetailer", New Object() {intNetworkID, bprepay, strIntegratorID, strEbuisnessUID, strEbuisnessPass, strEBuisnessUrl, strSallername, strSallerID, strSallerPostcode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndCreateSalewithRetailer(ByVal asyncResult As System.IAsyncResult) As String()
            ' Must receive the IAsyncResult from BeginCreateSalewithRetailer. Faults from the
            ' remote call are thrown here.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateSalewithRetailerAsync(ByVal intNetworkID As Integer, ByVal bprepay As Boolean, ByVal strIntegratorID As String, ByVal strEbuisnessUID As String, ByVal strEbuisnessPass As String, ByVal strEBuisnessUrl As String, ByVal strSallername As String, ByVal strSallerID As String, ByVal strSallerPostcode As String)
            ' Overload without state that forwards Nothing as userState.
            Me.CreateSalewithRetailerAsync(intNetworkID, bprepay, strIntegratorID, strEbuisnessUID, strEbuisnessPass, strEBuisnessUrl, strSallername, strSallerID, strSallerPostcode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateSalewithRetailerAsync(ByVal intNetworkID As Integer, ByVal bprepay As Boolean, ByVal strIntegratorID As String, ByVal strEbuisnessUID As String, ByVal strEbuisnessPass As String, ByVal strEBuisnessUrl As String, ByVal strSallername As String, ByVal strSallerID As String, ByVal strSallerPostcode As String, ByVal userState As Object)
            ' Caches the completion delegate the first time any CreateSalewithRetailerAsync call
            ' runs on this instance.
            If (Me.CreateSalewithRetailerOperationCompleted Is Nothing) Then
                Me.CreateSalewithRetailerOperationCompleted = AddressOf Me.OnCreateSalewithRetailerOperationCompleted
            End If
            ' The base class keeps userState with the pending request and returns it unchanged in
            ' the completion event.
            Me.InvokeAsync("CreateSalewithRetailer", New Object() {intNetworkID, bprepay, strIntegratorID, strEbuisnessUID, strEbuisnessPass, strEBuisnessUrl, strSallername, strSallerID, strSallerPostcode}, Me.CreateSalewithRetailerOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateSalewithRetailerOperationCompleted(ByVal arg As Object)
            ' Raises CreateSalewithRetailerCompleted only when at least one handler is attached.
            If (Not (Me.CreateSalewithRetailerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the base class's completion data in a
                ' CreateSalewithRetailerCompletedEventArgs, passing Error and Cancelled through
                ' untouched.
                RaiseEvent CreateSalewithRetailerCompleted(Me, New CreateSalewithRetailerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/CreateCustomerAddressHistory", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateCustomerAddressHistory(ByVal intNetworkID As Integer, ByVal strNetworkSaleID As String, ByVal intTotalMonthsatCurrentAddress As Integer, ByVal boolPreviuosAddressOverSeas As Boolean, ByVal intTotalMonthsatPreviousAddress As Integer, ByVal intTotalMonthsatPreviousPreviousAddress As Integer, ByVal boolPreviousPreviousAddressOverSeas As Boolean, ByVal strCurrentHouseName As String, ByVal strCurrentHouseNumber As String, ByVal strCurrentPostCode As String, ByVal strPreviousHouseName As String, ByVal strPreviousHouseNumber As String, ByVal strPreviousPostCode As String, ByVal strPreviousPreviousHouseName As String, ByVal strPreviousPreviousHouseNumber As String, ByVal strPreviousPreviousPostCode As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String) As System.Data.DataSet
            ' Sixteen address and duration arguments come before the trailing strUID, strPass and
            ' url. The three integer month counts and two Boolean flags are sent as typed XML
            ' values, while house names, numbers and postcodes are all strings, so a house number
            ' such as 12A is passed as is.
            Dim results() As Object = Me.Invoke("CreateCustomerAddressHistory", New Object() {intNetworkID, strNetworkSaleID, intTotalMonthsatCurrentAddress, boolPreviuosAddressOverSeas, intTotalMonthsatPreviousAddress, intTotalMonthsatPreviousPreviousAddress, boolPreviousPreviousAddressOverSeas, strCurrentHouseName, strCurrentHouseNumber, strCurrentPostCode, strPreviousHouseName, strPreviousHouseNumber, strPreviousPostCode, strPreviousPreviousHouseName, strPreviousPreviousHouseNumber, strPreviousPreviousPostCode, strUID, strPass, url})
            ' The response DataSet is deserialized from its XML form into a new DataSet that the
            ' caller receives. A Nothing result means the response held no data set.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginCreateCustomerAddressHistory(ByVal intNetworkID As Integer, ByVal strNetworkSaleID As String, ByVal intTotalMonthsatCurrentAddress As Integer, ByVal boolPreviuosAddressOverSeas As Boolean, ByVal intTotalMonthsatPreviousAddress As Integer, ByVal intTotalMonthsatPreviousPreviousAddress As Integer, ByVal boolPreviousPreviousAddressOverSeas As Boolean, ByVal strCurrentHouseName As String, ByVal strCurrentHouseNumber As String, ByVal strCurrentPostCode As String, ByVal strPreviousHouseName As String, ByVal strPreviousHouseNumber As String, ByVal strPreviousPostCode As String, ByVal strPreviousPreviousHouseName As String, ByVal strPreviousPreviousHouseNumber As String, ByVal strPreviousPreviousPostCode As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same 19-item argument order as the blocking call; callback and asyncState belong to
            ' the Begin/End pattern and are not sent to the service.
            Return Me.BeginInvoke("CreateCustomerAddressHistory", New Object() {intNetworkID, strNetworkSaleID, intTotalMonthsatCurrentAddress, boolPreviuosAddressOverSeas, intTotalMonthsatPreviousAddress, intTotalMonthsatPreviousPreviousAddress, boolPreviousPreviousAddressOverSeas, strCurrentHouseName, strCurrentHouseNumber, strCurrentPostCode, strPreviousHouseName, strPreviousHouseNumber, strPreviousPostCode, strPreviousPreviousHouseName, strPreviousPreviousHouseNumber, strPreviousPreviousPostCode, strUID, strPass, url}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndCreateCustomerAddressHistory(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Waits for the call started by BeginCreateCustomerAddressHistory and returns its
            ' DataSet, rethrowing any fault from the request.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateCustomerAddressHistoryAsync(ByVal intNetworkID As Integer, ByVal strNetworkSaleID As String, ByVal intTotalMonthsatCurrentAddress As Integer, ByVal boolPreviuosAddressOverSeas As Boolean, ByVal intTotalMonthsatPreviousAddress As Integer, ByVal intTotalMonthsatPreviousPreviousAddress As Integer, ByVal boolPreviousPreviousAddressOverSeas As Boolean, ByVal strCurrentHouseName As String, ByVal strCurrentHouseNumber As String, ByVal strCurrentPostCode As String, ByVal strPreviousHouseName As String, ByVal strPreviousHouseNumber As String, ByVal strPreviousPostCode As String, ByVal strPreviousPreviousHouseName As String, ByVal strPreviousPreviousHouseNumber As String, ByVal strPreviousPreviousPostCode As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String)
            ' Forwards all 19 arguments with a Nothing userState.
            Me.CreateCustomerAddressHistoryAsync(intNetworkID, strNetworkSaleID, intTotalMonthsatCurrentAddress, boolPreviuosAddressOverSeas, intTotalMonthsatPreviousAddress, intTotalMonthsatPreviousPreviousAddress, boolPreviousPreviousAddressOverSeas, strCurrentHouseName, strCurrentHouseNumber, strCurrentPostCode, strPreviousHouseName, strPreviousHouseNumber, strPreviousPostCode, strPreviousPreviousHouseName, strPreviousPreviousHouseNumber, strPreviousPreviousPostCode, strUID, strPass, url, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateCustomerAddressHistoryAsync(ByVal intNetworkID As Integer, ByVal strNetworkSaleID As String, ByVal intTotalMonthsatCurrentAddress As Integer, ByVal boolPreviuosAddressOverSeas As Boolean, ByVal intTotalMonthsatPreviousAddress As Integer, ByVal intTotalMonthsatPreviousPreviousAddress As Integer, ByVal boolPreviousPreviousAddressOverSeas As Boolean, ByVal strCurrentHouseName As String, ByVal strCurrentHouseNumber As String, ByVal strCurrentPostCode As String, ByVal strPreviousHouseName As String, ByVal strPreviousHouseNumber As String, ByVal strPreviousPostCode As String, ByVal strPreviousPreviousHouseName As String, ByVal strPreviousPreviousHouseNumber As String, ByVal strPreviousPreviousPostCode As String, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal userState As Object)
            ' Creates the completion delegate on first use and reuses it afterwards.
            If (Me.CreateCustomerAddressHistoryOperationCompleted Is Nothing) Then
                Me.CreateCustomerAddressHistoryOperationCompleted = AddressOf Me.OnCreateCustomerAddressHistoryOperationCompleted
            End If
            ' Argument order must stay identical to CreateCustomerAddressHistory, because the base
            ' class binds the entries by position.
            Me.InvokeAsync("CreateCustomerAddressHistory", New Object() {intNetworkID, strNetworkSaleID, intTotalMonthsatCurrentAddress, boolPreviuosAddressOverSeas, intTotalMonthsatPreviousAddress, intTotalMonthsatPreviousPreviousAddress, boolPreviousPreviousAddressOverSeas, strCurrentHouseName, strCurrentHouseNumber, strCurrentPostCode, strPreviousHouseName, strPreviousHouseNumber, strPreviousPostCode, strPreviousPreviousHouseName, strPreviousPreviousHouseNumber, strPreviousPreviousPostCode, strUID, strPass, url}, Me.CreateCustomerAddressHistoryOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateCustomerAddressHistoryOperationCompleted(ByVal arg As Object)
            ' No handlers means no event, and the DataSet result of the call is never read.
            If (Not (Me.CreateCustomerAddressHistoryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet result stays inside the raw Results array until the event argument
                ' class reads it.
                RaiseEvent CreateCustomerAddressHistoryCompleted(Me, New CreateCustomerAddressHistoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/CreateThreeCustomer", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateThreeCustomer(ByVal intNetwrokID As Integer, ByVal strNetworkSaleID As String, ByVal dsCustomer As System.Data.DataSet, ByVal strUID As String, ByVal strPass As String, ByVal url As String) As String
            ' dsCustomer is serialized whole into the request, and only a string comes back. The
            ' parameter spelled intNetwrokID becomes the element name on the wire, so changing its
            ' spelling would change the request the service sees.
            Dim results() As Object = Me.Invoke("CreateThreeCustomer", New Object() {intNetwrokID, strNetworkSaleID, dsCustomer, strUID, strPass, url})
            ' The string return value is taken from the first response part.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginCreateThreeCustomer(ByVal intNetwrokID As Integer, ByVal strNetworkSaleID As String, ByVal dsCustomer As System.Data.DataSet, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking start of CreateThreeCustomer; the DataSet is serialized when the
            ' request is sent.
            Return Me.BeginInvoke("CreateThreeCustomer", New Object() {intNetwrokID, strNetworkSaleID, dsCustomer, strUID, strPass, url}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndCreateThreeCustomer(ByVal asyncResult As System.IAsyncResult) As String
            ' Returns the string result of the matching BeginCreateThreeCustomer call, or throws
            ' the fault it produced.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateThreeCustomerAsync(ByVal intNetwrokID As Integer, ByVal strNetworkSaleID As String, ByVal dsCustomer As System.Data.DataSet, ByVal strUID As String, ByVal strPass As String, ByVal url As String)
            ' Passes Nothing as userState to the full overload.
            Me.CreateThreeCustomerAsync(intNetwrokID, strNetworkSaleID, dsCustomer, strUID, strPass, url, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateThreeCustomerAsync(ByVal intNetwrokID As Integer, ByVal strNetworkSaleID As String, ByVal dsCustomer As System.Data.DataSet, ByVal strUID As String, ByVal strPass As String, ByVal url As String, ByVal userState As Object)
            ' Lazily assigns the CreateThreeCustomer completion delegate.
            If (Me.CreateThreeCustomerOperationCompleted Is Nothing) Then
                Me.CreateThreeCustomerOperationCompleted = AddressOf Me.OnCreateThreeCustomerOperationCompleted
            End If
            ' The six-item argument array mirrors the blocking call in both order and content.
            Me.InvokeAsync("CreateThreeCustomer", New Object() {intNetwrokID, strNetworkSaleID, dsCustomer, strUID, strPass, url}, Me.CreateThreeCustomerOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateThreeCustomerOperationCompleted(ByVal arg As Object)
            ' Raises CreateThreeCustomerCompleted only if handlers exist.
            If (Not (Me.CreateThreeCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the raw result array, error, cancellation flag and userState into the
                ' operation-specific event arguments.
                RaiseEvent CreateThreeCustomerCompleted(Me, New CreateThreeCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/CompleteRegistration", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CompleteRegistration(ByVal intNetworkID As Integer, ByVal dsCompleteRegistration As System.Data.DataSet) As System.Data.DataSet
            ' This operation carries only two arguments, so it has no trailing strUID, strPass and
            ' url entries to keep in order. A DataSet goes out and a new DataSet comes back.
            Dim results() As Object = Me.Invoke("CompleteRegistration", New Object() {intNetworkID, dsCompleteRegistration})
            ' The first response part is cast to DataSet; Nothing stays Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginCompleteRegistration(ByVal intNetworkID As Integer, ByVal dsCompleteRegistration As System.Data.DataSet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins CompleteRegistration asynchronously with the same two-item argument array.
            Return Me.BeginInvoke("CompleteRegistration", New Object() {intNetworkID, dsCompleteRegistration}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndCompleteRegistration(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Completes a BeginCompleteRegistration call and returns its DataSet.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CompleteRegistrationAsync(ByVal intNetworkID As Integer, ByVal dsCompleteRegistration As System.Data.DataSet)
            ' Forwards with a Nothing userState.
            Me.CompleteRegistrationAsync(intNetworkID, dsCompleteRegistration, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CompleteRegistrationAsync(ByVal intNetworkID As Integer, ByVal dsCompleteRegistration As System.Data.DataSet, ByVal userState As Object)
            ' Caches the CompleteRegistration completion delegate on first use.
            If (Me.CompleteRegistrationOperationCompleted Is Nothing) Then
                Me.CompleteRegistrationOperationCompleted = AddressOf Me.OnCompleteRegistrationOperationCompleted
            End If
            ' The DataSet argument is serialized when the base class sends the request.
            Me.InvokeAsync("CompleteRegistration", New Object() {intNetworkID, dsCompleteRegistration}, Me.CompleteRegistrationOperationCompleted, userState)
        End Sub
        
        Private Sub OnCompleteRegistrationOperationCompleted(ByVal arg As Object)
            ' Skips the event when CompleteRegistrationCompleted has no subscribers.
            If (Not (Me.CompleteRegistrationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Exactly one CompleteRegistrationCompleted event is raised per finished request,
                ' whatever its outcome.
                RaiseEvent CompleteRegistrationCompleted(Me, New CompleteRegistrationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/DSReservedIMEI", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DSReservedIMEI(ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByRef dsProductDetail As System.Data.DataSet, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal DealerCode As String) As String
            ' dsProductDetail is ByRef: it is sent in the request, and the service's updated copy
            ' comes back as a second response part. SaleDate is serialized as an XML date-time
            ' value.
            Dim results() As Object = Me.Invoke("DSReservedIMEI", New Object() {ChannelID, OrderReference, SaleDate, dsProductDetail, UserID, Password, URL, DealerCode})
            ' Response parts after the return value hold ByRef parameters in declaration order, so
            ' results(1) is dsProductDetail. The caller's variable is replaced with a newly
            ' deserialized DataSet, and other references to the DataSet that was passed in still
            ' point at the old one. This assignment must come before Return, or the updated value
            ' never reaches the caller.
            dsProductDetail = CType(results(1),System.Data.DataSet)
            ' results(0) is still the string return value, even though a ByRef part follows it.
            Return CType(results(0),String)
        End Function
        
    End Class
    
End Namespace
