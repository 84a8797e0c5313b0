''' <summary>
''' The older collection base of the generated classes: a list of rows kept in memory (Collection),
''' searched by ID with Find. The global class given to the first collection becomes the shared
''' Global_ClassParent that rows and collections fall back to.
''' </summary>
<Serializable()> _
Public MustInherit Class FENRIZACollectionClass(Of T As FENRIZABaseClassItem)
  Implements IPTGCollectionBase

  Private ReadOnly _Collection As New List(Of T)

  Public Sub New()
    MyBase.New()
  End Sub

  Public Sub New(ByVal pGlobal As Object)
    MyBase.New()
    If Global_ClassParent Is Nothing Then
      Global_ClassParent = pGlobal
    End If
  End Sub

  ''' <summary>The rows held in memory.</summary>
  Public ReadOnly Property Collection() As List(Of T)
    Get
      Return _Collection
    End Get
  End Property

  Public ReadOnly Property Count() As Integer Implements IPTGCollectionBase.Count
    Get
      Return _Collection.Count
    End Get
  End Property

  ''' <summary>The first row in memory with this ID, or Nothing.</summary>
  Public Function Find(ByVal ID As Integer) As T
    For Each oItem As T In _Collection
      If oItem.ID = ID Then
        Return oItem
      End If
    Next
    Return Nothing
  End Function

End Class

''' <summary>A collection over the older collection base.</summary>
Public Interface IPTGCollectionBase
  ReadOnly Property Count() As Integer
End Interface

''' <summary>Holds the global class shared by the classes over the older collection base.</summary>
Public Module FENRIZACollectionGlobals
  Private _Global_ClassParent As Object = Nothing

  ''' <summary>The global class handed to the first collection built over FENRIZACollectionClass.</summary>
  Public Property Global_ClassParent() As Object
    Get
      Return _Global_ClassParent
    End Get
    Set(ByVal value As Object)
      _Global_ClassParent = value
    End Set
  End Property

  Private _DataBase_Parent As FENRIZADataBase = Nothing

  ''' <summary>The first database given a connection string (set by FENRIZADataBase.SetConnectionString).</summary>
  Public Property DataBase_Parent() As FENRIZADataBase
    Get
      Return _DataBase_Parent
    End Get
    Set(ByVal value As FENRIZADataBase)
      _DataBase_Parent = value
    End Set
  End Property
End Module
