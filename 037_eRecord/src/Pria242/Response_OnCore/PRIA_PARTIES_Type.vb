' Plain data holders that XmlSerializer maps to and from the party section of a PRIA response.
' PRIA_PARTIES_Type holds repeated return-to, prepared-by, taxable, bill-to and witness entries
' plus an ID. Each party entry carries its name, address and indicator values as XML attributes
' and its preferred-response, non-person-entity and contact data as nested child elements. Data
' moves only through public properties backed by private fields, with no validation, defaulting or
' conversion, so callers read exactly the text the XML held. Properties left as Nothing are
' omitted when serializing, and absent XML leaves them Nothing after reading.
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Xml.Schema

Namespace Pria242.Response_OnCore
''' <summary>
''' Serializable lets runtime formatters copy instances through their private fields, while
''' XmlSerializer works only from the public properties. DebuggerStepThrough makes the debugger skip
''' over these accessors. The class holds a representative's name, title and signing indicator as
''' attributes, with contact details as one child element.
''' </summary>
<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
 System.Diagnostics.DebuggerStepThrough(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class PRIA_AUTHORIZED_REPRESENTATIVE_Type
    
    ''' <summary>
    ''' Backing field names matter to the runtime formatters enabled by Serializable, which record
    ''' fields by name. They do not matter to XmlSerializer, which reads and writes only the public
    ''' properties.
    ''' </summary>
    Private cONTACT_DETAILField As PRIA_CONTACT_DETAIL_Type
    
    Private _IDField As String
    
    Private _UnparsedNameField As String
    
    Private _TitleDescriptionField As String
    
    ''' <summary>
    ''' Kept as text rather than Boolean, so any value in the XML is read back unchanged and never
    ''' rejected, including values other than true or false. Callers must interpret the string
    ''' themselves.
    ''' </summary>
    Private authorizedToSignIndicatorField As String
    
    ''' <summary>
    ''' There is no XmlElement attribute, so the property name CONTACT_DETAIL becomes the child
    ''' element name. Nothing writes no element.
    ''' </summary>
    Public Property CONTACT_DETAIL() As PRIA_CONTACT_DETAIL_Type
        Get
            Return Me.cONTACT_DETAILField
        End Get
        Set
            Me.cONTACT_DETAILField = value
        End Set
    End Property
    
    ''' <summary>
    ''' DataType ID ties this attribute to the schema xs:ID type. The value must be an XML name, so
    ''' it cannot begin with a digit, and it must be unique across the whole document so that other
    ''' elements can refer to it.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
    Public Property _ID() As String
        Get
            Return Me._IDField
        End Get
        Set
            Me._IDField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlAttribute with no name uses the property name itself, underscore included, so the
    ''' attribute appears as _UnparsedName. Renaming the property changes the XML it reads and
    ''' writes.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _UnparsedName() As String
        Get
            Return Me._UnparsedNameField
        End Get
        Set
            Me._UnparsedNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _TitleDescription() As String
        Get
            Return Me._TitleDescriptionField
        End Get
        Set
            Me._TitleDescriptionField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The attribute name is AuthorizedToSignIndicator with no leading underscore, unlike its
    ''' neighbours. It has to stay spelled exactly as the property to keep matching the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AuthorizedToSignIndicator() As String
        Get
            Return Me.authorizedToSignIndicatorField
        End Get
        Set
            Me.authorizedToSignIndicatorField = value
        End Set
    End Property
End Class

''' <summary>
''' Has the same member layout as the prepared-by and return-to party types below, yet it is a
''' separate class. A change to one party's shape has to be repeated in the others to keep them
''' alike.
''' </summary>
<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
 System.Diagnostics.DebuggerStepThrough(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class PRIA_TAXABLE_PARTY_Type
    
    ''' <summary>
    ''' The serializer builds this array from however many PREFERRED_RESPONSE elements appear and
    ''' leaves it Nothing when there are none. Readers must check for Nothing before indexing or
    ''' looping.
    ''' </summary>
    Private pREFERRED_RESPONSEField() As PRIA_PREFERRED_RESPONSE_Type
    
    Private nON_PERSON_ENTITY_DETAILField As PRIA_NON_PERSON_ENTITY_DETAIL_Type
    
    Private cONTACT_DETAILField As PRIA_CONTACT_DETAIL_Type
    
    Private _IDField As String
    
    Private _UnparsedNameField As String
    
    Private _StreetAddressField As String
    
    Private _StreetAddress2Field As String
    
    Private _CityField As String
    
    Private _StateField As String
    
    Private _PostalCodeField As String
    
    Private _CountyField As String
    
    Private _CountryField As String
    
    Private _CountryCodeField As String
    
    Private nonPersonEntityIndicatorField As String
    
    Private _SequenceIdentifierField As String
    
    Private _TitleDescriptionField As String
    
    ''' <summary>
    ''' XmlElement on an array makes each item a sibling PREFERRED_RESPONSE element directly under
    ''' the party, with no wrapping container element. An empty array and Nothing both write
    ''' nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("PREFERRED_RESPONSE")> _
    Public Property PREFERRED_RESPONSE() As PRIA_PREFERRED_RESPONSE_Type()
        Get
            Return Me.pREFERRED_RESPONSEField
        End Get
        Set
            ' Stores the caller's array reference itself, not a copy. Later edits to that array
            ' show up here and in the next serialization.
            Me.pREFERRED_RESPONSEField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written as a NON_PERSON_ENTITY_DETAIL child element. Nothing in this class ties its presence
    ''' to NonPersonEntityIndicator, so the two values can disagree.
    ''' </summary>
    Public Property NON_PERSON_ENTITY_DETAIL() As PRIA_NON_PERSON_ENTITY_DETAIL_Type
        Get
            Return Me.nON_PERSON_ENTITY_DETAILField
        End Get
        Set
            Me.nON_PERSON_ENTITY_DETAILField = value
        End Set
    End Property
    
    Public Property CONTACT_DETAIL() As PRIA_CONTACT_DETAIL_Type
        Get
            Return Me.cONTACT_DETAILField
        End Get
        Set
            Me.cONTACT_DETAILField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same xs:ID rule as the other _ID attributes. The value must be an XML name and must not
    ''' repeat any other ID in the document, including the IDs of the enclosing parties element and
    ''' of sibling parties.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
    Public Property _ID() As String
        Get
            Return Me._IDField
        End Get
        Set
            Me._IDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _UnparsedName() As String
        Get
            Return Me._UnparsedNameField
        End Get
        Set
            Me._UnparsedNameField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each address part is a separate optional attribute. Nothing leaves the attribute out
    ''' entirely, while an empty string writes the attribute with no text, so the two are
    ''' distinguishable after a round trip.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _StreetAddress() As String
        Get
            Return Me._StreetAddressField
        End Get
        Set
            Me._StreetAddressField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _StreetAddress2() As String
        Get
            Return Me._StreetAddress2Field
        End Get
        Set
            Me._StreetAddress2Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _City() As String
        Get
            Return Me._CityField
        End Get
        Set
            Me._CityField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _State() As String
        Get
            Return Me._StateField
        End Get
        Set
            Me._StateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Postal code is kept as text, so leading zeros survive. For example 02134 reads back as
    ''' 02134, not 2134.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _PostalCode() As String
        Get
            Return Me._PostalCodeField
        End Get
        Set
            Me._PostalCodeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _County() As String
        Get
            Return Me._CountyField
        End Get
        Set
            Me._CountyField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _Country() As String
        Get
            Return Me._CountryField
        End Get
        Set
            Me._CountryField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _CountryCode() As String
        Get
            Return Me._CountryCodeField
        End Get
        Set
            Me._CountryCodeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Plain string that is passed through as written. No code here sets or clears it based on
    ''' other members.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property NonPersonEntityIndicator() As String
        Get
            Return Me.nonPersonEntityIndicatorField
        End Get
        Set
            Me.nonPersonEntityIndicatorField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Sequence identifier is text, so sorting parties by it compares strings. For example "10"
    ''' sorts before "9" unless the caller converts to a number first.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _SequenceIdentifier() As String
        Get
            Return Me._SequenceIdentifierField
        End Get
        Set
            Me._SequenceIdentifierField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _TitleDescription() As String
        Get
            Return Me._TitleDescriptionField
        End Get
        Set
            Me._TitleDescriptionField = value
        End Set
    End Property
End Class

''' <summary>
''' Member for member the same as PRIA_TAXABLE_PARTY_Type. Only the class name and the element it
''' fills in PRIA_PARTIES_Type differ.
''' </summary>
<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
 System.Diagnostics.DebuggerStepThrough(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class PRIA_PARTIES_PREPARED_BY_PARTY_Type
    
    ''' <summary>
    ''' Nothing when no PREFERRED_RESPONSE elements were present, as with the taxable party.
    ''' </summary>
    Private pREFERRED_RESPONSEField() As PRIA_PREFERRED_RESPONSE_Type
    
    Private nON_PERSON_ENTITY_DETAILField As PRIA_NON_PERSON_ENTITY_DETAIL_Type
    
    Private cONTACT_DETAILField As PRIA_CONTACT_DETAIL_Type
    
    Private _IDField As String
    
    Private _UnparsedNameField As String
    
    Private _StreetAddressField As String
    
    Private _StreetAddress2Field As String
    
    Private _CityField As String
    
    Private _StateField As String
    
    Private _PostalCodeField As String
    
    Private _CountyField As String
    
    Private _CountryField As String
    
    Private _CountryCodeField As String
    
    Private nonPersonEntityIndicatorField As String
    
    Private _SequenceIdentifierField As String
    
    Private _TitleDescriptionField As String
    
    ''' <summary>
    ''' Each item becomes its own PREFERRED_RESPONSE element directly under the prepared-by party,
    ''' with no wrapper.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("PREFERRED_RESPONSE")> _
    Public Property PREFERRED_RESPONSE() As PRIA_PREFERRED_RESPONSE_Type()
        Get
            Return Me.pREFERRED_RESPONSEField
        End Get
        Set
            Me.pREFERRED_RESPONSEField = value
        End Set
    End Property
    
    Public Property NON_PERSON_ENTITY_DETAIL() As PRIA_NON_PERSON_ENTITY_DETAIL_Type
        Get
            Return Me.nON_PERSON_ENTITY_DETAILField
        End Get
        Set
            Me.nON_PERSON_ENTITY_DETAILField = value
        End Set
    End Property
    
    Public Property CONTACT_DETAIL() As PRIA_CONTACT_DETAIL_Type
        Get
            Return Me.cONTACT_DETAILField
        End Get
        Set
            Me.cONTACT_DETAILField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Must hold an XML name that is unique within the document, per the xs:ID data type.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
    Public Property _ID() As String
        Get
            Return Me._IDField
        End Get
        Set
            Me._IDField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Serialized as the attribute _UnparsedName. The full name stays one unsplit string here.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _UnparsedName() As String
        Get
            Return Me._UnparsedNameField
        End Get
        Set
            Me._UnparsedNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _StreetAddress() As String
        Get
            Return Me._StreetAddressField
        End Get
        Set
            Me._StreetAddressField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _StreetAddress2() As String
        Get
            Return Me._StreetAddress2Field
        End Get
        Set
            Me._StreetAddress2Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _City() As String
        Get
            Return Me._CityField
        End Get
        Set
            Me._CityField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _State() As String
        Get
            Return Me._StateField
        End Get
        Set
            Me._StateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _PostalCode() As String
        Get
            Return Me._PostalCodeField
        End Get
        Set
            Me._PostalCodeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _County() As String
        Get
            Return Me._CountyField
        End Get
        Set
            Me._CountyField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _Country() As String
        Get
            Return Me._CountryField
        End Get
        Set
            Me._CountryField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _CountryCode() As String
        Get
            Return Me._CountryCodeField
        End Get
        Set
            Me._CountryCodeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Indicator text is stored as given and not tied to NON_PERSON_ENTITY_DETAIL.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property NonPersonEntityIndicator() As String
        Get
            Return Me.nonPersonEntityIndicatorField
        End Get
        Set
            Me.nonPersonEntityIndicatorField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _SequenceIdentifier() As String
        Get
            Return Me._SequenceIdentifierField
        End Get
        Set
            Me._SequenceIdentifierField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _TitleDescription() As String
        Get
            Return Me._TitleDescriptionField
        End Get
        Set
            Me._TitleDescriptionField = value
        End Set
    End Property
End Class

''' <summary>
''' Again the same member layout as the taxable and prepared-by party types, filled from the
''' _RETURN_TO_PARTY elements of PRIA_PARTIES_Type.
''' </summary>
<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
 System.Diagnostics.DebuggerStepThrough(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class PRIA_PARTIES_RETURN_TO_PARTY_Type
    
    ''' <summary>
    ''' Left as Nothing when the return-to party has no PREFERRED_RESPONSE children, so check before
    ''' use.
    ''' </summary>
    Private pREFERRED_RESPONSEField() As PRIA_PREFERRED_RESPONSE_Type
    
    Private nON_PERSON_ENTITY_DETAILField As PRIA_NON_PERSON_ENTITY_DETAIL_Type
    
    Private cONTACT_DETAILField As PRIA_CONTACT_DETAIL_Type
    
    Private _IDField As String
    
    Private _UnparsedNameField As String
    
    Private _StreetAddressField As String
    
    Private _StreetAddress2Field As String
    
    Private _CityField As String
    
    Private _StateField As String
    
    Private _PostalCodeField As String
    
    Private _CountyField As String
    
    Private _CountryField As String
    
    Private _CountryCodeField As String
    
    Private nonPersonEntityIndicatorField As String
    
    Private _SequenceIdentifierField As String
    
    Private _TitleDescriptionField As String
    
    ''' <summary>
    ''' Each array item is written as a sibling PREFERRED_RESPONSE element with no wrapper element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("PREFERRED_RESPONSE")> _
    Public Property PREFERRED_RESPONSE() As PRIA_PREFERRED_RESPONSE_Type()
        Get
            Return Me.pREFERRED_RESPONSEField
        End Get
        Set
            Me.pREFERRED_RESPONSEField = value
        End Set
    End Property
    
    Public Property NON_PERSON_ENTITY_DETAIL() As PRIA_NON_PERSON_ENTITY_DETAIL_Type
        Get
            Return Me.nON_PERSON_ENTITY_DETAILField
        End Get
        Set
            Me.nON_PERSON_ENTITY_DETAILField = value
        End Set
    End Property
    
    Public Property CONTACT_DETAIL() As PRIA_CONTACT_DETAIL_Type
        Get
            Return Me.cONTACT_DETAILField
        End Get
        Set
            Me.cONTACT_DETAILField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The xs:ID data type requires an XML name that no other element in the document uses as its
    ''' ID.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
    Public Property _ID() As String
        Get
            Return Me._IDField
        End Get
        Set
            Me._IDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _UnparsedName() As String
        Get
            Return Me._UnparsedNameField
        End Get
        Set
            Me._UnparsedNameField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Nothing omits the attribute, while an empty string writes it empty.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _StreetAddress() As String
        Get
            Return Me._StreetAddressField
        End Get
        Set
            Me._StreetAddressField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _StreetAddress2() As String
        Get
            Return Me._StreetAddress2Field
        End Get
        Set
            Me._StreetAddress2Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _City() As String
        Get
            Return Me._CityField
        End Get
        Set
            Me._CityField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _State() As String
        Get
            Return Me._StateField
        End Get
        Set
            Me._StateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _PostalCode() As String
        Get
            Return Me._PostalCodeField
        End Get
        Set
            Me._PostalCodeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _County() As String
        Get
            Return Me._CountyField
        End Get
        Set
            Me._CountyField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _Country() As String
        Get
            Return Me._CountryField
        End Get
        Set
            Me._CountryField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _CountryCode() As String
        Get
            Return Me._CountryCodeField
        End Get
        Set
            Me._CountryCodeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property NonPersonEntityIndicator() As String
        Get
            Return Me.nonPersonEntityIndicatorField
        End Get
        Set
            Me.nonPersonEntityIndicatorField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Text, not a number, so numeric ordering needs an explicit conversion by the caller.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _SequenceIdentifier() As String
        Get
            Return Me._SequenceIdentifierField
        End Get
        Set
            Me._SequenceIdentifierField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _TitleDescription() As String
        Get
            Return Me._TitleDescriptionField
        End Get
        Set
            Me._TitleDescriptionField = value
        End Set
    End Property
End Class

''' <summary>
''' Groups every party kind as repeated child elements plus an ID attribute. XmlSerializer writes
''' the children in the order the properties are declared: return-to, prepared-by, taxable, bill-to,
''' then witness. The prepared-by and return-to element names carry a leading underscore that must
''' match the XML exactly.
''' </summary>
<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
 System.Diagnostics.DebuggerStepThrough(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class PRIA_PARTIES_Type
    
    ''' <summary>
    ''' Each party array stays Nothing when its elements are absent from the input. Code that walks
    ''' all five must guard each one separately.
    ''' </summary>
    Private _RETURN_TO_PARTYField() As PRIA_PARTIES_RETURN_TO_PARTY_Type
    
    Private _PREPARED_BY_PARTYField() As PRIA_PARTIES_PREPARED_BY_PARTY_Type
    
    Private tAXABLE_PARTYField() As PRIA_TAXABLE_PARTY_Type
    
    Private bILL_TO_PARTYField() As PRIA_BILL_TO_PARTY_Type
    
    Private wITNESSField() As PRIA_WITNESS_Type
    
    Private _IDField As String
    
    ''' <summary>
    ''' The element name is set explicitly to _RETURN_TO_PARTY, so incoming elements must carry the
    ''' underscore. A RETURN_TO_PARTY element without it is not bound here.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("_RETURN_TO_PARTY")> _
    Public Property _RETURN_TO_PARTY() As PRIA_PARTIES_RETURN_TO_PARTY_Type()
        Get
            Return Me._RETURN_TO_PARTYField
        End Get
        Set
            ' Keeps the caller's array reference, so replacing an item in that array changes what
            ' this object serializes.
            Me._RETURN_TO_PARTYField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The element name _PREPARED_BY_PARTY includes the underscore. Each array item is written as
    ''' one such element directly under the parties element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("_PREPARED_BY_PARTY")> _
    Public Property _PREPARED_BY_PARTY() As PRIA_PARTIES_PREPARED_BY_PARTY_Type()
        Get
            Return Me._PREPARED_BY_PARTYField
        End Get
        Set
            Me._PREPARED_BY_PARTYField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each taxable party becomes a TAXABLE_PARTY element. An empty array writes none, just like
    ''' Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("TAXABLE_PARTY")> _
    Public Property TAXABLE_PARTY() As PRIA_TAXABLE_PARTY_Type()
        Get
            Return Me.tAXABLE_PARTYField
        End Get
        Set
            Me.tAXABLE_PARTYField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Repeated BILL_TO_PARTY elements with no wrapper element. The item type is used here only as
    ''' an array element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("BILL_TO_PARTY")> _
    Public Property BILL_TO_PARTY() As PRIA_BILL_TO_PARTY_Type()
        Get
            Return Me.bILL_TO_PARTYField
        End Get
        Set
            Me.bILL_TO_PARTYField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Repeated WITNESS elements filled in document order. A document with two WITNESS elements
    ''' yields an array of length two.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("WITNESS")> _
    Public Property WITNESS() As PRIA_WITNESS_Type()
        Get
            Return Me.wITNESSField
        End Get
        Set
            Me.wITNESSField = value
        End Set
    End Property
    
    ''' <summary>
    ''' This ID shares the document-wide xs:ID namespace with every party ID inside it, so no party
    ''' may reuse it.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
    Public Property _ID() As String
        Get
            Return Me._IDField
        End Get
        Set
            Me._IDField = value
        End Set
    End Property
End Class

End Namespace
