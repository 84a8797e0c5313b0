Imports System.Web.Services.Protocols

''' <summary>
''' Reads what a web service put into a SoapException: the kind of server exception (Description,
''' e.g. "AccessDeniedException") and its own message.
''' An ASMX service reports an unhandled server exception as
''' "Server was unable to process request. ---&gt; Some.Namespace.TypeName: message"; a service may also
''' send a detail element holding Description and Message elements, which win when present.
''' </summary>
Public Class SoapExceptionHelper

    Private Const ServerArrow As String = "--->"

    Private ReadOnly _Description As String = ""
    Private ReadOnly _Message As String = ""

    Public Sub New(ByVal pException As SoapException)
        If pException Is Nothing Then Throw New ArgumentNullException("pException")

        _Message = If(pException.Message, "")
        If pException.Code IsNot Nothing Then _Description = pException.Code.Name

        ' The text after the last arrow is "TypeName: message" of the innermost server exception.
        Dim liArrow As Integer = _Message.LastIndexOf(ServerArrow, StringComparison.Ordinal)
        If liArrow >= 0 Then
            Dim lsInner As String = _Message.Substring(liArrow + ServerArrow.Length).Trim
            Dim liColon As Integer = lsInner.IndexOf(":"c)
            Dim lsType As String = If(liColon >= 0, lsInner.Substring(0, liColon), lsInner).Trim
            If lsType.Length > 0 AndAlso lsType.IndexOf(" "c) < 0 Then
                _Description = lsType.Substring(lsType.LastIndexOf("."c) + 1)
                _Message = If(liColon >= 0, lsInner.Substring(liColon + 1).Trim, "")
            End If
        End If

        If pException.Detail IsNot Nothing Then
            For Each oNode As Xml.XmlNode In pException.Detail.ChildNodes
                If String.Equals(oNode.LocalName, "Description", StringComparison.OrdinalIgnoreCase) Then _Description = oNode.InnerText.Trim
                If String.Equals(oNode.LocalName, "Message", StringComparison.OrdinalIgnoreCase) Then _Message = oNode.InnerText.Trim
            Next
        End If
    End Sub

    ''' <summary>Short name of the server exception type (or the SOAP fault code when there is none).</summary>
    Public ReadOnly Property Description As String
        Get
            Return _Description
        End Get
    End Property

    ''' <summary>The server exception's own message.</summary>
    Public ReadOnly Property Message As String
        Get
            Return _Message
        End Get
    End Property
End Class
