' Defines the serializable change-tracking record that entities carry, plus two list types that
' hold a document type's fee and field children on the wire. ObjectChangeTracker is a
' reference-preserving data contract whose properties only store and return values. Nothing here
' records a change by itself: whatever code fills State, OriginalValues and the added/removed
' collections decides their content. The two list classes add no members to List(Of T). Their
' attributes only fix the collection contract name and the element name each item is written
' under.
Imports eRecord
Namespace Global.FENRIZA.Domain.Core.Entities
''' <summary>
''' With IsReference the serializer writes a tracker once with an id and turns later occurrences
''' into references, so one tracker shared by two entities deserializes as one shared instance
''' rather than two copies. DebuggerStepThrough makes stepping skip these accessors.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0")> _
<System.Runtime.Serialization.DataContractAttribute(Name:="ObjectChangeTracker", [Namespace]:="http://schemas.datacontract.org/2004/07/FENRIZA.Domain.Core.Entities", IsReference:=True)> _
Public Class ObjectChangeTracker
    Implements System.Runtime.Serialization.IExtensibleDataObject

    ''' <summary>
    ''' Keeps members in incoming data that this contract does not declare, so they are written back
    ''' out when the object is serialized again. It has no DataMember attribute because the
    ''' serializer reaches it through the IExtensibleDataObject interface.
    ''' </summary>
    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
    Private ExtendedPropertiesField As ExtendedPropertiesDictionary
    Private ObjectsAddedToCollectionPropertiesField As ObjectsAddedToCollectionProperties
    Private ObjectsRemovedFromCollectionPropertiesField As ObjectsRemovedFromCollectionProperties
    Private OriginalValuesField As OriginalValuesDictionary
    Private StateField As ObjectState

    Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            Return Me.extensionDataField
        End Get
        Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
            Me.extensionDataField = value
        End Set
    End Property

    ''' <summary>
    ''' No constructor creates these collections, and DataContractSerializer does not run one when
    ''' it deserializes. Each stays Nothing when its member is missing from the data, so test for
    ''' Nothing before indexing or adding.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ExtendedProperties() As ExtendedPropertiesDictionary
        Get
            Return Me.ExtendedPropertiesField
        End Get
        Set(ByVal value As ExtendedPropertiesDictionary)
            Me.ExtendedPropertiesField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ObjectsAddedToCollectionProperties() As ObjectsAddedToCollectionProperties
        Get
            Return Me.ObjectsAddedToCollectionPropertiesField
        End Get
        Set(ByVal value As ObjectsAddedToCollectionProperties)
            Me.ObjectsAddedToCollectionPropertiesField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ObjectsRemovedFromCollectionProperties() As ObjectsRemovedFromCollectionProperties
        Get
            Return Me.ObjectsRemovedFromCollectionPropertiesField
        End Get
        Set(ByVal value As ObjectsRemovedFromCollectionProperties)
            Me.ObjectsRemovedFromCollectionPropertiesField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property OriginalValues() As OriginalValuesDictionary
        Get
            Return Me.OriginalValuesField
        End Get
        Set(ByVal value As OriginalValuesDictionary)
            Me.OriginalValuesField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property State() As ObjectState
        Get
            Return Me.StateField
        End Get
        Set(ByVal value As ObjectState)
            Me.StateField = value
        End Set
    End Property

End Class

''' <summary>
''' Adds nothing to List(Of DocumentTypeFee). The attribute fixes the contract name and writes each
''' item under a DocumentTypeFee element, so the other side must use the same names to read the
''' list.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0")> _
<System.Runtime.Serialization.CollectionDataContractAttribute(Name:="TrackableCollectionOfDocumentTypeFeerI2RQ4ce", [Namespace]:="http://schemas.datacontract.org/2004/07/FENRIZA.Domain.Core.Entities", ItemName:="DocumentTypeFee")> _
Public Class TrackableCollectionOfDocumentTypeFeerI2RQ4ce
    Inherits System.Collections.Generic.List(Of Landmark.Domain.MainModule.Entities.DocumentTypeFee)

End Class

''' <summary>
''' Same shape as the fee list, for DocumentTypeField items. Each element is written under the name
''' DocumentTypeField.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0")> _
<System.Runtime.Serialization.CollectionDataContractAttribute(Name:="TrackableCollectionOfDocumentTypeFieldrI2RQ4ce", [Namespace]:="http://schemas.datacontract.org/2004/07/FENRIZA.Domain.Core.Entities", ItemName:="DocumentTypeField")> _
Public Class TrackableCollectionOfDocumentTypeFieldrI2RQ4ce
    Inherits System.Collections.Generic.List(Of Landmark.Domain.MainModule.Entities.DocumentTypeField)

End Class
End Namespace
