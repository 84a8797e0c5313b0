' Declares nine completion delegate types for asynchronous web-service calls. Each follows the
' sender plus event-args pattern, so a handler method with a matching signature can be attached
' with AddressOf.
Namespace Norrenia_Aumentum

''' <summary>
''' These delegate names match those in eRecord.Proxies.Norrenia, but they are separate types bound
''' to this namespace's event-args classes. Importing both namespaces in one file makes these names
''' ambiguous, so qualify them.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub GetListCompletedEventHandler(ByVal sender As System.Object, ByVal e As GetListCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub GetMachineNameCompletedEventHandler(ByVal sender As System.Object, ByVal e As GetMachineNameCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub GetReturnFileCompletedEventHandler(ByVal sender As System.Object, ByVal e As GetReturnFileCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub GetStatusCompletedEventHandler(ByVal sender As System.Object, ByVal e As GetStatusCompletedEventArgs)

''' <summary>
''' GetReturnFile, GetStatus and SubmitFile each have a plain delegate and a Pria2 delegate. The two
''' take different event-args types, so one handler method cannot serve both without separate
''' signatures.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Pria2GetReturnFileCompletedEventHandler(ByVal sender As System.Object, ByVal e As Pria2GetReturnFileCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Pria2GetStatusCompletedEventHandler(ByVal sender As System.Object, ByVal e As Pria2GetStatusCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Pria2SubmitFileCompletedEventHandler(ByVal sender As System.Object, ByVal e As Pria2SubmitFileCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub SubmitFileCompletedEventHandler(ByVal sender As System.Object, ByVal e As SubmitFileCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub VersionCompletedEventHandler(ByVal sender As System.Object, ByVal e As VersionCompletedEventArgs)

End Namespace
