' Declares the completion-handler delegates for this namespace's two asynchronous service calls,
' each taking an Object sender and that call's own args type.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsS
    
    ''' <summary>
    ''' This is a different type from the same-named delegate in wsi; the enclosing namespace keeps
    ''' the two apart.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub ProductSynchronizingCompletedEventHandler(ByVal sender As Object, ByVal e As ProductSynchronizingCompletedEventArgs)
    
End Namespace
