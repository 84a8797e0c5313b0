' Provides an eRecordPackage whose operations all return fixed negative results without contacting
' any service: booleans come back False, strings come back empty and object results come back
' Nothing. Only PackageNode keeps state, storing whatever node a caller assigns, so choosing this
' package through Recording yields an object whose submits and retrievals always report failure.
Imports eRecord.Main

Namespace Business
	Public Class FENRIZA
		Inherits eRecordPackage

		Private _packageNode As System.Xml.XmlNode

		Public Sub New()

		End Sub

		''' <summary>
		''' This is a plain backing store. Nothing in this class reads the node, so assigning it has
		''' no effect on any other member.
		''' </summary>
		Public Overrides Property PackageNode As System.Xml.XmlNode
			Get
				Return _packageNode
			End Get
			Set(value As System.Xml.XmlNode)
				_packageNode = value
			End Set
		End Property

        Public Overrides Function ToString() As String
            Return String.Empty
        End Function

        ''' <summary>
        ''' The certificate argument is left untouched and False is returned, so callers must treat
        ''' the ByRef array as not filled.
        ''' </summary>
        Public Overrides Function CountyCertificate(ByRef certificate As Byte()) As Boolean
			Return False
		End Function

		Public Overrides Function DocumentTypes(ByRef dateStamp As String) As String
			Return String.Empty
		End Function

		Public Overrides Function RequiredFields(documentType As String) As DataSet
			Return Nothing
		End Function

		Public Overrides Function Retrieve(referenceNumber As Object) As Boolean
			Return False
		End Function

		Public Overrides Function GetStatus(referenceNumber As Object) As String
			Return String.Empty
		End Function

		Public Overrides Function Submit(document As Xml.XmlDocument) As Boolean
			Return False
		End Function

		Public Overrides Function Submit(document As Xml.XmlDocument, Guid As String, sUrl As String) As Boolean
			Return False
		End Function

		Public Overrides Function Submit(doc As String, id As String, document As Xml.XmlDocument) As Boolean
			Return False
		End Function

		Public Overrides Function Submit() As Boolean
			Return False
		End Function

		Public Overrides Function Submit(wait As Boolean) As Boolean
			Return False
		End Function

		Public Overrides Function Submit(pckg As String, id As String) As Boolean
			Return False
		End Function

		Public Overrides Function Submit(document As Xml.XmlDocument, Guid As String) As Boolean
			Return False
		End Function

		Public Overrides Function Version() As String
			Return String.Empty
		End Function

        Public Overrides Function CheckForImageMatch(submittedXml As String, returnedFiles() As File) As Boolean
            Return False
        End Function

        Public Overrides Function CreateEndorsement(obj As Object, rawData As String) As RecordingEndorsement
            ' DirectCast throws InvalidCastException when obj is neither Nothing nor an XmlNode,
            ' so a wrong argument type fails here instead of returning Nothing.
            Dim rootNode As System.Xml.XmlNode = DirectCast(obj, System.Xml.XmlNode)
            Return Nothing
        End Function
    End Class
End Namespace
