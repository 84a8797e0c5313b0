' Defines the classes that XmlSerializer maps to and from the recording-detail parts of an
' eRecording XML message: a bill-to party, an execution date, mortgage amounts, an associated
' document reference, signatures, a notary, a recorded document and a recording endorsement. Each
' property only reads and writes its own backing field. All of the XML shape therefore comes from
' the serialization attributes. String and enum members become XML attributes named exactly after
' the properties, leading underscore included, while arrays and Object-typed members become child
' elements. Nesting runs from RECORDING_ENDORSEMENT to arrays of _VOLUME_PAGE, _FEES and
' _EXEMPTIONS, and from _FEES to an array of _FEE; the other classes stand alone. No member
' parses, checks or computes a value, so amounts, dates and counts pass through as raw text.
Option Strict On
Option Explicit On


Namespace PriaNorrenia
    
    
    ''' <summary>
    ''' Every class in this file carries this same attribute set. XmlType with AnonymousType marks
    ''' it as an inline schema type. XmlRoot lets it be serialized on its own as a root element
    ''' named after the class, in the shared namespace. Serializable allows runtime serialization of
    ''' its private fields. DebuggerStepThrough makes the debugger step over its accessors, and
    ''' DesignerCategory("code") makes Visual Studio open it as code. This class holds a person name
    ''' in parts, a whole unparsed name, an organization name and an address in parts and as
    ''' unparsed lines; nothing enforces which of these sets is filled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class _BILL_TO_PARTY
        
        ''' <summary>
        ''' No class here declares a constructor, so every backing field starts as Nothing. The
        ''' implicit parameterless constructor is what XmlSerializer calls to create instances while
        ''' reading.
        ''' </summary>
        Private _FirstNameField As String
        
        Private _LastNameField As String
        
        Private _MiddleNameInitField As String
        
        Private _SuffixLineageField As String
        
        ''' <summary>
        ''' Holds the whole name as one string beside the split name fields. The setters never keep
        ''' the two forms in step, so a caller that changes one must update or clear the other
        ''' itself.
        ''' </summary>
        Private _UnparsedNameField As String
        
        Private _OrganizationNameField As String
        
        Private _StreetNumberField As String
        
        Private _StreetNameField As String
        
        Private _StreetDirectionField As String
        
        Private _StreetTypeField As String
        
        Private _CityNameField As String
        
        Private _StateNameField As String
        
        ''' <summary>
        ''' Kept as a string, so a code with leading zeros such as "06" round-trips as "06". An
        ''' integer field would write it back as 6.
        ''' </summary>
        Private _StateFIPSCodeField As String
        
        ''' <summary>
        ''' Stored as text, so a postal code containing a hyphen or leading zeros is written back
        ''' exactly as it was read.
        ''' </summary>
        Private _PostalCodeField As String
        
        Private _CountyNameField As String
        
        Private _CountyFIPSCodeField As String
        
        Private _CountryNameField As String
        
        Private _CountryCodeField As String
        
        ''' <summary>
        ''' Sits beside the separate state and county code fields with no link to them. Setting one
        ''' never fills or clears the others.
        ''' </summary>
        Private _UnparsedFIPSCodeField As String
        
        ''' <summary>
        ''' The two unparsed street lines are independent of the parsed street number, name,
        ''' direction and type fields. A reader must decide for itself which form the sender used.
        ''' </summary>
        Private _UnparsedStreetAddress1Field As String
        
        Private _UnparsedStreetAddress2Field As String
        
        Private _ElectronicRoutingAddressField As String
        
        ''' <summary>
        ''' XmlAttribute without a name takes the property name, so this writes an attribute
        ''' literally called _FirstName. A Nothing value makes the serializer leave the attribute
        ''' out, while an empty string still writes _FirstName="". On reading, a missing attribute
        ''' leaves the field Nothing.
        ''' </summary>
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
        
        ''' <summary>
        ''' Renaming any XmlAttribute property here changes the attribute name on the wire. Existing
        ''' documents would then no longer fill it, and the property would silently stay Nothing.
        ''' </summary>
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
        Public Property _OrganizationName() As String
            Get
                Return Me._OrganizationNameField
            End Get
            Set
                Me._OrganizationNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _StreetNumber() As String
            Get
                Return Me._StreetNumberField
            End Get
            Set
                Me._StreetNumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _StreetName() As String
            Get
                Return Me._StreetNameField
            End Get
            Set
                Me._StreetNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _StreetDirection() As String
            Get
                Return Me._StreetDirectionField
            End Get
            Set
                Me._StreetDirectionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _StreetType() As String
            Get
                Return Me._StreetTypeField
            End Get
            Set
                Me._StreetTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CityName() As String
            Get
                Return Me._CityNameField
            End Get
            Set
                Me._CityNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _StateName() As String
            Get
                Return Me._StateNameField
            End Get
            Set
                Me._StateNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _StateFIPSCode() As String
            Get
                Return Me._StateFIPSCodeField
            End Get
            Set
                Me._StateFIPSCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _PostalCode() As String
            Get
                Return Me._PostalCodeField
            End Get
            Set
                Me._PostalCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CountyName() As String
            Get
                Return Me._CountyNameField
            End Get
            Set
                Me._CountyNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CountyFIPSCode() As String
            Get
                Return Me._CountyFIPSCodeField
            End Get
            Set
                Me._CountyFIPSCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CountryName() As String
            Get
                Return Me._CountryNameField
            End Get
            Set
                Me._CountryNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CountryCode() As String
            Get
                Return Me._CountryCodeField
            End Get
            Set
                Me._CountryCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _UnparsedFIPSCode() As String
            Get
                Return Me._UnparsedFIPSCodeField
            End Get
            Set
                Me._UnparsedFIPSCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _UnparsedStreetAddress1() As String
            Get
                Return Me._UnparsedStreetAddress1Field
            End Get
            Set
                Me._UnparsedStreetAddress1Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _UnparsedStreetAddress2() As String
            Get
                Return Me._UnparsedStreetAddress2Field
            End Get
            Set
                Me._UnparsedStreetAddress2Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accepts any text; no address format is checked on set or during serialization.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _ElectronicRoutingAddress() As String
            Get
                Return Me._ElectronicRoutingAddressField
            End Get
            Set
                Me._ElectronicRoutingAddressField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps a single execution date as an attribute string. Nothing parses it, so the format is
    ''' whatever the producer wrote, and a malformed date is carried through unchanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class _DOC_EXECUTION_DATE
        
        Private _DocumentExecutionDateField As String
        
        ''' <summary>
        ''' Comparing or sorting this value as a date means converting it explicitly. Option Strict
        ''' On rejects an implicit String-to-Date conversion at compile time.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _DocumentExecutionDate() As String
            Get
                Return Me._DocumentExecutionDateField
            End Get
            Set
                Me._DocumentExecutionDateField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries two amounts as strings rather than numbers, so no culture-dependent parsing happens
    ''' here. A value written as 150000.00 is read back as exactly "150000.00". Arithmetic needs an
    ''' explicit conversion, which Option Strict On demands instead of allowing an implicit
    ''' String-to-Decimal narrowing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class MORTGAGE_AMOUNT
        
        Private _MortgageAmountField As String
        
        ''' <summary>
        ''' Independent of the mortgage amount; neither value is derived from or checked against the
        ''' other.
        ''' </summary>
        Private _AdvancedFundsAmountField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _MortgageAmount() As String
            Get
                Return Me._MortgageAmountField
            End Get
            Set
                Me._MortgageAmountField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _AdvancedFundsAmount() As String
            Get
                Return Me._AdvancedFundsAmountField
            End Get
            Set
                Me._AdvancedFundsAmountField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes an associated document by title, code, number, volume, page, book type and
    ''' recording date. Its book type is a plain string, unlike RECORDED_DOCUMENT, where the book
    ''' type is an enum with a Specified flag, so any text is accepted here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class REFERENCE_INFORMATION
        
        Private _AssocDocTitleField As String
        
        Private _AssocDocCodeField As String
        
        Private _AssocDocNumberField As String
        
        Private _AssocVolumeNbrField As String
        
        Private _AssocPageNbrField As String
        
        Private _AssocBookTypeField As String
        
        ''' <summary>
        ''' The lowercase "of" in this name is part of the attribute name written to XML. Correcting
        ''' its spelling would change the wire name and stop existing documents from filling it.
        ''' </summary>
        Private _AssocDateofRecordingField As String
        
        ''' <summary>
        ''' Each of these attributes is independent. A document may carry a number without a volume
        ''' and page, or the reverse, and the class accepts either combination.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _AssocDocTitle() As String
            Get
                Return Me._AssocDocTitleField
            End Get
            Set
                Me._AssocDocTitleField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _AssocDocCode() As String
            Get
                Return Me._AssocDocCodeField
            End Get
            Set
                Me._AssocDocCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _AssocDocNumber() As String
            Get
                Return Me._AssocDocNumberField
            End Get
            Set
                Me._AssocDocNumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _AssocVolumeNbr() As String
            Get
                Return Me._AssocVolumeNbrField
            End Get
            Set
                Me._AssocVolumeNbrField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _AssocPageNbr() As String
            Get
                Return Me._AssocPageNbrField
            End Get
            Set
                Me._AssocPageNbrField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _AssocBookType() As String
            Get
                Return Me._AssocBookTypeField
            End Get
            Set
                Me._AssocBookTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _AssocDateofRecording() As String
            Get
                Return Me._AssocDateofRecordingField
            End Get
            Set
                Me._AssocDateofRecordingField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs one signature payload element with signatory name, capacity, organization, position
    ''' and date attributes. Only the payload becomes a child element; every string member becomes
    ''' an attribute of the SIGNATURES element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class SIGNATURES
        
        ''' <summary>
        ''' Typed as Object, so any value can be stored. When writing, the serializer adds an
        ''' xsi:type for the runtime type, and a runtime type it was not told about makes
        ''' serialization throw. Binary serialization through the Serializable attribute also
        ''' requires the stored object to be serializable itself.
        ''' </summary>
        Private _ELECTRONIC_SIGNATUREField As Object
        
        Private _SignatoryFirstNameField As String
        
        Private _SignatoryLastNameField As String
        
        Private _SignatoryMiddleNameInitField As String
        
        Private _SignatorySuffixLineageField As String
        
        ''' <summary>
        ''' Holds the full signatory name as one string alongside the split name parts; nothing
        ''' keeps them consistent.
        ''' </summary>
        Private _SignatoryUnparsedNameField As String
        
        Private _SignatoryCapacityField As String
        
        Private _SignatoryOrganizationNameField As String
        
        Private _SignatoryOrganizationPositionField As String
        
        ''' <summary>
        ''' The signature date is text with no link to the notary's appearance date, even when both
        ''' objects are part of the same message.
        ''' </summary>
        Private _SignatureDateField As String
        
        ''' <summary>
        ''' IsNullable:=False means a Nothing payload produces no _ELECTRONIC_SIGNATURE element at
        ''' all, rather than one marked xsi:nil. When reading content without an xsi:type, the
        ''' serializer returns the element's contents as an array of XML nodes, not a typed object,
        ''' so callers must inspect the runtime type before casting.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("_ELECTRONIC_SIGNATURE", IsNullable:=false)>  _
        Public Property _ELECTRONIC_SIGNATURE() As Object
            Get
                Return Me._ELECTRONIC_SIGNATUREField
            End Get
            Set
                Me._ELECTRONIC_SIGNATUREField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignatoryFirstName() As String
            Get
                Return Me._SignatoryFirstNameField
            End Get
            Set
                Me._SignatoryFirstNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignatoryLastName() As String
            Get
                Return Me._SignatoryLastNameField
            End Get
            Set
                Me._SignatoryLastNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignatoryMiddleNameInit() As String
            Get
                Return Me._SignatoryMiddleNameInitField
            End Get
            Set
                Me._SignatoryMiddleNameInitField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignatorySuffixLineage() As String
            Get
                Return Me._SignatorySuffixLineageField
            End Get
            Set
                Me._SignatorySuffixLineageField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignatoryUnparsedName() As String
            Get
                Return Me._SignatoryUnparsedNameField
            End Get
            Set
                Me._SignatoryUnparsedNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Capacity is free text; nothing restricts it to a fixed set of values.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignatoryCapacity() As String
            Get
                Return Me._SignatoryCapacityField
            End Get
            Set
                Me._SignatoryCapacityField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignatoryOrganizationName() As String
            Get
                Return Me._SignatoryOrganizationNameField
            End Get
            Set
                Me._SignatoryOrganizationNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignatoryOrganizationPosition() As String
            Get
                Return Me._SignatoryOrganizationPositionField
            End Get
            Set
                Me._SignatoryOrganizationPositionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignatureDate() As String
            Get
                Return Me._SignatureDateField
            End Get
            Set
                Me._SignatureDateField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the notary's signature payload plus attributes for name, appearance date, commission
    ''' details and venue. It has no suffix member, unlike _BILL_TO_PARTY and SIGNATURES, so within
    ''' this class a suffix can only travel inside the unparsed name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class NOTARY
        
        ''' <summary>
        ''' Same role and Object typing as the payload in SIGNATURES, but it is written under its
        ''' own element name, _NOTARY_ELECTRONIC_SIGNATURE. A document that uses
        ''' _ELECTRONIC_SIGNATURE inside NOTARY leaves this field Nothing.
        ''' </summary>
        Private _NOTARY_ELECTRONIC_SIGNATUREField As Object
        
        Private _FirstNameField As String
        
        Private _MiddleNameInitField As String
        
        Private _LastNameField As String
        
        Private _UnparsedNameField As String
        
        ''' <summary>
        ''' Dates here are unparsed strings. Nothing checks that the appearance date falls before
        ''' the commission expiration date.
        ''' </summary>
        Private _AppearanceDateField As String
        
        Private _CommissionNumberField As String
        
        Private _CommissionExpirationDateField As String
        
        ''' <summary>
        ''' The commission state and county are separate from the venue jurisdiction field; none is
        ''' derived from another.
        ''' </summary>
        Private _CommissionStateField As String
        
        Private _CommissionCountyField As String
        
        Private _VenueJurisdictionField As String
        
        ''' <summary>
        ''' The element name is given explicitly and matches the property name. Renaming the
        ''' property alone keeps the XML unchanged, but changing this string changes what the reader
        ''' expects.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("_NOTARY_ELECTRONIC_SIGNATURE", IsNullable:=false)>  _
        Public Property _NOTARY_ELECTRONIC_SIGNATURE() As Object
            Get
                Return Me._NOTARY_ELECTRONIC_SIGNATUREField
            End Get
            Set
                Me._NOTARY_ELECTRONIC_SIGNATUREField = value
            End Set
        End Property
        
        ''' <summary>
        ''' These property names repeat those in _BILL_TO_PARTY, but attribute names only need to be
        ''' unique within one element. The two classes never share values.
        ''' </summary>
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
        Public Property _MiddleNameInit() As String
            Get
                Return Me._MiddleNameInitField
            End Get
            Set
                Me._MiddleNameInitField = value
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
        Public Property _UnparsedName() As String
            Get
                Return Me._UnparsedNameField
            End Get
            Set
                Me._UnparsedNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _AppearanceDate() As String
            Get
                Return Me._AppearanceDateField
            End Get
            Set
                Me._AppearanceDateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CommissionNumber() As String
            Get
                Return Me._CommissionNumberField
            End Get
            Set
                Me._CommissionNumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CommissionExpirationDate() As String
            Get
                Return Me._CommissionExpirationDateField
            End Get
            Set
                Me._CommissionExpirationDateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CommissionState() As String
            Get
                Return Me._CommissionStateField
            End Get
            Set
                Me._CommissionStateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CommissionCounty() As String
            Get
                Return Me._CommissionCountyField
            End Get
            Set
                Me._CommissionCountyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _VenueJurisdiction() As String
            Get
                Return Me._VenueJurisdictionField
            End Get
            Set
                Me._VenueJurisdictionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Identifies a recorded instrument by type, book, volume, page, instrument number and
    ''' recording office. Its two enum members differ from the string members. On reading, an
    ''' attribute value that matches no enum member makes deserialization throw instead of being
    ''' stored as text. The OtherDescription strings beside them accept any text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class RECORDED_DOCUMENT
        
        ''' <summary>
        ''' Has no Specified companion, so the serializer always writes the _Type attribute. An
        ''' instance whose type was never set holds the enum's zero value, and that value is
        ''' written.
        ''' </summary>
        Private _TypeField As RECORDED_DOCUMENT_Type
        
        Private _TypeOtherDescriptionField As String
        
        Private _BookNumberField As String
        
        ''' <summary>
        ''' Only written when _BookTypeFieldSpecified is True. Assigning a book type without setting
        ''' that flag produces no book type attribute in the output.
        ''' </summary>
        Private _BookTypeField As RECORDED_DOCUMENT_BookType
        
        ''' <summary>
        ''' Backs the serializer's "property name plus Specified" convention for _BookType. On
        ''' reading, the serializer sets it to True whenever the _BookType attribute is present, so
        ''' False after a read means the attribute was absent. Example: with _BookType set to any
        ''' member and this left False, the written element has no _BookType attribute at all.
        ''' </summary>
        Private _BookTypeFieldSpecified As Boolean
        
        Private _BookTypeOtherDescriptionField As String
        
        Private _CodeField As String
        
        Private _NumberField As String
        
        Private _DocumentTitleField As String
        
        Private _InstrumentNumberField As String
        
        Private _PageNumberField As String
        
        Private _VolumeNumberField As String
        
        Private _RecordingDateField As String
        
        Private _RecordingJurisdictionNameField As String
        
        Private _CountyOfRecordationNameField As String
        
        Private _OfficeOfRecordationNameField As String
        
        Private _StateOfRecordationNameField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Type() As RECORDED_DOCUMENT_Type
            Get
                Return Me._TypeField
            End Get
            Set
                Me._TypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _TypeOtherDescription() As String
            Get
                Return Me._TypeOtherDescriptionField
            End Get
            Set
                Me._TypeOtherDescriptionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _BookNumber() As String
            Get
                Return Me._BookNumberField
            End Get
            Set
                Me._BookNumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _BookType() As RECORDED_DOCUMENT_BookType
            Get
                Return Me._BookTypeField
            End Get
            Set
                Me._BookTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer still finds it by name,
        ''' so renaming either _BookType or this property breaks the pairing without a compile
        ''' error.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _BookTypeSpecified() As Boolean
            Get
                Return Me._BookTypeFieldSpecified
            End Get
            Set
                Me._BookTypeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _BookTypeOtherDescription() As String
            Get
                Return Me._BookTypeOtherDescriptionField
            End Get
            Set
                Me._BookTypeOtherDescriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' _Code and _Number reuse names found in other classes, but each belongs only to the
        ''' RECORDED_DOCUMENT element, so values never cross between elements.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Code() As String
            Get
                Return Me._CodeField
            End Get
            Set
                Me._CodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Number() As String
            Get
                Return Me._NumberField
            End Get
            Set
                Me._NumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _DocumentTitle() As String
            Get
                Return Me._DocumentTitleField
            End Get
            Set
                Me._DocumentTitleField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The instrument number is separate from _Number and from the book, volume and page
        ''' members. Nothing prefers one identifier over another or requires any of them.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _InstrumentNumber() As String
            Get
                Return Me._InstrumentNumberField
            End Get
            Set
                Me._InstrumentNumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _PageNumber() As String
            Get
                Return Me._PageNumberField
            End Get
            Set
                Me._PageNumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _VolumeNumber() As String
            Get
                Return Me._VolumeNumberField
            End Get
            Set
                Me._VolumeNumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The recording date is raw text, like every date in this file, and is never parsed or
        ''' compared.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _RecordingDate() As String
            Get
                Return Me._RecordingDateField
            End Get
            Set
                Me._RecordingDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The jurisdiction, county, office and state names are four independent strings. None is
        ''' filled from another, so a caller that needs all four must set all four.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _RecordingJurisdictionName() As String
            Get
                Return Me._RecordingJurisdictionNameField
            End Get
            Set
                Me._RecordingJurisdictionNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CountyOfRecordationName() As String
            Get
                Return Me._CountyOfRecordationNameField
            End Get
            Set
                Me._CountyOfRecordationNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _OfficeOfRecordationName() As String
            Get
                Return Me._OfficeOfRecordationNameField
            End Get
            Set
                Me._OfficeOfRecordationNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _StateOfRecordationName() As String
            Get
                Return Me._StateOfRecordationNameField
            End Get
            Set
                Me._StateOfRecordationNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Gathers the recording office's stamp. It holds repeated volume/page, fee and exemption child
    ''' elements, a signature payload, and attributes for page count, identifier, recorded date and
    ''' time, county, state, officer, number, volume type and volume. Apart from _FEES, it is the
    ''' only class here with array members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class RECORDING_ENDORSEMENT
        
        ''' <summary>
        ''' Arrays stay Nothing until assigned. Callers that add entries must create or resize the
        ''' array themselves, because no list or add method exists here.
        ''' </summary>
        Private _VOLUME_PAGEField() As _VOLUME_PAGE
        
        Private _FEESField() As _FEES
        
        Private _EXEMPTIONSField() As _EXEMPTIONS
        
        ''' <summary>
        ''' This payload has no XmlElement attribute, so the serializer falls back to its default
        ''' mapping: an element named after the property, _ELECTRONIC_SIGNATURE. The same
        ''' Object-typing rules as in SIGNATURES apply.
        ''' </summary>
        Private _ELECTRONIC_SIGNATUREField As Object
        
        ''' <summary>
        ''' A page count kept as text. Nothing ties it to the length of the _VOLUME_PAGE array or to
        ''' any other member.
        ''' </summary>
        Private _NumberOfPagesField As String
        
        Private _EndorsementIdentifierField As String
        
        ''' <summary>
        ''' Date and time are separate strings. Combining them into one moment, and handling a
        ''' missing time, is left to the caller.
        ''' </summary>
        Private _RecordedDateField As String
        
        Private _RecordedTimeField As String
        
        Private _RecordedCountyField As String
        
        Private _RecordedStateField As String
        
        Private _OfficersNameField As String
        
        Private _NumberField As String
        
        Private _VolumeTypeField As String
        
        Private _VolumeField As String
        
        ''' <summary>
        ''' XmlElement on an array writes each item as its own sibling element named _VOLUME_PAGE
        ''' directly inside the endorsement, with no wrapping list element. A Nothing array writes
        ''' none. Reading a document with no such elements leaves the array Nothing, so loops must
        ''' check for Nothing first.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("_VOLUME_PAGE")>  _
        Public Property _VOLUME_PAGE() As _VOLUME_PAGE()
            Get
                Return Me._VOLUME_PAGEField
            End Get
            Set
                Me._VOLUME_PAGEField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each array item becomes one _FEES element, so an endorsement can carry several fee
        ''' groups, each with its own total.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("_FEES")>  _
        Public Property _FEES() As _FEES()
            Get
                Return Me._FEESField
            End Get
            Set
                Me._FEESField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Exemptions are repeated at this level directly, unlike individual fees, which sit one
        ''' level deeper inside _FEES.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("_EXEMPTIONS")>  _
        Public Property _EXEMPTIONS() As _EXEMPTIONS()
            Get
                Return Me._EXEMPTIONSField
            End Get
            Set
                Me._EXEMPTIONSField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Lacks the XmlElement attribute its counterparts in SIGNATURES and NOTARY have; its
        ''' element name therefore depends on the property name staying unchanged.
        ''' </summary>
        Public Property _ELECTRONIC_SIGNATURE() As Object
            Get
                Return Me._ELECTRONIC_SIGNATUREField
            End Get
            Set
                Me._ELECTRONIC_SIGNATUREField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _NumberOfPages() As String
            Get
                Return Me._NumberOfPagesField
            End Get
            Set
                Me._NumberOfPagesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _EndorsementIdentifier() As String
            Get
                Return Me._EndorsementIdentifierField
            End Get
            Set
                Me._EndorsementIdentifierField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _RecordedDate() As String
            Get
                Return Me._RecordedDateField
            End Get
            Set
                Me._RecordedDateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _RecordedTime() As String
            Get
                Return Me._RecordedTimeField
            End Get
            Set
                Me._RecordedTimeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _RecordedCounty() As String
            Get
                Return Me._RecordedCountyField
            End Get
            Set
                Me._RecordedCountyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _RecordedState() As String
            Get
                Return Me._RecordedStateField
            End Get
            Set
                Me._RecordedStateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The officer's name is a single unparsed string, with no split name parts as in the other
        ''' person-holding classes.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _OfficersName() As String
            Get
                Return Me._OfficersNameField
            End Get
            Set
                Me._OfficersNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Number() As String
            Get
                Return Me._NumberField
            End Get
            Set
                Me._NumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' _VolumeType and _Volume are attributes of the endorsement itself. They are independent
        ''' of the page numbers carried in the _VOLUME_PAGE children.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _VolumeType() As String
            Get
                Return Me._VolumeTypeField
            End Get
            Set
                Me._VolumeTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Volume() As String
            Get
                Return Me._VolumeField
            End Get
            Set
                Me._VolumeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One instance per _VOLUME_PAGE element inside an endorsement; the whole element is a single
    ''' _Number attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class _VOLUME_PAGE
        
        Private _NumberField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Number() As String
            Get
                Return Me._NumberField
            End Get
            Set
                Me._NumberField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One group of fees made of repeated _FEE children plus a _TotalAmount attribute. The total is
    ''' stored, not computed. For fees of 10.00 and 5.00 nothing here produces 15.00, so whoever
    ''' fills the group must keep the total consistent, and a reader gets whatever total the sender
    ''' wrote.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class _FEES
        
        Private _FEEField() As _FEE
        
        Private _TotalAmountField As String
        
        ''' <summary>
        ''' Written as repeated _FEE elements directly inside _FEES. A group with no fees reads back
        ''' as a Nothing array, not an empty one.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("_FEE")>  _
        Public Property _FEE() As _FEE()
            Get
                Return Me._FEEField
            End Get
            Set
                Me._FEEField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _TotalAmount() As String
            Get
                Return Me._TotalAmountField
            End Get
            Set
                Me._TotalAmountField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A single charge as description and amount text. It has the same shape as _EXEMPTIONS but a
    ''' different class and element name, so instances of one cannot be placed in the other's array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class _FEE
        
        Private _DescriptionField As String
        
        Private _AmountField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Description() As String
            Get
                Return Me._DescriptionField
            End Get
            Set
                Me._DescriptionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Amount() As String
            Get
                Return Me._AmountField
            End Get
            Set
                Me._AmountField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One instance per exemption element in an endorsement. There is no exemption total anywhere
    ''' in this file; summing amounts means converting each string explicitly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="HartIC_eRecording_PRIA_in-schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="HartIC_eRecording_PRIA_in-schema", IsNullable:=false)>  _
    Public Class _EXEMPTIONS
        
        Private _DescriptionField As String
        
        Private _AmountField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Description() As String
            Get
                Return Me._DescriptionField
            End Get
            Set
                Me._DescriptionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Amount() As String
            Get
                Return Me._AmountField
            End Get
            Set
                Me._AmountField = value
            End Set
        End Property
    End Class
    
End Namespace
