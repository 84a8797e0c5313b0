' Holds one row of tblCaseFileLocation in protected fields and exposes each column through a
' property whose setter returns early when nothing changes, reports the old and new values to
' ValueChanged, stores the value and raises that column's event unless _bSuppressDirty is set. Two
' read-only properties lazily load the tblCaseFileTrail rows that point at this location, one
' through FromCaseFileLocationID and one through ToCaseFileLocationID. Each is cached until the
' primary key changes or the object is disposed. The constructors keep a database or global object
' only when it differs from the shared one, then call Init.
Imports System
Imports System.Data
Imports System.Data.Common
Imports System.ComponentModel
Imports System.Reflection

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

#Region "cBaseCaseFileLocation Class"
''' <summary>
''' MustInherit, so only a derived class can be created. The attributes record the backing table,
''' its description and the item and collection class names.
''' </summary>
<Serializable()> _
 <FENRIZATableInfo("tblCaseFileLocation", "Table contains all of the locations that a physical case file may exist or be moved to.", FENRIZATableInfo.eClassType.rowclass, FENRIZATableInfo.eCollectionOrItem.ItemClass, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseFileLocation", CollectionClassName:="cCaseFileLocations", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
 <CategoryAttribute("Foreign Parents")> _
<DescriptionAttribute("Table contains all of the locations that a physical case file may exist or be moved to. - Individual Row Class for the tblCaseFileLocation Table")> _
Public MustInherit Class cBaseCaseFileLocation
  Inherits FENRIZABaseClassItem

  ''' <summary>
  ''' Stays Nothing when the constructor received no global or the shared one, which makes
  ''' GlobalClass return GlobalsShared.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' Nothing on an Integer is 0, so a new object has ID 0, and the trail getters skip their query
  ''' while ID is not above zero.
  ''' </summary>
  Protected _CaseFileLocationID As Integer = Nothing
  Protected _LocationCode As String = String.Empty
  Protected _LocationDescription As String = String.Empty
  Protected _LocationComments As String = String.Empty
  Protected _SortOrder As Integer = Nothing
  Protected _CreateByUserID As Integer = Nothing
  ''' <summary>
  ''' Nothing on a DateTime gives DateTime.MinValue, not a database null; the same holds for
  ''' _ModifyDate.
  ''' </summary>
  Protected _CreateDate As DateTime = Nothing
  Protected _ModifyByUserID As Integer = Nothing
  Protected _ModifyDate As DateTime = Nothing

  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' Returns the global passed to the constructor when one was kept, otherwise falls back to
      ' the shared instance.
      If Not _GlobalClass Is Nothing Then
        Return _GlobalClass
      Else
        Return GlobalsShared
      End If
    End Get
  End Property

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Only a global that is not the shared one is stored. Passing GlobalsShared or Nothing leaves
    ' _GlobalClass empty, and GlobalClass then resolves to GlobalsShared.
    If Not pGlobal Is Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
    ' _DB_ is replaced only by a database other than DataBaseShared; otherwise it keeps whatever
    ' MyBase.New set.
    If pDB IsNot DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB

    ' Init runs after the database and global are in place.
    Init()
  End Sub

  ''' <summary>
  ''' Keeps no global of its own, so GlobalClass uses GlobalsShared.
  ''' </summary>
  Public Sub New()
    MyBase.New()
    Init()
  End Sub

  Public Overrides Sub Init()
    ' The base initialisation runs first, so the flag set below is not overwritten by it.
    MyBase.Init()
    _HasChildTable = True 'Allow Children to exist in child collections of this table.
  End Sub

  <Browsable(False), _
   Bindable(False), _
  ListBindable(False), _
  DescriptionAttribute("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentCaseFileLocations() As cCaseFileLocations
    Get
      ' CType returns Nothing when ParentCollection is Nothing and throws InvalidCastException
      ' when it holds a different collection type.
      Return CType(ParentCollection, cCaseFileLocations)
    End Get
  End Property

  Public Overrides Property ID() As Integer
    Get
      ' The trail getters read the key through this property to decide whether a query is needed.
      Return _CaseFileLocationID
    End Get
    Set(ByVal Value As Integer)
      ' This setter writes the same field as CaseFileLocationID but skips ValueChanged, the
      ' change event and clearing the cached trail collections.
      _CaseFileLocationID = Value
    End Set
  End Property

  ''' <summary>
  ''' Each change event is raised only by its own property setter, and only while _bSuppressDirty is
  ''' False.
  ''' </summary>
  <DescriptionAttribute("Event fired when the value in the ""CaseFileLocationID"" property changes."), _
   CategoryAttribute("Field Change Events")> _
  Public Shadows Event CaseFileLocationIDChanged As EventHandler
  <DescriptionAttribute("Event fired when the value in the ""LocationCode"" property changes."), _
   CategoryAttribute("Field Change Events")> _
  Public Shadows Event LocationCodeChanged As EventHandler
  <DescriptionAttribute("Event fired when the value in the ""LocationDescription"" property changes."), _
   CategoryAttribute("Field Change Events")> _
  Public Shadows Event LocationDescriptionChanged As EventHandler
  <DescriptionAttribute("Event fired when the value in the ""LocationComments"" property changes."), _
   CategoryAttribute("Field Change Events")> _
  Public Shadows Event LocationCommentsChanged As EventHandler
  <DescriptionAttribute("Event fired when the value in the ""SortOrder"" property changes."), _
   CategoryAttribute("Field Change Events")> _
  Public Shadows Event SortOrderChanged As EventHandler
  <DescriptionAttribute("Event fired when the value in the ""CreateByUserID"" property changes."), _
   CategoryAttribute("Field Change Events")> _
  Public Shadows Event CreateByUserIDChanged As EventHandler
  <DescriptionAttribute("Event fired when the value in the ""CreateDate"" property changes."), _
   CategoryAttribute("Field Change Events")> _
  Public Shadows Event CreateDateChanged As EventHandler
  <DescriptionAttribute("Event fired when the value in the ""ModifyByUserID"" property changes."), _
   CategoryAttribute("Field Change Events")> _
  Public Shadows Event ModifyByUserIDChanged As EventHandler
  <DescriptionAttribute("Event fired when the value in the ""ModifyDate"" property changes."), _
   CategoryAttribute("Field Change Events")> _
  Public Shadows Event ModifyDateChanged As EventHandler

  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseFileLocationID"), _
    CategoryAttribute("Database Fields"), _
    DescriptionAttribute("Primary Key")> _
  Public Overridable Property CaseFileLocationID() As Integer
    Get
      Return _CaseFileLocationID
    End Get
    Set(ByVal Value As Integer)
      ' Assigning the current key returns here, so the trail caches survive and neither
      ' ValueChanged nor the event fires.
      If _CaseFileLocationID = Value Then Exit Property
      ' Changing the key drops the cached From and To trail collections, so the next read of
      ' either collection queries again under the new ID.
      _FKT_CaseFileTrailsByFromCaseFileLocationID = Nothing
      _FKT_CaseFileTrailsByToCaseFileLocationID = Nothing
      ' ValueChanged must run before the field is overwritten so it receives the old value.
      ValueChanged("CaseFileLocationID", _CaseFileLocationID, Value)
      _CaseFileLocationID = Value
      If Not _bSuppressDirty Then
        RaiseEvent CaseFileLocationIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="User defined location code.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LocationCode"), _
 CategoryAttribute("Database Fields"), _
 DescriptionAttribute("User defined location code.")> _
  Public Overridable Property LocationCode() As String
    Get
      Return _LocationCode
    End Get
    Set(ByVal Value As String)
      ' The comparison uses the untrimmed Value while the field stores the trimmed one. For
      ' example, setting "AB " stores "AB", and setting "AB " again compares "AB" with "AB ",
      ' finds them different and calls ValueChanged again.
      If _LocationCode = Value Then Exit Property
      ' The 50-character limit matches MaxLength on the column and applies before trimming, so 50
      ' letters plus a trailing space throws even though the trimmed text would fit.
      If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
      ValueChanged("LocationCode", _LocationCode, Value)
      ' ValueChanged received the untrimmed Value, but the field keeps only the trimmed text.
      _LocationCode = Value.Trim()
      If Not _bSuppressDirty Then
        RaiseEvent LocationCodeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Loaction Description - File room, judges chamber, etc", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LocationDescription"), _
 CategoryAttribute("Database Fields"), _
 DescriptionAttribute("Loaction Description - File room, judges chamber, etc")> _
  Public Overridable Property LocationDescription() As String
    Get
      Return _LocationDescription
    End Get
    Set(ByVal Value As String)
      If _LocationDescription = Value Then Exit Property
      ' Same rule as LocationCode with a 255-character limit, measured before the trim.
      If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
      ValueChanged("LocationDescription", _LocationDescription, Value)
      _LocationDescription = Value.Trim()
      If Not _bSuppressDirty Then
        RaiseEvent LocationDescriptionChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Comments about the case file location.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LocationComments"), _
 CategoryAttribute("Database Fields"), _
 DescriptionAttribute("Comments about the case file location.")> _
  Public Overridable Property LocationComments() As String
    Get
      Return _LocationComments
    End Get
    Set(ByVal Value As String)
      ' No length check here, in line with MaxLength -1 on this column.
      If _LocationComments = Value Then Exit Property
      ValueChanged("LocationComments", _LocationComments, Value)
      _LocationComments = Value.Trim()
      If Not _bSuppressDirty Then
        RaiseEvent LocationCommentsChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Order to sort the locations in for display purposed.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="SortOrder"), _
 CategoryAttribute("Database Fields"), _
 DescriptionAttribute("Order to sort the locations in for display purposed.")> _
  Public Overridable Property SortOrder() As Integer
    Get
      Return _SortOrder
    End Get
    Set(ByVal Value As Integer)
      ' Any integer is accepted, including negatives and zero.
      If _SortOrder = Value Then Exit Property
      ValueChanged("SortOrder", _SortOrder, Value)
      _SortOrder = Value
      If Not _bSuppressDirty Then
        RaiseEvent SortOrderChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
 CategoryAttribute("Database Fields"), _
 DescriptionAttribute("Party ID that created this record.")> _
  Public Overridable Property CreateByUserID() As Integer
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Integer)
      If _CreateByUserID = Value Then Exit Property
      ValueChanged("CreateByUserID", _CreateByUserID, Value)
      _CreateByUserID = Value
      If Not _bSuppressDirty Then
        RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
 CategoryAttribute("Database Fields"), _
 DescriptionAttribute("The date/time this record was created.")> _
  Public Overridable Property CreateDate() As DateTime
    Get
      Return _CreateDate
    End Get
    Set(ByVal Value As DateTime)
      ' DateTime equality compares ticks, so values that differ only below a second still count as
      ' a change.
      If _CreateDate = Value Then Exit Property
      ValueChanged("CreateDate", _CreateDate, Value)
      _CreateDate = Value
      If Not _bSuppressDirty Then
        RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
 CategoryAttribute("Database Fields"), _
 DescriptionAttribute("Party ID that last modified this record.")> _
  Public Overridable Property ModifyByUserID() As Integer
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Integer)
      If _ModifyByUserID = Value Then Exit Property
      ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
      _ModifyByUserID = Value
      If Not _bSuppressDirty Then
        RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
 CategoryAttribute("Database Fields"), _
 DescriptionAttribute("The last date/time this record was modified.")> _
  Public Overridable Property ModifyDate() As DateTime
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Value As DateTime)
      If _ModifyDate = Value Then Exit Property
      ValueChanged("ModifyDate", _ModifyDate, Value)
      _ModifyDate = Value
      If Not _bSuppressDirty Then
        RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Cache for the trails that leave this location; Nothing means not yet loaded or invalidated.
  ''' </summary>
  Protected _FKT_CaseFileTrailsByFromCaseFileLocationID As cCaseFileTrails = Nothing
  <ForeignKeyTable("tblCaseFileTrail", "FromCaseFileLocationID", "tblCaseFileLocation", "CaseFileLocationID", CascadeSave:=True)> _
  <CategoryAttribute("ForeignKeyChildProperty")> _
  <DescriptionAttribute("Returns a Collection of rows from dbo.tblCaseFileLocation (Table contains all of the locations that a physical case file may exist or be moved to.) based on values of FromCaseFileLocationID ")> _
  Public Overridable ReadOnly Property CaseFileTrailsByFromCaseFileLocationID() As cCaseFileTrails
    Get
      ' Loads on first read only; later reads return the same collection until the key setter or
      ' Dispose clears it.
      If _FKT_CaseFileTrailsByFromCaseFileLocationID Is Nothing Then
        _FKT_CaseFileTrailsByFromCaseFileLocationID = New cCaseFileTrails(_DB_, _GlobalClass)
        ' An unsaved row with ID 0 or less gets an empty collection without a query, but the
        ' collection is still parented and initialised below.
        If (Me.ID > 0) Then
          ' The column list and table name come from the collection itself, while the key value is
          ' sent as a parameter. NOLOCK lets the read see uncommitted rows.
          Dim strSQL As String = "SELECT " & _FKT_CaseFileTrailsByFromCaseFileLocationID.GetCSVListofDBFields() & " FROM " & _FKT_CaseFileTrailsByFromCaseFileLocationID.GetTableName & " WITH (NOLOCK) WHERE FromCaseFileLocationID = @FromCaseFileLocationID"
          Dim CMD As DbCommand = _DB.GetCommand(strSQL)
          CMD.Parameters.Add(_DB.Param("@FromCaseFileLocationID", Me.CaseFileLocationID))
          Try
            _FKT_CaseFileTrailsByFromCaseFileLocationID.Load(CMD)
          Catch
            ' Clearing the cache on failure makes the next read query again instead of returning a
            ' half-loaded collection; the exception is rethrown unchanged.
            _FKT_CaseFileTrailsByFromCaseFileLocationID = Nothing
            Throw
          Finally
            ' The command is disposed whether the load succeeds or fails.
            CMD.Dispose()
          End Try
        End If
        ' Both the generic parent and the From-specific parent are set before InitChildClass runs,
        ' so the child collection knows this location as its origin.
        _FKT_CaseFileTrailsByFromCaseFileLocationID.ParentItem = Me
        _FKT_CaseFileTrailsByFromCaseFileLocationID.ParentCaseFileLocationFromFromCaseFileLocationID = Me
        InitChildClass(_FKT_CaseFileTrailsByFromCaseFileLocationID)
      End If
      Return _FKT_CaseFileTrailsByFromCaseFileLocationID
    End Get
  End Property

  ''' <summary>
  ''' Cache for the trails that arrive at this location, cleared under the same rules as the From
  ''' cache.
  ''' </summary>
  Protected _FKT_CaseFileTrailsByToCaseFileLocationID As cCaseFileTrails = Nothing
  <ForeignKeyTable("tblCaseFileTrail", "ToCaseFileLocationID", "tblCaseFileLocation", "CaseFileLocationID", CascadeSave:=True)> _
  <CategoryAttribute("ForeignKeyChildProperty")> _
  <DescriptionAttribute("Returns a Collection of rows from dbo.tblCaseFileLocation (Table contains all of the locations that a physical case file may exist or be moved to.) based on values of ToCaseFileLocationID ")> _
  Public Overridable ReadOnly Property CaseFileTrailsByToCaseFileLocationID() As cCaseFileTrails
    Get
      If _FKT_CaseFileTrailsByToCaseFileLocationID Is Nothing Then
        _FKT_CaseFileTrailsByToCaseFileLocationID = New cCaseFileTrails(_DB_, _GlobalClass)
        ' Same rule as the From getter: no query while the row has no positive ID.
        If (Me.ID > 0) Then
          ' Filters on ToCaseFileLocationID, the only difference from the From query.
          Dim strSQL As String = "SELECT " & _FKT_CaseFileTrailsByToCaseFileLocationID.GetCSVListofDBFields() & " FROM " & _FKT_CaseFileTrailsByToCaseFileLocationID.GetTableName & " WITH (NOLOCK) WHERE ToCaseFileLocationID = @ToCaseFileLocationID"
          Dim CMD As DbCommand = _DB.GetCommand(strSQL)
          CMD.Parameters.Add(_DB.Param("@ToCaseFileLocationID", Me.CaseFileLocationID))
          Try
            _FKT_CaseFileTrailsByToCaseFileLocationID.Load(CMD)
          Catch
            ' Cleared on failure so a later read retries, then the exception propagates.
            _FKT_CaseFileTrailsByToCaseFileLocationID = Nothing
            Throw
          Finally
            CMD.Dispose()
          End Try
        End If
        _FKT_CaseFileTrailsByToCaseFileLocationID.ParentItem = Me
        ' Sets the To-specific parent link, so this collection is tied to the arriving side of
        ' each trail row.
        _FKT_CaseFileTrailsByToCaseFileLocationID.ParentCaseFileLocationFromToCaseFileLocationID = Me
        InitChildClass(_FKT_CaseFileTrailsByToCaseFileLocationID)
      End If
      Return _FKT_CaseFileTrailsByToCaseFileLocationID
    End Get
  End Property

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' The base disposal runs first; then the cached collections and the global are only released
    ' by reference and are not disposed here.
    MyBase.Dispose(disposing)
    _FKT_CaseFileTrailsByFromCaseFileLocationID = Nothing
    _FKT_CaseFileTrailsByToCaseFileLocationID = Nothing
    _GlobalClass = Nothing
  End Sub

End Class

#End Region
