' Defines an abstract row object for the tblAppeal table, holding each column in a protected field
' behind a property. Each setter passes the old and new value to ValueChanged before storing, then
' raises that column's change event. Three child collections keyed by AppealID (parties, cases and
' record entries) are created and queried only on first read. They are linked back to this item
' and cached until the key changes through AppealID or the item is disposed. A database or global
' object is kept per item only when the constructor gets one that differs from the shared
' CourtDataLayer instance; otherwise the shared one is used.
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' The attributes describe the table, the class kind and its single and collection class names.
''' FENRIZATableInfo also sets ExcludeAudit and ExcludeModify to False and HasGlobalPointer to True.
''' </summary>
<System.Serializable()> _
<FENRIZATableInfo("tblAppeal", "(tblAppeal table has no MS_Description Extended Property)", _
FENRIZATableInfo.eClassType.ForeignParent, FENRIZATableInfo.eCollectionOrItem.SingleItem, _
ExcludeAudit:=False, ExcludeModify:=False, _
SingleClassName:="cAppeal", CollectionClassName:="cAppeals", _
IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("(tblAppeal table has no MS_Description Extended Property) - Individual Row Class for the tblAppeal Table")> _
Public MustInherit Class cBaseAppeal : Inherits FENRIZABaseClassItem

#Region " Class Level Variables "
    '----  Class Level Variables
    ' Global ancestor 
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Returns the per-item global only when one was stored; otherwise it returns
    ''' CourtDataLayer.GlobalsShared. A caller therefore always gets the shared instance when the
    ''' constructor was given Nothing or the shared object itself.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property
#End Region

#Region " Constructors "
    ''' <summary>
    ''' The database goes to the base constructor, and Init runs after the fields below are set, so
    ''' the child-table flag is in place once construction returns.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The shared global is deliberately not stored here, so _GlobalClass stays Nothing and
        ' GlobalClass resolves to CourtDataLayer.GlobalsShared at read time.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared _
            Then _GlobalClass = pGlobal
        ' _DB_ is assigned only for a non-shared, non-Nothing database. Passing
        ' CourtDataLayer.DataBaseShared or Nothing leaves _DB_ as the base constructor set it.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing _
            Then _DB_ = pDB
        Init()
    End Sub
    ''' <summary>
    ''' This parameterless path calls only Init, so _GlobalClass and _DB_ are never assigned here
    ''' and GlobalClass returns the shared global.
    ''' </summary>
    Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' Both constructors call this override, so every instance leaves Init with _HasChildTable set.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        ' Set after MyBase.Init, so this is the value in place when Init returns, whatever the
        ' base sets. It matches the three child-table properties further down.
        _HasChildTable = True
    End Sub

#End Region

#Region " Derived Property Overrides from FENRIZABaseClassItem "
    ''' <summary>
    ''' DirectCast throws InvalidCastException if ParentCollection holds a different collection
    ''' type, and returns Nothing when there is no parent collection.
    ''' </summary>
    <Bindable(False), ListBindable(False), Browsable(False)> _
<Description("Parent Type Collection, if Available")> _
Public Overridable ReadOnly Property ParentAppeals() As cAppeals
        Get
            Return DirectCast(Me.ParentCollection, cAppeals)
        End Get
    End Property

    ' ID -- return the value in the AppealID column
    Public Overrides Property ID() As Integer
        Get
            ' ID reads and writes _AppealID directly. Setting ID skips the AppealID setter, so no
            ' ValueChanged call, no AppealIDChanged event and no clearing of the cached child
            ' collections.
            Return _AppealID
        End Get
        Set(ByVal Value As Integer)
            _AppealID = Value
        End Set
    End Property
#End Region

#Region " Exposed FIELD Property Change Events "
''' <summary>
''' Each event below is raised by its property setter only after the field is updated, only when the
''' value actually differed, and only while _bSuppressDirty is False. Handlers therefore see the new
''' value when they read the property.
''' </summary>
<Category("Field Change Events"), _
Description("Event fired when the value in the ""AppealID"" property changes.")> _
Public Event AppealIDChanged As EventHandler
<Category("Field Change Events"), _
Description("Event fired when the value in the ""AppealDate"" property changes.")> _
Public Event AppealDateChanged As EventHandler
<Category("Field Change Events"), _
Description("Event fired when the value in the ""AppealType"" property changes.")> _
Public Event AppealTypeChanged As EventHandler
<Category("Field Change Events"), _
Description("Event fired when the value in the ""AppealCaseNumber"" property changes.")> _
Public Event AppealCaseNumberChanged As EventHandler
<Category("Field Change Events"), _
Description("Event fired when the value in the ""HigherTribunal"" property changes.")> _
Public Event HigherTribunalChanged As EventHandler
<Category("Field Change Events"), _
Description("Event fired when the value in the ""RecordXML"" property changes.")> _
Public Event RecordXMLChanged As EventHandler
<Category("Field Change Events"), _
Description("Event fired when the value in the ""AppealDisposition"" property changes.")> _
Public Event AppealDispositionChanged As EventHandler
<Category("Field Change Events"), _
Description("Event fired when the value in the ""AppealDispositionDate"" property changes.")> _
Public Event AppealDispositionDateChanged As EventHandler
<Category("Field Change Events"), _
Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
Public Event CreateByUserIDChanged As EventHandler
<Category("Field Change Events"), _
Description("Event fired when the value in the ""CreateDate"" property changes.")> _
Public Event CreateDateChanged As EventHandler
<Category("Field Change Events"), _
Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
Public Event ModifyByUserIDChanged As EventHandler
<Category("Field Change Events"), _
Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
Public Event ModifyDateChanged As EventHandler

#End Region

#Region " Database Column Private Variables "
    '----  Private variables for the Database Fields/Columns.
    Protected _AppealID As Integer = 0
    ''' <summary>
    ''' Dates start at Date.MinValue, strings at String.Empty and integers at 0. A fresh item has
    ''' AppealID 0, which makes the child loaders skip their queries.
    ''' </summary>
    Protected _AppealDate As Date = Date.MinValue
    Protected _AppealType As String = String.Empty
    Protected _AppealCaseNumber As String = String.Empty
    Protected _HigherTribunal As String = String.Empty
    Protected _RecordXML As String = String.Empty
    Protected _AppealDisposition As String = String.Empty
    Protected _AppealDispositionDate As Date = Date.MinValue
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue
#End Region

#Region " Database Fields/Columns "
    ' AppealID
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblAppeal.", MaxLength:=4, DefaultValue:="", _
      NativeType:="int", OBTS:=False, ColumnName:="AppealID")> _
<Category("Database Fields"), _
Description("Primary key/identity field for tblAppeal.")> _
Public Overridable Property AppealID() As Integer
        Get
            Return _AppealID
        End Get
        Set(ByVal Value As Integer)
            ' Drops the cached child collections so the next read of AppealPartys, AppealCases
            ' or AppealRecordEntries queries again under the new key.
            If _AppealID <> Value Then
                ' clear the FKT/FKP in a Primary Key Value changes
                _FKT_AppealPartys = Nothing
                _FKT_AppealCases = Nothing
                _FKT_AppealRecordEntries = Nothing
                ' ValueChanged gets the old and new key before the field is overwritten, so both
                ' values are still available to it.
                ValueChanged("AppealID", _AppealID, Value)
                _AppealID = Value
                ' A suppressed item still records the change through ValueChanged and updates the
                ' field; only the AppealIDChanged notification is skipped.
                If Not _bSuppressDirty Then RaiseEvent AppealIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ' AppealDate
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="When the appeal was started.", MaxLength:=8, DefaultValue:="", _
      NativeType:="datetime", OBTS:=False, ColumnName:="AppealDate")> _
