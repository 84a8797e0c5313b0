' Declares the handler delegates for completion events of asynchronous web-service calls, one per
' operation. Each takes the sender and a matching event-argument object. The argument types are
' named without qualification, so each must resolve from this namespace under exactly that name.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Norrenia
    
    ''' <summary>
    ''' To be attached to an event of this type, a method must take exactly an Object and a
    ''' VersionCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub VersionCompletedEventHandler(ByVal sender As Object, ByVal e As VersionCompletedEventArgs)
    
End Namespace

Namespace Norrenia
''' <summary>
''' The handler signature is fixed by the argument type, so a GetList handler cannot be reused for
''' the other operations below.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub GetListCompletedEventHandler(ByVal sender As Object, ByVal e As GetListCompletedEventArgs)
End Namespace

Namespace Norrenia
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub GetMachineNameCompletedEventHandler(ByVal sender As Object, ByVal e As GetMachineNameCompletedEventArgs)
End Namespace

Namespace Norrenia
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub GetReturnFileCompletedEventHandler(ByVal sender As Object, ByVal e As GetReturnFileCompletedEventArgs)
End Namespace

Namespace Norrenia
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub GetStatusCompletedEventHandler(ByVal sender As Object, ByVal e As GetStatusCompletedEventArgs)
End Namespace

Namespace Norrenia
''' <summary>
''' The Pria2 delegates parallel the unprefixed GetReturnFile, GetStatus and SubmitFile ones but
''' take their own argument types, so a handler written for one set cannot be attached to the other.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Pria2GetReturnFileCompletedEventHandler(ByVal sender As Object, ByVal e As Pria2GetReturnFileCompletedEventArgs)
End Namespace

Namespace Norrenia
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Pria2GetStatusCompletedEventHandler(ByVal sender As Object, ByVal e As Pria2GetStatusCompletedEventArgs)
End Namespace

Namespace Norrenia
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Pria2SubmitFileCompletedEventHandler(ByVal sender As Object, ByVal e As Pria2SubmitFileCompletedEventArgs)
End Namespace

Namespace Norrenia
''' <summary>
''' SubmitFile's handler takes SubmitFileCompletedEventArgs, not the Pria2 variant, even though the
''' operation names overlap.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub SubmitFileCompletedEventHandler(ByVal sender As Object, ByVal e As SubmitFileCompletedEventArgs)
End Namespace
