' Completion delegate types for two asynchronous calls, each receiving the sender and its matching
' completed event-args type.
Namespace NewVisions

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub erecord_requestCompletedEventHandler(ByVal sender As System.Object, ByVal e As erecord_requestCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub erecord_responseCompletedEventHandler(ByVal sender As System.Object, ByVal e As erecord_responseCompletedEventArgs)

End Namespace