<Category("Database Fields"), _
Description("When the appeal was started.")> _
Public Overridable Property AppealDate() As Date
        Get
            Return _AppealDate
        End Get
        Set(ByVal Value As Date)
            ' Assigning the same date again does nothing: there is no ValueChanged call and no
            ' event.
            If _AppealDate <> Value Then
                ValueChanged("AppealDate", _AppealDate, Value)
                _AppealDate = Value
                If Not _bSuppressDirty Then RaiseEvent AppealDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ' AppealType
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
      Description:="The type of appeal.  Description field in tblLookup where lookupgroup = 'AppealType'.", _
      MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AppealType")> _
<Category("Database Fields"), Description( _
  "The type of appeal.  Description field in tblLookup where lookupgroup = 'AppealType'.")> _
Public Overridable Property AppealType() As String
        Get
            Return _AppealType
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and String.Empty as equal, so assigning Nothing
            ' while the field is empty falls through with no change.
            If _AppealType <> Value Then
                ' The limit applies to the value as passed, before trimming. A throw happens
                ' before ValueChanged, so the field and change tracking stay untouched.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, _
                  50, Me.GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("AppealType", _AppealType, Value)
                ' The stored value is trimmed, so "  Direct  " is kept as "Direct" and the getter
                ' returns the trimmed text.
                _AppealType = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent AppealTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ' AppealCaseNumber
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
      Description:="The casenumber given to this appeal.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AppealCaseNumber")> _
