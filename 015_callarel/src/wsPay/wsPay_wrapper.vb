' Declares the handler signatures for the completion events of four asynchronous payment calls:
' make, release, abort and refund. Each handler receives the sender as Object and that call's own
' completion args.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsPay
    
    ''' <summary>
    ''' A method bound with AddressOf must take an Object and a MakePaymentCompletedEventArgs; each
    ''' delegate here is a Sub, so handlers return nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub MakePaymentCompletedEventHandler(ByVal sender As Object, ByVal e As MakePaymentCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub ReleasePaymentCompletedEventHandler(ByVal sender As Object, ByVal e As ReleasePaymentCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub AbortPaymentCompletedEventHandler(ByVal sender As Object, ByVal e As AbortPaymentCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub RefundPaymentCompletedEventHandler(ByVal sender As Object, ByVal e As RefundPaymentCompletedEventArgs)
    
End Namespace
