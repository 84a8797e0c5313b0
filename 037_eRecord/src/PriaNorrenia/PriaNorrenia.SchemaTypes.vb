' Schema types of the PRIA eRecording standard that the generated classes of this namespace use but
' that were declared nowhere: written from their callers, with the schema's XML names and only the
' members the code uses.
Namespace PriaNorrenia

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="HartIC_eRecording_PRIA_in-schema")>
    Public Enum RECORDED_DOCUMENT_Type
        Other
    End Enum

End Namespace
