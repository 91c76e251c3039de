' Extends the integration web service proxy with three synchronous SOAP calls: check order status,
' cancel an order and amend an order. Each call packs its arguments into an object array for
' Invoke and casts the reply back. The file also declares three delegate types for asynchronous
' completion events and two enums that are carried over XML. Only AmendOrder passes a DataSet both
' ways: it sends one and gets an updated one back.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsi

    ' The members of the integration service proxy that its callers use and the first commit
    ' leaves out: the order amend / cancel / status calls (frmPurchaseOrder, frmStockTransfer,
    ' frmManager), the delegates of three declared events, and two enums its types carry.
    Partial Public Class wsIntegration

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/CheckOrderStatus", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function CheckOrderStatus(ByVal OrderReference As String, ByVal ds As System.Data.DataSet, ByVal OrderType As OrderType, ByVal Channel As String, ByVal UserName As String, ByVal Password As String, ByVal URL As String, ByVal DealerCode As String) As Integer
            ' The array must list the arguments in the order of the method's parameters, because
            ' Invoke builds the request from this method's signature and the attribute above it.
            Dim results() As Object = Me.Invoke("CheckOrderStatus", New Object() {OrderReference, ds, OrderType, Channel, UserName, Password, URL, DealerCode})
            ' The first element of the reply array holds the web method's return value.
            Return CType(results(0), Integer)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/CancelOrder", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function CancelOrder(ByVal OrderReference As String, ByVal OrderType As OrderType, ByVal SupplierOrderRef As String, ByVal SaleDate As Date, ByVal SupplierType As String, ByVal UserName As String, ByVal Password As String, ByVal URL As String, ByVal DealerCode As String) As SupplierRespond
            Dim results() As Object = Me.Invoke("CancelOrder", New Object() {OrderReference, OrderType, SupplierOrderRef, SaleDate, SupplierType, UserName, Password, URL, DealerCode})
            ' The reply is deserialized straight into a SupplierRespond, so the caller reads the
            ' supplier's answer from that object.
            Return CType(results(0), SupplierRespond)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/AmendOrder", RequestNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace:="http://tempuri.org/calritroservices_1/wsIntegration", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function AmendOrder(ByRef ds As System.Data.DataSet, ByVal OrderReference As String, ByVal OrderType As OrderType, ByVal Channel As String, ByVal UserName As String, ByVal Password As String, ByVal URL As String, ByVal SendingSiteGenericCode As String, ByVal ReceivingSiteGenericCode As String, ByVal DealerCode As String) As System.Data.DataSet
            ' The ds argument is sent with the request even though it is ByRef, so the service
            ' receives the caller's current data.
            Dim results() As Object = Me.Invoke("AmendOrder", New Object() {ds, OrderReference, OrderType, Channel, UserName, Password, URL, SendingSiteGenericCode, ReceivingSiteGenericCode, DealerCode})
            ' Invoke places the return value first and then every ByRef parameter in declared
            ' order, so element 1 is the DataSet that comes back and is written to the caller's
            ' ds.
            ds = CType(results(1), System.Data.DataSet)
            Return CType(results(0), System.Data.DataSet)
        End Function

    End Class

    ''' <summary>
    ''' This handler and the UpdateFulfillmentSaleOrderStatus one receive only
    ''' AsyncCompletedEventArgs, which carries no result, while URUCheck has its own event args
    ''' type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")> _
    Public Delegate Sub SendEmail_ConfirmAndAllocated_DistributionSalesCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")> _
    Public Delegate Sub URUCheckCompletedEventHandler(ByVal sender As Object, ByVal e As URUCheckCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")> _
    Public Delegate Sub UpdateFulfillmentSaleOrderStatusCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' XML serialization writes enum members by name, so renaming a member here changes the value
    ''' sent to the service.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")> _
    Public Enum Title
        Mr
        Mrs
        Miss
        Ms
        Dr
    End Enum

    ''' <summary>
    ''' Members are written by name, Contract or Prepay, and not by their numeric value.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/salestarservices_1/wsIntegration")> _
    Public Enum TariffType
        Contract
        Prepay
    End Enum

End Namespace
