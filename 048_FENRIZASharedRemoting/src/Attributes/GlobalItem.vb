Namespace Attributes

  ''' <summary>
  ''' Marks a cached lookup collection of the global class with the table it is loaded from, so that
  ''' the cache of one table can be cleared. SubType narrows a shared table (e.g. tblParty rows of one
  ''' party type).
  ''' </summary>
  <AttributeUsage(AttributeTargets.Property, AllowMultiple:=False, Inherited:=True)> _
  Public Class GlobalItem
    Inherits Attribute

    Private _TableName As String = String.Empty
    Private _IsSingleItem As Boolean = False
    Private _SubType As String = String.Empty

    Public Sub New(ByVal psTableName As String, ByVal pbIsSingleItem As Boolean)
      MyBase.New()
      _TableName = If(psTableName, String.Empty)
      _IsSingleItem = pbIsSingleItem
    End Sub

    Public ReadOnly Property TableName() As String
      Get
        Return _TableName
      End Get
    End Property

    ''' <summary>True when the global holds one row rather than a collection.</summary>
    Public ReadOnly Property IsSingleItem() As Boolean
      Get
        Return _IsSingleItem
      End Get
    End Property

    Public Property SubType() As String
      Get
        Return _SubType
      End Get
      Set(ByVal value As String)
        _SubType = value
      End Set
    End Property

  End Class

End Namespace
