Namespace Attributes

  ''' <summary>
  ''' Marks a property of a FENRIZABaseClassItem that holds a child collection loaded from
  ''' ChildTableName by LinkFieldName = the item's ID. AutoLoad: loaded with the item. AutoSave: saved,
  ''' deleted and given the new ID together with the item.
  ''' </summary>
  <AttributeUsage(AttributeTargets.Property, AllowMultiple:=False, Inherited:=True)> _
  Public Class ChildTable
    Inherits Attribute

    Private _ChildTableName As String = String.Empty
    Private _LinkFieldName As String = String.Empty
    Private _AutoLoad As Boolean = True
    Private _AutoSave As Boolean = True

    Public Sub New(ByVal psChildTableName As String, ByVal psLinkFieldName As String, _
                   Optional ByVal pbAutoLoad As Boolean = True, Optional ByVal pbAutoSave As Boolean = True)
      MyBase.New()
      _ChildTableName = If(psChildTableName, String.Empty)
      _LinkFieldName = If(psLinkFieldName, String.Empty)
      _AutoLoad = pbAutoLoad
      _AutoSave = pbAutoSave
    End Sub

    Public ReadOnly Property ChildTableName() As String
      Get
        Return _ChildTableName
      End Get
    End Property

    Public ReadOnly Property LinkFieldName() As String
      Get
        Return _LinkFieldName
      End Get
    End Property

    Public Property AutoLoad() As Boolean
      Get
        Return _AutoLoad
      End Get
      Set(ByVal value As Boolean)
        _AutoLoad = value
      End Set
    End Property

    Public Property AutoSave() As Boolean
      Get
        Return _AutoSave
      End Get
      Set(ByVal value As Boolean)
        _AutoSave = value
      End Set
    End Property

  End Class

End Namespace
