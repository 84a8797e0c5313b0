' Describes the recording endorsement for a recorded document. Volume/page references and
' exemptions are written as repeated child elements, while fees and the signature are single child
' elements. Instrument number, page count, volume, recording date, county, state and sequence are
' attributes. Numeric and date values are held as strings, so the serializer writes them exactly
' as given and does not check their format. The volume type is an enumeration whose output is
' controlled by a separate Specified flag.
Imports System.CodeDom.Compiler
Imports System.Security.Cryptography
Imports System.Xml.Serialization

Namespace Pria242
<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class PRIA_RECORDING_ENDORSEMENT_Type

	''' <summary>
	''' Each PRIA_VOLUME_PAGE_Type entry becomes its own _VOLUME_PAGE element with no wrapping
	''' element, and it is written before the _FEES element because of declaration order.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute("_VOLUME_PAGE")> _
	Public Property _VOLUME_PAGE() As PRIA_VOLUME_PAGE_Type()
		Get
			Return Me._VOLUME_PAGEField
		End Get
		Set(ByVal value As PRIA_VOLUME_PAGE_Type())
			Me._VOLUME_PAGEField = value
		End Set
	End Property

	''' <summary>
	''' With no XML attribute applied, this is written as one child element named _FEES, holding the
	''' fee list and total from PRIA_RECORDING_ENDORSEMENT_FEES_Type; it is omitted when Nothing.
	''' </summary>
	Public Property _FEES() As PRIA_RECORDING_ENDORSEMENT_FEES_Type
		Get
			Return Me._FEESField
		End Get
		Set(ByVal value As PRIA_RECORDING_ENDORSEMENT_FEES_Type)
			Me._FEESField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute("_EXEMPTIONS")> _
	Public Property _EXEMPTIONS() As PRIA_RECORDING_ENDORSEMENT_EXEMPTIONS_Type()
		Get
			Return Me._EXEMPTIONSField
		End Get
		Set(ByVal value As PRIA_RECORDING_ENDORSEMENT_EXEMPTIONS_Type())
			Me._EXEMPTIONSField = value
		End Set
	End Property

	''' <summary>
	''' Written as a single _SIGNATURE element after the _EXEMPTIONS elements, and omitted when
	''' Nothing.
	''' </summary>
	Public Property _SIGNATURE() As MISMO_SIGNATURE_TYPE
		Get
			Return Me._SIGNATUREField
		End Get
		Set(ByVal value As MISMO_SIGNATURE_TYPE)
			Me._SIGNATUREField = value
		End Set
	End Property

	''' <summary>
	''' DataType ID marks this as an xs:ID attribute, so the value has to be a valid XML name, such
	''' as one starting with a letter and containing no spaces; a value like "1 A" is rejected when
	''' the object is serialized.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
	Public Property _ID() As String
		Get
			Return Me._IDField
		End Get
		Set(ByVal value As String)
			Me._IDField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _Identifier() As String
		Get
			Return Me._IdentifierField
		End Get
		Set(ByVal value As String)
			Me._IdentifierField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _OfficersName() As String
		Get
			Return Me._OfficersNameField
		End Get
		Set(ByVal value As String)
			Me._OfficersNameField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _InstrumentNumberIdentifier() As String
		Get
			Return Me._InstrumentNumberIdentifierField
		End Get
		Set(ByVal value As String)
			Me._InstrumentNumberIdentifierField = value
		End Set
	End Property

	''' <summary>
	''' Kept as a string, so a value such as "12" or "twelve" is written unchanged; anything reading
	''' it as a number has to parse and check it.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _PagesCount() As String
		Get
			Return Me._PagesCountField
		End Get
		Set(ByVal value As String)
			Me._PagesCountField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _Volume() As String
		Get
			Return Me._VolumeField
		End Get
		Set(ByVal value As String)
			Me._VolumeField = value
		End Set
	End Property

	''' <summary>
	''' An enumeration value is written as the text of its member, but only while
	''' _VolumeTypeSpecified is True; otherwise the attribute is left out even when this holds a
	''' value.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _VolumeType() As PRIA_RecordingEndorsementVolumeTypeEnumerated
		Get
			Return Me._VolumeTypeField
		End Get
		Set(ByVal value As PRIA_RecordingEndorsementVolumeTypeEnumerated)
			Me._VolumeTypeField = value
		End Set
	End Property

	''' <summary>
	''' The serializer pairs this flag with _VolumeType by its name. It defaults to False, so
	''' callers must set it to True after assigning _VolumeType, or the volume type never appears in
	''' the XML. When reading, it becomes True only if the attribute was present.
	''' </summary>
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public Property _VolumeTypeSpecified() As Boolean
		Get
			Return Me._VolumeTypeFieldSpecified
		End Get
		Set(ByVal value As Boolean)
			Me._VolumeTypeFieldSpecified = value
		End Set
	End Property

	''' <summary>
	''' Stored separately from _VolumeType and written whenever it is not Nothing, regardless of
	''' which enumeration value is chosen or whether that value is written at all.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _VolumeTypeOtherDescription() As String
		Get
			Return Me._VolumeTypeOtherDescriptionField
		End Get
		Set(ByVal value As String)
			Me._VolumeTypeOtherDescriptionField = value
		End Set
	End Property

	''' <summary>
	''' Kept as a string rather than a date, so no date or time format is applied or checked during
	''' serialization.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _RecordedDateTime() As String
		Get
			Return Me._RecordedDateTimeField
		End Get
		Set(ByVal value As String)
			Me._RecordedDateTimeField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _RecordedCounty() As String
		Get
			Return Me._RecordedCountyField
		End Get
		Set(ByVal value As String)
			Me._RecordedCountyField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _RecordedState() As String
		Get
			Return Me._RecordedStateField
		End Get
		Set(ByVal value As String)
			Me._RecordedStateField = value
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

	Private _VOLUME_PAGEField() As PRIA_VOLUME_PAGE_Type

	Private _FEESField As PRIA_RECORDING_ENDORSEMENT_FEES_Type

	Private _EXEMPTIONSField() As PRIA_RECORDING_ENDORSEMENT_EXEMPTIONS_Type

	Private _SIGNATUREField As MISMO_SIGNATURE_TYPE

	Private _IDField As String

	Private _IdentifierField As String

	Private _OfficersNameField As String

	Private _InstrumentNumberIdentifierField As String

	Private _PagesCountField As String

	Private _VolumeField As String

	Private _VolumeTypeField As PRIA_RecordingEndorsementVolumeTypeEnumerated

	Private _VolumeTypeFieldSpecified As Boolean

	Private _VolumeTypeOtherDescriptionField As String

	Private _RecordedDateTimeField As String

	Private _RecordedCountyField As String

	Private _RecordedStateField As String

	Private _SequenceIdentifierField As String

End Class

End Namespace
