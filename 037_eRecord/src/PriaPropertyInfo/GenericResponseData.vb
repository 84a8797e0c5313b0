' Maps two related XML vocabularies onto classes for System.Xml.Serialization. PRIA_DOCUMENT is a
' recorded document with grantors, grantees, preparers, considerations, recording endorsements and
' embedded files. RESPONSE_GROUP is a response envelope in a separate response namespace. The two
' meet in RESPONSE_GROUPRESPONSEPRIA_RESPONSE, which holds one PRIA_DOCUMENT element in the
' document namespace next to status, identifier and reference lists in the response namespace. On
' read the serializer fills the private fields through the setters, and on write it reads them
' back through the getters, with no validation in between; numbers, dates and flags all stay
' strings for callers to parse.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace PriaPropertyInfo


    ''' <summary>
    ''' Serves both as a document root in its own namespace and as a child inside a response.
    ''' AnonymousType True gives the type no schema name of its own, so it is matched only by
    ''' element name and namespace, and IsNullable False rules out an xsi:nil root.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.pria.us/PRIA_DOCUMENT"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.pria.us/PRIA_DOCUMENT", IsNullable:=False)> _
    Public Class PRIA_DOCUMENT

        ''' <summary>
        ''' Backing arrays for the repeated child lists. Each one stays Nothing when the XML has no
        ''' matching element, so check for Nothing before indexing or looping.
        ''' </summary>
        Private gRANTORField() As PRIA_DOCUMENTGRANTOR

        Private gRANTEEField() As PRIA_DOCUMENTGRANTEE

        Private eXECUTIONField() As PRIA_DOCUMENTEXECUTION

        Private pARTIESField() As PRIA_DOCUMENTPARTIES_PREPARED_BY_PARTY

        Private mORTGAGE_CONSIDERATIONField() As PRIA_DOCUMENTMORTGAGE_CONSIDERATION

        Private cONSIDERATIONField() As PRIA_DOCUMENTCONSIDERATION

        Private aSSOCIATED_DOCUMENTField() As PRIA_DOCUMENTASSOCIATED_DOCUMENT

        Private rECORDING_ENDORSEMENTField() As PRIA_DOCUMENTRECORDING_ENDORSEMENT

        Private eMBEDDED_FILEField() As PRIA_DOCUMENTEMBEDDED_FILE

        ''' <summary>
        ''' Plain text attributes; a Nothing value leaves the attribute out of the output.
        ''' </summary>
        Private _CodeField As String

        Private _PRIAVersionField As String

        Private _SequenceIdentifierField As String

        Private _TypeField As String

        Private _TypeOtherDescriptionField As String

        ''' <summary>
        ''' Flat list: each grantor is its own GRANTOR element directly under the document, so two
        ''' grantors give two sibling GRANTOR elements and no wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("GRANTOR")> _
        Public Property GRANTOR() As PRIA_DOCUMENTGRANTOR()

            Get
                Return Me.gRANTORField
            End Get
            Set(ByVal value As PRIA_DOCUMENTGRANTOR())
                Me.gRANTORField = value
            End Set
        End Property

        ''' <summary>
        ''' Same flat layout as GRANTOR. PRIA_DOCUMENTGRANTEE carries only name, entity indicator
        ''' and sequence attributes, none of the address fields of PRIA_GRANTEE_Type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("GRANTEE")> _
        Public Property GRANTEE() As PRIA_DOCUMENTGRANTEE()

            Get
                Return Me.gRANTEEField
            End Get
            Set(ByVal value As PRIA_DOCUMENTGRANTEE())
                Me.gRANTEEField = value
            End Set
        End Property


        <System.Xml.Serialization.XmlElementAttribute("EXECUTION")> _
        Public Property EXECUTION() As PRIA_DOCUMENTEXECUTION()

            Get
                Return Me.eXECUTIONField
            End Get
            Set(ByVal value As PRIA_DOCUMENTEXECUTION())
                Me.eXECUTIONField = value
            End Set
        End Property

        ''' <summary>
        ''' Only an XmlArrayItem attribute is given here, so unlike the flat lists this one is
        ''' nested. A single wrapper element named PARTIES, after the property, holds one
        ''' _PREPARED_BY_PARTY element per item; two preparers give one PARTIES element with two
        ''' children. IsNullable False means Nothing items are skipped rather than written as nil,
        ''' and renaming the property renames the wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("_PREPARED_BY_PARTY", GetType(PRIA_DOCUMENTPARTIES_PREPARED_BY_PARTY), IsNullable:=False)> _
        Public Property PARTIES() As PRIA_DOCUMENTPARTIES_PREPARED_BY_PARTY()

            Get
                Return Me.pARTIESField
            End Get
            Set(ByVal value As PRIA_DOCUMENTPARTIES_PREPARED_BY_PARTY())
                Me.pARTIESField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("MORTGAGE_CONSIDERATION")> _
        Public Property MORTGAGE_CONSIDERATION() As PRIA_DOCUMENTMORTGAGE_CONSIDERATION()

            Get
                Return Me.mORTGAGE_CONSIDERATIONField
            End Get
            Set(ByVal value As PRIA_DOCUMENTMORTGAGE_CONSIDERATION())
                Me.mORTGAGE_CONSIDERATIONField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("CONSIDERATION")> _
        Public Property CONSIDERATION() As PRIA_DOCUMENTCONSIDERATION()

            Get
                Return Me.cONSIDERATIONField
            End Get
            Set(ByVal value As PRIA_DOCUMENTCONSIDERATION())
                Me.cONSIDERATIONField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("ASSOCIATED_DOCUMENT")> _
        Public Property ASSOCIATED_DOCUMENT() As PRIA_DOCUMENTASSOCIATED_DOCUMENT()

            Get
                Return Me.aSSOCIATED_DOCUMENTField
            End Get
            Set(ByVal value As PRIA_DOCUMENTASSOCIATED_DOCUMENT())
                Me.aSSOCIATED_DOCUMENTField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("RECORDING_ENDORSEMENT")> _
        Public Property RECORDING_ENDORSEMENT() As PRIA_DOCUMENTRECORDING_ENDORSEMENT()

            Get
                Return Me.rECORDING_ENDORSEMENTField
            End Get
            Set(ByVal value As PRIA_DOCUMENTRECORDING_ENDORSEMENT())
                Me.rECORDING_ENDORSEMENTField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("EMBEDDED_FILE")> _
        Public Property EMBEDDED_FILE() As PRIA_DOCUMENTEMBEDDED_FILE()

            Get
                Return Me.eMBEDDED_FILEField
            End Get
            Set(ByVal value As PRIA_DOCUMENTEMBEDDED_FILE())
                Me.eMBEDDED_FILEField = value
            End Set
        End Property

        ''' <summary>
        ''' _Code through _TypeOtherDescription are unnamed attributes, so each XML attribute name
        ''' equals its property name, leading underscore included.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _Code() As String

            Get
                Return Me._CodeField
            End Get
            Set(ByVal value As String)
                Me._CodeField = value
            End Set
        End Property

        ''' <summary>
        ''' Free text; nothing checks the version value when it is read.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _PRIAVersion() As String

            Get
                Return Me._PRIAVersionField
            End Get
            Set(ByVal value As String)
                Me._PRIAVersionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SequenceIdentifier() As String

            Get
                Return Me._SequenceIdentifierField
            End Get
            Set(ByVal value As String)
                Me._SequenceIdentifierField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _Type() As String

            Get
                Return Me._TypeField
            End Get
            Set(ByVal value As String)
                Me._TypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _TypeOtherDescription() As String

            Get
                Return Me._TypeOtherDescriptionField
            End Get
            Set(ByVal value As String)
                Me._TypeOtherDescriptionField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One grantee inside PRIA_DOCUMENT, made only of attributes and read only as a GRANTEE child.
    ''' Its entity indicator attribute is _NonPersonEntityIndicator, with an underscore, while
    ''' PRIA_GRANTEE_Type uses NonPersonEntityIndicator, so the two classes do not read each other's
    ''' value for that attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.pria.us/PRIA_DOCUMENT")> _
    Public Class PRIA_DOCUMENTGRANTEE

        Private _FirstNameField As String

        Private _LastNameField As String

        Private _NonPersonEntityIndicatorField As String

        Private _SequenceIdentifierField As String

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _FirstName() As String

            Get
                Return Me._FirstNameField
            End Get
            Set(ByVal value As String)
                Me._FirstNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _LastName() As String

            Get
                Return Me._LastNameField
            End Get
            Set(ByVal value As String)
                Me._LastNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _NonPersonEntityIndicator() As String

            Get
                Return Me._NonPersonEntityIndicatorField
            End Get
            Set(ByVal value As String)
                Me._NonPersonEntityIndicatorField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SequenceIdentifier() As String

            Get
                Return Me._SequenceIdentifierField
            End Get
            Set(ByVal value As String)
                Me._SequenceIdentifierField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One item under the PARTIES wrapper: the preparer's address, name, routing address and
    ''' telephone number, all as unnamed text attributes. The name exists only as one unparsed
    ''' string here, with no separate name-part fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.pria.us/PRIA_DOCUMENT")> _
    Public Class PRIA_DOCUMENTPARTIES_PREPARED_BY_PARTY

        Private _CityField As String

        Private _PostalCodeField As String

        Private _StateField As String

        Private _StreetAddressField As String

        Private _StreetAddress2Field As String

        Private _UnparsedNameField As String

        Private _ElectronicRoutingAddressField As String

        Private _TelephoneNumberField As String

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _City() As String

            Get
                Return Me._CityField
            End Get
            Set(ByVal value As String)
                Me._CityField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _PostalCode() As String

            Get
                Return Me._PostalCodeField
            End Get
            Set(ByVal value As String)
                Me._PostalCodeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _State() As String

            Get
                Return Me._StateField
            End Get
            Set(ByVal value As String)
                Me._StateField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetAddress() As String

            Get
                Return Me._StreetAddressField
            End Get
            Set(ByVal value As String)
                Me._StreetAddressField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetAddress2() As String

            Get
                Return Me._StreetAddress2Field
            End Get
            Set(ByVal value As String)
                Me._StreetAddress2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _UnparsedName() As String

            Get
                Return Me._UnparsedNameField
            End Get
            Set(ByVal value As String)
                Me._UnparsedNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _ElectronicRoutingAddress() As String

            Get
                Return Me._ElectronicRoutingAddressField
            End Get
            Set(ByVal value As String)
                Me._ElectronicRoutingAddressField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _TelephoneNumber() As String

            Get
                Return Me._TelephoneNumberField
            End Get
            Set(ByVal value As String)
                Me._TelephoneNumberField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Recording result for the document: instrument number, page count, recorded date and time,
    ''' plus a flat list of _FEES child elements. Date, time and page count arrive as strings, so
    ''' the caller parses them and has to handle Nothing when an attribute was absent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.pria.us/PRIA_DOCUMENT")> _
    Public Class PRIA_DOCUMENTRECORDING_ENDORSEMENT

        Private _FEESField() As PRIA_DOCUMENTRECORDING_ENDORSEMENT_FEES

        Private _InstrumentNumberField As String

        Private _NumberOfPagesField As String

        Private _RecordedDateField As String

        Private _RecordedTimeField As String

        ''' <summary>
        ''' Each fee is a separate sibling _FEES element; the array stays Nothing when there are
        ''' none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("_FEES")> _
        Public Property _FEES() As PRIA_DOCUMENTRECORDING_ENDORSEMENT_FEES()

            Get
                Return Me._FEESField
            End Get
            Set(ByVal value As PRIA_DOCUMENTRECORDING_ENDORSEMENT_FEES())
                Me._FEESField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _InstrumentNumber() As String

            Get
                Return Me._InstrumentNumberField
            End Get
            Set(ByVal value As String)
                Me._InstrumentNumberField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _NumberOfPages() As String

            Get
                Return Me._NumberOfPagesField
            End Get
            Set(ByVal value As String)
                Me._NumberOfPagesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _RecordedDate() As String

            Get
                Return Me._RecordedDateField
            End Get
            Set(ByVal value As String)
                Me._RecordedDateField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _RecordedTime() As String

            Get
                Return Me._RecordedTimeField
            End Get
            Set(ByVal value As String)
                Me._RecordedTimeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One embedded document: its content is the text of a DOCUMENT child element, and its encoding
    ''' type, page count and sequence are attributes. The content stays the raw string, so any
    ''' decoding according to _EncodingType is left to the caller.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.pria.us/PRIA_DOCUMENT")> _
    Public Class PRIA_DOCUMENTEMBEDDED_FILE

        Private dOCUMENTField As String

        Private _EncodingTypeField As String

        Private _NumberOfPagesField As String

        Private _SequenceIdentifierField As String

        ''' <summary>
        ''' Form Unqualified writes, and expects on read, a DOCUMENT element with no namespace, even
        ''' though the surrounding elements sit in the PRIA_DOCUMENT namespace. A DOCUMENT element
        ''' placed in that namespace is not matched, and this property stays Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property DOCUMENT() As String

            Get
                Return Me.dOCUMENTField
            End Get
            Set(ByVal value As String)
                Me.dOCUMENTField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _EncodingType() As String

            Get
                Return Me._EncodingTypeField
            End Get
            Set(ByVal value As String)
                Me._EncodingTypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _NumberOfPages() As String

            Get
                Return Me._NumberOfPagesField
            End Get
            Set(ByVal value As String)
                Me._NumberOfPagesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SequenceIdentifier() As String

            Get
                Return Me._SequenceIdentifierField
            End Get
            Set(ByVal value As String)
                Me._SequenceIdentifierField = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Root of the response envelope, in the response namespace: a flat list of RESPONSE elements
    ''' and a PRIAVersionID attribute. A document whose root is in the PRIA_DOCUMENT namespace does
    ''' not match this root and is read with PRIA_DOCUMENT instead.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.pria.us/response"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.pria.us/response", IsNullable:=False)> _
    Public Class RESPONSE_GROUP

        Private rESPONSEField() As RESPONSE_GROUPRESPONSE

        Private pRIAVersionIDField As String

        ''' <summary>
        ''' Each RESPONSE is a separate sibling element directly under the root; the array stays
        ''' Nothing when none appear.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RESPONSE")> _
        Public Property RESPONSE() As RESPONSE_GROUPRESPONSE()

            Get
                Return Me.rESPONSEField
            End Get
            Set(ByVal value As RESPONSE_GROUPRESPONSE())
                Me.rESPONSEField = value
            End Set
        End Property

        ''' <summary>
        ''' The attribute is named PRIAVersionID exactly, with no leading underscore, unlike the
        ''' document's _PRIAVersion.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property PRIAVersionID() As String

            Get
                Return Me.pRIAVersionIDField
            End Get
            Set(ByVal value As String)
                Me.pRIAVersionIDField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One response entry that joins both vocabularies: its PRIA_DOCUMENT child is in the document
    ''' namespace, while its other children stay in the response namespace. It holds at most one
    ''' document, but status, transaction identifier and reference are each flat lists.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.pria.us/response")> _
    Public Class RESPONSE_GROUPRESPONSEPRIA_RESPONSE

        Private pRIA_DOCUMENTField As PRIA_DOCUMENT

        Private tRANSACTION_IDENTIFIERField() As RESPONSE_GROUPRESPONSEPRIA_RESPONSETRANSACTION_IDENTIFIER

        Private sTATUSField() As RESPONSE_GROUPRESPONSEPRIA_RESPONSESTATUS

        Private tRANSACTION_REFERENCEField() As RESPONSE_GROUPRESPONSEPRIA_RESPONSETRANSACTION_REFERENCE

        Private _TypeField As String

        Private sequenceIdentifierField As String

        ''' <summary>
        ''' The namespace override matters. Without it, the element would be looked up in the
        ''' response namespace, an incoming document would be skipped, and this would stay Nothing.
        ''' The element name comes from the property name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.pria.us/PRIA_DOCUMENT")> _
        Public Property PRIA_DOCUMENT() As PRIA_DOCUMENT

            Get
                Return Me.pRIA_DOCUMENTField
            End Get
            Set(ByVal value As PRIA_DOCUMENT)
                Me.pRIA_DOCUMENTField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("TRANSACTION_IDENTIFIER")> _
        Public Property TRANSACTION_IDENTIFIER() As RESPONSE_GROUPRESPONSEPRIA_RESPONSETRANSACTION_IDENTIFIER()

            Get
                Return Me.tRANSACTION_IDENTIFIERField
            End Get
            Set(ByVal value As RESPONSE_GROUPRESPONSEPRIA_RESPONSETRANSACTION_IDENTIFIER())
                Me.tRANSACTION_IDENTIFIERField = value
            End Set
        End Property

        ''' <summary>
        ''' Flat list; a response without any STATUS element leaves this Nothing rather than an
        ''' empty array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("STATUS")> _
        Public Property STATUS() As RESPONSE_GROUPRESPONSEPRIA_RESPONSESTATUS()

            Get
                Return Me.sTATUSField
            End Get
            Set(ByVal value As RESPONSE_GROUPRESPONSEPRIA_RESPONSESTATUS())
                Me.sTATUSField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("TRANSACTION_REFERENCE")> _
        Public Property TRANSACTION_REFERENCE() As RESPONSE_GROUPRESPONSEPRIA_RESPONSETRANSACTION_REFERENCE()

            Get
                Return Me.tRANSACTION_REFERENCEField
            End Get
            Set(ByVal value As RESPONSE_GROUPRESPONSEPRIA_RESPONSETRANSACTION_REFERENCE())
                Me.tRANSACTION_REFERENCEField = value
            End Set
        End Property

        ''' <summary>
        ''' Attribute named _Type, with the underscore, because no name is given.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _Type() As String

            Get
                Return Me._TypeField
            End Get
            Set(ByVal value As String)
                Me._TypeField = value
            End Set
        End Property

        ''' <summary>
        ''' This attribute is SequenceIdentifier without an underscore, while the document classes
        ''' use _SequenceIdentifier.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property SequenceIdentifier() As String

            Get
                Return Me.sequenceIdentifierField
            End Get
            Set(ByVal value As String)
                Me.sequenceIdentifierField = value
            End Set
        End Property
    End Class

End Namespace
