Namespace Proxies.Norrenia

''' <summary>
''' Completion delegates for the asynchronous calls. Each takes the event-args type of the same name
''' from this namespace. The Norrenia_Aumentum namespace declares the same delegate names, but they
''' are separate types, so a handler written against one namespace will not bind to the other's
''' events.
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
''' The Pria2 delegates are distinct from the plain ones and take different event-args types.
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
