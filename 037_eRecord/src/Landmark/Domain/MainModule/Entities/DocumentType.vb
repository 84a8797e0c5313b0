' Describes one document type as a serializable entity: its identity, audit stamps, many optional
' flags and settings, its fee and field child lists, a change tracker and an attached Response.
' Every property is a bare get/set over a private field, with no validation and no notification,
' so assigning a value does not update ChangeTracker; the caller must maintain that record. Most
' settings are Nullable, so a missing or null member stays distinct from False or zero. Id,
' CreateByUserId and CreateDate are plain value types that fall back to 0 or Date.MinValue when
' absent. Inheriting Publisher supplies ExtensionData and lets a Publisher-typed member hold a
' DocumentType.
Imports eRecord
Imports FENRIZA.Domain.Core.Entities
Namespace Global.Landmark.Domain.MainModule.Entities
''' <summary>
''' IsReference: a DocumentType reached twice in one object graph is written once, and later
''' occurrences become references, so the receiving side gets one shared instance back.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0")> _
<System.Runtime.Serialization.DataContractAttribute(Name:="DocumentType", [Namespace]:="http://schemas.datacontract.org/2004/07/Landmark.Domain.MainModule.Entities", IsReference:=True)> _
Public Class DocumentType
    Inherits Publisher

    ''' <summary>
    ''' These flags have three states. Nothing means the value was not supplied, so test HasValue or
    ''' use GetValueOrDefault before treating it as False.
    ''' </summary>
    Private ActiveField As System.Nullable(Of Boolean)
    Private AllowTransferFormField As System.Nullable(Of Boolean)
    ''' <summary>
    ''' BookId and GLNumberId are nullable Long keys, so Nothing is kept apart from 0.
    ''' </summary>
    Private BookIdField As System.Nullable(Of Long)
    Private CategoryField As System.Nullable(Of Integer)
    ''' <summary>
    ''' The tracker type preserves references, so two entities given the same tracker instance still
    ''' share it after a round trip.
    ''' </summary>
    Private ChangeTrackerField As FENRIZA.Domain.Core.Entities.ObjectChangeTracker
    ''' <summary>
    ''' String members may arrive as Nothing as well as empty, and the setters store either one
    ''' unchanged.
    ''' </summary>
    Private CodeField As String
    Private ComplexityLevelField As System.Nullable(Of Integer)
    ''' <summary>
    ''' CreateByUserId and CreateDate cannot be null. Data that omits them yields 0 and
    ''' Date.MinValue, which look like real values, unlike the nullable ModifyByUserId and
    ''' ModifyDate.
    ''' </summary>
    Private CreateByUserIdField As Long
    Private CreateDateField As Date
    Private DefaultSaveFormatField As System.Nullable(Of Integer)
    Private DescriptionField As String
    Private DocLegalFormulaField As String
    Private DocLinkNamePullField As System.Nullable(Of Integer)
    Private DocLinkPullLegalField As System.Nullable(Of Boolean)
    ''' <summary>
    ''' Both child lists start as Nothing because nothing creates them, so a caller adding fees or
    ''' fields must assign a list first.
    ''' </summary>
    Private DocumentTypeFeesField As FENRIZA.Domain.Core.Entities.TrackableCollectionOfDocumentTypeFeerI2RQ4ce
    Private DocumentTypeFieldsField As FENRIZA.Domain.Core.Entities.TrackableCollectionOfDocumentTypeFieldrI2RQ4ce
    Private ForceIntoIndexQueueField As System.Nullable(Of Boolean)
    Private GLNumberIdField As System.Nullable(Of Long)
    Private HideFromWebField As System.Nullable(Of Boolean)
    ''' <summary>
    ''' Id is a plain Long, so an entity whose Id was never set and one whose Id was omitted from
    ''' the data both read as 0.
    ''' </summary>
    Private IdField As Long
    Private IndexingComplexityLevelField As System.Nullable(Of Integer)
    Private IsMarriageDocField As System.Nullable(Of Boolean)
    Private ModifyByUserIdField As System.Nullable(Of Long)
    Private ModifyDateField As System.Nullable(Of Date)
    Private PreventERecordingField As System.Nullable(Of Boolean)
    Private ProgramControlField As String
    Private PublicSecurityField As System.Nullable(Of Integer)
    Private RecordableField As System.Nullable(Of Boolean)
    Private RedactionField As System.Nullable(Of Boolean)
    Private ReportCategoryField As String
    Private SendToAssessorField As System.Nullable(Of Boolean)
    Private SightVerifyField As System.Nullable(Of Boolean)
    Private StateCodeField As String
    Private WebFilterField As System.Nullable(Of Integer)
    ''' <summary>
    ''' Response does not preserve references, so one Response object shared by several entities is
    ''' written out as separate copies and comes back as separate objects.
    ''' </summary>
    Private _responseInstanceField As Landmark.Domain.MainModule.Entities.Message.Response

    ''' <summary>
    ''' In VB, with Active = Nothing, "If doc.Active Then" takes the Else path, and "doc.Active =
    ''' True" evaluates to Nothing rather than False. Check HasValue when the unset case matters.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Active() As System.Nullable(Of Boolean)
        Get
            Return Me.ActiveField
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            Me.ActiveField = value
        End Set
    End Property

    ''' <summary>
    ''' DataMember without Name or Order writes the member under the property name as declared, and
    ''' the serializer orders such members alphabetically. A Nothing value is still emitted as a nil
    ''' element.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property AllowTransferForm() As System.Nullable(Of Boolean)
        Get
            Return Me.AllowTransferFormField
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            Me.AllowTransferFormField = value
        End Set
    End Property

    ''' <summary>
    ''' Comparing two nullable Longs with = gives Nothing when either side is Nothing, so equality
    ''' checks on keys like BookId need HasValue or Nullable.Equals.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property BookId() As System.Nullable(Of Long)
        Get
            Return Me.BookIdField
        End Get
        Set(ByVal value As System.Nullable(Of Long))
            Me.BookIdField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Category() As System.Nullable(Of Integer)
        Get
            Return Me.CategoryField
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            Me.CategoryField = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored instance itself, so edits made through the returned tracker
    ''' change this entity's tracker directly.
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
    Public Property Code() As String
        Get
            Return Me.CodeField
        End Get
        Set(ByVal value As String)
            Me.CodeField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ComplexityLevel() As System.Nullable(Of Integer)
        Get
            Return Me.ComplexityLevelField
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            Me.ComplexityLevelField = value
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

    ''' <summary>
    ''' The getter returns Date.MinValue when this member was never set, not Nothing.
    ''' </summary>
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
    Public Property DefaultSaveFormat() As System.Nullable(Of Integer)
        Get
            Return Me.DefaultSaveFormatField
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            Me.DefaultSaveFormatField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Description() As String
        Get
            Return Me.DescriptionField
        End Get
        Set(ByVal value As String)
            Me.DescriptionField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property DocLegalFormula() As String
        Get
            Return Me.DocLegalFormulaField
        End Get
        Set(ByVal value As String)
            Me.DocLegalFormulaField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property DocLinkNamePull() As System.Nullable(Of Integer)
        Get
            Return Me.DocLinkNamePullField
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            Me.DocLinkNamePullField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property DocLinkPullLegal() As System.Nullable(Of Boolean)
        Get
            Return Me.DocLinkPullLegalField
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            Me.DocLinkPullLegalField = value
        End Set
    End Property

    ''' <summary>
    ''' The setter replaces the whole list reference. The previous list is neither copied nor
    ''' merged, and ChangeTracker does not record the replacement.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property DocumentTypeFees() As FENRIZA.Domain.Core.Entities.TrackableCollectionOfDocumentTypeFeerI2RQ4ce
        Get
            Return Me.DocumentTypeFeesField
        End Get
        Set(ByVal value As FENRIZA.Domain.Core.Entities.TrackableCollectionOfDocumentTypeFeerI2RQ4ce)
            Me.DocumentTypeFeesField = value
        End Set
    End Property

    ''' <summary>
    ''' The getter hands out the live list, so Add or Remove on it changes this entity's children
    ''' directly. ChangeTracker's added/removed collections are left untouched.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property DocumentTypeFields() As FENRIZA.Domain.Core.Entities.TrackableCollectionOfDocumentTypeFieldrI2RQ4ce
        Get
            Return Me.DocumentTypeFieldsField
        End Get
        Set(ByVal value As FENRIZA.Domain.Core.Entities.TrackableCollectionOfDocumentTypeFieldrI2RQ4ce)
            Me.DocumentTypeFieldsField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ForceIntoIndexQueue() As System.Nullable(Of Boolean)
        Get
            Return Me.ForceIntoIndexQueueField
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            Me.ForceIntoIndexQueueField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property GLNumberId() As System.Nullable(Of Long)
        Get
            Return Me.GLNumberIdField
        End Get
        Set(ByVal value As System.Nullable(Of Long))
            Me.GLNumberIdField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property HideFromWeb() As System.Nullable(Of Boolean)
        Get
            Return Me.HideFromWebField
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            Me.HideFromWebField = value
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
    Public Property IndexingComplexityLevel() As System.Nullable(Of Integer)
        Get
            Return Me.IndexingComplexityLevelField
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            Me.IndexingComplexityLevelField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property IsMarriageDoc() As System.Nullable(Of Boolean)
        Get
            Return Me.IsMarriageDocField
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            Me.IsMarriageDocField = value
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

    ''' <summary>
    ''' ModifyDate stays Nothing when unset, which keeps it distinct from Date.MinValue, unlike
    ''' CreateDate.
    ''' </summary>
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
    Public Property PreventERecording() As System.Nullable(Of Boolean)
        Get
            Return Me.PreventERecordingField
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            Me.PreventERecordingField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ProgramControl() As String
        Get
            Return Me.ProgramControlField
        End Get
        Set(ByVal value As String)
            Me.ProgramControlField = value
        End Set
    End Property

    ''' <summary>
    ''' The integer settings here are nullable as well, so Nothing and 0 are different stored values
    ''' and GetValueOrDefault merges them.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property PublicSecurity() As System.Nullable(Of Integer)
        Get
            Return Me.PublicSecurityField
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            Me.PublicSecurityField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Recordable() As System.Nullable(Of Boolean)
        Get
            Return Me.RecordableField
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            Me.RecordableField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Redaction() As System.Nullable(Of Boolean)
        Get
            Return Me.RedactionField
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            Me.RedactionField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ReportCategory() As String
        Get
            Return Me.ReportCategoryField
        End Get
        Set(ByVal value As String)
            Me.ReportCategoryField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property SendToAssessor() As System.Nullable(Of Boolean)
        Get
            Return Me.SendToAssessorField
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            Me.SendToAssessorField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property SightVerify() As System.Nullable(Of Boolean)
        Get
            Return Me.SightVerifyField
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            Me.SightVerifyField = value
        End Set
    End Property

    ''' <summary>
    ''' StateCode is stored exactly as assigned, with no trimming, case change or length check.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property StateCode() As String
        Get
            Return Me.StateCodeField
        End Get
        Set(ByVal value As String)
            Me.StateCodeField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property WebFilter() As System.Nullable(Of Integer)
        Get
            Return Me.WebFilterField
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            Me.WebFilterField = value
        End Set
    End Property

    ''' <summary>
    ''' The leading underscore is part of the serialized member name, because DataMember uses the
    ''' property name as written.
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
