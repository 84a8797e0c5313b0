Imports System.Runtime.Serialization

''' <summary>
''' The attribute declares no members, so it marks its target by its presence alone.
''' </summary>
<Serializable>
<DataContract>
Public Class SignatureFieldAttribute
	Inherits Attribute
End Class
