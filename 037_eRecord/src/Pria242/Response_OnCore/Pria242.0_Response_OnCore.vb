' Maps a PRIA_DOCUMENT XML element, and the grantor, alias, originating-request and
' transaction-identifier elements, to classes that XmlSerializer can fill from or write to XML.
' Each class is a set of private fields behind public properties. Properties tagged as elements
' become child elements, and those tagged as attributes become XML attributes named exactly after
' the property, leading underscore included. The document holds GRANTOR entries and each grantor
' holds its aliases, while the request and transaction-identifier classes are not referenced by
' the other classes here. Optional enum attributes pair with a Boolean Specified property that
' decides whether the enum is written or was read.
Imports System.Xml.Serialization

Namespace Pria242.Response_OnCore

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
<XmlRoot("PRIA_DOCUMENT", [Namespace]:="", IsNullable:=False)> _
Public Class PRIA_DOCUMENT_Type
    
    ''' <summary>
    ''' The root element is PRIA_DOCUMENT in no namespace. Because the GRANTOR property carries
    ''' XmlElement, the array is written as repeated GRANTOR siblings with no wrapper element. Array
    ''' order is the order written and read, and a Nothing or empty array writes no element.
    ''' </summary>
    Private gRANTORField() As PRIA_GRANTOR_Type
    
    Private gRANTEEField() As PRIA_GRANTEE_Type
    
    ''' <summary>
    ''' The property is declared as [PROPERTY] because Property is a Visual Basic keyword. The
    ''' brackets only escape the name, and the XmlElement name keeps the XML tag as PROPERTY.
    ''' </summary>
    Private pROPERTYField() As PRIA_PROPERTY_Type
    
    ''' <summary>
    ''' A single-object field like this one maps to one child element named after its property. When
    ''' the field is Nothing the element is left out, and when the element is missing on reading the
    ''' field stays Nothing.
    ''' </summary>
    Private pARTIESField As PRIA_PARTIES_Type
    
    ''' <summary>
    ''' XmlSerializer writes child elements in the order the members are declared, so moving a
    ''' property changes the element sequence that schema-ordered readers expect.
    ''' </summary>
    Private eXECUTIONField As PRIA_EXECUTION_Type
    
    Private mORTGAGE_CONSIDERATIONField As PRIA_MORTGAGE_CONSIDERATION_Type
    
    Private cONSIDERATIONField() As PRIA_CONSIDERATION_Type
    
    ''' <summary>
    ''' Like the other arrays, three RECORDABLE_DOCUMENT elements in the XML deserialize to an array
    ''' of length three, kept in the same order.
    ''' </summary>
    Private rECORDABLE_DOCUMENTField() As PRIA_RECORDABLE_DOCUMENT_Type
    
    ''' <summary>
    ''' SIGNATORY, NOTARY and EMBEDDED_FILE follow the same repeated-element rule as GRANTOR, so
    ''' each may appear zero or more times in a row.
    ''' </summary>
    Private sIGNATORYField() As MISMO_SIGNATURE_TYPE
    
    Private nOTARYField() As PRIA_NOTARY_Type
    
    Private rECORDING_ENDORSEMENTField As PRIA_RECORDING_ENDORSEMENT_Type
    
    Private eMBEDDED_FILEField() As PRIA_EMBEDDED_FILE_Type
    
    ''' <summary>
    ''' Serialized with the XML Schema ID data type. Its rules call for an NCName value, with no
    ''' spaces and not starting with a digit, that is unique across the whole XML document. The
    ''' setter itself accepts any string.
    ''' </summary>
    Private _IDField As String
    
    ''' <summary>
    ''' A leading underscore in the property name carries into the XML, so this is read and written
    ''' as the _Code attribute. Renaming the property renames the attribute.
    ''' </summary>
    Private _CodeField As String
    
    ''' <summary>
    ''' Held as text rather than Boolean, so whatever the XML holds, such as "Y" or "true", comes
    ''' back unchanged and nothing here interprets it.
    ''' </summary>
    Private documentNonRecordableIndicatorField As String
    
    Private pRIAVersionIdentifierField As String
    
    ''' <summary>
    ''' A plain attribute, not typed as an XML Schema ID like _ID, so no NCName form is required of
    ''' it.
    ''' </summary>
    Private _UniqueIdentifierField As String
    
    ''' <summary>
    ''' Sequence identifier kept as text. Serialization neither creates it nor checks it against the
    ''' order of the RECORDABLE_DOCUMENT array.
    ''' </summary>
    Private recordableDocumentSequenceIdentifierField As String
    
    ''' <summary>
    ''' An enum attribute governed by the Specified flag that follows. XmlSerializer writes
    ''' RecordableDocumentType only when RecordableDocumentTypeSpecified is True, and sets that flag
    ''' True on reading only if the attribute is present.
    ''' </summary>
    Private recordableDocumentTypeField As PRIA_RecordableDocumentTypeEnumerated
    
    ''' <summary>
    ''' Starts False, so assigning RecordableDocumentType alone writes nothing and the caller must
    ''' also set this flag. XmlIgnore keeps the flag itself out of the XML.
    ''' </summary>
    Private recordableDocumentTypeFieldSpecified As Boolean
    
    ''' <summary>
    ''' Free text with no link enforced to RecordableDocumentType. Nothing here requires it or
    ''' clears it based on the enum value.
    ''' </summary>
    Private recordableDocumentTypeOtherDescriptionField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("GRANTOR")>  _
    Public Property GRANTOR() As PRIA_GRANTOR_Type()
        Get
            ' DebuggerStepThrough on the class makes the debugger step over these accessors
            ' instead of into them.
            Return Me.gRANTORField
        End Get
        Set
            ' A setter with no parameter list uses the implicit value argument. The array
            ' reference is stored as given, so later changes made through the caller's reference
            ' show through this property.
            Me.gRANTORField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("GRANTEE")>  _
    Public Property GRANTEE() As PRIA_GRANTEE_Type()
        Get
            Return Me.gRANTEEField
        End Get
        Set
            Me.gRANTEEField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("PROPERTY")>  _
    Public Property [PROPERTY]() As PRIA_PROPERTY_Type()
        Get
            Return Me.pROPERTYField
        End Get
        Set
            Me.pROPERTYField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property PARTIES() As PRIA_PARTIES_Type
        Get
            Return Me.pARTIESField
        End Get
        Set
            Me.pARTIESField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property EXECUTION() As PRIA_EXECUTION_Type
        Get
            Return Me.eXECUTIONField
        End Get
        Set
            Me.eXECUTIONField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property MORTGAGE_CONSIDERATION() As PRIA_MORTGAGE_CONSIDERATION_Type
        Get
            Return Me.mORTGAGE_CONSIDERATIONField
        End Get
        Set
            Me.mORTGAGE_CONSIDERATIONField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("CONSIDERATION")>  _
    Public Property CONSIDERATION() As PRIA_CONSIDERATION_Type()
        Get
            Return Me.cONSIDERATIONField
        End Get
        Set
            Me.cONSIDERATIONField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("RECORDABLE_DOCUMENT")>  _
    Public Property RECORDABLE_DOCUMENT() As PRIA_RECORDABLE_DOCUMENT_Type()
        Get
            Return Me.rECORDABLE_DOCUMENTField
        End Get
        Set
            Me.rECORDABLE_DOCUMENTField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("SIGNATORY")>  _
    Public Property SIGNATORY() As MISMO_SIGNATURE_TYPE()
        Get
            Return Me.sIGNATORYField
        End Get
        Set
            Me.sIGNATORYField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("NOTARY")>  _
    Public Property NOTARY() As PRIA_NOTARY_Type()
        Get
            Return Me.nOTARYField
        End Get
        Set
            Me.nOTARYField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property RECORDING_ENDORSEMENT() As PRIA_RECORDING_ENDORSEMENT_Type
        Get
            Return Me.rECORDING_ENDORSEMENTField
        End Get
        Set
            Me.rECORDING_ENDORSEMENTField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("EMBEDDED_FILE")>  _
    Public Property EMBEDDED_FILE() As PRIA_EMBEDDED_FILE_Type()
        Get
            Return Me.eMBEDDED_FILEField
        End Get
        Set
            Me.eMBEDDED_FILEField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
    Public Property _ID() As String
        Get
            Return Me._IDField
        End Get
        Set
            Me._IDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _Code() As String
        Get
            Return Me._CodeField
        End Get
        Set
            Me._CodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DocumentNonRecordableIndicator() As String
        Get
            Return Me.documentNonRecordableIndicatorField
        End Get
        Set
            Me.documentNonRecordableIndicatorField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PRIAVersionIdentifier() As String
        Get
            Return Me.pRIAVersionIdentifierField
        End Get
        Set
            Me.pRIAVersionIdentifierField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _UniqueIdentifier() As String
        Get
            Return Me._UniqueIdentifierField
        End Get
        Set
            Me._UniqueIdentifierField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecordableDocumentSequenceIdentifier() As String
        Get
            Return Me.recordableDocumentSequenceIdentifierField
        End Get
        Set
            Me.recordableDocumentSequenceIdentifierField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecordableDocumentType() As PRIA_RecordableDocumentTypeEnumerated
        Get
            Return Me.recordableDocumentTypeField
        End Get
        Set
            Me.recordableDocumentTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property RecordableDocumentTypeSpecified() As Boolean
        Get
            Return Me.recordableDocumentTypeFieldSpecified
        End Get
        Set
            Me.recordableDocumentTypeFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecordableDocumentTypeOtherDescription() As String
        Get
            Return Me.recordableDocumentTypeOtherDescriptionField
        End Get
        Set
            Me.recordableDocumentTypeOtherDescriptionField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class PRIA_GRANTOR_Type
    
    ''' <summary>
    ''' A grantor entry. The _ALIAS array becomes repeated _ALIAS child elements, while every other
    ''' member is an XML attribute on the grantor element, so address and name travel as attributes
    ''' rather than nested elements.
    ''' </summary>
    Private _ALIASField() As PRIA_GRANTOR_ALIAS_Type
    
    ''' <summary>
    ''' Typed as an XML Schema ID like the document's _ID, so the schema expects it to be unique
    ''' across the entire XML document, not only among grantors.
    ''' </summary>
    Private _IDField As String
    
    ''' <summary>
    ''' The address parts are separate string attributes with no format checks. Each one,
    ''' _StreetAddress2 included, is simply omitted when Nothing.
    ''' </summary>
    Private _StreetAddressField As String
    
    Private _StreetAddress2Field As String
    
    Private _CityField As String
    
    Private _StateField As String
    
    Private _PostalCodeField As String
    
    Private _CountyField As String
    
    Private _CountryField As String
    
    ''' <summary>
    ''' The parsed name parts sit beside _UnparsedName with nothing keeping the two forms
    ''' consistent. A caller may fill either form or both, and each value left as Nothing is dropped
    ''' from the output.
    ''' </summary>
    Private _FirstNameField As String
    
    Private _MiddleNameField As String
    
    Private _LastNameField As String
    
    Private _NameSuffixField As String
    
    Private _UnparsedNameField As String
    
    Private _CapacityDescriptionField As String
    
    ''' <summary>
    ''' Uses the same Specified pairing as the document type: MaritalStatusType is written only when
    ''' MaritalStatusTypeSpecified is True. For example, a grantor read from XML without this
    ''' attribute ends with the flag False and the enum at its default value. That default must not
    ''' be taken as a real status.
    ''' </summary>
    Private maritalStatusTypeField As PRIA_MaritalStatusTypeEnumerated
    
    Private maritalStatusTypeFieldSpecified As Boolean
    
    ''' <summary>
    ''' A string indicator passed through as text, with no Boolean conversion.
    ''' </summary>
    Private nonPersonEntityIndicatorField As String
    
    ''' <summary>
    ''' Kept as a string, so a text sort puts "10" before "9". Serialization follows the order of
    ''' the GRANTOR array, not this value.
    ''' </summary>
    Private _SequenceIdentifierField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("_ALIAS")>  _
    Public Property _ALIAS() As PRIA_GRANTOR_ALIAS_Type()
        Get
            Return Me._ALIASField
        End Get
        Set
            Me._ALIASField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
    Public Property _ID() As String
        Get
            Return Me._IDField
        End Get
        Set
            Me._IDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _StreetAddress() As String
        Get
            Return Me._StreetAddressField
        End Get
        Set
            Me._StreetAddressField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _StreetAddress2() As String
        Get
            Return Me._StreetAddress2Field
        End Get
        Set
            Me._StreetAddress2Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _City() As String
        Get
            Return Me._CityField
        End Get
        Set
            Me._CityField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _State() As String
        Get
            Return Me._StateField
        End Get
        Set
            Me._StateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _PostalCode() As String
        Get
            Return Me._PostalCodeField
        End Get
        Set
            Me._PostalCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _County() As String
        Get
            Return Me._CountyField
        End Get
        Set
            Me._CountyField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _Country() As String
        Get
            Return Me._CountryField
        End Get
        Set
            Me._CountryField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _FirstName() As String
        Get
            Return Me._FirstNameField
        End Get
        Set
            Me._FirstNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _MiddleName() As String
        Get
            Return Me._MiddleNameField
        End Get
        Set
            Me._MiddleNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _LastName() As String
        Get
            Return Me._LastNameField
        End Get
        Set
            Me._LastNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _NameSuffix() As String
        Get
            Return Me._NameSuffixField
        End Get
        Set
            Me._NameSuffixField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _UnparsedName() As String
        Get
            Return Me._UnparsedNameField
        End Get
        Set
            Me._UnparsedNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _CapacityDescription() As String
        Get
            Return Me._CapacityDescriptionField
        End Get
        Set
            Me._CapacityDescriptionField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property MaritalStatusType() As PRIA_MaritalStatusTypeEnumerated
        Get
            Return Me.maritalStatusTypeField
        End Get
        Set
            Me.maritalStatusTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property MaritalStatusTypeSpecified() As Boolean
        Get
            Return Me.maritalStatusTypeFieldSpecified
        End Get
        Set
            Me.maritalStatusTypeFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property NonPersonEntityIndicator() As String
        Get
            Return Me.nonPersonEntityIndicatorField
        End Get
        Set
            Me.nonPersonEntityIndicatorField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _SequenceIdentifier() As String
        Get
            Return Me._SequenceIdentifierField
        End Get
        Set
            Me._SequenceIdentifierField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class PRIA_GRANTOR_ALIAS_Type
    
    ''' <summary>
    ''' An alias of a grantor, written as an _ALIAS element whose members are all attributes. Its
    ''' name fields mirror the grantor's and are just as unchecked.
    ''' </summary>
    Private _IDField As String
    
    Private _FirstNameField As String
    
    Private _MiddleNameField As String
    
    Private _LastNameField As String
    
    Private _NameSuffixField As String
    
    Private _UnparsedNameField As String
    
    Private _SequenceIdentifierField As String
    
    ''' <summary>
    ''' AliasType is written only when AliasTypeSpecified is True, so setting AliasType alone leaves
    ''' the attribute out. After reading, the flag shows whether the attribute was present.
    ''' </summary>
    Private aliasTypeField As PRIA_AliasTypeEnumerated
    
    Private aliasTypeFieldSpecified As Boolean
    
    ''' <summary>
    ''' Independent text. Nothing ties it to any particular AliasType value.
    ''' </summary>
    Private aliasTypeOtherDescriptionField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
    Public Property _ID() As String
        Get
            Return Me._IDField
        End Get
        Set
            Me._IDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _FirstName() As String
        Get
            Return Me._FirstNameField
        End Get
        Set
            Me._FirstNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _MiddleName() As String
        Get
            Return Me._MiddleNameField
        End Get
        Set
            Me._MiddleNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _LastName() As String
        Get
            Return Me._LastNameField
        End Get
        Set
            Me._LastNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _NameSuffix() As String
        Get
            Return Me._NameSuffixField
        End Get
        Set
            Me._NameSuffixField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _UnparsedName() As String
        Get
            Return Me._UnparsedNameField
        End Get
        Set
            Me._UnparsedNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _SequenceIdentifier() As String
        Get
            Return Me._SequenceIdentifierField
        End Get
        Set
            Me._SequenceIdentifierField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AliasType() As PRIA_AliasTypeEnumerated
        Get
            Return Me.aliasTypeField
        End Get
        Set
            Me.aliasTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property AliasTypeSpecified() As Boolean
        Get
            Return Me.aliasTypeFieldSpecified
        End Get
        Set
            Me.aliasTypeFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AliasTypeOtherDescription() As String
        Get
            Return Me.aliasTypeOtherDescriptionField
        End Get
        Set
            Me.aliasTypeOtherDescriptionField = value
        End Set
    End Property