<Category("Database Fields"), _
Description("The casenumber given to this appeal.")> _
Public Overridable Property AppealCaseNumber() As String
        Get
            Return _AppealCaseNumber
        End Get
        Set(ByVal Value As String)
            If _AppealCaseNumber <> Value Then
                ' The case number follows the same 50-character rule as AppealType: check the
                ' untrimmed value, report the change, then store the trimmed text.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, _
                  50, Me.GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("AppealCaseNumber", _AppealCaseNumber, Value)
                _AppealCaseNumber = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent AppealCaseNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ' HigherTribunal
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
      Description:="The court at which this appeal will be heard.  Description field in tblLookup" & _
      " where lookupgroup = 'AppealTribunals'", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="HigherTribunal")> _
<Category("Database Fields"), Description("The court at which this appeal will be heard." & _
  "  Description field in tblLookup where lookupgroup = 'AppealTribunals'")> _
Public Overridable Property HigherTribunal() As String
        Get
            Return _HigherTribunal
        End Get
        Set(ByVal Value As String)
            If _HigherTribunal <> Value Then
                ' The tribunal name follows the same 50-character, check-then-trim rule.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, _
                  50, Me.GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("HigherTribunal", _HigherTribunal, Value)
                _HigherTribunal = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent HigherTribunalChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ' RecordXML
    <DBColumn(True, DbType.Xml, PrimaryKey:=False, Description:="The xml of the record (index).", _
      MaxLength:=-1, DefaultValue:="", NativeType:="xml", OBTS:=False, ColumnName:="RecordXML")> _
<Category("Database Fields"), _
Description("The xml of the record (index).")> _
Public Overridable Property RecordXML() As String
        Get
            Return _RecordXML
        End Get
        Set(ByVal Value As String)
            ' RecordXML has no length check, since the column's MaxLength is -1. It is stored
            ' exactly as given, with no trimming, so whitespace inside the XML is kept.
            If _RecordXML <> Value Then
                ValueChanged("RecordXML", _RecordXML, Value)
                _RecordXML = Value
                If Not _bSuppressDirty Then RaiseEvent RecordXMLChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ' AppealDisposition
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
      Description:="The decision made by the higher tribunal.", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
      ColumnName:="AppealDisposition")> _
<Category("Database Fields"), _
Description("The decision made by the higher tribunal.")> _
Public Overridable Property AppealDisposition() As String
        Get
            Return _AppealDisposition
        End Get
        Set(ByVal Value As String)
            If _AppealDisposition <> Value Then
                ' The disposition allows up to 250 characters, checked before trimming. A
                ' 251-character value throws even if it has trailing spaces.
                If Value.Length > 250 Then Throw New MaxLengthExceededException(Value, _
                  250, Me.GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("AppealDisposition", _AppealDisposition, Value)
                _AppealDisposition = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent AppealDispositionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ' AppealDispositionDate
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date of the appeal disposition.", _
      MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="AppealDispositionDate")> _
<Category("Database Fields"), _
Description("The date of the appeal disposition.")> _
Public Overridable Property AppealDispositionDate() As Date
        Get
            Return _AppealDispositionDate
        End Get
        Set(ByVal Value As Date)
            If _AppealDispositionDate <> Value Then
                ValueChanged("AppealDispositionDate", _AppealDispositionDate, Value)
                _AppealDispositionDate = Value
                If Not _bSuppressDirty Then RaiseEvent AppealDispositionDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ' CreateByUserID
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", _
      MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
