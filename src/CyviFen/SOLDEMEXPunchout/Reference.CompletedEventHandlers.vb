Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SOLDEMEXPunchout
    
    ''' <summary>
    ''' These are the completion callbacks, one per asynchronous service call. The same names exist
    ''' in SOLDEMEXPunchout_Test as separate types, so a handler written against one namespace does
    ''' not match the other's delegate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AddStoreCompletedEventHandler(ByVal sender As Object, ByVal e As AddStoreCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AddUserCompletedEventHandler(ByVal sender As Object, ByVal e As AddUserCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub GetUserAndStoresCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserAndStoresCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub RemoveAllStoresForUserCompletedEventHandler(ByVal sender As Object, ByVal e As RemoveAllStoresForUserCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub RemoveStoreCompletedEventHandler(ByVal sender As Object, ByVal e As RemoveStoreCompletedEventArgs)
    
End Namespace
