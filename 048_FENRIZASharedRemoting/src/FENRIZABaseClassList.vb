''' <summary>
''' Base of the classes that cache a plain list of objects read through a FENRIZADataBase (rather
''' than a table-mapped FENRIZABaseClassCollection). Derived classes fill the list in Init.
''' </summary>
<Serializable()> _
Public MustInherit Class FENRIZABaseClassList
  Inherits System.Collections.CollectionBase
  Implements IDisposable

  ' Database object reference
  Protected _DB_ As FENRIZADataBase = Nothing
  Private _disposed As Boolean = False

  Public Sub New(ByVal pDB As FENRIZADataBase)
    MyBase.New()
    _DB_ = pDB
  End Sub

  Public Sub New()
    MyBase.New()
  End Sub

  ''' <summary>The database the list reads through.</summary>
  Public ReadOnly Property DBUtility() As FENRIZADataBase
    Get
      Return _DB_
    End Get
  End Property

  ''' <summary>Called by the derived constructors once the database and global pointer are set.</summary>
  Public Overridable Sub Init()
  End Sub

  Public ReadOnly Property IsDisposed() As Boolean
    Get
      Return _disposed
    End Get
  End Property

  Protected Overridable Sub Dispose(ByVal disposing As Boolean)
    If Not _disposed Then
      If disposing Then
        For Each loItem As Object In Me.InnerList
          If TypeOf loItem Is IDisposable Then DirectCast(loItem, IDisposable).Dispose()
        Next
        Me.InnerList.Clear()
      End If
      _DB_ = Nothing
    End If
    _disposed = True
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub

End Class
