' Serves as the common base of the document-type entities and contributes only ExtensionData,
' which keeps unknown incoming members so they survive a round trip.
Imports eRecord
Namespace Global.Landmark.Domain.MainModule.Entities
''' <summary>
''' KnownType entries let the serializer accept DocumentTypeFee, DocumentTypeField or DocumentType
''' data where a Publisher is declared. A new subclass sent through a Publisher-typed member needs
''' its own entry here.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0")> _
<System.Runtime.Serialization.DataContractAttribute(Name:="Publisher", [Namespace]:="http://schemas.datacontract.org/2004/07/Landmark.Domain.MainModule.Entities", IsReference:=True)> _
<System.Runtime.Serialization.KnownTypeAttribute(GetType(DocumentTypeFee))> _
<System.Runtime.Serialization.KnownTypeAttribute(GetType(DocumentTypeField))> _
<System.Runtime.Serialization.KnownTypeAttribute(GetType(DocumentType))> _
Public Class Publisher
    Implements System.Runtime.Serialization.IExtensibleDataObject

    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

    Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            Return Me.extensionDataField
        End Get
        Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
            Me.extensionDataField = value
        End Set
    End Property

End Class
End Namespace
