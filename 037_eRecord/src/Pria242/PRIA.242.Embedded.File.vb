' Describes a file embedded in a submission: one DOCUMENT child element plus attributes for its
' ID, type, version, name, encoding, description, MIME type and page count. Several values appear
' twice, once with an unprefixed name and once with an underscore-prefixed name, as independent
' attributes that the class does not keep in step.
Imports System.CodeDom.Compiler
Imports System.Security.Cryptography
Imports System.Xml.Serialization

Namespace Pria242
<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class PRIA_EMBEDDED_FILE_Type

	''' <summary>
	''' With no XML attribute applied, this is written as a child element named DOCUMENT using the
	''' eRecord.Pria24 document type, and it is omitted when Nothing.
	''' </summary>
	Public Property DOCUMENT() As eRecord.Pria24.DOCUMENT_Type
		Get
			Return Me.dOCUMENTField
		End Get
		Set(ByVal value As eRecord.Pria24.DOCUMENT_Type)
			Me.dOCUMENTField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property ID() As String
		Get
			Return Me.idField
		End Get
		Set(ByVal value As String)
			Me.idField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property EmbeddedFileType() As String
		Get
			Return Me.embeddedFileTypeField
		End Get
		Set(ByVal value As String)
			Me.embeddedFileTypeField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property EmbeddedFileVersion() As String
		Get
			Return Me.embeddedFileVersionField
		End Get
		Set(ByVal value As String)
			Me.embeddedFileVersionField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property EmbeddedFileName() As String
		Get
			Return Me.embeddedFileNameField
		End Get
		Set(ByVal value As String)
			Me.embeddedFileNameField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property FileEncodingType() As String
		Get
			Return Me.fileEncodingTypeField
		End Get
		Set(ByVal value As String)
			Me.fileEncodingTypeField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property FileDescription() As String
		Get
			Return Me.fileDescriptionField
		End Get
		Set(ByVal value As String)
			Me.fileDescriptionField = value
		End Set
	End Property

	''' <summary>
	''' MIMEType and _MIMEType serialize as two separate attributes, and setting one leaves the
	''' other unchanged; the same holds for FileEncodingType and _EncodingType, and for
	''' FileDescription and _Description.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property MIMEType() As String
		Get
			Return Me.mIMETypeField
		End Get
		Set(ByVal value As String)
			Me.mIMETypeField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _MIMEType() As String
		Get
			Return Me.__MIMEType
		End Get
		Set(ByVal value As String)
			Me.__MIMEType = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _EncodingType() As String
		Get
			Return Me.__EncodingType
		End Get
		Set(ByVal value As String)
			Me.__EncodingType = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _Description() As String
		Get
			Return Me.__Description
		End Get
		Set(ByVal value As String)
			Me.__Description = value
		End Set
	End Property

	''' <summary>
	''' Being an Integer with no matching Specified flag, this attribute is always written, so an
	''' unset value appears as _NumberOfPages="0". On reading, a missing attribute leaves 0, and
	''' text that is not an integer makes deserialization fail.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _NumberOfPages() As Integer
		Get
			Return Me.__NumberOfPages
		End Get
		Set(ByVal value As Integer)
			Me.__NumberOfPages = value
		End Set
	End Property

	Private dOCUMENTField As eRecord.Pria24.DOCUMENT_Type

	Private idField As String

	Private embeddedFileTypeField As String

	Private embeddedFileVersionField As String

	Private embeddedFileNameField As String

	Private fileEncodingTypeField As String

	Private fileDescriptionField As String

	Private mIMETypeField As String

	Private __MIMEType As String

	Private __EncodingType As String

	Private __Description As String

	Private __NumberOfPages As Integer

End Class
End Namespace
