' Defines two abstract base classes over database tables: one row of tblCasePartyAlert as a
' change-tracked item, and a collection of cCasePartyAttribute rows from tblCasePartyAttribute.
' Each class can hold its own global and database references, and falls back to the shared
' CourtDataLayer instances when it is given none. The item's property setters act only on a real
' change. They pass the old and new values to ValueChanged, store the value, and raise a matching
' change event unless _bSuppressDirty is set. The collection's LoadBy methods build a
' parameterized SELECT, run it through the inherited Load and dispose the command. Its GetBy
' methods search items already loaded and do not query.
Imports System.Data.Common
Imports System.ComponentModel
Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

#Region " cCasePartyAlert Base Class "

<Serializable(),
 FENRIZATableInfo("tblCasePartyAlert", "Stores data for case party alerts.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCasePartyAlert", CollectionClassName:="cCasePartyAlerts", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False),
 Category("Foreign Parents"),
 Description("Stores data for case party alerts. - Individual Row Class for the tblCasePartyAlert Table")>
Public MustInherit Class cBaseCasePartyAlert

  Inherits FENRIZABaseClassItem

#Region " Class Level Variables "

  ''' <summary>
  ''' Stays Nothing when the constructor receives Nothing or the shared globals instance, so
  ''' GlobalClass reads the shared instance live instead of keeping its own copy of the reference.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing

  ''' <summary>
  ''' Defaults are 0, empty string and Date.MinValue, and the setters compare against them.
  ''' Assigning 0 to CasePartyID on a new item therefore calls no ValueChanged and raises no event.
  ''' </summary>
  Protected _CasePartyAlertID As Integer = 0
  Protected _CasePartyID As Integer = 0
  Protected _PartyAlertCode As String = String.Empty
  Protected _CreateByUserID As Integer = 0
  Protected _CreateDate As DateTime = Date.MinValue
  Protected _ModifyByUserID As Integer = 0
  Protected _ModifyDate As DateTime = Date.MinValue

#End Region

  ''' <summary>
  ''' Returns the instance passed to the constructor if there was one, otherwise
  ''' CourtDataLayer.GlobalsShared at the time of the call.
  ''' </summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      If Not _GlobalClass Is Nothing Then
        Return _GlobalClass
      Else
        Return CourtDataLayer.GlobalsShared
      End If
    End Get
  End Property

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Only a non-shared globals object is stored. Passing the shared one behaves the same as
    ' passing Nothing.
    If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
      _GlobalClass = pGlobal
    End If
    ' _DB_ is assigned only for a non-shared, non-Nothing database. Otherwise it keeps whatever
    ' the base constructor left.
    If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
      _DB_ = pDB
    End If
    ' Init runs last, so an override already sees _GlobalClass and _DB_ assigned.
    Init()
  End Sub

  Public Sub New()
    MyBase.New()
    Init()
  End Sub

  ''' <summary>
  ''' Calls the base Init first, then marks this item as having no child table.
  ''' </summary>
  Public Overrides Sub Init()
    MyBase.Init()
    Me._HasChildTable = False
  End Sub

  ''' <summary>
  ''' A typed view of the inherited ParentCollection, with no logic of its own.
  ''' </summary>
  <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentCasePartyAlerts() As cCasePartyAlerts
    Get
      Return ParentCollection
    End Get
  End Property


  ''' <summary>
  ''' Reads and writes the same backing field as CasePartyAlertID but skips the equality check,
  ''' ValueChanged and CasePartyAlertIDChanged. A change made through ID is therefore not reported.
  ''' </summary>
  Public Overrides Property ID() As Integer
    Get
      Return Me._CasePartyAlertID
    End Get
    Set(ByVal Value As Integer)
      Me._CasePartyAlertID = Value
    End Set
  End Property

  ''' <summary>
  ''' Each event is raised by its property setter only after the new value is stored, and never
  ''' while _bSuppressDirty is True.
  ''' </summary>
  <Category("Field Change Events"), Description("Event fired when the value in the ""CasePartyAlertID"" property changes.")> _
  Public Event CasePartyAlertIDChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""CasePartyID"" property changes.")> _
  Public Event CasePartyIDChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""PartyAlertCode"" property changes.")> _
  Public Event PartyAlertCodeChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
  Public Event CreateByUserIDChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> _
  Public Event CreateDateChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
  Public Event ModifyByUserIDChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
  Public Event ModifyDateChanged As EventHandler


  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCasePartyAlert.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CasePartyAlertID"), _
  Category("Database Fields"), Description("Primary key/identity field for tblCasePartyAlert.")> _
  Public Overridable Property CasePartyAlertID() As Integer
    Get
      Return _CasePartyAlertID
    End Get
    Set(ByVal Value As Integer)
      ' Assigning the current value is a no-op, so repeated assignments cause no tracking calls
      ' and no events.
      If _CasePartyAlertID <> Value Then
        ' Called before the field is overwritten so that ValueChanged receives the previous value
        ' alongside the new one.
        ValueChanged("CasePartyAlertID", _CasePartyAlertID, Value)
        _CasePartyAlertID = Value
        ' _bSuppressDirty silences only the event. ValueChanged above has already run regardless.
        If Not _bSuppressDirty Then
          RaiseEvent CasePartyAlertIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseParty to which this record is related", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CasePartyID"), _
  Category("Database Fields"), Description("ID from tblCaseParty to which this record is related")> _
  Public Overridable Property CasePartyID() As Integer
    Get
      Return _CasePartyID
    End Get
    Set(ByVal Value As Integer)
      If _CasePartyID <> Value Then
        ValueChanged("CasePartyID", _CasePartyID, Value)
        _CasePartyID = Value
        If Not _bSuppressDirty Then
          RaiseEvent CasePartyIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code from tblLookup record where lookupGroup = 'PartyAlerts'", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PartyAlertCode"), _
  Category("Database Fields"), Description("Code from tblLookup record where lookupGroup = 'PartyAlerts'")> _
  Public Overridable Property PartyAlertCode() As String
    Get
      Return _PartyAlertCode
    End Get
    Set(ByVal Value As String)
      ' Nothing is turned into an empty string so that the Length and Trim calls below cannot
      ' fail. Setting Nothing over an empty code therefore does nothing.
      If Value Is Nothing Then Value = String.Empty
      ' The comparison uses the untrimmed input while the field stores the trimmed text. Setting
      ' "AB " when "AB" is stored passes this check, reports a change and raises the event, yet
      ' the field ends as "AB" again.
      If Not _PartyAlertCode = Value Then
        ' Length is checked before trimming. A 51-character value whose last character is a space
        ' throws here, even though it would trim to 50 and fit the varchar(50) column.
        If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        ' ValueChanged receives the untrimmed value, which can differ from what is stored on the
        ' next line.
        ValueChanged("PartyAlertCode", _PartyAlertCode, Value)
        ' The code is stored trimmed of leading and trailing whitespace.
        _PartyAlertCode = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent PartyAlertCodeChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
  Category("Database Fields"), Description("Party ID that created this record.")> _
  Public Overridable Property CreateByUserID() As Integer
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Integer)
      If _CreateByUserID <> Value Then
        ValueChanged("CreateByUserID", _CreateByUserID, Value)
        _CreateByUserID = Value
        If Not _bSuppressDirty Then
          RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' In memory the date starts as Date.MinValue. The getdate() default in the attribute describes
  ''' the column, not this field.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
  Category("Database Fields"), Description("The date/time this record was created.")> _
  Public Overridable Property CreateDate() As DateTime
    Get
      Return _CreateDate
    End Get
    Set(ByVal Value As DateTime)
      ' DateTime inequality compares exact ticks, so two values one tick apart count as a change.
      If _CreateDate <> Value Then
        ValueChanged("CreateDate", _CreateDate, Value)
        _CreateDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
  Category("Database Fields"), Description("Party ID that last modified this record.")> _
  Public Overridable Property ModifyByUserID() As Integer
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Integer)
      If _ModifyByUserID <> Value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
        _ModifyByUserID = Value
        If Not _bSuppressDirty Then
          RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
  Category("Database Fields"), Description("The last date/time this record was modified.")> _
  Public Overridable Property ModifyDate() As DateTime
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Value As DateTime)
      If _ModifyDate <> Value Then
        ValueChanged("ModifyDate", _ModifyDate, Value)
        _ModifyDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property


  ''' <summary>
  ''' The base disposes first. The global reference is then dropped so the disposed item no longer
  ''' points at it.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    _GlobalClass = Nothing
  End Sub
End Class

#End Region

#Region " cCasePartyAttribute Base Collection Class "

''' <summary>
''' Abstract collection of cCasePartyAttribute rows. Its LoadBy methods fill it from the database,
''' and its GetBy methods search the loaded items.
''' </summary>
<Serializable(), _
 FENRIZATableInfo("tblCasePartyAttribute", "Additional fields available to be customized for tracking additional case information.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCasePartyAttribute", CollectionClassName:="cCasePartyAttributes", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
 Description("Collection of cCasePartyAttribute objects for tblCasePartyAttribute Table - Additional fields available to be customized for tracking additional case information.")> _
Public MustInherit Class cBaseCasePartyAttributes

  Inherits FENRIZABaseClassCollection(Of cCasePartyAttribute)

#Region "Local Variable Declarations"

  Protected _GlobalClass As cGlobal = Nothing

  ''' <summary>
  ''' Set only through ParentCaseParty. It remains Nothing unless a caller assigns the parent.
  ''' </summary>
  Protected _FKP_CaseParty As cCaseParty = Nothing

