' Client-side SOAP-over-HTTP access to an integration web service: each remote operation can be
' called in up to three ways that share the base SoapHttpClientProtocol plumbing. The plain method
' blocks on Invoke, the Begin/End pair uses the IAsyncResult pattern, and the ...Async overloads
' report back through a matching ...Completed event. Every form packs its arguments into an object
' array in the method's parameter order, and reads any return value from element zero of the
' returned results array. The Async path creates one callback delegate per operation on first use
' and reuses it afterwards, and that callback raises the event only when a handler is attached.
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
        
        ''' <summary>
        ''' Each Public Event also creates a hidden field named after the event plus "Event" (for
        ''' example HelloWorldCompletedEvent), which the completion callbacks test before raising.
        ''' Handlers are called with the outcome of the matching ...Async call.
        ''' </summary>
        Public Event DSReservedIMEICompleted As DSReservedIMEICompletedEventHandler
        
        Public Event GetDSProductAvailabilityCompleted As GetDSProductAvailabilityCompletedEventHandler
        
        Public Event DSOrderPlacingCompleted As DSOrderPlacingCompletedEventHandler
        
        Public Event DSCancelOrderCompleted As DSCancelOrderCompletedEventHandler
        
        Public Event DSCheckOrderStatusCompleted As DSCheckOrderStatusCompletedEventHandler
        
        Public Event DSChangeOrderCompleted As DSChangeOrderCompletedEventHandler
        
        Public Event GetProductAvaliabilityCompleted As GetProductAvaliabilityCompletedEventHandler
        
        Public Event PlaceZeroValuePurchaseOrderPlacingCompleted As PlaceZeroValuePurchaseOrderPlacingCompletedEventHandler
        
        Public Event DSZeroValuePurchaseOrderPlacingCompleted As DSZeroValuePurchaseOrderPlacingCompletedEventHandler
        
        Public Event AmendZeroValueOrderCompleted As AmendZeroValueOrderCompletedEventHandler
        
        Public Event DSChangeZeroValueOrderCompleted As DSChangeZeroValueOrderCompletedEventHandler
        
        Public Event CancelZeroValueOrderCompleted As CancelZeroValueOrderCompletedEventHandler
        
        Public Event PlaceOrderCompleted As PlaceOrderCompletedEventHandler
        
        Public Event ExportSaleOrdersCompleted As ExportSaleOrdersCompletedEventHandler
        
        Public Event SendEmail_ConfirmAndAllocated_DistributionSalesCompleted As SendEmail_ConfirmAndAllocated_DistributionSalesCompletedEventHandler
        
        Public Event ReserveIMEICompleted As ReserveIMEICompletedEventHandler
        
        Public Event CheckOrderStatusCompleted As CheckOrderStatusCompletedEventHandler
        
        Public Event CancelOrderCompleted As CancelOrderCompletedEventHandler
        
        Public Event ResubmitOrderCompleted As ResubmitOrderCompletedEventHandler
        
        Public Event AmendOrderCompleted As AmendOrderCompletedEventHandler
        
        Public Event ImportDataselectProductCatalogueCompleted As ImportDataselectProductCatalogueCompletedEventHandler
        
        Public Event OrderPlacingParameterLogUpdateCompleted As OrderPlacingParameterLogUpdateCompletedEventHandler
        
        Public Event URUCheckCompleted As URUCheckCompletedEventHandler
        
        Public Event FonuaIntegrationCompleted As FonuaIntegrationCompletedEventHandler
        
        Public Event OrderDespatchConfirmationCompleted As OrderDespatchConfirmationCompletedEventHandler
        
        Public Event GetServiceTimeoutCompleted As GetServiceTimeoutCompletedEventHandler
        
        Public Event ProcessFullfilmentPurchaseOrdersCompleted As ProcessFullfilmentPurchaseOrdersCompletedEventHandler
        
        Public Event FullfilmentSaleOrderListCompleted As FullfilmentSaleOrderListCompletedEventHandler
        
        Public Event ProcessFullfilmentPurchaseOrderListCompleted As ProcessFullfilmentPurchaseOrderListCompletedEventHandler
        
        Public Event UpdateFulfillmentSaleOrderStatusCompleted As UpdateFulfillmentSaleOrderStatusCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices_1/wsIntegration/FulfillmentPurchaseOrderUpdate"& _ 
            "", RequestNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub FulfillmentPurchaseOrderUpdate(ByVal dsSource As System.Data.DataSet, ByVal strFileName As String, ByVal intEmployeeID As Integer, ByVal strDealerCode As String)
            ' Invoke sends the request and blocks until the reply arrives. A SOAP fault or
            ' transport error is thrown here as an exception. Because this operation is a Sub, any
            ' results array is discarded.
            Me.Invoke("FulfillmentPurchaseOrderUpdate", New Object() {dsSource, strFileName, intEmployeeID, strDealerCode})
        End Sub
        
        Public Function BeginFulfillmentPurchaseOrderUpdate(ByVal dsSource As System.Data.DataSet, ByVal strFileName As String, ByVal intEmployeeID As Integer, ByVal strDealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The returned IAsyncResult must later be handed to EndFulfillmentPurchaseOrderUpdate.
            ' The callback runs when the reply arrives, and asyncState is carried through to it
            ' unchanged.
            Return Me.BeginInvoke("FulfillmentPurchaseOrderUpdate", New Object() {dsSource, strFileName, intEmployeeID, strDealerCode}, callback, asyncState)
        End Function
        
        Public Sub EndFulfillmentPurchaseOrderUpdate(ByVal asyncResult As System.IAsyncResult)
            ' EndInvoke waits if the call has not finished yet, and rethrows any error the call
            ' hit. It must be called once for every Begin call.
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub FulfillmentPurchaseOrderUpdateAsync(ByVal dsSource As System.Data.DataSet, ByVal strFileName As String, ByVal intEmployeeID As Integer, ByVal strDealerCode As String)
            ' Passing Nothing as userState means completion handlers cannot tell this call apart
            ' from other pending calls of the same operation.
            Me.FulfillmentPurchaseOrderUpdateAsync(dsSource, strFileName, intEmployeeID, strDealerCode, Nothing)
        End Sub
        
        Public Overloads Sub FulfillmentPurchaseOrderUpdateAsync(ByVal dsSource As System.Data.DataSet, ByVal strFileName As String, ByVal intEmployeeID As Integer, ByVal strDealerCode As String, ByVal userState As Object)
            ' The delegate is built only on first use and kept in a field, so later calls reuse it
            ' instead of allocating a new one.
            If (Me.FulfillmentPurchaseOrderUpdateOperationCompleted Is Nothing) Then
                Me.FulfillmentPurchaseOrderUpdateOperationCompleted = AddressOf Me.OnFulfillmentPurchaseOrderUpdateOperationCompleted
            End If
            ' InvokeAsync returns at once. When the call finishes, the cached delegate is posted
            ' back through the synchronization context that was current when the call started, so
            ' in a UI app the event fires on the calling thread.
            Me.InvokeAsync("FulfillmentPurchaseOrderUpdate", New Object() {dsSource, strFileName, intEmployeeID, strDealerCode}, Me.FulfillmentPurchaseOrderUpdateOperationCompleted, userState)
        End Sub
        
        Private Sub OnFulfillmentPurchaseOrderUpdateOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the outcome is dropped here, including any error, and
            ' nothing is raised.
            If (Not (Me.FulfillmentPurchaseOrderUpdateCompletedEvent) Is Nothing) Then
                ' InvokeAsync always hands its callback an InvokeCompletedEventArgs, so this cast
                ' matches what the base class supplies.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The operation returns nothing, so the plain AsyncCompletedEventArgs is enough.
                ' It carries the error, the cancelled flag and the caller's userState, but no
                ' results.
                RaiseEvent FulfillmentPurchaseOrderUpdateCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices_1/wsIntegration/HelloWorld", RequestNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' New Object(-1) {} declares an array whose upper bound is -1, which is an empty
            ' array. This means the request carries no parameters.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            ' The wrapped response holds the single return value at index 0. Under Option Strict
            ' Off, CType converts it to String, which fails at run time if the element is of some
            ' other type.
            Return CType(results(0),String)
        End Function
        
        Public Function BeginHelloWorld(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The same empty argument array as the synchronous form is used. The reply is read
            ' later in EndHelloWorld.
            Return Me.BeginInvoke("HelloWorld", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndHelloWorld(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Results are available only after EndInvoke completes. A failed call throws before
            ' this line runs.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub HelloWorldAsync()
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            ' This uses the same lazy, cache-once delegate setup as the other Async operations.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Unlike the void operation above, the full results array is passed into
                ' HelloWorldCompletedEventArgs, along with the error, cancel flag and userState,
                ' so handlers can reach the returned string.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices_1/wsIntegration/FindAddressDetail", RequestNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FindAddressDetail(ByVal PostCode As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String) As System.Data.DataSet
            ' The four values go in the same order as the parameters of this method. Swapping
            ' PostCode and URL here would send each value under the other's name.
            Dim results() As Object = Me.Invoke("FindAddressDetail", New Object() {PostCode, URL, AccountCode, LicenseNumber})
            ' The DataSet is rebuilt from the XML in the response, and CType converts element 0 to
            ' that type.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginFindAddressDetail(ByVal PostCode As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Arguments are packed exactly as in the synchronous call. The reply is unpacked by
            ' EndFindAddressDetail.
            Return Me.BeginInvoke("FindAddressDetail", New Object() {PostCode, URL, AccountCode, LicenseNumber}, callback, asyncState)
        End Function
        
        Public Function EndFindAddressDetail(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' This follows the same index-0 conversion as FindAddressDetail. EndInvoke rethrows
            ' any failure before the cast is reached.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub FindAddressDetailAsync(ByVal PostCode As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String)
            ' This overload forwards Nothing as the userState to the full overload below.
            Me.FindAddressDetailAsync(PostCode, URL, AccountCode, LicenseNumber, Nothing)
        End Sub
        
        Public Overloads Sub FindAddressDetailAsync(ByVal PostCode As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String, ByVal userState As Object)
            If (Me.FindAddressDetailOperationCompleted Is Nothing) Then
                ' The delegate is cached after the first call, so repeated address lookups share
                ' one callback instance.
                Me.FindAddressDetailOperationCompleted = AddressOf Me.OnFindAddressDetailOperationCompleted
            End If
            Me.InvokeAsync("FindAddressDetail", New Object() {PostCode, URL, AccountCode, LicenseNumber}, Me.FindAddressDetailOperationCompleted, userState)
        End Sub
        
        Private Sub OnFindAddressDetailOperationCompleted(ByVal arg As Object)
            If (Not (Me.FindAddressDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' FindAddressDetailCompletedEventArgs receives the raw results array, so a handler
                ' that reads the DataSet after an error or cancellation gets the failure rather
                ' than data.
                RaiseEvent FindAddressDetailCompleted(Me, New FindAddressDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices_1/wsIntegration/FindDetailByAddress", RequestNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/salestarservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FindDetailByAddress(ByVal address As String, ByVal URL As String, ByVal AccountCode As String, ByVal LicenseNumber As String) As System.Data.DataSet
            ' The free-text address is sent in place of a post code, with the same URL,
            ' AccountCode and LicenseNumber trailing arguments as FindAddressDetail.
            Dim results() As Object = Me.Invoke("FindDetailByAddress", New Object() {address, URL, AccountCode, LicenseNumber})
            ' As with the post-code lookup, the single return value at index 0 is converted to a
            ' DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
    End Class
    
End Namespace