End Class


'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class PRIA_ORIGINATING_RECORDING_REQUEST_Type
    
    ''' <summary>
    ''' Both members are attributes named exactly after their properties, so the XML attributes are
    ''' _Identifier and DigtialSignatureHashValue with that spelling. Renaming either property would
    ''' stop existing XML from binding to it.
    ''' </summary>
    Private _IdentifierField As String
    
    Private digtialSignatureHashValueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _Identifier() As String
        Get
            Return Me._IdentifierField
        End Get
        Set
            Me._IdentifierField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DigtialSignatureHashValue() As String
        Get
            Return Me.digtialSignatureHashValueField
        End Get
        Set
            Me.digtialSignatureHashValueField = value
        End Set
    End Property
End Class


'<RECORDING_TRANSACTION_IDENTIFIER Value="000000"/>
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class PRIA_RECORDING_TRANSACTION_IDENTIFIER_Type
    
    ''' <summary>
    ''' The _Type enum follows the same Specified rule. It is written only when _TypeSpecified is
    ''' True, and reading sets _TypeSpecified True only when the _Type attribute is present.
    ''' </summary>
    Private _TypeField As PRIA_RecordingTransactionIdentifierType_Enumerated
    
    Private _TypeFieldSpecified As Boolean
    
    ''' <summary>
    ''' Written whenever it is not Nothing, whatever _Type holds.
    ''' </summary>
    Private _TypeOtherDescriptionField As String
    
    ''' <summary>
    ''' Stored as a string so the identifier keeps its exact characters. A value like "00123"
    ''' round-trips with its leading zeros, which a numeric type would lose. It is read and written
    ''' as the _Value attribute.
    ''' </summary>
    Private _ValueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _Type() As PRIA_RecordingTransactionIdentifierType_Enumerated
        Get
            Return Me._TypeField
        End Get
        Set
            Me._TypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property _TypeSpecified() As Boolean
        Get
            Return Me._TypeFieldSpecified
        End Get
        Set
            Me._TypeFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _TypeOtherDescription() As String
        Get
            Return Me._TypeOtherDescriptionField
        End Get
        Set
            Me._TypeOtherDescriptionField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _Value() As String
        Get
            Return Me._ValueField
        End Get
        Set
            Me._ValueField = value
        End Set
    End Property
End Class


End Namespace
