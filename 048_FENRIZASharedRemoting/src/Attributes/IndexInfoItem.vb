Namespace Attributes

  ''' <summary>
  ''' Describes the database index behind a LoadByXxx method of a collection class: the index name,
  ''' whether it is the primary key, unique or on an identity column, its table and its column list.
  ''' </summary>
  ''' <remarks>
  ''' Form: (IndexName, Description, PrimaryKey, Unique, AutoIncrement, TableName, FieldList); the
  ''' last five may also be given by name as bPrimaryKey, bUnique, bAutoIncrement, sTableName and
  ''' sFieldList.
  ''' </remarks>
  <AttributeUsage(AttributeTargets.Method Or AttributeTargets.Property, AllowMultiple:=True, Inherited:=True)> _
  Public Class IndexInfoItem
    Inherits Attribute

    ''' <summary>Index kinds as SQL Server numbers them in sys.indexes.type.</summary>
    Public Enum eIndexType As Integer
      Heap = 0
      Clustered = 1
      NonClustered = 2
      Xml = 3
      Spatial = 4
    End Enum

    ''' <summary>Kinds of index use as SQL Server reports them in sys.dm_db_index_usage_stats.</summary>
    Public Enum eLastAction As Integer
      Seek = 0
      Scan = 1
      Lookup = 2
      Update = 3
    End Enum

    Private _IndexName As String = String.Empty
    Private _Description As String = String.Empty
    Private _PrimaryKey As Boolean = False
    Private _Unique As Boolean = False
    Private _AutoIncrement As Boolean = False
    Private _TableName As String = String.Empty
    Private _FieldList As String = String.Empty

    Public Sub New(ByVal psIndexName As String, Optional ByVal psDescription As String = "", _
                   Optional ByVal pbPrimaryKey As Boolean = False, Optional ByVal pbUnique As Boolean = False, _
                   Optional ByVal pbAutoIncrement As Boolean = False, Optional ByVal psTableName As String = "", _
                   Optional ByVal psFieldList As String = "")
      MyBase.New()
      _IndexName = If(psIndexName, String.Empty)
      _Description = If(psDescription, String.Empty)
      _PrimaryKey = pbPrimaryKey
      _Unique = pbUnique
      _AutoIncrement = pbAutoIncrement
      _TableName = If(psTableName, String.Empty)
      _FieldList = If(psFieldList, String.Empty)
    End Sub

    Public ReadOnly Property IndexName() As String
      Get
        Return _IndexName
      End Get
    End Property

    Public ReadOnly Property Description() As String
      Get
        Return _Description
      End Get
    End Property

    Public Property bPrimaryKey() As Boolean
      Get
        Return _PrimaryKey
      End Get
      Set(ByVal value As Boolean)
        _PrimaryKey = value
      End Set
    End Property

    Public Property bUnique() As Boolean
      Get
        Return _Unique
      End Get
      Set(ByVal value As Boolean)
        _Unique = value
      End Set
    End Property

    Public Property bAutoIncrement() As Boolean
      Get
        Return _AutoIncrement
      End Get
      Set(ByVal value As Boolean)
        _AutoIncrement = value
      End Set
    End Property

    Public Property sTableName() As String
      Get
        Return _TableName
      End Get
      Set(ByVal value As String)
        _TableName = value
      End Set
    End Property

    ''' <summary>Comma separated column names of the index.</summary>
    Public Property sFieldList() As String
      Get
        Return _FieldList
      End Get
      Set(ByVal value As String)
        _FieldList = value
      End Set
    End Property

    ''' <summary>The index's columns, trimmed.</summary>
    Public ReadOnly Property Fields() As String()
      Get
        Dim lsFields() As String = _FieldList.Split(","c)
        For i As Integer = 0 To lsFields.Length - 1
          lsFields(i) = lsFields(i).Trim
        Next
        Return lsFields
      End Get
    End Property

  End Class

  ''' <summary>
  ''' The same attribute under its suffixed name (&lt;IndexInfoItemAttribute(...)&gt;); lookups by
  ''' GetType(IndexInfoItem) find it.
  ''' </summary>
  <AttributeUsage(AttributeTargets.Method Or AttributeTargets.Property, AllowMultiple:=True, Inherited:=True)> _
  Public NotInheritable Class IndexInfoItemAttribute
    Inherits IndexInfoItem

    Public Sub New(ByVal psIndexName As String, Optional ByVal psDescription As String = "", _
                   Optional ByVal pbPrimaryKey As Boolean = False, Optional ByVal pbUnique As Boolean = False, _
                   Optional ByVal pbAutoIncrement As Boolean = False, Optional ByVal psTableName As String = "", _
                   Optional ByVal psFieldList As String = "")
      MyBase.New(psIndexName, psDescription, pbPrimaryKey, pbUnique, pbAutoIncrement, psTableName, psFieldList)
    End Sub

  End Class

End Namespace