#End Region

  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      If Not _GlobalClass Is Nothing Then
        Return _GlobalClass
      Else
        Return CourtDataLayer.GlobalsShared
      End If
    End Get
  End Property

  ''' <summary>
  ''' Mirrors the item constructor. Shared globals and the shared database are not stored, so the
  ''' fallbacks stay in effect, and Init runs after assignment.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
      _GlobalClass = pGlobal
    End If
    If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
      _DB_ = pDB
    End If
    Init()
  End Sub

  Public Sub New()
    MyBase.New()
    Init()
  End Sub

#Region "Index Get and ForeignKey Load Functions"

  <IndexInfoItem("IX_tblCasePartyAttribute_CasePartyID", "", False, False, False, "tblCasePartyAttribute", "CasePartyID"), _
  Description("Load a collection based on the IX_tblCasePartyAttribute_CasePartyID index on the CasePartyID column"), _
  Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCasePartyID(ByVal pCasePartyID As Integer) As Integer

    ' The column list comes from GetCSVListofDBFields and the table from GetTableName. The key
    ' travels as a parameter rather than as concatenated text. WITH (NOLOCK) reads without taking
    ' shared locks, so rows from uncommitted transactions can be returned.
    Dim lSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & _
                         "WHERE CasePartyID = @CasePartyID"
    Dim lCmd As DbCommand = _DB.GetCommand(lSql)
    lCmd.Parameters.Add(_DB.Param("@CasePartyID", pCasePartyID))

    Dim lRet As Integer
    Try
      ' The integer result of the inherited Load is passed straight back to the caller.
      lRet = Load(lCmd)
    Finally
      ' The Finally block disposes the command even when Load throws.
      lCmd.Dispose()
    End Try

    Return lRet

  End Function

  ''' <summary>
  ''' Same pattern as LoadByCasePartyID, filtering on the primary key column instead.
  ''' </summary>
  <IndexInfoItem("PK_tblCasePartyAttribute", "", True, True, True, "tblCasePartyAttribute", "CasePartyAttributeID"), _
  Description("Load a collection based on the PK_tblCasePartyAttribute index on the CasePartyAttributeID column (PRIMARY KEY)"), _
  Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCasePartyAttributeID(ByVal pCasePartyAttributeID As Integer) As Integer

    ' The key is filtered as a parameter, so the query returns the row with that ID, if one
    ' exists.
    Dim lSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & _
                         "WHERE CasePartyAttributeID = @CasePartyAttributeID"
    Dim lCmd As DbCommand = _DB.GetCommand(lSql)
    lCmd.Parameters.Add(_DB.Param("@CasePartyAttributeID", pCasePartyAttributeID))

    Dim lRet As Integer
    Try
      lRet = Load(lCmd)
    Finally
      lCmd.Dispose()
    End Try

    Return lRet

  End Function

  <Description("Get an object in this collection based on the IX_tblCasePartyAttribute_CasePartyID index on the CasePartyID column"), _
  Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCasePartyID(ByVal pCasePartyID As Integer) As cCasePartyAttribute

    ' Searches only items already in the collection and does not query the database. Several rows
    ' can share a CasePartyID, but this returns a single item, chosen by GetItemByFieldValue.
    Return GetItemByFieldValue("CasePartyID", pCasePartyID)

  End Function

  <Description("Get an object in this collection based on the PK_tblCasePartyAttribute index on the CasePartyAttributeID column (PRIMARY KEY)"), _
  Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCasePartyAttributeID(ByVal pCasePartyAttributeID As Integer) As cCasePartyAttribute

    ' An in-memory lookup by primary key. Call LoadByCasePartyAttributeID or another Load first,
    ' or there is nothing to find.
    Return GetItemByFieldValue("CasePartyAttributeID", pCasePartyAttributeID)

  End Function

#End Region

#Region "Public Foreign Key Loading Functions"


#End Region

#Region "Public ForeignKey Tabled Properties"

  ''' <summary>
  ''' A plain field wrapper with no change tracking or events, so assigning a parent marks nothing
  ''' as changed.
  ''' </summary>
  <ForeignKeyTable("tblCasePartyAttribute", "CasePartyID", "tblCasePartyAttribute", "CasePartyID", ParentLink:=True, CascadeSave:=True), _
  Description("Returns a Single cCaseParty Item from tblCaseParty (Links parties to cases and stores other caseparty information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
  Bindable(False), _
  ListBindable(False), _
  Browsable(False), _
  Category("ForeignKeyParent")> _
  Public Overridable Property ParentCaseParty() As cCaseParty
    Get
      Return _FKP_CaseParty
    End Get
    Set(ByVal Value As cCaseParty)
      _FKP_CaseParty = Value
    End Set
  End Property

#End Region

  ''' <summary>
  ''' Clears the parent and global references after the base has disposed, so the collection does
  ''' not keep those objects reachable.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    _FKP_CaseParty = Nothing
    _GlobalClass = Nothing
  End Sub
End Class

#End Region
