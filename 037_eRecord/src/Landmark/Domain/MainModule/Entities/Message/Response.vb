' Defines the message payload that reports a business failure and any warnings alongside a result.
' Response holds one BusinessException reference and an array of BusinessWarning items. None of
' the three types preserves references, so a shared instance is serialized as separate copies.
' Each one keeps unknown incoming members in ExtensionData so they survive being sent back.
' BusinessException is a plain data record, not a System.Exception, so it is never thrown, and a
' caller must inspect it to act on a failure.
Imports eRecord
Namespace Global.Landmark.Domain.MainModule.Entities.Message
''' <summary>
''' Without IsReference, a Response reached twice in one graph is written twice.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0")> _
<System.Runtime.Serialization.DataContractAttribute(Name:="Response", [Namespace]:="http://schemas.datacontract.org/2004/07/Landmark.Domain.MainModule.Entities.Message")> _
Public Class Response
    Implements System.Runtime.Serialization.IExtensibleDataObject

    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
    ''' <summary>
    ''' Holds Nothing when no failure was set, so check it before reading ExceptionType or Message.
    ''' </summary>
    Private BusinessExceptionInstanceField As BusinessException
    ''' <summary>
    ''' This is an array, not a list, so adding a warning means allocating a larger array (for
    ''' example with ReDim Preserve) or assigning a new one. The setter keeps the caller's array
    ''' itself, so later edits to that array show through here.
    ''' </summary>
    Private BusinessWarningListField() As BusinessWarning

    Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            Return Me.extensionDataField
        End Get
        Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
            Me.extensionDataField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property BusinessExceptionInstance() As BusinessException
        Get
            Return Me.BusinessExceptionInstanceField
        End Get
        Set(ByVal value As BusinessException)
            Me.BusinessExceptionInstanceField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property BusinessWarningList() As BusinessWarning()
        Get
            Return Me.BusinessWarningListField
        End Get
        Set(ByVal value As BusinessWarning())
            Me.BusinessWarningListField = value
        End Set
    End Property

End Class

''' <summary>
''' Carries a type code, a message and a stack trace. It inherits only Object, so it cannot be
''' thrown or caught.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0")> _
<System.Runtime.Serialization.DataContractAttribute(Name:="BusinessException", [Namespace]:="http://schemas.datacontract.org/2004/07/Landmark.Domain.MainModule.Entities.Message")> _
Public Class BusinessException
    Implements System.Runtime.Serialization.IExtensibleDataObject

    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
    Private ExceptionTypeField As BusinessExceptionEnum
    Private MessageField As String
    ''' <summary>
    ''' StackTrace is an ordinary String whose content is whatever the sender assigned. It is
    ''' unrelated to the runtime's trace for any exception in this process.
    ''' </summary>
    Private StackTraceField As String

    Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            Return Me.extensionDataField
        End Get
        Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
            Me.extensionDataField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ExceptionType() As BusinessExceptionEnum
        Get
            Return Me.ExceptionTypeField
        End Get
        Set(ByVal value As BusinessExceptionEnum)
            Me.ExceptionTypeField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Message() As String
        Get
            Return Me.MessageField
        End Get
        Set(ByVal value As String)
            Me.MessageField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property StackTrace() As String
        Get
            Return Me.StackTraceField
        End Get
        Set(ByVal value As String)
            Me.StackTraceField = value
        End Set
    End Property

End Class

''' <summary>
''' Has the same shape as BusinessException minus StackTrace. Its code property is named
''' ExceptionType but is typed BusinessWarningEnum, so code that branches on it must use the warning
''' enumeration.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0")> _
<System.Runtime.Serialization.DataContractAttribute(Name:="BusinessWarning", [Namespace]:="http://schemas.datacontract.org/2004/07/Landmark.Domain.MainModule.Entities.Message")> _
Public Class BusinessWarning
    Implements System.Runtime.Serialization.IExtensibleDataObject

    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
    Private ExceptionTypeField As BusinessWarningEnum
    Private MessageField As String

    Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            Return Me.extensionDataField
        End Get
        Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
            Me.extensionDataField = value
        End Set
    End Property

    ''' <summary>
    ''' Named ExceptionType here as well, so both message types carry their code under the same
    ''' member name.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ExceptionType() As BusinessWarningEnum
        Get
            Return Me.ExceptionTypeField
        End Get
        Set(ByVal value As BusinessWarningEnum)
            Me.ExceptionTypeField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Message() As String
        Get
            Return Me.MessageField
        End Get
        Set(ByVal value As String)
            Me.MessageField = value
        End Set
    End Property

End Class
End Namespace
