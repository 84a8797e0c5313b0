' Turns DataSets and objects into strings and back again. DataSets travel as UTF-8 XML that
' carries its own schema. Objects travel either as Base64 text from binary serialization or as
' XmlSerializer text. SerializeObjectToText removes the UTF-16 XML declaration, and
' DeserializeObject puts it back when it is missing, so the two work as a pair. All members are
' shared and keep no state.
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Text
Imports System.Xml.Serialization

Public Class Serialization

    Public Shared Function SerializeDataset(input As DataSet) As String


        Dim strm As New MemoryStream()
        ' Data is written with its schema inline.
        input.WriteXml(strm, XmlWriteMode.WriteSchema)
        Dim enc As New System.Text.UTF8Encoding()
        ' The XML bytes are decoded as UTF-8, and DeserializeDataset encodes the string back with
        ' the same encoding.
        Return enc.GetString(strm.ToArray())

    End Function

    Public Shared Function DeserializeDataset(input As String) As DataSet

        Dim strm As New MemoryStream()
        Dim enc As New System.Text.UTF8Encoding()
        strm = New MemoryStream(enc.GetBytes(input))
        Dim ds As New DataSet()

        ' Auto reads the inline schema when present, keeping column types and empty tables,
        ' and otherwise infers the columns from the XML alone.
        ds.ReadXml(strm, System.Data.XmlReadMode.Auto)
        Return ds


    End Function

    Public Shared Function SerializeObject(input As Object) As String


        Dim bf As New BinaryFormatter()

        Using ms As New MemoryStream()
            bf.Serialize(ms, input)
            ms.Position = 0

            ' ToArray copies the whole buffer whatever the stream position is.
            Return Convert.ToBase64String(ms.ToArray())

        End Using


    End Function

    Public Shared Function SerializeObjectToText(input As Object) As String

        Dim serializer As New XmlSerializer(input.GetType())
        Dim xwout As New StringWriter(New StringBuilder())

        serializer.Serialize(xwout, input)
        Dim sRet As StringBuilder = xwout.GetStringBuilder()
        ' The match is exact text, so a declaration with other attributes or spacing stays in the
        ' output.
        sRet.Replace("<?xml version=""1.0"" encoding=""utf-16""?>", "")
        Return sRet.ToString.Trim

    End Function

    Public Shared Function UTF8ByteArrayToString(characters As Byte()) As String

        Dim encoding As New UTF8Encoding()
        Return encoding.GetString(characters)
    End Function
    Public Shared Function StringToUTF8ByteArray(ByVal psXmlString As String) As Byte()
        Dim encoding As New UTF8Encoding()
        Return encoding.GetBytes(psXmlString)
    End Function

    Public Shared Function DeserializeObject(input As String, OutputType As Type) As [Object]


        Dim serializer As New XmlSerializer(OutputType)
        ' An ordinal prefix test after trimming leading whitespace decides whether the header
        ' removed by SerializeObjectToText must be restored.
        If Not input.TrimStart().StartsWith("<?xml", StringComparison.Ordinal) Then
            input = "<?xml version=""1.0"" encoding=""utf-16""?>" + vbCrLf + input
        End If
        Dim reader As StringReader = New StringReader(input)

        Return serializer.Deserialize(reader)

    End Function

End Class
