' Defines plain data holders that XmlSerializer maps to and from XML in the
' RalmeTo_eRecording_PRIA_in-schema namespace. The land descriptions are _PLATTED_LAND,
' _UNPLATTED_LAND and _OTHER_LEGAL, the street location is _PROPERTY_ADDRESS, and _PARTIES is a
' container of party arrays such as _RETURN_TO_PARTY, _DRAFTED_BY_PARTY and _TAXABLE_PARTY. Every
' scalar value is a String kept in a private backing field and exposed through a property marked
' XmlAttributeAttribute, so it travels as an XML attribute named exactly like the property,
' leading underscore included. The only nesting is in _PARTIES, where each array item becomes its
' own child element directly under the parent. No member checks, trims, converts or defaults a
' value, and none shares state or needs a call order, so objects can be created with New and
' filled in any sequence before serializing.
Imports System.Xml.Serialization

Namespace PriaNorrenia

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
   System.SerializableAttribute(), _
   System.Diagnostics.DebuggerStepThroughAttribute(), _
   System.ComponentModel.DesignerCategoryAttribute("code"), _
   System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="RalmeTo_eRecording_PRIA_in-schema"), _
   System.Xml.Serialization.XmlRootAttribute([Namespace]:="RalmeTo_eRecording_PRIA_in-schema", IsNullable:=False)> _
    Partial Public Class _PLATTED_LAND

        ''' <summary>
        ''' Each _PLATTED_LAND value lives in one private String field behind a public property, and
        ''' XmlSerializer reads and writes only the properties. A document such as &lt;_PLATTED_LAND
        ''' xmlns="RalmeTo_eRecording_PRIA_in-schema" _PlatName="X" _LotNumber="7"/&gt; sets just
        ''' those two fields and leaves the other seven Nothing. The class can also stand as the
        ''' root element on its own, under the namespace given in its XmlRoot attribute.
        ''' </summary>
        Private _PlatNameField As String

        ''' <summary>
        ''' _PlatCode is separate from _PlatName and nothing links them: either, both or neither may
        ''' be present, and no lookup from one to the other happens here. Because the class carries
        ''' SerializableAttribute, this private field is also part of formatter-based serialization,
        ''' so renaming it changes that stored form even though the XML stays the same.
        ''' </summary>
        Private _PlatCodeField As String

        ''' <summary>
        ''' The lot is held as String rather than a number so the text survives exactly. A lot of
        ''' "007" or "12A" is written back as "007" or "12A", where a numeric type would turn the
        ''' first into 7 and reject the second.
        ''' </summary>
        Private _LotNumberField As String

        ''' <summary>
        ''' Block numbers follow the same string rule as lots. No check ties a block to a lot, so a
        ''' block can be set with no lot and the serializer will still emit it.
        ''' </summary>
        Private _BlockNumberField As String

        ''' <summary>
        ''' The attribute here is _SectionNumber, while _UNPLATTED_LAND uses _SectionNbr. Code that
        ''' copies a section between the two types must map the names by hand, because XmlSerializer
        ''' matches attribute names exactly and skips an unknown attribute when reading.
        ''' </summary>
        Private _SectionNumberField As String

        ''' <summary>
        ''' _SubdivisionName is independent of _PlatName. The class holds whatever pair arrives
        ''' without comparing them.
        ''' </summary>
        Private _SubdivisionNameField As String

        ''' <summary>
        ''' The three condo fields sit beside lot and block with no rule choosing between them, so
        ''' one object may carry a condo unit and a lot at once. Any such rule has to be applied by
        ''' the code that fills or reads this object.
        ''' </summary>
        Private _CondoBuildingNbrField As String

        ''' <summary>
        ''' The unit is kept as text like the other values, so a unit such as "4B" or "0012"
        ''' round-trips unchanged.
        ''' </summary>
        Private _CondoUnitNbrField As String

        Private _CondoGarageNbrField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _PlatName() As String
            Get
                ' Returns the field as stored, with no trimming or defaulting. It is Nothing both
                ' when the input document lacked the attribute and when nothing was ever assigned,
                ' so callers cannot tell those two cases apart from this value.
                Return _PlatNameField
            End Get
            Set(ByVal value As String)
                ' Any String is accepted, Nothing and empty included, and the difference matters
                ' on output. Nothing leaves the _PlatName attribute out entirely, while "" writes
                ' _PlatName="" as an empty attribute.
                _PlatNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _PlatCode() As String
            Get
                Return _PlatCodeField
            End Get
            Set(ByVal value As String)
                _PlatCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _LotNumber() As String
            Get
                Return _LotNumberField
            End Get
            Set(ByVal value As String)
                _LotNumberField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _BlockNumber() As String
            Get
                Return _BlockNumberField
            End Get
            Set(ByVal value As String)
                _BlockNumberField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SectionNumber() As String
            Get
                Return _SectionNumberField
            End Get
            Set(ByVal value As String)
                _SectionNumberField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SubdivisionName() As String
            Get
                Return _SubdivisionNameField
            End Get
            Set(ByVal value As String)
                _SubdivisionNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CondoBuildingNbr() As String
            Get
                Return _CondoBuildingNbrField
            End Get
            Set(ByVal value As String)
                _CondoBuildingNbrField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CondoUnitNbr() As String
            Get
                Return _CondoUnitNbrField
            End Get
            Set(ByVal value As String)
                _CondoUnitNbrField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CondoGarageNbr() As String
            Get
                Return _CondoGarageNbrField
            End Get
            Set(ByVal value As String)
                _CondoGarageNbrField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="RalmeTo_eRecording_PRIA_in-schema"), _
    System.Xml.Serialization.XmlRootAttribute([Namespace]:="RalmeTo_eRecording_PRIA_in-schema", IsNullable:=False)> _
    Partial Public Class _UNPLATTED_LAND

        ''' <summary>
        ''' _UNPLATTED_LAND keeps eight String attributes, and as with the other types, absent
        ''' attributes stay Nothing after reading. A document giving only _MetesAndBounds therefore
        ''' yields an object whose seven other properties are Nothing.
        ''' </summary>
        Private _TownNbrField As String

        ''' <summary>
        ''' _RangeNbr is plain text, so a value with letters, such as "3W", is kept whole. Nothing
        ''' here splits out a number or a direction, and no check pairs it with _TownNbr.
        ''' </summary>
        Private _RangeNbrField As String

        ''' <summary>
        ''' This one is named _SectionNbr, not _SectionNumber as in _PLATTED_LAND. The two types
        ''' share no members, so the same idea is stored under two different attribute names.
        ''' </summary>
        Private _SectionNbrField As String

        ''' <summary>
        ''' _MetesAndBounds can hold a long free-text description in a single attribute value. This
        ''' class enforces no length limit or format.
        ''' </summary>
        Private _MetesAndBoundsField As String

        ''' <summary>
        ''' The four quarter fields are separate attributes with no order or dependency enforced.
        ''' _Quarter3Section may be set while _QuarterSection is Nothing, and each is written only
        ''' when its own value is not Nothing.
        ''' </summary>
        Private _QuarterSectionField As String

        Private _Quarter2SectionField As String

        Private _Quarter3SectionField As String

        Private _Quarter4SectionField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _TownNbr() As String
            Get
                ' Returns the stored text exactly as read, so a value such as " 12" with a leading
                ' space keeps the space. Any trimming must happen in the caller.
                Return _TownNbrField
            End Get
            Set(ByVal value As String)
                _TownNbrField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _RangeNbr() As String
            Get
                Return _RangeNbrField
            End Get
            Set(ByVal value As String)
                _RangeNbrField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SectionNbr() As String
            Get
                Return _SectionNbrField
            End Get
            Set(ByVal value As String)
                _SectionNbrField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _MetesAndBounds() As String
            Get
                Return _MetesAndBoundsField
            End Get
            Set(ByVal value As String)
                _MetesAndBoundsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _QuarterSection() As String
            Get
                Return _QuarterSectionField
            End Get
            Set(ByVal value As String)
                _QuarterSectionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _Quarter2Section() As String
            Get
                Return _Quarter2SectionField
            End Get
            Set(ByVal value As String)
                _Quarter2SectionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _Quarter3Section() As String
            Get
                Return _Quarter3SectionField
            End Get
            Set(ByVal value As String)
                _Quarter3SectionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _Quarter4Section() As String
            Get
                Return _Quarter4SectionField
            End Get
            Set(ByVal value As String)
                _Quarter4SectionField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="RalmeTo_eRecording_PRIA_in-schema"), _
    System.Xml.Serialization.XmlRootAttribute([Namespace]:="RalmeTo_eRecording_PRIA_in-schema", IsNullable:=False)> _
    Partial Public Class _PROPERTY_ADDRESS

        ''' <summary>
        ''' _PROPERTY_ADDRESS carries both parsed street parts and a single _UnparsedStreetAddress,
        ''' and nothing keeps them in step. An object may hold _StreetNumber "100" and
        ''' _UnparsedStreetAddress "200 Oak St", and it will serialize both as given.
        ''' </summary>
        Private _StreetNumberField As String

        Private _StreetNameField As String

        Private _StreetDirectionField As String

        Private _StreetTypeField As String

        ''' <summary>
        ''' City, state, postal code and county are each one free-text attribute, and none is
        ''' checked against another. A postal code from one state and a state name from another are
        ''' stored together without complaint.
        ''' </summary>
        Private _CityNameField As String

        Private _StateNameField As String

        ''' <summary>
        ''' As a String, the postal code keeps leading zeros and any hyphenated extension. For
        ''' example, "01234-5678" round-trips intact, which an integer field could not do.
        ''' </summary>
        Private _PostalCodeField As String

        Private _CountyNameField As String

        ''' <summary>
        ''' The county and state codes are stored as text, so a code written as "001" stays "001"
        ''' instead of collapsing to 1.
        ''' </summary>
        Private _CountyFIPSCodeField As String

        Private _StateFIPSCodeField As String

        ''' <summary>
        ''' _UnparsedFIPSCode is neither built from _StateFIPSCode and _CountyFIPSCode nor split
        ''' into them. Setting one leaves the others unchanged, and all three may disagree.
        ''' </summary>
        Private _UnparsedFIPSCodeField As String

        ''' <summary>
        ''' This type has one unparsed street line and no country fields, while the party types
        ''' carry _UnparsedStreetAddress1, _UnparsedStreetAddress2 and country attributes. Moving a
        ''' party address into this type leaves no place for the second line or the country unless
        ''' the caller joins or handles them.
        ''' </summary>
        Private _UnparsedStreetAddressField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetNumber() As String
            Get
                ' Returns Nothing when the attribute is absent, so string operations such as
                ' Length on the result need a Nothing check first.
                Return _StreetNumberField
            End Get
            Set(ByVal value As String)
                _StreetNumberField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetName() As String
            Get
                Return _StreetNameField
            End Get
            Set(ByVal value As String)
                _StreetNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetDirection() As String
            Get
                Return _StreetDirectionField
            End Get
            Set(ByVal value As String)
                _StreetDirectionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetType() As String
            Get
                Return _StreetTypeField
            End Get
            Set(ByVal value As String)
                _StreetTypeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CityName() As String
            Get
                Return _CityNameField
            End Get
            Set(ByVal value As String)
                _CityNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StateName() As String
            Get
                Return _StateNameField
            End Get
            Set(ByVal value As String)
                _StateNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _PostalCode() As String
            Get
                Return _PostalCodeField
            End Get
            Set(ByVal value As String)
                _PostalCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CountyName() As String
            Get
                Return _CountyNameField
            End Get
            Set(ByVal value As String)
                _CountyNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CountyFIPSCode() As String
            Get
                Return _CountyFIPSCodeField
            End Get
            Set(ByVal value As String)
                _CountyFIPSCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StateFIPSCode() As String
            Get
                Return _StateFIPSCodeField
            End Get
            Set(ByVal value As String)
                _StateFIPSCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _UnparsedFIPSCode() As String
            Get
                Return _UnparsedFIPSCodeField
            End Get
            Set(ByVal value As String)
                _UnparsedFIPSCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _UnparsedStreetAddress() As String
            Get
                Return _UnparsedStreetAddressField
            End Get
            Set(ByVal value As String)
                _UnparsedStreetAddressField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="RalmeTo_eRecording_PRIA_in-schema"), _
    System.Xml.Serialization.XmlRootAttribute([Namespace]:="RalmeTo_eRecording_PRIA_in-schema", IsNullable:=False)> _
    Partial Public Class _OTHER_LEGAL

        ''' <summary>
        ''' _OTHER_LEGAL pairs a type label with a free-text description, both as attributes. No
        ''' list of allowed _OtherLegalType values exists here, so any text is stored and written
        ''' back as given.
        ''' </summary>
        Private _OtherLegalTypeField As String

        ''' <summary>
        ''' The description is one attribute value, with no length limit and no required pairing
        ''' with _OtherLegalType. Either may be present alone.
        ''' </summary>
        Private _OtherLegalDescriptionField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _OtherLegalType() As String
            Get
                ' Returns the label unchanged, including its case and spacing. Comparisons against
                ' expected labels need their own normalization.
                Return _OtherLegalTypeField
            End Get
            Set(ByVal value As String)
                _OtherLegalTypeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _OtherLegalDescription() As String
            Get
                Return _OtherLegalDescriptionField
            End Get
            Set(ByVal value As String)
                _OtherLegalDescriptionField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="RalmeTo_eRecording_PRIA_in-schema"), _
    System.Xml.Serialization.XmlRootAttribute([Namespace]:="RalmeTo_eRecording_PRIA_in-schema", IsNullable:=False)> _
    Partial Public Class _PARTIES

        ''' <summary>
        ''' _PARTIES is the only type here whose properties map to child elements rather than
        ''' attributes. An instance with two return-to entries and one taxable entry serializes as
        ''' two &lt;_RETURN_TO_PARTY&gt; elements and one &lt;_TAXABLE_PARTY&gt; element placed
        ''' directly inside &lt;_PARTIES&gt;, with no wrapping list element.
        ''' </summary>
        Private _RETURN_TO_PARTYField() As _RETURN_TO_PARTY

        ''' <summary>
        ''' A Nothing array and an empty array both produce no child elements on output. The written
        ''' XML therefore cannot show which of the two the object held.
        ''' </summary>
        Private _DRAFTED_BY_PARTYField() As _DRAFTED_BY_PARTY

        ''' <summary>
        ''' The arrays are independent: no rule requires at least one entry in any of them. The same
        ''' party data may also appear in more than one array without being detected.
        ''' </summary>
        Private _TAXABLE_PARTYField() As _TAXABLE_PARTY

        ''' <summary>
        ''' Array fields hold references, so two _PARTIES objects given the same array share it. A
        ''' change made through one is seen through the other.
        ''' </summary>
        Private _BILL_TO_PARTYField() As _BILL_TO_PARTY

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("_RETURN_TO_PARTY")> _
        Public Property _RETURN_TO_PARTY() As _RETURN_TO_PARTY()
            Get
                ' Hands back the stored array itself, not a copy. Replacing an element of the
                ' returned array, for example result(0) = other, changes this object's contents
                ' immediately.
                Return _RETURN_TO_PARTYField
            End Get
            Set(ByVal value As _RETURN_TO_PARTY())
                ' Stores the caller's array reference as is. Arrays cannot grow, so adding a party
                ' means building a longer array, for example copying two entries into a new array
                ' of length three, and assigning that new array here.
                _RETURN_TO_PARTYField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("_DRAFTED_BY_PARTY")> _
        Public Property _DRAFTED_BY_PARTY() As _DRAFTED_BY_PARTY()
            Get
                Return _DRAFTED_BY_PARTYField
            End Get
            Set(ByVal value As _DRAFTED_BY_PARTY())
                _DRAFTED_BY_PARTYField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("_TAXABLE_PARTY")> _
        Public Property _TAXABLE_PARTY() As _TAXABLE_PARTY()
            Get
                Return _TAXABLE_PARTYField
            End Get
            Set(ByVal value As _TAXABLE_PARTY())
                ' As with the other array setters, assigning Nothing removes every
                ' <_TAXABLE_PARTY> element from the next serialized output.
                _TAXABLE_PARTYField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("_BILL_TO_PARTY")> _
        Public Property _BILL_TO_PARTY() As _BILL_TO_PARTY()
            Get
                Return _BILL_TO_PARTYField
            End Get
            Set(ByVal value As _BILL_TO_PARTY())
                _BILL_TO_PARTYField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="RalmeTo_eRecording_PRIA_in-schema"), _
    System.Xml.Serialization.XmlRootAttribute([Namespace]:="RalmeTo_eRecording_PRIA_in-schema", IsNullable:=False)> _
    Partial Public Class _RETURN_TO_PARTY

        ''' <summary>
        ''' _RETURN_TO_PARTY holds 22 String attributes: name parts, an organization name, a parsed
        ''' and an unparsed mailing address, country fields and _ElectronicRoutingAddress. The
        ''' person name fields and _OrganizationName are independent, so an object may carry both,
        ''' either or neither, and the serializer writes whichever are not Nothing.
        ''' </summary>
        Private _FirstNameField As String

        Private _LastNameField As String

        Private _MiddleNameInitField As String

        Private _SuffixLineageField As String

        ''' <summary>
        ''' _UnparsedName stands beside the parsed name parts rather than being built from them.
        ''' Setting _FirstName and _LastName does not fill it, and setting it does not split it into
        ''' them.
        ''' </summary>
        Private _UnparsedNameField As String

        Private _OrganizationNameField As String

        ''' <summary>
        ''' The parsed address fields reuse the attribute names of _PROPERTY_ADDRESS, so values can
        ''' be copied across by name. This type adds country fields and a second unparsed line.
        ''' </summary>
        Private _StreetNumberField As String

        Private _StreetNameField As String

        Private _StreetDirectionField As String

        Private _StreetTypeField As String

        Private _CityNameField As String

        Private _StateNameField As String

        Private _StateFIPSCodeField As String

        Private _PostalCodeField As String

        Private _CountyNameField As String

        Private _CountyFIPSCodeField As String

        ''' <summary>
        ''' _CountryName and _CountryCode are separate texts with no lookup between them, so they
        ''' can disagree without any error.
        ''' </summary>
        Private _CountryNameField As String

        Private _CountryCodeField As String

        Private _UnparsedFIPSCodeField As String

        ''' <summary>
        ''' The two unparsed lines are kept apart. A one-line address leaves _UnparsedStreetAddress2
        ''' Nothing, and that attribute is then omitted from the output.
        ''' </summary>
        Private _UnparsedStreetAddress1Field As String

        Private _UnparsedStreetAddress2Field As String

        ''' <summary>
        ''' _ElectronicRoutingAddress is free text with no format check. An empty string is written
        ''' as an empty attribute, while Nothing omits it.
        ''' </summary>
        Private _ElectronicRoutingAddressField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _FirstName() As String
            Get
                ' Values read from input come back unchanged, including surrounding spaces or
                ' mixed case, so comparisons against expected names need their own normalization.
                Return _FirstNameField
            End Get
            Set(ByVal value As String)
                _FirstNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _LastName() As String
            Get
                Return _LastNameField
            End Get
            Set(ByVal value As String)
                _LastNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _MiddleNameInit() As String
            Get
                Return _MiddleNameInitField
            End Get
            Set(ByVal value As String)
                _MiddleNameInitField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SuffixLineage() As String
            Get
                Return _SuffixLineageField
            End Get
            Set(ByVal value As String)
                _SuffixLineageField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _UnparsedName() As String
            Get
                Return _UnparsedNameField
            End Get
            Set(ByVal value As String)
                _UnparsedNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _OrganizationName() As String
            Get
                Return _OrganizationNameField
            End Get
            Set(ByVal value As String)
                _OrganizationNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetNumber() As String
            Get
                Return _StreetNumberField
            End Get
            Set(ByVal value As String)
                _StreetNumberField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetName() As String
            Get
                Return _StreetNameField
            End Get
            Set(ByVal value As String)
                _StreetNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetDirection() As String
            Get
                Return _StreetDirectionField
            End Get
            Set(ByVal value As String)
                _StreetDirectionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetType() As String
            Get
                Return _StreetTypeField
            End Get
            Set(ByVal value As String)
                _StreetTypeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CityName() As String
            Get
                Return _CityNameField
            End Get
            Set(ByVal value As String)
                _CityNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StateName() As String
            Get
                Return _StateNameField
            End Get
            Set(ByVal value As String)
                _StateNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StateFIPSCode() As String
            Get
                Return _StateFIPSCodeField
            End Get
            Set(ByVal value As String)
                _StateFIPSCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _PostalCode() As String
            Get
                Return _PostalCodeField
            End Get
            Set(ByVal value As String)
                _PostalCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CountyName() As String
            Get
                Return _CountyNameField
            End Get
            Set(ByVal value As String)
                _CountyNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CountyFIPSCode() As String
            Get
                Return _CountyFIPSCodeField
            End Get
            Set(ByVal value As String)
                _CountyFIPSCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CountryName() As String
            Get
                Return _CountryNameField
            End Get
            Set(ByVal value As String)
                _CountryNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CountryCode() As String
            Get
                Return _CountryCodeField
            End Get
            Set(ByVal value As String)
                _CountryCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _UnparsedFIPSCode() As String
            Get
                Return _UnparsedFIPSCodeField
            End Get
            Set(ByVal value As String)
                _UnparsedFIPSCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _UnparsedStreetAddress1() As String
            Get
                Return _UnparsedStreetAddress1Field
            End Get
            Set(ByVal value As String)
                _UnparsedStreetAddress1Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _UnparsedStreetAddress2() As String
            Get
                Return _UnparsedStreetAddress2Field
            End Get
            Set(ByVal value As String)
                _UnparsedStreetAddress2Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _ElectronicRoutingAddress() As String
            Get
                Return _ElectronicRoutingAddressField
            End Get
            Set(ByVal value As String)
                _ElectronicRoutingAddressField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="RalmeTo_eRecording_PRIA_in-schema"), _
    System.Xml.Serialization.XmlRootAttribute([Namespace]:="RalmeTo_eRecording_PRIA_in-schema", IsNullable:=False)> _
    Partial Public Class _DRAFTED_BY_PARTY

        ''' <summary>
        ''' _DRAFTED_BY_PARTY has every attribute of _RETURN_TO_PARTY under the same names plus
        ''' _ContactTelephoneNbr, 23 in all. The two classes share no base type or interface, so one
        ''' cannot be passed where the other is expected, and copying between them means assigning
        ''' each property in turn.
        ''' </summary>
        Private _FirstNameField As String

        Private _LastNameField As String

        Private _MiddleNameInitField As String

        Private _SuffixLineageField As String

        Private _UnparsedNameField As String

        ''' <summary>
        ''' As in the other party types, an organization name and a person's name parts can both be
        ''' present, and nothing here marks which one applies.
        ''' </summary>
        Private _OrganizationNameField As String

        Private _StreetNumberField As String

        Private _StreetNameField As String

        Private _StreetDirectionField As String

        Private _StreetTypeField As String

        Private _CityNameField As String

        Private _StateNameField As String

        Private _StateFIPSCodeField As String

        Private _PostalCodeField As String

        Private _CountyNameField As String

        Private _CountyFIPSCodeField As String

        Private _CountryNameField As String

        Private _CountryCodeField As String

        Private _UnparsedFIPSCodeField As String

        Private _UnparsedStreetAddress1Field As String

        Private _UnparsedStreetAddress2Field As String

        Private _ElectronicRoutingAddressField As String

        ''' <summary>
        ''' _ContactTelephoneNbr exists only on this party type. It is text, so formatting such as
        ''' "(555) 010-0100" or an extension survives as written. Copying a drafted-by party into
        ''' another party type has no matching property to receive it.
        ''' </summary>
        Private _ContactTelephoneNbrField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _FirstName() As String
            Get
                Return _FirstNameField
            End Get
            Set(ByVal value As String)
                _FirstNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _LastName() As String
            Get
                Return _LastNameField
            End Get
            Set(ByVal value As String)
                _LastNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _MiddleNameInit() As String
            Get
                Return _MiddleNameInitField
            End Get
            Set(ByVal value As String)
                _MiddleNameInitField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SuffixLineage() As String
            Get
                Return _SuffixLineageField
            End Get
            Set(ByVal value As String)
                _SuffixLineageField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _UnparsedName() As String
            Get
                Return _UnparsedNameField
            End Get
            Set(ByVal value As String)
                _UnparsedNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _OrganizationName() As String
            Get
                Return _OrganizationNameField
            End Get
            Set(ByVal value As String)
                _OrganizationNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetNumber() As String
            Get
                Return _StreetNumberField
            End Get
            Set(ByVal value As String)
                _StreetNumberField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetName() As String
            Get
                Return _StreetNameField
            End Get
            Set(ByVal value As String)
                _StreetNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetDirection() As String
            Get
                Return _StreetDirectionField
            End Get
            Set(ByVal value As String)
                _StreetDirectionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetType() As String
            Get
                Return _StreetTypeField
            End Get
            Set(ByVal value As String)
                _StreetTypeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CityName() As String
            Get
                Return _CityNameField
            End Get
            Set(ByVal value As String)
                _CityNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StateName() As String
            Get
                Return _StateNameField
            End Get
            Set(ByVal value As String)
                _StateNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StateFIPSCode() As String
            Get
                Return _StateFIPSCodeField
            End Get
            Set(ByVal value As String)
                _StateFIPSCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _PostalCode() As String
            Get
                Return _PostalCodeField
            End Get
            Set(ByVal value As String)
                _PostalCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CountyName() As String
            Get
                Return _CountyNameField
            End Get
            Set(ByVal value As String)
                _CountyNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CountyFIPSCode() As String
            Get
                Return _CountyFIPSCodeField
            End Get
            Set(ByVal value As String)
                _CountyFIPSCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CountryName() As String
            Get
                Return _CountryNameField
            End Get
            Set(ByVal value As String)
                _CountryNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CountryCode() As String
            Get
                Return _CountryCodeField
            End Get
            Set(ByVal value As String)
                _CountryCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _UnparsedFIPSCode() As String
            Get
                Return _UnparsedFIPSCodeField
            End Get
            Set(ByVal value As String)
                _UnparsedFIPSCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _UnparsedStreetAddress1() As String
            Get
                Return _UnparsedStreetAddress1Field
            End Get
            Set(ByVal value As String)
                _UnparsedStreetAddress1Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _UnparsedStreetAddress2() As String
            Get
                Return _UnparsedStreetAddress2Field
            End Get
            Set(ByVal value As String)
                _UnparsedStreetAddress2Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _ElectronicRoutingAddress() As String
            Get
                Return _ElectronicRoutingAddressField
            End Get
            Set(ByVal value As String)
                _ElectronicRoutingAddressField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _ContactTelephoneNbr() As String
            Get
                ' Returns Nothing when no telephone was supplied. The value is never parsed, so
                ' both digits-only and punctuated forms can appear here.
                Return _ContactTelephoneNbrField
            End Get
            Set(ByVal value As String)
                ' Accepts any string without reformatting, and the exact text given is what
                ' appears in the _ContactTelephoneNbr attribute on output.
                _ContactTelephoneNbrField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="RalmeTo_eRecording_PRIA_in-schema"), _
    System.Xml.Serialization.XmlRootAttribute([Namespace]:="RalmeTo_eRecording_PRIA_in-schema", IsNullable:=False)> _
    Partial Public Class _TAXABLE_PARTY

        ''' <summary>
        ''' _TAXABLE_PARTY has exactly the same 22 attributes as _RETURN_TO_PARTY. As a separate
        ''' type it serializes under its own element name inside _PARTIES, and converting one into
        ''' the other requires copying each of the 22 properties.
        ''' </summary>
        Private _FirstNameField As String

        Private _LastNameField As String

        Private _MiddleNameInitField As String

        Private _SuffixLineageField As String

        Private _UnparsedNameField As String

        ''' <summary>
        ''' Organization and person name fields are independent here too, and which one a consumer
        ''' uses is decided outside this class.
        ''' </summary>
        Private _OrganizationNameField As String

        Private _StreetNumberField As String

        Private _StreetNameField As String

        Private _StreetDirectionField As String

        Private _StreetTypeField As String

        Private _CityNameField As String

        Private _StateNameField As String

        ''' <summary>
        ''' Attribute order carries no meaning on reading, because each value is matched by its name
        ''' alone. Rearranging these declarations does not change which property a given attribute
        ''' fills.
        ''' </summary>
        Private _StateFIPSCodeField As String

        Private _PostalCodeField As String

        Private _CountyNameField As String

        Private _CountyFIPSCodeField As String

        Private _CountryNameField As String

        Private _CountryCodeField As String

        ''' <summary>
        ''' The unparsed code and the two parsed codes can all be set at once, with no check that
        ''' they agree.
        ''' </summary>
        Private _UnparsedFIPSCodeField As String

        Private _UnparsedStreetAddress1Field As String

        Private _UnparsedStreetAddress2Field As String

        ''' <summary>
        ''' This is the last of the 22 attributes, and unlike _DRAFTED_BY_PARTY there is no
        ''' telephone property. A _ContactTelephoneNbr attribute on a &lt;_TAXABLE_PARTY&gt; element
        ''' is therefore skipped when reading.
        ''' </summary>
        Private _ElectronicRoutingAddressField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _FirstName() As String
            Get
                ' Returns the last assigned text, or Nothing if the source element had no
                ' _FirstName attribute. No fallback to _UnparsedName or _OrganizationName is
                ' attempted.
                Return _FirstNameField
            End Get
            Set(ByVal value As String)
                _FirstNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _LastName() As String
            Get
                Return _LastNameField
            End Get
            Set(ByVal value As String)
                _LastNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _MiddleNameInit() As String
            Get
                Return _MiddleNameInitField
            End Get
            Set(ByVal value As String)
                _MiddleNameInitField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SuffixLineage() As String
            Get
                Return _SuffixLineageField
            End Get
            Set(ByVal value As String)
                _SuffixLineageField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _UnparsedName() As String
            Get
                Return _UnparsedNameField
            End Get
            Set(ByVal value As String)
                _UnparsedNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _OrganizationName() As String
            Get
                Return _OrganizationNameField
            End Get
            Set(ByVal value As String)
                _OrganizationNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetNumber() As String
            Get
                Return _StreetNumberField
            End Get
            Set(ByVal value As String)
                _StreetNumberField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetName() As String
            Get
                Return _StreetNameField
            End Get
            Set(ByVal value As String)
                _StreetNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetDirection() As String
            Get
                Return _StreetDirectionField
            End Get
            Set(ByVal value As String)
                _StreetDirectionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetType() As String
            Get
                Return _StreetTypeField
            End Get
            Set(ByVal value As String)
                _StreetTypeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CityName() As String
            Get
                Return _CityNameField
            End Get
            Set(ByVal value As String)
                _CityNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StateName() As String
            Get
                Return _StateNameField
            End Get
            Set(ByVal value As String)
                _StateNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StateFIPSCode() As String
            Get
                Return _StateFIPSCodeField
            End Get
            Set(ByVal value As String)
                _StateFIPSCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _PostalCode() As String
            Get
                Return _PostalCodeField
            End Get
            Set(ByVal value As String)
                _PostalCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CountyName() As String
            Get
                Return _CountyNameField
            End Get
            Set(ByVal value As String)
                _CountyNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CountyFIPSCode() As String
            Get
                Return _CountyFIPSCodeField
            End Get
            Set(ByVal value As String)
                _CountyFIPSCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CountryName() As String
            Get
                Return _CountryNameField
            End Get
            Set(ByVal value As String)
                _CountryNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CountryCode() As String
            Get
                Return _CountryCodeField
            End Get
            Set(ByVal value As String)
                _CountryCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _UnparsedFIPSCode() As String
            Get
                Return _UnparsedFIPSCodeField
            End Get
            Set(ByVal value As String)
                _UnparsedFIPSCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _UnparsedStreetAddress1() As String
            Get
                Return _UnparsedStreetAddress1Field
            End Get
            Set(ByVal value As String)
                _UnparsedStreetAddress1Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _UnparsedStreetAddress2() As String
            Get
                Return _UnparsedStreetAddress2Field
            End Get
            Set(ByVal value As String)
                _UnparsedStreetAddress2Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _ElectronicRoutingAddress() As String
            Get
                Return _ElectronicRoutingAddressField
            End Get
            Set(ByVal value As String)
                ' Assignment overwrites the earlier value. The _PARTIES arrays hold references to
                ' these party objects rather than copies, so changing this property on an object
                ' already placed in such an array changes what that array will serialize.
                _ElectronicRoutingAddressField = value
            End Set
        End Property
    End Class
End Namespace
