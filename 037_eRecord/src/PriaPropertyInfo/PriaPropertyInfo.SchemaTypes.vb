' Schema types of the PRIA eRecording standard that the generated classes of this namespace use but
' that were declared nowhere: written from their callers, with the schema's XML names and only the
' members the code uses.
Namespace PriaPropertyInfo

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.pria.us/PRIA_DOCUMENT")>
    Partial Public Class PRIA_DOCUMENTASSOCIATED_DOCUMENT
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.pria.us/PRIA_DOCUMENT")>
    Partial Public Class PRIA_DOCUMENTCONSIDERATION
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.pria.us/PRIA_DOCUMENT")>
    Partial Public Class PRIA_DOCUMENTEXECUTION
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.pria.us/PRIA_DOCUMENT")>
    Partial Public Class PRIA_DOCUMENTGRANTOR
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.pria.us/PRIA_DOCUMENT")>
    Partial Public Class PRIA_DOCUMENTMORTGAGE_CONSIDERATION
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.pria.us/PRIA_DOCUMENT")>
    Partial Public Class PRIA_DOCUMENTRECORDING_ENDORSEMENT_FEES
        ''' <summary>
        ''' _TotalAmount stays text, so the fee total is read exactly as written, with no number
        ''' parsing. It is an attribute of the fees element, in the namespace set on this type.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _TotalAmount As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.pria.us/response")>
    Partial Public Class RESPONSE_GROUPRESPONSE
        ''' <summary>
        ''' Each PRIA_RESPONSE child of the response becomes one array item, and all of them sit in
        ''' the response namespace set on this type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("PRIA_RESPONSE")>
        Public Property PRIA_RESPONSE As PRIA_RESPONSE()
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.pria.us/response")>
    Partial Public Class PRIA_RESPONSE
        ''' <summary>
        ''' No element name is given, so the child is named PRIA_DOCUMENT after the property. It is
        ''' read and written in the namespace given here, not the response namespace of its parent.
        ''' A PRIA_DOCUMENT element in the response namespace would not bind to it and would leave
        ''' the property Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.pria.us/PRIA_DOCUMENT")>
        Public Property PRIA_DOCUMENT As PRIA_DOCUMENT
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.pria.us/response")>
    Partial Public Class RESPONSE_GROUPRESPONSEPRIA_RESPONSESTATUS
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.pria.us/response")>
    Partial Public Class RESPONSE_GROUPRESPONSEPRIA_RESPONSETRANSACTION_IDENTIFIER
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.pria.us/response")>
    Partial Public Class RESPONSE_GROUPRESPONSEPRIA_RESPONSETRANSACTION_REFERENCE
    End Class

End Namespace
