Imports FENRIZA.SharedRemoting
Imports System.ComponentModel
Imports System.IO
Imports System.Xml.Serialization
Imports System.Text
<Description("Stores sentencing templates by judge and statute. - Individual Row Class for the tblSentencingTemplate Table")> _
Public Class cSentencingTemplate
    Inherits cBaseSentencingTemplate

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.new(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns the template in a cSentencingInfo object
    ''' </summary>
    Public Function GetSentencingInfo() As cSentencingInfo
        ' An empty template gives Nothing rather than an empty cSentencingInfo.
        If Template.Length > 0 Then
            Return DeserializeResponse(Template)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Saves pSentencingInfo as a template
    ''' </summary>
    Public Sub SaveTemplate(pSentencingInfo As cSentencingInfo)
        ' A Nothing argument neither changes nor saves the row.
        If pSentencingInfo IsNot Nothing Then
            Template = SerializeTemplate(pSentencingInfo)
            Save()
        End If
    End Sub

    ''' <summary>
    ''' Serializes a cSentencingInfo object to a string.
    ''' </summary>
    ''' <param name="psi">cSentencingInfo object</param>
    Private Function SerializeTemplate(ByVal psi As cSentencingInfo) As String
        ' The judge, statute and presentation IDs are written into the caller's object before
        ' serializing, so the stored XML carries this row's keys.
        If psi IsNot Nothing Then
            psi.TemplateJudgeID = JudgeID
            psi.TemplateStatuteID = StatuteID
            psi.TemplateSentencingPresentationID = SentencingPresentationID
            Dim xml As String = String.Empty
            Dim xmlSerializer As XmlSerializer = Nothing
            Using strWriter As MemoryStream = New MemoryStream
                xmlSerializer = New XmlSerializer(GetType(cSentencingInfo))
                xmlSerializer.Serialize(strWriter, psi)
                ' The serializer writes UTF-8 bytes, so they are decoded as UTF-8 for the stored
                ' text.
                xml = System.Text.Encoding.UTF8.GetString(strWriter.ToArray())
            End Using
            ' When psi is Nothing the function returns Nothing.
            Return xml
        Else
            'nothing to do
        End If
    End Function

    ''' <summary>
    ''' Deserializes a template string into a cSentencingInfo object.
    ''' </summary>
    ''' <remarks>Expects text for the response.</remarks>
    Private Function DeserializeResponse(xml As String) As cSentencingInfo
        Dim xmlSerializer As XmlSerializer = Nothing
        Dim msgResponse As cSentencingInfo = Nothing
        ' Any parse failure returns Nothing, the same result as an empty template.
        Try
            xmlSerializer = New XmlSerializer(GetType(cSentencingInfo))
            Dim strReader As New StringReader(xml)
            msgResponse = TryCast(xmlSerializer.Deserialize(strReader), cSentencingInfo)
            xmlSerializer = Nothing
        Catch ex As Exception
            'do nothing
        End Try
        Return msgResponse
    End Function

End Class
