Imports eRecord
Imports FENRIZA.Domain.Core.Entities
Namespace Global.Landmark.Domain.MainModule.Entities
''' <summary>
''' One index field of a document type: its prompts, mask, default, combo list, and whether it is
''' required for indexing or recording. IsReference applies the same shared-instance rule as the
''' parent.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0")> _
<System.Runtime.Serialization.DataContractAttribute(Name:="DocumentTypeField", [Namespace]:="http://schemas.datacontract.org/2004/07/Landmark.Domain.MainModule.Entities", IsReference:=True)> _
Public Class DocumentTypeField
    Inherits Publisher

    ''' <summary>
    ''' BlindKeyVerify is Nullable, so Nothing stays distinct from False. A reader must choose the
    ''' default itself; for example, GetValueOrDefault() turns Nothing into False.
    ''' </summary>
    Private BlindKeyVerifyField As System.Nullable(Of Boolean)
    ''' <summary>
    ''' The getter and setter pass this field straight through with no null check. If a message
    ''' omits ChangeTracker, the deserialized entity holds Nothing here and callers must allow for
    ''' it.
    ''' </summary>
    Private ChangeTrackerField As FENRIZA.Domain.Core.Entities.ObjectChangeTracker
    ''' <summary>
    ''' A single string. Nothing in this class splits it or enforces LimitToComboList against it.
    ''' </summary>
    Private ComboListField As String
    ''' <summary>
    ''' CreateByUserId is a plain Long, so an omitted value arrives as 0. ModifyByUserId is
    ''' Nullable, which lets it say "never modified" without a sentinel.
    ''' </summary>
    Private CreateByUserIdField As Long
    ''' <summary>
    ''' CreateDate is a plain Date, so a missing value becomes Date.MinValue rather than Nothing.
    ''' Test against MinValue when checking whether a creation date was supplied.
    ''' </summary>
    Private CreateDateField As Date
    ''' <summary>
    ''' DefaultValue is held as raw text; nothing in this class checks it against FormatMask,
    ''' ComboList or LimitToComboList.
    ''' </summary>
    Private DefaultValueField As String
    ''' <summary>
    ''' Nullable. Any sort on DisplayOrder has to place Nothing explicitly. The DocumentTypeFields
    ''' list is serialized in its own order, not by this value.
    ''' </summary>
    Private DisplayOrderField As System.Nullable(Of Integer)
    ''' <summary>
    ''' A plain Long here, while DocumentTypeFee holds DocumentTypeId as Nullable. An absent value
    ''' reads as 0, so 0 cannot be told apart from "not sent".
    ''' </summary>
    Private DocumentTypeIdField As Long
    ''' <summary>
    ''' The helper text is separate from the prompt: English uses Prompt plus EnglishPromptHelper,
    ''' while Spanish uses SpanishPrompt plus SpanishPromptHelper. All four are independent strings
    ''' that may each be Nothing.
    ''' </summary>
    Private EnglishPromptHelperField As String
    ''' <summary>
    ''' FieldName is stored as given; this class checks neither that it is set nor that it is unique
    ''' within a document type.
    ''' </summary>
    Private FieldNameField As String
    ''' <summary>
    ''' FormatMask is only carried here; no code in this class applies it to DefaultValue or to
    ''' entered values.
    ''' </summary>
    Private FormatMaskField As String
    ''' <summary>
    ''' Three states are possible: True, False, or Nothing when the flag was never set or was left
    ''' out of the message.
    ''' </summary>
    Private HideFromSearchField As System.Nullable(Of Boolean)
    ''' <summary>
    ''' Id is a plain Long like DocumentTypeId, so an entity built without an Id, or received
    ''' without one, reads as 0.
    ''' </summary>
    Private IdField As Long
    ''' <summary>
    ''' LegalGroup and LegalRange are separate Nullables; this class does not require one to be set
    ''' when the other is.
    ''' </summary>
    Private LegalGroupField As System.Nullable(Of Integer)
    Private LegalRangeField As System.Nullable(Of Boolean)
    Private LimitToComboListField As System.Nullable(Of Boolean)
    ''' <summary>
    ''' ModifyByUserId and ModifyDate are set independently. This class does not keep them in step,
    ''' so one can hold a value while the other is Nothing.
    ''' </summary>
    Private ModifyByUserIdField As System.Nullable(Of Long)
    Private ModifyDateField As System.Nullable(Of Date)
    Private PromptField As String
    ''' <summary>
    ''' RequiredForIndexing and RequiredForRecording are plain Booleans. A message that leaves them
    ''' out yields False. Only the Nullable flags such as HideFromSearch can signal "not set".
    ''' </summary>
    Private RequiredForIndexingField As Boolean
    Private RequiredForRecordingField As Boolean
    Private SpanishPromptField As String
    Private SpanishPromptHelperField As String
    ''' <summary>
    ''' Carries a Response object along with the entity. It is a DataMember like the other fields,
    ''' so it travels with the entity in both directions.
    ''' </summary>
    Private _responseInstanceField As Landmark.Domain.MainModule.Entities.Message.Response

    ''' <summary>
    ''' The property name is the wire name. Renaming it breaks the exchange unless Name keeps the
    ''' old name.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property BlindKeyVerify() As System.Nullable(Of Boolean)
        Get
            Return Me.BlindKeyVerifyField
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            ' The setter stores any value, including Nothing, with no validation or change
            ' notification of its own.
            Me.BlindKeyVerifyField = value
        End Set
    End Property

    ''' <summary>
    ''' Same rule as on DocumentType: replacing or clearing the tracker discards this field's change
    ''' information.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ChangeTracker() As FENRIZA.Domain.Core.Entities.ObjectChangeTracker
        Get
            Return Me.ChangeTrackerField
        End Get
        Set(ByVal value As FENRIZA.Domain.Core.Entities.ObjectChangeTracker)
            ' Assigning a new tracker replaces the whole object; the previous tracker is no longer
            ' referenced by this entity.
            Me.ChangeTrackerField = value
        End Set
    End Property

    ''' <summary>
    ''' No Order or Name is given on any member. The serializer therefore writes base-type members
    ''' first and then these alphabetically, and adding a property shifts element positions for
    ''' strict-order readers.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ComboList() As String
        Get
            Return Me.ComboListField
        End Get
        Set(ByVal value As String)
            Me.ComboListField = value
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
    Public Property DefaultValue() As String
        Get
            Return Me.DefaultValueField
        End Get
        Set(ByVal value As String)
            Me.DefaultValueField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property DisplayOrder() As System.Nullable(Of Integer)
        Get
            Return Me.DisplayOrderField
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            Me.DisplayOrderField = value
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts 0 and negative numbers alike; no link to an existing DocumentType is
    ''' checked here.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property DocumentTypeId() As Long
        Get
            Return Me.DocumentTypeIdField
        End Get
        Set(ByVal value As Long)
            Me.DocumentTypeIdField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property EnglishPromptHelper() As String
        Get
            Return Me.EnglishPromptHelperField
        End Get
        Set(ByVal value As String)
            Me.EnglishPromptHelperField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property FieldName() As String
        Get
            Return Me.FieldNameField
        End Get
        Set(ByVal value As String)
            Me.FieldNameField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property FormatMask() As String
        Get
            Return Me.FormatMaskField
        End Get
        Set(ByVal value As String)
            Me.FormatMaskField = value
        End Set
    End Property

    ''' <summary>
    ''' Callers filtering search fields must decide how Nothing is treated. For example,
    ''' HideFromSearch.GetValueOrDefault() shows a field whose flag was never set.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property HideFromSearch() As System.Nullable(Of Boolean)
        Get
            Return Me.HideFromSearchField
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            Me.HideFromSearchField = value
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
    Public Property LegalGroup() As System.Nullable(Of Integer)
        Get
            Return Me.LegalGroupField
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            Me.LegalGroupField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property LegalRange() As System.Nullable(Of Boolean)
        Get
            Return Me.LegalRangeField
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            Me.LegalRangeField = value
        End Set
    End Property

    ''' <summary>
    ''' Only a stored flag: setting it to True does not restrict DefaultValue or any input within
    ''' this class.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property LimitToComboList() As System.Nullable(Of Boolean)
        Get
            Return Me.LimitToComboListField
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            Me.LimitToComboListField = value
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

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Prompt() As String
        Get
            Return Me.PromptField
        End Get
        Set(ByVal value As String)
            Me.PromptField = value
        End Set
    End Property

    ''' <summary>
    ''' RequiredForIndexing and RequiredForRecording are independent. This class lets a field be
    ''' required for recording while not required for indexing, and the reverse.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property RequiredForIndexing() As Boolean
        Get
            Return Me.RequiredForIndexingField
        End Get
        Set(ByVal value As Boolean)
            Me.RequiredForIndexingField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property RequiredForRecording() As Boolean
        Get
            Return Me.RequiredForRecordingField
        End Get
        Set(ByVal value As Boolean)
            ' As with the other setters, the assignment is direct, so deserialization and callers
            ' both write the field without checks.
            Me.RequiredForRecordingField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property SpanishPrompt() As String
        Get
            Return Me.SpanishPromptField
        End Get
        Set(ByVal value As String)
            Me.SpanishPromptField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property SpanishPromptHelper() As String
        Get
            Return Me.SpanishPromptHelperField
        End Get
        Set(ByVal value As String)
            Me.SpanishPromptHelperField = value
        End Set
    End Property

    ''' <summary>
    ''' The underscore is part of the wire name and must stay.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property _responseInstance() As Landmark.Domain.MainModule.Entities.Message.Response
        Get
            Return Me._responseInstanceField
        End Get
        Set(ByVal value As Landmark.Domain.MainModule.Entities.Message.Response)
            ' Replaces the Response reference directly, with no check that it is Nothing or
            ' already attached elsewhere.
            Me._responseInstanceField = value
        End Set
    End Property

End Class
End Namespace
