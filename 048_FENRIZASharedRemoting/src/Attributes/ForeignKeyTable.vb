Namespace Attributes

  ''' <summary>
  ''' Marks a property that holds the rows of another table linked to this row (a child collection,
  ''' backed by a _FKT_ field) or, with ParentLink, the parent row this row points to (backed by a
  ''' _FKP_ field on the collection).
  ''' </summary>
  ''' <remarks>
  ''' Form: (LinkedTableName, LinkedFieldName, ParentTableName, ParentFieldName[, CascadeSave]),
  ''' with ParentLink usually named. A long form passes ParentLink as the eleventh argument; the five
  ''' arguments between CascadeSave and ParentLink in that form are accepted and not used.
  ''' LinkedFieldName is the column of the linked table that holds the parent's ID; a new parent's ID
  ''' is written into it before the linked rows are saved. CascadeSave: saving this row saves the
  ''' linked rows too.
  ''' </remarks>
  <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field, AllowMultiple:=False, Inherited:=True)> _
  Public Class ForeignKeyTable
    Inherits Attribute

    Private _LinkedTableName As String = String.Empty
    Private _LinkedFieldName As String = String.Empty
    Private _ParentTableName As String = String.Empty
    Private _ParentFieldName As String = String.Empty
    Private _CascadeSave As Boolean = False
    Private _ParentLink As Boolean = False

    Public Sub New(ByVal psLinkedTableName As String, ByVal psLinkedFieldName As String, _
                   ByVal psParentTableName As String, ByVal psParentFieldName As String, _
                   Optional ByVal pbCascadeSave As Boolean = False, _
                   Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing, _
                   Optional ByVal p8 As Object = Nothing, Optional ByVal p9 As Object = Nothing, _
                   Optional ByVal p10 As Object = Nothing, Optional ByVal pbParentLink As Boolean = False)
      MyBase.New()
      _LinkedTableName = If(psLinkedTableName, String.Empty)
      _LinkedFieldName = If(psLinkedFieldName, String.Empty)
      _ParentTableName = If(psParentTableName, String.Empty)
      _ParentFieldName = If(psParentFieldName, String.Empty)
      _CascadeSave = pbCascadeSave
      _ParentLink = pbParentLink
    End Sub

    ''' <summary>For the all-named form (gcChildTableName:=..., gcParentTableName:=...).</summary>
    Public Sub New()
      MyBase.New()
    End Sub

    Public ReadOnly Property LinkedTableName() As String
      Get
        Return _LinkedTableName
      End Get
    End Property

    Public ReadOnly Property LinkedFieldName() As String
      Get
        Return _LinkedFieldName
      End Get
    End Property

    Public ReadOnly Property ParentTableName() As String
      Get
        Return _ParentTableName
      End Get
    End Property

    Public ReadOnly Property ParentFieldName() As String
      Get
        Return _ParentFieldName
      End Get
    End Property

    ''' <summary>LinkedTableName, under the name of the all-named form.</summary>
    Public Property gcChildTableName() As String
      Get
        Return _LinkedTableName
      End Get
      Set(ByVal value As String)
        _LinkedTableName = If(value, String.Empty)
      End Set
    End Property

    ''' <summary>LinkedFieldName, under the name of the all-named form.</summary>
    Public Property gcChildColumnName() As String
      Get
        Return _LinkedFieldName
      End Get
      Set(ByVal value As String)
        _LinkedFieldName = If(value, String.Empty)
      End Set
    End Property

    ''' <summary>ParentTableName, under the name of the all-named form.</summary>
    Public Property gcParentTableName() As String
      Get
        Return _ParentTableName
      End Get
      Set(ByVal value As String)
        _ParentTableName = If(value, String.Empty)
      End Set
    End Property

    ''' <summary>ParentFieldName, under the name of the all-named form.</summary>
    Public Property gcParentColumnName() As String
      Get
        Return _ParentFieldName
      End Get
      Set(ByVal value As String)
        _ParentFieldName = If(value, String.Empty)
      End Set
    End Property

    Public Property CascadeSave() As Boolean
      Get
        Return _CascadeSave
      End Get
      Set(ByVal value As Boolean)
        _CascadeSave = value
      End Set
    End Property

    ''' <summary>True when the property points at the parent row rather than at child rows.</summary>
    Public Property ParentLink() As Boolean
      Get
        Return _ParentLink
      End Get
      Set(ByVal value As Boolean)
        _ParentLink = value
      End Set
    End Property

  End Class

End Namespace
