Namespace Attributes

  ''' <summary>
  ''' Marks a property of a FENRIZABaseClassItem that is filled from an extra column of the load query
  ''' (not a column of the table): the collection's load reads the column of the same name, when the
  ''' result has it, into the backing field "_" + name. It is never written back.
  ''' </summary>
  <AttributeUsage(AttributeTargets.Property, AllowMultiple:=False, Inherited:=True)> _
  Public Class QueryExtraColumn
    Inherits Attribute

    Private _ColumnName As String = String.Empty
    Private _DataType As DbType = DbType.String
    Private _Description As String = String.Empty

    Public Sub New(ByVal psColumnName As String, ByVal pDataType As DbType, Optional ByVal psDescription As String = "")
      MyBase.New()
      _ColumnName = If(psColumnName, String.Empty)
      _DataType = pDataType
      _Description = If(psDescription, String.Empty)
    End Sub

    Public ReadOnly Property ColumnName() As String
      Get
        Return _ColumnName
      End Get
    End Property

    Public ReadOnly Property DataType() As DbType
      Get
        Return _DataType
      End Get
    End Property

    Public ReadOnly Property Description() As String
      Get
        Return _Description
      End Get
    End Property

  End Class

End Namespace
