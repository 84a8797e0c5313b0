' Describes, for System.Xml.Serialization, an XML document whose COWIMAGEDATA root holds one
' IMAGEINFO element, whose child elements carry each record and case field as text.
Imports System.Xml.Serialization
Public Class Laserfiche

End Class

<XmlRoot("COWIMAGEDATA")>
Public Class LaserficheImageRequest
    <XmlElement("IMAGEINFO")>
    Public Property ImageInfo() As LaserficheImageInfo
End Class

Public Class LaserficheImageInfo

    ''' <summary>
    ''' An XmlElement with no name makes the serializer use the property name, so renaming a
    ''' property changes its element name.
    ''' </summary>
    <XmlElement()>
    Public Property RecordType() As String
    <XmlElement()>
    Public Property ActionType() As String
    <XmlElement()>
    Public Property FiledDate() As String
    <XmlElement()>
    Public Property CaseType() As String
    <XmlElement()>
    Public Property CourtCaseNumber() As String
    <XmlElement()>
    Public Property CitationNumber() As String
    <XmlElement()>
    Public Property ProbationNumber() As String
    <XmlElement()>
    Public Property TagNumber() As String
    <XmlElement()>
    Public Property DLState() As String
    <XmlElement()>
    Public Property DLNumber() As String
    <XmlElement()>
    Public Property SSN() As String
End Class
