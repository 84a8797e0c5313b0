' The database an item reads and writes through, under the name the court business classes use.
Partial Public MustInherit Class FENRIZABaseClassItem

  ''' <summary>The item's database (its own, else the global class's Database).</summary>
  Public ReadOnly Property DBUtility() As FENRIZADataBase
    Get
      Return Me._DB
    End Get
  End Property

End Class
