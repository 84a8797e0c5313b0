Namespace Attributes

  ''' <summary>
  ''' Marks a property of a FENRIZABaseClassItem as a column of its table. The property name is the
  ''' column name used in the SELECT, INSERT and UPDATE statements the base classes build; the
  ''' attribute carries the column's schema (nullability, type, primary key, length, default, native
  ''' SQL type), its OBTS flag (state reporting, checked by the audit) and lookup information.
  ''' </summary>
  ''' <remarks>
  ''' Usual form: (AllowNull, DbType) followed by named settings. A few classes pass the settings
  ''' positionally after the first two arguments; they are read by their kind, in order: the first
  ''' Boolean is PrimaryKey, the whole number is MaxLength, text before MaxLength is Description, text
  ''' after it is DefaultValue, NativeType and ColumnName in turn, and a Boolean after MaxLength is
  ''' OBTS. Named settings are applied after the constructor and win.
  ''' </remarks>
  <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field, AllowMultiple:=False, Inherited:=True)> _
  Public Class DBColumn
    Inherits Attribute

    Private _AllowNull As Boolean = True
    Private _DataType As DbType = DbType.String
    Private _PrimaryKey As Boolean = False
    Private _Description As String = String.Empty
    Private _MaxLength As Integer = 0
    Private _DefaultValue As String = String.Empty
    Private _NativeType As String = String.Empty
    Private _OBTS As Boolean = False
    Private _ColumnName As String = String.Empty
    Private _Unsigned As Boolean = False
    Private _LookupTable As String = String.Empty
    Private _LookupGroup As String = String.Empty
    Private _LookupValueField As String = String.Empty
    Private _LookupDisplayField As String = String.Empty
    Private _LookupDescriptionField As String = String.Empty
    Private _LookupRequired As Boolean = False

    Public Sub New(ByVal pbAllowNull As Boolean, ByVal pDataType As DbType, _
                   Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, _
                   Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, _
                   Optional ByVal p7 As Object = Nothing, Optional ByVal p8 As Object = Nothing, _
                   Optional ByVal p9 As Object = Nothing, Optional ByVal p10 As Object = Nothing, _
                   Optional ByVal p11 As Object = Nothing, Optional ByVal p12 As Object = Nothing)
      MyBase.New()
      _AllowNull = pbAllowNull
      _DataType = pDataType

      Dim loSettings() As Object = New Object() {p3, p4, p5, p6, p7, p8, p9, p10, p11, p12}
      Dim lbPrimaryKeySet As Boolean = False
      Dim lbLengthSeen As Boolean = False
      Dim liTextAfterLength As Integer = 0
      For Each loValue As Object In loSettings
        If TypeOf loValue Is Boolean Then
          If Not lbPrimaryKeySet Then
            _PrimaryKey = CBool(loValue)
            lbPrimaryKeySet = True
          ElseIf lbLengthSeen Then
            _OBTS = CBool(loValue)
          End If
        ElseIf TypeOf loValue Is Integer OrElse TypeOf loValue Is Short OrElse TypeOf loValue Is Long Then
          _MaxLength = CInt(loValue)
          lbLengthSeen = True
        ElseIf TypeOf loValue Is String Then
          If Not lbLengthSeen Then
            If _Description = String.Empty Then _Description = CStr(loValue)
          Else
            Select Case liTextAfterLength
              Case 0 : _DefaultValue = CStr(loValue)
              Case 1 : _NativeType = CStr(loValue)
              Case 2 : _ColumnName = CStr(loValue)
            End Select
            liTextAfterLength += 1
          End If
        End If
      Next
    End Sub

    ''' <summary>True when the column accepts NULL.</summary>
    Public Property AllowNull() As Boolean
      Get
        Return _AllowNull
      End Get
      Set(ByVal value As Boolean)
        _AllowNull = value
      End Set
    End Property

    Public Property DataType() As DbType
      Get
        Return _DataType
      End Get
      Set(ByVal value As DbType)
        _DataType = value
      End Set
    End Property

    Public Property PrimaryKey() As Boolean
      Get
        Return _PrimaryKey
      End Get
      Set(ByVal value As Boolean)
        _PrimaryKey = value
      End Set
    End Property

    Public Property Description() As String
      Get
        Return _Description
      End Get
      Set(ByVal value As String)
        _Description = value
      End Set
    End Property

    ''' <summary>Column length in bytes as SQL Server reports it (-1 for MAX types).</summary>
    Public Property MaxLength() As Integer
      Get
        Return _MaxLength
      End Get
      Set(ByVal value As Integer)
        _MaxLength = value
      End Set
    End Property

    ''' <summary>The column's SQL default expression, e.g. "((0))" or "(getdate())".</summary>
    Public Property DefaultValue() As String
      Get
        Return _DefaultValue
      End Get
      Set(ByVal value As String)
        _DefaultValue = value
      End Set
    End Property

    ''' <summary>The SQL Server type name, e.g. "int", "varchar", "datetime".</summary>
    Public Property NativeType() As String
      Get
        Return _NativeType
      End Get
      Set(ByVal value As String)
        _NativeType = value
      End Set
    End Property

    ''' <summary>True when the column is reported to OBTS; audits of such tables are flagged.</summary>
    Public Property OBTS() As Boolean
      Get
        Return _OBTS
      End Get
      Set(ByVal value As Boolean)
        _OBTS = value
      End Set
    End Property

    Public Property ColumnName() As String
      Get
        Return _ColumnName
      End Get
      Set(ByVal value As String)
        _ColumnName = value
      End Set
    End Property

    Public Property Unsigned() As Boolean
      Get
        Return _Unsigned
      End Get
      Set(ByVal value As Boolean)
        _Unsigned = value
      End Set
    End Property

    ''' <summary>Table that holds the valid values of this column (e.g. tblLookup).</summary>
    Public Property LookupTable() As String
      Get
        Return _LookupTable
      End Get
      Set(ByVal value As String)
        _LookupTable = value
      End Set
    End Property

    ''' <summary>LookupGroup of the rows of tblLookup that hold this column's values.</summary>
    Public Property LookupGroup() As String
      Get
        Return _LookupGroup
      End Get
      Set(ByVal value As String)
        _LookupGroup = value
      End Set
    End Property

    Public Property LookupValueField() As String
      Get
        Return _LookupValueField
      End Get
      Set(ByVal value As String)
        _LookupValueField = value
      End Set
    End Property

    Public Property LookupDisplayField() As String
      Get
        Return _LookupDisplayField
      End Get
      Set(ByVal value As String)
        _LookupDisplayField = value
      End Set
    End Property

    Public Property LookupDescriptionField() As String
      Get
        Return _LookupDescriptionField
      End Get
      Set(ByVal value As String)
        _LookupDescriptionField = value
      End Set
    End Property

    Public Property LookupRequired() As Boolean
      Get
        Return _LookupRequired
      End Get
      Set(ByVal value As Boolean)
        _LookupRequired = value
      End Set
    End Property

  End Class

  ''' <summary>
  ''' The same attribute under its suffixed name (&lt;DBColumnAttribute(...)&gt;). VB resolves
  ''' &lt;DBColumn(...)&gt; to this class as well; lookups by GetType(DBColumn) find it.
  ''' </summary>
  <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field, AllowMultiple:=False, Inherited:=True)> _
  Public NotInheritable Class DBColumnAttribute
    Inherits DBColumn

    Public Sub New(ByVal pbAllowNull As Boolean, ByVal pDataType As DbType, _
                   Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, _
                   Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, _
                   Optional ByVal p7 As Object = Nothing, Optional ByVal p8 As Object = Nothing, _
                   Optional ByVal p9 As Object = Nothing, Optional ByVal p10 As Object = Nothing, _
                   Optional ByVal p11 As Object = Nothing, Optional ByVal p12 As Object = Nothing)
      MyBase.New(pbAllowNull, pDataType, p3, p4, p5, p6, p7, p8, p9, p10, p11, p12)
    End Sub

  End Class

End Namespace
