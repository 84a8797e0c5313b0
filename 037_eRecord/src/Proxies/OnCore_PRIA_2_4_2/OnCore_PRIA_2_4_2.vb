' Completion delegate types for two asynchronous proxy calls, ErecordPRIA24 and Version, each
' receiving the sender and its own completed event-args type.
Namespace OnCore_PRIA_2_4_2

#Region "  web service and schema marked as protected" '*******************************************************************
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929")>
Public Delegate Sub ErecordPRIA24CompletedEventHandler(sender As Object, e As ErecordPRIA24CompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929")>
Public Delegate Sub VersionCompletedEventHandler(sender As Object, e As VersionCompletedEventArgs)
#End Region

End Namespace
