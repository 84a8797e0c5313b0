' Links a document type to a fee as a serializable entity: a row Id, nullable DocumentTypeId and
' FeeId keys, audit stamps, a change tracker and an attached Response. Properties only store and
' return their fields. Setting DocumentTypeId therefore does not move the fee into or out of any
' DocumentType's DocumentTypeFees list, and the caller must keep the key and the list consistent.
' As in DocumentType, Id, CreateByUserId and CreateDate default to 0 and Date.MinValue when
' absent, while the modify stamps stay Nothing.
Imports eRecord
Imports FENRIZA.Domain.Core.Entities
Namespace Global.Landmark.Domain.MainModule.Entities
''' <summary>
''' Items of the fee list are written under this contract. IsReference means a fee that appears
''' twice in one graph comes back as one shared object.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0")> _
<System.Runtime.Serialization.DataContractAttribute(Name:="DocumentTypeFee", [Namespace]:="http://schemas.datacontract.org/2004/07/Landmark.Domain.MainModule.Entities", IsReference:=True)> _
Public Class DocumentTypeFee
    Inherits Publisher

    Private ChangeTrackerField As FENRIZA.Domain.Core.Entities.ObjectChangeTracker
    Private CreateByUserIdField As Long
    Private CreateDateField As Date
    ''' <summary>
    ''' Both keys are nullable, so a fee row can exist with either side unset, and Nothing is kept
    ''' apart from 0.
    ''' </summary>
    Private DocumentTypeIdField As System.Nullable(Of Long)
    Private FeeIdField As System.Nullable(Of Long)
    Private IdField As Long
    Private ModifyByUserIdField As System.Nullable(Of Long)
    Private ModifyDateField As System.Nullable(Of Date)
    ''' <summary>
    ''' Response does not preserve references, so this entity holds its own copy after
    ''' deserialization even if the sender shared one Response among several entities.
    ''' </summary>
    Private _responseInstanceField As Landmark.Domain.MainModule.Entities.Message.Response

    ''' <summary>
    ''' Assigning a tracker stores the reference without copying it, so a tracker given to several
    ''' fees is shared by all of them.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ChangeTracker() As FENRIZA.Domain.Core.Entities.ObjectChangeTracker
        Get
            Return Me.ChangeTrackerField
        End Get
        Set(ByVal value As FENRIZA.Domain.Core.Entities.ObjectChangeTracker)
            Me.ChangeTrackerField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property CreateByUserId() As Long
        Get
            Return Me.CreateByUserIdField
        End Get
        Set(ByVal value As Long)
            Me.CreateByUserIdField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property CreateDate() As Date
        Get
            Return Me.CreateDateField
        End Get
        Set(ByVal value As Date)
            Me.CreateDateField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property DocumentTypeId() As System.Nullable(Of Long)
        Get
            Return Me.DocumentTypeIdField
        End Get
        Set(ByVal value As System.Nullable(Of Long))
            Me.DocumentTypeIdField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property FeeId() As System.Nullable(Of Long)
        Get
            Return Me.FeeIdField
        End Get
        Set(ByVal value As System.Nullable(Of Long))
            Me.FeeIdField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Id() As Long
        Get
            Return Me.IdField
        End Get
        Set(ByVal value As Long)
            Me.IdField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ModifyByUserId() As System.Nullable(Of Long)
        Get
            Return Me.ModifyByUserIdField
        End Get
        Set(ByVal value As System.Nullable(Of Long))
            Me.ModifyByUserIdField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ModifyDate() As System.Nullable(Of Date)
        Get
            Return Me.ModifyDateField
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            Me.ModifyDateField = value
        End Set
    End Property

    ''' <summary>
    ''' Serialized under the name _responseInstance, underscore included.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property _responseInstance() As Landmark.Domain.MainModule.Entities.Message.Response
        Get
            Return Me._responseInstanceField
        End Get
        Set(ByVal value As Landmark.Domain.MainModule.Entities.Message.Response)
            Me._responseInstanceField = value
        End Set
    End Property

End Class
End Namespace
