' Defines the object model that XmlSerializer maps to and from a batch XML document. A
' BatchEntries root holds repeated batch entries. Each batch carries an array of DOCUMENT records,
' and each document nests grantor, grantee and legal-description objects down to name and parcel
' attributes. Every class is a holder of private fields behind get/set properties with no logic,
' so all behavior comes from the serialization attributes: element versus attribute, wrapper
' elements, XML data types and the shared target namespace. Optional value-type members are paired
' with an ignored ...Specified flag that must be set to True alongside the value, or the
' serializer leaves that item out.
Option Strict On
Option Explicit On


Namespace PriaNorrenia
    
    ''' <summary>
    ''' Serializes as the root element BatchEntries in the schema namespace, while its schema type
    ''' is named typeBatchList. IsNullable:=false means a Nothing root is not written as a nil
    ''' element.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(TypeName:="typeBatchList", [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute("BatchEntries", [Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class BatchEntries
        
        Private batchEntryField() As typeBatchEntry
        
        ''' <summary>
        ''' XmlElementAttribute on an array makes each entry a repeated BatchEntry element directly
        ''' under the root with no wrapper element, so two batches serialize as two sibling
        ''' BatchEntry elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("BatchEntry")>  _
        Public Property BatchEntry() As typeBatchEntry()
            Get
                Return Me.batchEntryField
            End Get
            Set
                Me.batchEntryField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One batch: identifying strings, creation and submission timestamps, the documents it
    ''' carries, and the batch-level status and errors. It has an XmlType but no XmlRoot, so it
    ''' appears in XML only nested, as the BatchEntry elements of BatchEntries.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema")>  _
    Public Class typeBatchEntry
        
        Private accountIDField As String
        
        Private batchIDField As String
        
        Private batchNameField As String
        
        ''' <summary>
        ''' Kept as text like the batch ID; see BatchDocCount.
        ''' </summary>
        Private batchDocCountField As String
        
        Private batchIsSequentialField As Boolean

        ''' <summary>
        ''' When this flag is False, BatchIsSequential is left out of the XML even if its value is
        ''' True, because a Boolean alone cannot express "not given".
        ''' </summary>
        Private batchIsSequentialFieldSpecified As Boolean
        
        ''' <summary>
        ''' Creation and submission moments are each split across two Date fields, one written as an
        ''' xsd date and one as an xsd time, so a caller must set both halves: only the date part of
        ''' the first and the time-of-day part of the second reach the XML.
        ''' </summary>
        Private batchDateCreatedField As Date
        
        Private batchTimeCreatedField As Date
        
        Private batchDateSubmittedField As Date
        
        Private batchTimeSubmittedField As Date
        
        Private batchDocsField() As DOCUMENT
        
        ''' <summary>
        ''' Unlike the status, the document level has no Specified flag, so it is always written,
        ''' even when never assigned.
        ''' </summary>
        Private batchDocumentLevelField As typeDocumentLevelEnum
        
        Private batchStatusField As typeStatusEnum

        ''' <summary>
        ''' Controls whether BatchStatus is written; leaving it False omits the status element
        ''' whatever batchStatusField holds.
        ''' </summary>
        Private batchStatusFieldSpecified As Boolean
        
        Private batchErrorsField() As typeErrorInfo
        
        Public Property AccountID() As String
            Get
                Return Me.accountIDField
            End Get
            Set
                Me.accountIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataType positiveInteger only labels the XML type; the property is a String, and nothing
        ''' in this class checks that the text is a positive whole number, so a value such as "12"
        ''' is carried as-is.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")>  _
        Public Property BatchID() As String
            Get
                Return Me.batchIDField
            End Get
            Set
                Me.batchIDField = value
            End Set
        End Property
        
        Public Property BatchName() As String
            Get
                Return Me.batchNameField
            End Get
            Set
                Me.batchNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Held as text like BatchID. Nothing in this class ties it to the length of BatchDocs, so
        ''' any agreement between the two is up to the code that fills them.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")>  _
        Public Property BatchDocCount() As String
            Get
                Return Me.batchDocCountField
            End Get
            Set
                Me.batchDocCountField = value
            End Set
        End Property
        
        Public Property BatchIsSequential() As Boolean
            Get
                Return Me.batchIsSequentialField
            End Get
            Set
                Me.batchIsSequentialField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML. The serializer reads it to decide whether to
        ''' write BatchIsSequential, and sets it to True when it reads that element back.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property BatchIsSequentialSpecified() As Boolean
            Get
                Return Me.batchIsSequentialFieldSpecified
            End Get
            Set
                Me.batchIsSequentialFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property BatchDateCreated() As Date
            Get
                Return Me.batchDateCreatedField
            End Get
            Set
                Me.batchDateCreatedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The xsd time type drops the date part, so after reading, combine this value with
        ''' BatchDateCreated to rebuild a single moment.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="time")>  _
        Public Property BatchTimeCreated() As Date
            Get
                Return Me.batchTimeCreatedField
            End Get
            Set
                Me.batchTimeCreatedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property BatchDateSubmitted() As Date
            Get
                Return Me.batchDateSubmittedField
            End Get
            Set
                Me.batchDateSubmittedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same split as the creation time: pair it with BatchDateSubmitted.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="time")>  _
        Public Property BatchTimeSubmitted() As Date
            Get
                Return Me.batchTimeSubmittedField
            End Get
            Set
                Me.batchTimeSubmittedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlArrayItem makes this a wrapper BatchDocs element holding one DOCUMENT child per array
        ''' entry. A Nothing array omits the wrapper entirely.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("DOCUMENT", IsNullable:=false)>  _
        Public Property BatchDocs() As DOCUMENT()
            Get
                Return Me.batchDocsField
            End Get
            Set
                Me.batchDocsField = value
            End Set
        End Property
        
        Public Property BatchDocumentLevel() As typeDocumentLevelEnum
            Get
                Return Me.batchDocumentLevelField
            End Get
            Set
                Me.batchDocumentLevelField = value
            End Set
        End Property
        
        Public Property BatchStatus() As typeStatusEnum
            Get
                Return Me.batchStatusField
            End Get
            Set
                Me.batchStatusField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML; set it True together with BatchStatus for the
        ''' status to be written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property BatchStatusSpecified() As Boolean
            Get
                Return Me.batchStatusFieldSpecified
            End Get
            Set
                Me.batchStatusFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Batch-level errors appear inside a BatchErrors wrapper element as BatchError items, each
        ''' carrying an error number and message.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("BatchError", IsNullable:=false)>  _
        Public Property BatchErrors() As typeErrorInfo()
            Get
                Return Me.batchErrorsField
            End Get
            Set
                Me.batchErrorsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One document entry: repeated grantors, grantees and legal descriptions; optional single
    ''' structures for parties, execution date and mortgage amount; embedded file content as bytes;
    ''' further repeated child elements; a status with its own errors; and three identifying XML
    ''' attributes. AnonymousType combined with XmlRoot lets the class appear as a nested item of
    ''' BatchDocs or as a standalone root DOCUMENT element.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class DOCUMENT
        
        Private _GRANTORField() As _GRANTOR
        
        Private _GRANTEEField() As _GRANTEE
        
        Private _LEGAL_DESCRIPTIONField() As _LEGAL_DESCRIPTION
        
        Private _PARTIESField As _PARTIES
        
        Private _DOC_EXECUTION_DATEField As _DOC_EXECUTION_DATE
        
        Private mORTGAGE_AMOUNTField As MORTGAGE_AMOUNT
        
        Private rEFERENCE_INFORMATIONField() As REFERENCE_INFORMATION
        
        Private sIGNATURESField() As SIGNATURES
        
        Private nOTARYField() As NOTARY
        
        Private eMBEDDED_DOCUMENTField() As Byte
        
        Private rECORDED_DOCUMENTField() As RECORDED_DOCUMENT
        
        Private rECORDING_ENDORSEMENTField() As RECORDING_ENDORSEMENT
        
        Private docStatusField As typeStatusEnum
        
        ''' <summary>
        ''' Paired with docStatusField; when False, DocStatus is not written.
        ''' </summary>
        Private docStatusFieldSpecified As Boolean

        Private docErrorsField() As typeErrorInfo
        
        Private _DocumentTitleField As String
        
        Private _DocumentCodeField As String
        
        Private _GFNumberField As String
        
        ''' <summary>
        ''' Grantors, grantees and legal descriptions are unwrapped arrays: the XmlElement name on
        ''' each property makes every array entry a repeated element directly inside DOCUMENT, with
        ''' no wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("_GRANTOR")>  _
        Public Property _GRANTOR() As _GRANTOR()
            Get
                Return Me._GRANTORField
            End Get
            Set
                Me._GRANTORField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("_GRANTEE")>  _
        Public Property _GRANTEE() As _GRANTEE()
            Get
                Return Me._GRANTEEField
            End Get
            Set
                Me._GRANTEEField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("_LEGAL_DESCRIPTION")>  _
        Public Property _LEGAL_DESCRIPTION() As _LEGAL_DESCRIPTION()
            Get
                Return Me._LEGAL_DESCRIPTIONField
            End Get
            Set
                Me._LEGAL_DESCRIPTIONField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Single child objects without attributes are written as one element named after the
        ''' property and are omitted when Nothing.
        ''' </summary>
        Public Property _PARTIES() As _PARTIES
            Get
                Return Me._PARTIESField
            End Get
            Set
                Me._PARTIESField = value
            End Set
        End Property
        
        Public Property _DOC_EXECUTION_DATE() As _DOC_EXECUTION_DATE
            Get
                Return Me._DOC_EXECUTION_DATEField
            End Get
            Set
                Me._DOC_EXECUTION_DATEField = value
            End Set
        End Property
        
        Public Property MORTGAGE_AMOUNT() As MORTGAGE_AMOUNT
            Get
                Return Me.mORTGAGE_AMOUNTField
            End Get
            Set
                Me.mORTGAGE_AMOUNTField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Reference information, signatures and notary entries follow the same unwrapped pattern
        ''' as the grantor array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("REFERENCE_INFORMATION")>  _
        Public Property REFERENCE_INFORMATION() As REFERENCE_INFORMATION()
            Get
                Return Me.rEFERENCE_INFORMATIONField
            End Get
            Set
                Me.rEFERENCE_INFORMATIONField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("SIGNATURES")>  _
        Public Property SIGNATURES() As SIGNATURES()
            Get
                Return Me.sIGNATURESField
            End Get
            Set
                Me.sIGNATURESField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("NOTARY")>  _
        Public Property NOTARY() As NOTARY()
            Get
                Return Me.nOTARYField
            End Get
            Set
                Me.nOTARYField = value
            End Set
        End Property
        
        ''' <summary>
        ''' base64Binary makes the serializer write the byte array as base64 text inside one element
        ''' and decode it on reading; a 3-byte array becomes a 4-character string, and a Nothing
        ''' array is left out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property EMBEDDED_DOCUMENT() As Byte()
            Get
                Return Me.eMBEDDED_DOCUMENTField
            End Get
            Set
                Me.eMBEDDED_DOCUMENTField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("RECORDED_DOCUMENT")>  _
        Public Property RECORDED_DOCUMENT() As RECORDED_DOCUMENT()
            Get
                Return Me.rECORDED_DOCUMENTField
            End Get
            Set
                Me.rECORDED_DOCUMENTField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("RECORDING_ENDORSEMENT")>  _
        Public Property RECORDING_ENDORSEMENT() As RECORDING_ENDORSEMENT()
            Get
                Return Me.rECORDING_ENDORSEMENTField
            End Get
            Set
                Me.rECORDING_ENDORSEMENTField = value
            End Set
        End Property
        
        Public Property DocStatus() As typeStatusEnum
            Get
                Return Me.docStatusField
            End Get
            Set
                Me.docStatusField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML; it gates DocStatus the same way the batch flag
        ''' gates BatchStatus.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DocStatusSpecified() As Boolean
            Get
                Return Me.docStatusFieldSpecified
            End Get
            Set
                Me.docStatusFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Document-level errors are wrapped in a DocErrors element, but each item is named
        ''' BatchError, the same item name used under BatchErrors. In the XML, batch and document
        ''' errors are told apart only by their wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("BatchError", IsNullable:=false)>  _
        Public Property DocErrors() As typeErrorInfo()
            Get
                Return Me.docErrorsField
            End Get
            Set
                Me.docErrorsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlAttribute writes these three strings as attributes on the DOCUMENT element, keeping
        ''' the leading underscore in the attribute name; a Nothing value omits the attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _DocumentTitle() As String
            Get
                Return Me._DocumentTitleField
            End Get
            Set
                Me._DocumentTitleField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _DocumentCode() As String
            Get
                Return Me._DocumentCodeField
            End Get
            Set
                Me._DocumentCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _GFNumber() As String
            Get
                Return Me._GFNumberField
            End Get
            Set
                Me._GFNumberField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One grantor entry holding an individual name or an organization name as child elements. The
    ''' class allows both or neither to be set, so any choice between them is made by the code that
    ''' fills it.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class _GRANTOR
        
        Private _INDIVIDUAL_GRANTOR_NAMEField As _INDIVIDUAL_GRANTOR_NAME
        
        Private _ORGANIZATION_GRANTOR_NAMEField As _ORGANIZATION_GRANTOR_NAME
        
        Public Property _INDIVIDUAL_GRANTOR_NAME() As _INDIVIDUAL_GRANTOR_NAME
            Get
                Return Me._INDIVIDUAL_GRANTOR_NAMEField
            End Get
            Set
                Me._INDIVIDUAL_GRANTOR_NAMEField = value
            End Set
        End Property
        
        Public Property _ORGANIZATION_GRANTOR_NAME() As _ORGANIZATION_GRANTOR_NAME
            Get
                Return Me._ORGANIZATION_GRANTOR_NAMEField
            End Get
            Set
                Me._ORGANIZATION_GRANTOR_NAMEField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' All name parts are XML attributes on a single element rather than child elements. String
    ''' attributes left Nothing are omitted, and the two enum attributes are controlled by their
    ''' Specified flags.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class _INDIVIDUAL_GRANTOR_NAME
        
        Private _FirstNameField As String
        
        Private _LastNameField As String
        
        Private _MiddleNameInitField As String
        
        Private _SuffixLineageField As String
        
        Private _UnparsedNameField As String
        
        Private _CapacityField As String
        
        Private _MaritalStatusTypeField As _INDIVIDUAL_GRANTOR_NAME_MaritalStatusType
        
        ''' <summary>
        ''' Must be True for _MaritalStatusType to be written. The serializer sets it when reading a
        ''' document that carries the attribute.
        ''' </summary>
        Private _MaritalStatusTypeFieldSpecified As Boolean

        Private _AliasNameField As String
        
        Private _AliasTypeField As _INDIVIDUAL_GRANTOR_NAME_AliasType
        
        ''' <summary>
        ''' Same role for _AliasType: without it, the alias type attribute is dropped even when
        ''' _AliasName is set.
        ''' </summary>
        Private _AliasTypeFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _FirstName() As String
            Get
                Return Me._FirstNameField
            End Get
            Set
                Me._FirstNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _LastName() As String
            Get
                Return Me._LastNameField
            End Get
            Set
                Me._LastNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _MiddleNameInit() As String
            Get
                Return Me._MiddleNameInitField
            End Get
            Set
                Me._MiddleNameInitField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SuffixLineage() As String
            Get
                Return Me._SuffixLineageField
            End Get
            Set
                Me._SuffixLineageField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _UnparsedName() As String
            Get
                Return Me._UnparsedNameField
            End Get
            Set
                Me._UnparsedNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Capacity() As String
            Get
                Return Me._CapacityField
            End Get
            Set
                Me._CapacityField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _MaritalStatusType() As _INDIVIDUAL_GRANTOR_NAME_MaritalStatusType
            Get
                Return Me._MaritalStatusTypeField
            End Get
            Set
                Me._MaritalStatusTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML; it only gates the marital status
        ''' attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _MaritalStatusTypeSpecified() As Boolean
            Get
                Return Me._MaritalStatusTypeFieldSpecified
            End Get
            Set
                Me._MaritalStatusTypeFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _AliasName() As String
            Get
                Return Me._AliasNameField
            End Get
            Set
                Me._AliasNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _AliasType() As _INDIVIDUAL_GRANTOR_NAME_AliasType
            Get
                Return Me._AliasTypeField
            End Get
            Set
                Me._AliasTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' Ignored by the serializer as XML content; it decides only whether _AliasType is emitted.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _AliasTypeSpecified() As Boolean
            Get
                Return Me._AliasTypeFieldSpecified
            End Get
            Set
                Me._AliasTypeFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One error record with a number and a message as child elements; it is used by both the
    ''' batch-level and the document-level error lists.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema")>  _
    Public Class typeErrorInfo
        
        Private errorNoField As String
        
        Private errorMessageField As String
        
        ''' <summary>
        ''' Typed as xsd integer in the XML but stored as a String, so the text passes through
        ''' unchanged and nothing here parses it or checks its range.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property ErrorNo() As String
            Get
                Return Me.errorNoField
            End Get
            Set
                Me.errorNoField = value
            End Set
        End Property
        
        Public Property ErrorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set
                Me.errorMessageField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Organization grantor name carried as a single attribute on its element.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class _ORGANIZATION_GRANTOR_NAME
        
        Private _GrantorOrgNameField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _GrantorOrgName() As String
            Get
                Return Me._GrantorOrgNameField
            End Get
            Set
                Me._GrantorOrgNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as _GRANTOR, but built from separate grantee name classes, so changes to one
    ''' side's classes do not affect the other.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class _GRANTEE
        
        Private _INDIVIDUAL_GRANTEE_NAMEField As _INDIVIDUAL_GRANTEE_NAME
        
        Private _ORGANIZATION_GRANTEE_NAMEField As _ORGANIZATION_GRANTEE_NAME
        
        Public Property _INDIVIDUAL_GRANTEE_NAME() As _INDIVIDUAL_GRANTEE_NAME
            Get
                Return Me._INDIVIDUAL_GRANTEE_NAMEField
            End Get
            Set
                Me._INDIVIDUAL_GRANTEE_NAMEField = value
            End Set
        End Property
        
        Public Property _ORGANIZATION_GRANTEE_NAME() As _ORGANIZATION_GRANTEE_NAME
            Get
                Return Me._ORGANIZATION_GRANTEE_NAMEField
            End Get
            Set
                Me._ORGANIZATION_GRANTEE_NAMEField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same attributes as the individual grantor name, but its marital-status and alias enums are
    ''' separate grantee enum types. Under Option Strict, values cannot be assigned from the grantor
    ''' enums without an explicit conversion.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class _INDIVIDUAL_GRANTEE_NAME
        
        Private _FirstNameField As String
        
        Private _LastNameField As String
        
        Private _MiddleNameInitField As String
        
        Private _SuffixLineageField As String
        
        Private _UnparsedNameField As String
        
        Private _CapacityField As String
        
        Private _MaritalStatusTypeField As _INDIVIDUAL_GRANTEE_NAME_MaritalStatusType
        
        ''' <summary>
        ''' Must be True for the grantee _MaritalStatusType attribute to be written.
        ''' </summary>
        Private _MaritalStatusTypeFieldSpecified As Boolean

        Private _AliasNameField As String
        
        Private _AliasTypeField As _INDIVIDUAL_GRANTEE_NAME_AliasType
        
        ''' <summary>
        ''' Gates the grantee _AliasType attribute in the same way.
        ''' </summary>
        Private _AliasTypeFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _FirstName() As String
            Get
                Return Me._FirstNameField
            End Get
            Set
                Me._FirstNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _LastName() As String
            Get
                Return Me._LastNameField
            End Get
            Set
                Me._LastNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _MiddleNameInit() As String
            Get
                Return Me._MiddleNameInitField
            End Get
            Set
                Me._MiddleNameInitField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SuffixLineage() As String
            Get
                Return Me._SuffixLineageField
            End Get
            Set
                Me._SuffixLineageField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _UnparsedName() As String
            Get
                Return Me._UnparsedNameField
            End Get
            Set
                Me._UnparsedNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Capacity() As String
            Get
                Return Me._CapacityField
            End Get
            Set
                Me._CapacityField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _MaritalStatusType() As _INDIVIDUAL_GRANTEE_NAME_MaritalStatusType
            Get
                Return Me._MaritalStatusTypeField
            End Get
            Set
                Me._MaritalStatusTypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _MaritalStatusTypeSpecified() As Boolean
            Get
                Return Me._MaritalStatusTypeFieldSpecified
            End Get
            Set
                Me._MaritalStatusTypeFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _AliasName() As String
            Get
                Return Me._AliasNameField
            End Get
            Set
                Me._AliasNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _AliasType() As _INDIVIDUAL_GRANTEE_NAME_AliasType
            Get
                Return Me._AliasTypeField
            End Get
            Set
                Me._AliasTypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _AliasTypeSpecified() As Boolean
            Get
                Return Me._AliasTypeFieldSpecified
            End Get
            Set
                Me._AliasTypeFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Organization grantee name carried as a single attribute, mirroring the grantor organization
    ''' class.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class _ORGANIZATION_GRANTEE_NAME
        
        Private _GranteeOrgNameField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _GranteeOrgName() As String
            Get
                Return Me._GranteeOrgNameField
            End Get
            Set
                Me._GranteeOrgNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One legal description with four optional child structures and a parcel number attribute.
    ''' Nothing here requires any particular one to be present, and each one left Nothing is
    ''' omitted.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class _LEGAL_DESCRIPTION
        
        Private _PLATTED_LANDField As _PLATTED_LAND
        
        Private _UNPLATTED_LANDField As _UNPLATTED_LAND
        
        Private _PROPERTY_ADDRESSField As _PROPERTY_ADDRESS
        
        Private _OTHER_LEGALField As _OTHER_LEGAL
        
        Private _ParcelIdentificationNumberField As String
        
        Public Property _PLATTED_LAND() As _PLATTED_LAND
            Get
                Return Me._PLATTED_LANDField
            End Get
            Set
                Me._PLATTED_LANDField = value
            End Set
        End Property
        
        Public Property _UNPLATTED_LAND() As _UNPLATTED_LAND
            Get
                Return Me._UNPLATTED_LANDField
            End Get
            Set
                Me._UNPLATTED_LANDField = value
            End Set
        End Property
        
        Public Property _PROPERTY_ADDRESS() As _PROPERTY_ADDRESS
            Get
                Return Me._PROPERTY_ADDRESSField
            End Get
            Set
                Me._PROPERTY_ADDRESSField = value
            End Set
        End Property
        
        Public Property _OTHER_LEGAL() As _OTHER_LEGAL
            Get
                Return Me._OTHER_LEGALField
            End Get
            Set
                Me._OTHER_LEGALField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an attribute on the _LEGAL_DESCRIPTION element, as text with no format check.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _ParcelIdentificationNumber() As String
            Get
                Return Me._ParcelIdentificationNumberField
            End Get
            Set
                Me._ParcelIdentificationNumberField = value
            End Set
        End Property
    End Class
    
End Namespace
