''' <summary>
''' Signatures for handlers that run when asynchronous web service calls complete; each takes the
''' sender and an event-args type named after its operation.
''' </summary>
<System.CodeDom.Compiler.GeneratedCode("wsdl", "4.0.30319.1")>
Public Delegate Sub RunReportCompletedEventHandler(ByVal sender As Object, ByVal e As RunReportCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCode("wsdl", "4.0.30319.1")>
Public Delegate Sub SaveImageCompletedEventHandler(ByVal sender As Object, ByVal e As SaveImageCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCode("wsdl", "4.0.30319.1")>
Public Delegate Sub SaveImageWithModeCompletedEventHandler(ByVal sender As Object, ByVal e As SaveImageWithModeCompletedEventArgs)

''' <summary>
''' The _v2_2 image save gets its own handler, whose args type is distinct from the other two
''' SaveImage handlers.
''' </summary>
<System.CodeDom.Compiler.GeneratedCode("wsdl", "4.0.30319.1")>
Public Delegate Sub SaveImage_v2_2CompletedEventHandler(ByVal sender As Object, ByVal e As SaveImage_v2_2CompletedEventArgs)