<Category("Database Fields"), _
Description("Party ID that created this record.")> _
Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' The audit columns below (creator, create date, modifier, modify date) are plain
            ' setters with no validation. Their database defaults (0 and getdate()) appear only in
            ' the attributes, not in these field initialisers.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ' CreateDate
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", _
      MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
<Category("Database Fields"), _
Description("The date/time this record was created.")> _
Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' CreateDate defaults to Date.MinValue in memory. Filling it with the current time is
            ' left to whatever writes the row, as getdate() in the attribute shows.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ' ModifyByUserID
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", _
      MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
<Category("Database Fields"), _
Description("Party ID that last modified this record.")> _
Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ' ModifyDate
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", _
      MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
<Category("Database Fields"), _
Description("The last date/time this record was modified.")> _
Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " Foreign Key Child Table Lazy Loading declarations and properties "

    ' AppealPartys Child Table, based on dbo.tblAppealParty 
    Protected _FKT_AppealPartys As cAppealPartys = Nothing

    ' Child Overridable Lazy Loader via ParentKeyColumns
    <ForeignKeyTable("tblAppealParty", "AppealID", "tblAppeal", "AppealID", CascadeSave:=True)> _
<Description("Returns a Collection of rows from dbo.tblAppeal ((tblAppeal table has no " & _
  "MS_Description Extended Property)) based on values of AppealID ")> _
<Category("ForeignKeyChildProperty")> _
Public Overridable ReadOnly Property AppealPartys() As cAppealPartys
        Get
            ' The collection is created before the key test, so an unsaved item still gets an
            ' empty, parent-linked collection that can take new child rows.
            If _FKT_AppealPartys Is Nothing Then
                ' Lazy Load based on Parent Tables Primary Key Values in Child Table
                _FKT_AppealPartys = New cAppealPartys(_DB_, _GlobalClass)
                ' With ID 0 or negative (an item not yet saved) no query runs. With ID 42 the
                ' query selects the child's fields WHERE AppealID = @AppealID, and @AppealID is
                ' bound to 42.
                If ID > 0 Then
                    ' The field list and table name come from the child collection itself. The key
                    ' value travels only as the @AppealID parameter, never as text in the SQL.
                    ' WITH (NOLOCK) is a SQL Server hint that reads without taking shared locks.
                    Dim csql As String = "SELECT " & _
                      _FKT_AppealPartys.GetCSVListofDBFields & _
                      " FROM " & _FKT_AppealPartys.GetTableName & _
                      " WITH (NOLOCK) WHERE AppealID = @AppealID"
                    Dim cmd As DbCommand = _DB.GetCommand(csql)
                    cmd.Parameters.Add(_DB.Param("@AppealID", AppealID))
                    ' The command is disposed whether or not Load throws.
                    Try
                        _FKT_AppealPartys.Load(cmd)
                    Catch
                        ' Clearing the field before rethrowing keeps a half-loaded collection out
                        ' of the cache, so the next read of AppealPartys builds and queries a
                        ' fresh one.
                        _FKT_AppealPartys = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' set the parent Item within the child class
                _FKT_AppealPartys.ParentItem = Me
                _FKT_AppealPartys.ParentAppeal = Me
                ' InitChildClass runs last, after the rows are loaded and the parent links are
                ' set.
                Me.InitChildClass(_FKT_AppealPartys)
            End If
            ' Later reads return this same instance until AppealID changes or Dispose clears it.
            Return _FKT_AppealPartys
        End Get
    End Property

    ' AppealCases Child Table, based on dbo.tblAppealCase 
    Protected _FKT_AppealCases As cAppealCases = Nothing

    ' Child Overridable Lazy Loader via ParentKeyColumns
    <ForeignKeyTable("tblAppealCase", "AppealID", "tblAppeal", "AppealID", CascadeSave:=True)> _
<Description("Returns a Collection of rows from dbo.tblAppeal ((tblAppeal table has no " & _
  "MS_Description Extended Property)) based on values of AppealID ")> _
