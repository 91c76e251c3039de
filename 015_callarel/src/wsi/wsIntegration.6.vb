' Wraps the remote SOAP operations of the wsIntegration service as methods on a client proxy,
' covering IMEI reservation, product availability, order placing, cancelling, status checks, order
' changes and zero-value purchase orders. Operations are offered as a blocking call through
' Invoke, a Begin/End pair over IAsyncResult, and event-based Async overloads whose completion
' goes through a private handler that raises a Completed event. Each call packs its arguments into
' an object array in the same order as the service's parameter list. The results array returns the
' operation's return value at index 0 and, when a DataSet is passed ByRef, the server's updated
' DataSet at index 1. The Async forms share per-operation delegate fields that are created on
' first use and reused for every later call.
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
        Public Function BeginDSReservedIMEI(ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal dsProductDetail As System.Data.DataSet, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal DealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the call without blocking and hands back the IAsyncResult that
            ' EndDSReservedIMEI needs. The eight values must keep the service's parameter order,
            ' because the SOAP body is built by position. The callback and asyncState are passed
            ' straight through to the base class.
            Return Me.BeginInvoke("DSReservedIMEI", New Object() {ChannelID, OrderReference, SaleDate, dsProductDetail, UserID, Password, URL, DealerCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndDSReservedIMEI(ByVal asyncResult As System.IAsyncResult, ByRef dsProductDetail As System.Data.DataSet) As String
            ' EndInvoke blocks until the reply arrives if it has not come yet, and it throws if
            ' the request failed. Because of that throw, the assignments below run only when a
            ' reply was received.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Index 1 holds the DataSet the service sent back in place of the one sent in. The
            ' caller's variable is replaced with that object, not merged with the old one.
            dsProductDetail = CType(results(1),System.Data.DataSet)
            ' Index 0 is the operation's return value. The CType throws InvalidCastException if
            ' the reply holds a value of a different type.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DSReservedIMEIAsync(ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal dsProductDetail As System.Data.DataSet, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal DealerCode As String)
            ' Passing Nothing as userState means the completed event cannot tell this call apart
            ' from other calls that also used Nothing.
            Me.DSReservedIMEIAsync(ChannelID, OrderReference, SaleDate, dsProductDetail, UserID, Password, URL, DealerCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DSReservedIMEIAsync(ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal dsProductDetail As System.Data.DataSet, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal DealerCode As String, ByVal userState As Object)
            ' The completion delegate is built once and then kept in a field. Every later call to
            ' this method reuses the same delegate instead of creating a new one.
            If (Me.DSReservedIMEIOperationCompleted Is Nothing) Then
                Me.DSReservedIMEIOperationCompleted = AddressOf Me.OnDSReservedIMEIOperationCompleted
            End If
            ' InvokeAsync returns at once. When the request finishes, it calls the cached delegate
            ' with an InvokeCompletedEventArgs that carries the results array, any error, the
            ' cancelled flag and this userState.
            Me.InvokeAsync("DSReservedIMEI", New Object() {ChannelID, OrderReference, SaleDate, dsProductDetail, UserID, Password, URL, DealerCode}, Me.DSReservedIMEIOperationCompleted, userState)
        End Sub
        
        Private Sub OnDSReservedIMEIOperationCompleted(ByVal arg As Object)
            ' Checks the event's backing field so that the event arguments are built only when a
            ' handler is attached. If no handler is attached, the result is dropped without
            ' notice.
            If (Not (Me.DSReservedIMEICompletedEvent) Is Nothing) Then
                ' The base class always calls this delegate with an InvokeCompletedEventArgs, so
                ' the cast matches what InvokeAsync supplies.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results array is passed on without being read, so an error or a cancellation
                ' reaches the handler through Error and Cancelled rather than as a thrown
                ' exception.
                RaiseEvent DSReservedIMEICompleted(Me, New DSReservedIMEICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/GetDSProductAvailability", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetDSProductAvailability(ByVal ChannelID As String, ByVal ProductCode() As String, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal DealerCode As String) As System.Data.DataSet
            ' This call blocks until the reply arrives. ProductCode goes over the wire as an
            ' array, and the arguments must stay in the same order as the method's parameters. A
            ' SOAP fault surfaces as an exception here.
            Dim results() As Object = Me.Invoke("GetDSProductAvailability", New Object() {ChannelID, ProductCode, UserID, Password, URL, DealerCode})
            ' There is no ByRef parameter here, so the results array carries only the returned
            ' DataSet, at index 0.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginGetDSProductAvailability(ByVal ChannelID As String, ByVal ProductCode() As String, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal DealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Sends the same six values as the blocking call. Pass the returned IAsyncResult to
            ' EndGetDSProductAvailability to collect the DataSet.
            Return Me.BeginInvoke("GetDSProductAvailability", New Object() {ChannelID, ProductCode, UserID, Password, URL, DealerCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetDSProductAvailability(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Reads only index 0, because this operation sends back no updated input. EndInvoke
            ' throws here if the request failed.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDSProductAvailabilityAsync(ByVal ChannelID As String, ByVal ProductCode() As String, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal DealerCode As String)
            ' Forwards the call to the overload below with Nothing as userState, so completion
            ' events from several such calls look the same.
            Me.GetDSProductAvailabilityAsync(ChannelID, ProductCode, UserID, Password, URL, DealerCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDSProductAvailabilityAsync(ByVal ChannelID As String, ByVal ProductCode() As String, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal DealerCode As String, ByVal userState As Object)
            ' The completion delegate is created lazily and then reused by every later
            ' availability request made through this proxy instance.
            If (Me.GetDSProductAvailabilityOperationCompleted Is Nothing) Then
                Me.GetDSProductAvailabilityOperationCompleted = AddressOf Me.OnGetDSProductAvailabilityOperationCompleted
            End If
            ' Control returns to the caller at once. The result arrives later through
            ' OnGetDSProductAvailabilityOperationCompleted.
            Me.InvokeAsync("GetDSProductAvailability", New Object() {ChannelID, ProductCode, UserID, Password, URL, DealerCode}, Me.GetDSProductAvailabilityOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDSProductAvailabilityOperationCompleted(ByVal arg As Object)
            ' If no handler is subscribed, the completion is ignored and no event arguments are
            ' allocated.
            If (Not (Me.GetDSProductAvailabilityCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler receives the raw results together with Error and Cancelled. It
                ' should check Error before reading the DataSet, because a failed call carries no
                ' result.
                RaiseEvent GetDSProductAvailabilityCompleted(Me, New GetDSProductAvailabilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/DSOrderPlacing", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function DSOrderPlacing(ByRef dsProductDetail As System.Data.DataSet, ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal Customer As CustomerDetails, ByVal DeliveryAddress As DeliveryAddress, ByVal DeliveryInstration As String, ByVal DeliveryServiceCode As String, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String) As SupplierRespond
            ' dsProductDetail is sent as the first of 14 positional values. The service returns a
            ' SupplierRespond and also sends back its own version of the product DataSet.
            Dim results() As Object = Me.Invoke("DSOrderPlacing", New Object() {dsProductDetail, ChannelID, OrderReference, SaleDate, Customer, DeliveryAddress, DeliveryInstration, DeliveryServiceCode, UserID, Password, URL, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode})
            ' Because the return value takes index 0, the returned DataSet moves to index 1 even
            ' though it was sent at position 0. If Invoke threw, this line is never reached and
            ' the caller keeps its original DataSet.
            dsProductDetail = CType(results(1),System.Data.DataSet)
            ' Casts the service's reply to SupplierRespond. A reply of any other type throws
            ' InvalidCastException.
            Return CType(results(0),SupplierRespond)
        End Function
        
        '''<remarks/>
        Public Function BeginDSOrderPlacing(ByVal dsProductDetail As System.Data.DataSet, ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal Customer As CustomerDetails, ByVal DeliveryAddress As DeliveryAddress, ByVal DeliveryInstration As String, ByVal DeliveryServiceCode As String, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Here dsProductDetail is passed ByVal, because the updated DataSet can only be read
            ' once the call finishes. EndDSOrderPlacing gives it back through its own ByRef
            ' parameter.
            Return Me.BeginInvoke("DSOrderPlacing", New Object() {dsProductDetail, ChannelID, OrderReference, SaleDate, Customer, DeliveryAddress, DeliveryInstration, DeliveryServiceCode, UserID, Password, URL, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndDSOrderPlacing(ByVal asyncResult As System.IAsyncResult, ByRef dsProductDetail As System.Data.DataSet) As SupplierRespond
            ' This must be given the IAsyncResult from BeginDSOrderPlacing. EndInvoke waits for
            ' the reply if needed and throws on failure, before either value is copied out.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dsProductDetail = CType(results(1),System.Data.DataSet)
            Return CType(results(0),SupplierRespond)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DSOrderPlacingAsync(ByVal dsProductDetail As System.Data.DataSet, ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal Customer As CustomerDetails, ByVal DeliveryAddress As DeliveryAddress, ByVal DeliveryInstration As String, ByVal DeliveryServiceCode As String, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String)
            ' Uses Nothing as userState. Use the overload below when several order placings run at
            ' once and the handler must tell them apart.
            Me.DSOrderPlacingAsync(dsProductDetail, ChannelID, OrderReference, SaleDate, Customer, DeliveryAddress, DeliveryInstration, DeliveryServiceCode, UserID, Password, URL, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DSOrderPlacingAsync(ByVal dsProductDetail As System.Data.DataSet, ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal Customer As CustomerDetails, ByVal DeliveryAddress As DeliveryAddress, ByVal DeliveryInstration As String, ByVal DeliveryServiceCode As String, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String, ByVal userState As Object)
            ' The delegate field is filled only on the first asynchronous order placing and is
            ' shared by every later one.
            If (Me.DSOrderPlacingOperationCompleted Is Nothing) Then
                Me.DSOrderPlacingOperationCompleted = AddressOf Me.OnDSOrderPlacingOperationCompleted
            End If
            ' The 14 values follow the same order as the blocking call. The replaced DataSet comes
            ' back inside the results array given to the completion handler, not through the
            ' dsProductDetail argument.
            Me.InvokeAsync("DSOrderPlacing", New Object() {dsProductDetail, ChannelID, OrderReference, SaleDate, Customer, DeliveryAddress, DeliveryInstration, DeliveryServiceCode, UserID, Password, URL, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode}, Me.DSOrderPlacingOperationCompleted, userState)
        End Sub
        
        Private Sub OnDSOrderPlacingOperationCompleted(ByVal arg As Object)
            ' Raises nothing unless DSOrderPlacingCompleted has at least one handler.
            If (Not (Me.DSOrderPlacingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event arguments wrap the results array, which holds the SupplierRespond at
                ' index 0 and the returned DataSet at index 1, together with the error, the
                ' cancelled flag and the caller's userState.
                RaiseEvent DSOrderPlacingCompleted(Me, New DSOrderPlacingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/DSCancelOrder", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function DSCancelOrder(ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal SupplierOrderRef As String, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal DealerCode As String) As SupplierRespond
            ' Identifies the order by both OrderReference and SupplierOrderRef. No DataSet is
            ' sent, so nothing is copied back into the caller's variables.
            Dim results() As Object = Me.Invoke("DSCancelOrder", New Object() {ChannelID, OrderReference, SaleDate, SupplierOrderRef, UserID, Password, URL, DealerCode})
            ' The only value returned is the SupplierRespond at index 0. Whether the cancel worked
            ' has to be read from that object.
            Return CType(results(0),SupplierRespond)
        End Function
        
        '''<remarks/>
        Public Function BeginDSCancelOrder(ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal SupplierOrderRef As String, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal DealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts a cancel request without blocking. The eight values keep the same positional
            ' order as DSCancelOrder.
            Return Me.BeginInvoke("DSCancelOrder", New Object() {ChannelID, OrderReference, SaleDate, SupplierOrderRef, UserID, Password, URL, DealerCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndDSCancelOrder(ByVal asyncResult As System.IAsyncResult) As SupplierRespond
            ' EndInvoke rethrows any failure from the request, so a SupplierRespond is returned
            ' only when the service actually replied.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),SupplierRespond)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DSCancelOrderAsync(ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal SupplierOrderRef As String, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal DealerCode As String)
            ' Forwards to the overload below with Nothing as userState.
            Me.DSCancelOrderAsync(ChannelID, OrderReference, SaleDate, SupplierOrderRef, UserID, Password, URL, DealerCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DSCancelOrderAsync(ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal SupplierOrderRef As String, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal DealerCode As String, ByVal userState As Object)
            ' The delegate is created on first use and then reused for every asynchronous cancel
            ' made through this instance.
            If (Me.DSCancelOrderOperationCompleted Is Nothing) Then
                Me.DSCancelOrderOperationCompleted = AddressOf Me.OnDSCancelOrderOperationCompleted
            End If
            ' Returns at once. DSCancelOrderCompleted fires later, through the handler below, if
            ' anyone is subscribed.
            Me.InvokeAsync("DSCancelOrder", New Object() {ChannelID, OrderReference, SaleDate, SupplierOrderRef, UserID, Password, URL, DealerCode}, Me.DSCancelOrderOperationCompleted, userState)
        End Sub
        
        Private Sub OnDSCancelOrderOperationCompleted(ByVal arg As Object)
            ' Skips building the event arguments when DSCancelOrderCompleted has no handler
            ' attached.
            If (Not (Me.DSCancelOrderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes on the results array, in which index 0 is the SupplierRespond, along with
                ' the error, the cancelled flag and the user state.
                RaiseEvent DSCancelOrderCompleted(Me, New DSCancelOrderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/DSCheckOrderStatus", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function DSCheckOrderStatus(ByRef dsProductDetail As System.Data.DataSet, ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal SupplierOrderRef As String, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal DealerCode As String) As SupplierRespond
            ' The status check also sends the product DataSet, and the service may return a
            ' changed copy of it next to the SupplierRespond.
            Dim results() As Object = Me.Invoke("DSCheckOrderStatus", New Object() {dsProductDetail, ChannelID, OrderReference, SaleDate, SupplierOrderRef, UserID, Password, URL, DealerCode})
            ' The caller's variable is replaced with the DataSet from the reply, so any reference
            ' the caller kept to the old object is no longer the current data.
            dsProductDetail = CType(results(1),System.Data.DataSet)
            Return CType(results(0),SupplierRespond)
        End Function
        
        '''<remarks/>
        Public Function BeginDSCheckOrderStatus(ByVal dsProductDetail As System.Data.DataSet, ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal SupplierOrderRef As String, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal DealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Sends the DataSet ByVal. The updated copy is collected by EndDSCheckOrderStatus.
            Return Me.BeginInvoke("DSCheckOrderStatus", New Object() {dsProductDetail, ChannelID, OrderReference, SaleDate, SupplierOrderRef, UserID, Password, URL, DealerCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndDSCheckOrderStatus(ByVal asyncResult As System.IAsyncResult, ByRef dsProductDetail As System.Data.DataSet) As SupplierRespond
            ' Blocks until the reply is ready, then gives back the same two values as the blocking
            ' DSCheckOrderStatus.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dsProductDetail = CType(results(1),System.Data.DataSet)
            Return CType(results(0),SupplierRespond)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DSCheckOrderStatusAsync(ByVal dsProductDetail As System.Data.DataSet, ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal SupplierOrderRef As String, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal DealerCode As String)
            ' Sends Nothing as userState, so overlapping status checks cannot be told apart in the
            ' event.
            Me.DSCheckOrderStatusAsync(dsProductDetail, ChannelID, OrderReference, SaleDate, SupplierOrderRef, UserID, Password, URL, DealerCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DSCheckOrderStatusAsync(ByVal dsProductDetail As System.Data.DataSet, ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal SupplierOrderRef As String, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal DealerCode As String, ByVal userState As Object)
            ' Creates the shared completion delegate the first time only, and reuses it
            ' afterwards.
            If (Me.DSCheckOrderStatusOperationCompleted Is Nothing) Then
                Me.DSCheckOrderStatusOperationCompleted = AddressOf Me.OnDSCheckOrderStatusOperationCompleted
            End If
            ' The returned DataSet reaches the handler inside the results array, at index 1. The
            ' dsProductDetail argument passed here is not updated.
            Me.InvokeAsync("DSCheckOrderStatus", New Object() {dsProductDetail, ChannelID, OrderReference, SaleDate, SupplierOrderRef, UserID, Password, URL, DealerCode}, Me.DSCheckOrderStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnDSCheckOrderStatusOperationCompleted(ByVal arg As Object)
            ' Only raises DSCheckOrderStatusCompleted when a handler has been attached to it.
            If (Not (Me.DSCheckOrderStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Any exception from the request is placed in the event arguments instead of being
                ' thrown on this callback.
                RaiseEvent DSCheckOrderStatusCompleted(Me, New DSCheckOrderStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/DSChangeOrder", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function DSChangeOrder(ByRef dsProductDetail As System.Data.DataSet, ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal SupplierOrderRef As String, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String) As SupplierRespond
            ' Sends 11 values, including the sending and receiving site codes, which
            ' DSCheckOrderStatus does not send. The order must match the service's parameter list.
            Dim results() As Object = Me.Invoke("DSChangeOrder", New Object() {dsProductDetail, ChannelID, OrderReference, SaleDate, SupplierOrderRef, UserID, Password, URL, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode})
            ' Index 1 is the DataSet the service returned. It replaces the caller's DataSet only
            ' after Invoke has succeeded.
            dsProductDetail = CType(results(1),System.Data.DataSet)
            Return CType(results(0),SupplierRespond)
        End Function
        
        '''<remarks/>
        Public Function BeginDSChangeOrder(ByVal dsProductDetail As System.Data.DataSet, ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal SupplierOrderRef As String, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the order change without waiting. Pass the IAsyncResult to EndDSChangeOrder
            ' to get both the SupplierRespond and the DataSet.
            Return Me.BeginInvoke("DSChangeOrder", New Object() {dsProductDetail, ChannelID, OrderReference, SaleDate, SupplierOrderRef, UserID, Password, URL, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndDSChangeOrder(ByVal asyncResult As System.IAsyncResult, ByRef dsProductDetail As System.Data.DataSet) As SupplierRespond
            ' This must receive the IAsyncResult from BeginDSChangeOrder, because EndInvoke
            ' matches the reply to the request through that object.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dsProductDetail = CType(results(1),System.Data.DataSet)
            Return CType(results(0),SupplierRespond)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DSChangeOrderAsync(ByVal dsProductDetail As System.Data.DataSet, ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal SupplierOrderRef As String, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String)
            ' Uses Nothing as userState for the completion event.
            Me.DSChangeOrderAsync(dsProductDetail, ChannelID, OrderReference, SaleDate, SupplierOrderRef, UserID, Password, URL, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DSChangeOrderAsync(ByVal dsProductDetail As System.Data.DataSet, ByVal ChannelID As String, ByVal OrderReference As String, ByVal SaleDate As Date, ByVal SupplierOrderRef As String, ByVal UserID As String, ByVal Password As String, ByVal URL As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String, ByVal userState As Object)
            ' The delegate field is set once and then reused by every asynchronous order change on
            ' this instance.
            If (Me.DSChangeOrderOperationCompleted Is Nothing) Then
                Me.DSChangeOrderOperationCompleted = AddressOf Me.OnDSChangeOrderOperationCompleted
            End If
            ' Returns at once. The completion handler below gets the results array with the
            ' SupplierRespond and the returned DataSet.
            Me.InvokeAsync("DSChangeOrder", New Object() {dsProductDetail, ChannelID, OrderReference, SaleDate, SupplierOrderRef, UserID, Password, URL, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode}, Me.DSChangeOrderOperationCompleted, userState)
        End Sub
        
        Private Sub OnDSChangeOrderOperationCompleted(ByVal arg As Object)
            ' If no handler is subscribed, the completion is not reported to anyone.
            If (Not (Me.DSChangeOrderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error and cancelled flag travel with the results, so handlers must check
                ' them before reading the results.
                RaiseEvent DSChangeOrderCompleted(Me, New DSChangeOrderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/GetProductAvaliability", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetProductAvaliability(ByRef ds As System.Data.DataSet, ByVal OrderType As OrderType, ByVal UserName As String, ByVal Password As String) As System.Data.DataSet
            ' Sends the DataSet together with an OrderType value and the credentials. Both the
            ' return value and the ByRef ds are DataSets, so their positions in the results array
            ' tell them apart.
            Dim results() As Object = Me.Invoke("GetProductAvaliability", New Object() {ds, OrderType, UserName, Password})
            ' Index 1 is the DataSet that replaces the caller's ds. Index 0 is kept separate as
            ' the method's return value.
            ds = CType(results(1),System.Data.DataSet)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginGetProductAvaliability(ByVal ds As System.Data.DataSet, ByVal OrderType As OrderType, ByVal UserName As String, ByVal Password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the availability query asynchronously with the same four values as the
            ' blocking form.
            Return Me.BeginInvoke("GetProductAvaliability", New Object() {ds, OrderType, UserName, Password}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetProductAvaliability(ByVal asyncResult As System.IAsyncResult, ByRef ds As System.Data.DataSet) As System.Data.DataSet
            ' Produces the same pair as the blocking call: ds is replaced from index 1, and index
            ' 0 is returned.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ds = CType(results(1),System.Data.DataSet)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetProductAvaliabilityAsync(ByVal ds As System.Data.DataSet, ByVal OrderType As OrderType, ByVal UserName As String, ByVal Password As String)
            ' Forwards to the overload below with Nothing as userState.
            Me.GetProductAvaliabilityAsync(ds, OrderType, UserName, Password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetProductAvaliabilityAsync(ByVal ds As System.Data.DataSet, ByVal OrderType As OrderType, ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            ' The completion delegate is built lazily on the first asynchronous query and then
            ' reused.
            If (Me.GetProductAvaliabilityOperationCompleted Is Nothing) Then
                Me.GetProductAvaliabilityOperationCompleted = AddressOf Me.OnGetProductAvaliabilityOperationCompleted
            End If
            ' Returns at once. Both DataSets come back later inside the results array passed to
            ' OnGetProductAvaliabilityOperationCompleted.
            Me.InvokeAsync("GetProductAvaliability", New Object() {ds, OrderType, UserName, Password}, Me.GetProductAvaliabilityOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProductAvaliabilityOperationCompleted(ByVal arg As Object)
            ' Raises the event only if a handler is attached, so unhandled completions are
            ' dropped.
            If (Not (Me.GetProductAvaliabilityCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the raw results, the error, the cancelled flag and the userState for
                ' subscribers of GetProductAvaliabilityCompleted.
                RaiseEvent GetProductAvaliabilityCompleted(Me, New GetProductAvaliabilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/PlaceZeroValuePurchaseOrderPlacing", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function PlaceZeroValuePurchaseOrderPlacing(ByRef ds As System.Data.DataSet, ByVal OrderReference As String, ByVal AllowSplit As Boolean, ByVal Customer As CustomerDetails, ByVal DeliveryDetails As DeliveryAddress, ByVal DeliveryInstration As String, ByVal OrderType As OrderType, ByVal Channel As String, ByVal UserName As String, ByVal Password As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String) As System.Data.DataSet
            ' A blocking call with 13 positional values, including the AllowSplit flag and the
            ' OrderType. The order of the array must match the parameter order, or values end up
            ' in the wrong SOAP elements.
            Dim results() As Object = Me.Invoke("PlaceZeroValuePurchaseOrderPlacing", New Object() {ds, OrderReference, AllowSplit, Customer, DeliveryDetails, DeliveryInstration, OrderType, Channel, UserName, Password, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode})
            ' After a successful reply, the caller's ds is replaced with the DataSet the service
            ' returned at index 1.
            ds = CType(results(1),System.Data.DataSet)
            ' The return value is a second DataSet, read from index 0. The CType throws
            ' InvalidCastException if the reply holds something else.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
    End Class
    
End Namespace