<Category("ForeignKeyChildProperty")> _
Public Overridable ReadOnly Property AppealCases() As cAppealCases
        Get
            ' Built and queried once, on first read, and then cached until the key changes
            ' through AppealID or the item is disposed.
            If _FKT_AppealCases Is Nothing Then
                ' Lazy Load based on Parent Tables Primary Key Values in Child Table
                _FKT_AppealCases = New cAppealCases(_DB_, _GlobalClass)
                ' As with AppealPartys, no query runs for an unsaved item, and the empty
                ' collection is still linked and cached.
                If ID > 0 Then
                    Dim csql As String = "SELECT " & _
                      _FKT_AppealCases.GetCSVListofDBFields & _
                      " FROM " & _FKT_AppealCases.GetTableName & _
                      " WITH (NOLOCK) WHERE AppealID = @AppealID"
                    Dim cmd As DbCommand = _DB.GetCommand(csql)
                    cmd.Parameters.Add(_DB.Param("@AppealID", AppealID))
                    Try
                        _FKT_AppealCases.Load(cmd)
                    Catch
                        ' Clearing the field on failure means a later read retries the load
                        ' instead of returning a partial collection.
                        _FKT_AppealCases = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' set the parent Item within the child class
                _FKT_AppealCases.ParentItem = Me
                _FKT_AppealCases.ParentAppeal = Me
                Me.InitChildClass(_FKT_AppealCases)
            End If
            Return _FKT_AppealCases
        End Get
    End Property

    ' AppealRecordEntries Child Table, based on dbo.tblAppealRecordEntry 
    Protected _FKT_AppealRecordEntries As cAppealRecordEntries = Nothing

    ' Child Overridable Lazy Loader via ParentKeyColumns
    <ForeignKeyTable("tblAppealRecordEntry", "AppealID", "tblAppeal", "AppealID", CascadeSave:=True)> _
<Description("Returns a Collection of rows from dbo.tblAppeal ((tblAppeal table has no " & _
  "MS_Description Extended Property)) based on values of AppealID ")> _
<Category("ForeignKeyChildProperty")> _
Public Overridable ReadOnly Property AppealRecordEntries() As cAppealRecordEntries
        Get
            ' Built and queried once, on first read, and then cached until the key changes
            ' through AppealID or the item is disposed.
            If _FKT_AppealRecordEntries Is Nothing Then
                ' Lazy Load based on Parent Tables Primary Key Values in Child Table
                _FKT_AppealRecordEntries = New cAppealRecordEntries(_DB_, _GlobalClass)
                ' The same rule holds for record entries: the query runs only for a positive key,
                ' and the collection is created either way.
                If ID > 0 Then
                    Dim csql As String = "SELECT " & _
                      _FKT_AppealRecordEntries.GetCSVListofDBFields & _
                      " FROM " & _FKT_AppealRecordEntries.GetTableName & _
                      " WITH (NOLOCK) WHERE AppealID = @AppealID"
                    Dim cmd As DbCommand = _DB.GetCommand(csql)
                    cmd.Parameters.Add(_DB.Param("@AppealID", AppealID))
                    Try
                        _FKT_AppealRecordEntries.Load(cmd)
                    Catch
                        ' Clearing the field on failure makes the next AppealRecordEntries read
                        ' build a new collection and query again.
                        _FKT_AppealRecordEntries = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' set the parent Item within the child class
                _FKT_AppealRecordEntries.ParentItem = Me
                _FKT_AppealRecordEntries.ParentAppeal = Me
                Me.InitChildClass(_FKT_AppealRecordEntries)
            End If
            Return _FKT_AppealRecordEntries
        End Get
    End Property

#End Region

#Region " Dispose Methods "
    ''' <summary>
    ''' The base disposal runs first, and only then are this item's references dropped.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The child collections are only dereferenced here, not disposed. Reading a child property
        ' after Dispose would create and query a new collection.
        _FKT_AppealPartys = Nothing
        _FKT_AppealCases = Nothing
        _FKT_AppealRecordEntries = Nothing
        ' Clearing _GlobalClass makes GlobalClass fall back to CourtDataLayer.GlobalsShared from
        ' then on.
        _GlobalClass = Nothing
    End Sub
#End Region

End Class
