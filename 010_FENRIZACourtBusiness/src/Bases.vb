' Defines the row and collection classes for approval levels and for auto-assign attorney groups,
' on top of a shared base item and collection framework. cBaseApprovalLevel holds one
' approval-level row. Each of its column setters records the change through ValueChanged and
' raises a per-field event unless dirty tracking is suppressed. It also loads two child
' collections keyed by ApprovalLevelID the first time they are read, and passes its own database
' and global settings on to them. The attorney-group collection chooses an attorney by refreshing
' each matching group member's count of open cases from tblCase, then re-sorting itself by that
' count.
Imports System.Data.Common
Imports System.ComponentModel
Imports System.Reflection
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports ElvaRo
Imports PTGCSLib

#Region "cApprovalLevel classes start"

#Region " Approval Levels Individual Class Private, no accessor code"

<Serializable()>
<FENRIZATableInfo("tblApprovalLevel", "(tblApprovalLevel table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Collection_Of_Items, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cApprovalLevel", CollectionClassName:="cApprovalLevels", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)>
<Category("Foreign Parents")> _
<Description("(tblApprovalLevel table has no MS_Description Extended Property) - Individual Row Class for the tblApprovalLevel Table")> _
Public MustInherit Class cBaseApprovalLevel
   Inherits FENRIZABaseClassItem
#Region " Private Class data, fields and properties "
   ''' <summary>
   ''' Set only when the constructor receives a global other than the shared one; otherwise it stays
   ''' Nothing and GlobalClass falls back to GlobalsShared.
   ''' </summary>
   Protected _GlobalClass As cGlobal = Nothing
   Public ReadOnly Property GlobalClass As cGlobal
      Get
         If _GlobalClass IsNot Nothing Then Return _GlobalClass
         Return GlobalsShared
      End Get
   End Property
#Region "Non-string fields"
   ''' <summary>
   ''' A zero ID marks a row that has not been saved yet; the child collection getters skip their
   ''' query when ID is 0 or less.
   ''' </summary>
   Protected _ApprovalLevelID As Int32 = 0
   Protected _ApprovalLevelKey As String = String.Empty
   Protected _ApprovalLevelText As String = String.Empty
   Protected _CreateByUserID As Int32 = 0
   Protected _CreateDate As Date = Date.MinValue
   Protected _ModifyByUserID As Int32 = 0
   Protected _ModifyDate As Date = Date.MinValue
#End Region 'Non-string fields

#End Region  'Private Class data, fields and properties
#Region " Constructor "
   Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
      MyBase.new(pDB)
      ' Passing the shared global, or Nothing, leaves _GlobalClass as Nothing, and the child
      ' collections built below then receive Nothing as their global argument.
      If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
      ' _DB_ is assigned only for a database that is neither the shared one nor Nothing; in those
      ' two cases it keeps whatever the base constructor left.
      If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
      ' Init runs after the per-instance database and global are stored, so anything it triggers
      ' already sees them.
      Init()
   End Sub
   Public Sub New()
      MyBase.new()
      Init()
   End Sub 'New
#End Region 'Constructor
   ''' <summary>
   ''' Runs from both constructors and flags the item as having child tables, matching the two
   ''' foreign-key collections declared further down.
   ''' </summary>
   Public Overrides Sub Init()
      MyBase.Init()
      _HasChildTable = True
   End Sub 'Init
#Region " Parent Collection "
   <Browsable(False)>
   <Bindable(False)>
   <ListBindable(False)>
   <Description("Parent Type Collection, if Available")>
   Public Overridable ReadOnly Property ParentApprovalLevels As cApprovalLevels
      Get
         ' Returns Nothing when there is no parent collection; a parent of any other type makes
         ' CType throw InvalidCastException.
         Return CType(ParentCollection, cApprovalLevels)
      End Get
   End Property
#End Region ' End Parent Collection Property
#Region " Public Properties 1 to 6 of 6 "

#Region " ApprovalLevelID Property "
   ''' <summary>
   ''' Setting ID writes the field directly, bypassing ValueChanged, the ApprovalLevelIDChanged
   ''' event and the clearing of cached child collections that the ApprovalLevelID setter performs.
   ''' </summary>
   Public Overrides Property ID As Integer
      Get
         Return _ApprovalLevelID
      End Get
      Set(value As Integer)
         _ApprovalLevelID = value
      End Set
   End Property

   <Category("Field Change Events")>
   <Description("Event fired when the value in the ""ApprovalLevelID"" property changes.")>
   Public Event ApprovalLevelIDChanged As EventHandler

#End Region 'ID Property

#Region " ApprovalLevelID Property "
   <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblApprovalLevel.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ApprovalLevelID")>
   <Category("Database Fields")>
   <Description("Primary key/identity field for tblApprovalLevel.")>
   Public Overridable Property ApprovalLevelID As Int32
      Get
         Return _ApprovalLevelID
      End Get
      Set(value As Int32)
         If value <> _ApprovalLevelID Then
            ' Drops the cached child collections so the next read reloads them using the new key.
            _FKT_CheckAccountApprovalLevels = Nothing
            _FKT_ApprovalLevels = Nothing
            ' ValueChanged receives the old and new values before the field is overwritten;
            ' assigning the value already stored does nothing at all.
            ValueChanged("ApprovalLevelID", _ApprovalLevelID, value)
            _ApprovalLevelID = value
            'Fire the Event 
            If _bSuppressDirty = False Then RaiseEvent ApprovalLevelIDChanged(Me, EventArgs.Empty)
         End If
      End Set
   End Property

#End Region 'ApprovalLevelID Property

#Region " ApprovalLevelKey Property "
   <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Key for use of approval levels", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ApprovalLevelKey")>
   <Category("Database Fields")>
   <Description("Key for use of approval levels")>
   Public Overridable Property ApprovalLevelKey As String
      Get
         Return _ApprovalLevelKey
      End Get
      Set(value As String)
         ' The comparison is against the stored, trimmed text, while the 50-character limit is
         ' checked on the untrimmed input, so 49 characters plus two trailing spaces (51) throws
         ' even though 49 would have been stored.
         If _ApprovalLevelKey <> value Then
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("ApprovalLevelKey", _ApprovalLevelKey, value)
            ' The trimmed value is what gets stored, although ValueChanged was handed the
            ' untrimmed value.
            _ApprovalLevelKey = value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent ApprovalLevelKeyChanged(Me, EventArgs.Empty)
            End If 'Verbose
         End If 'Equality
      End Set
   End Property 'ApprovalLevelKey 

   <Category("Field Change Events")>
   <Description("Event fired when the value in the ""ApprovalLevelKey"" property changes.")>
   Public Event ApprovalLevelKeyChanged As EventHandler

#End Region 'ApprovalLevelKey Property

#Region " ApprovalLevelText Property "
   <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Display text of the approval level.", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ApprovalLevelText")>
   <Category("Database Fields")>
   <Description("Display text of the approval level.")>
   Public Overridable Property ApprovalLevelText As String
      Get
         Return _ApprovalLevelText
      End Get
      Set(value As String)
         If _ApprovalLevelText <> value Then
            ' Same rule as ApprovalLevelKey, with a 500-character limit applied before trimming.
            If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("ApprovalLevelText", _ApprovalLevelText, value)
            _ApprovalLevelText = value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent ApprovalLevelTextChanged(Me, EventArgs.Empty)
            End If 'Verbose
         End If 'Equality
      End Set
   End Property 'ApprovalLevelText 

   <Category("Field Change Events")>
   <Description("Event fired when the value in the ""ApprovalLevelText"" property changes.")>
   Public Event ApprovalLevelTextChanged As EventHandler

#End Region 'ApprovalLevelText Property

#Region " CreateByUserID Property "
   ''' <summary>
   ''' Audit column; like the other setters, it skips the change record and event when the new value
   ''' equals the stored one.
   ''' </summary>
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")>
   <Category("Database Fields")>
   <Description("Party ID that created this record")>
   Public Overridable Property CreateByUserID As Int32
      Get
         Return _CreateByUserID
      End Get
      Set(value As Int32)
         If value <> _CreateByUserID Then
            ValueChanged("CreateByUserID", _CreateByUserID, value)
            _CreateByUserID = value
            'Fire the Event 
            If _bSuppressDirty = False Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
         End If
      End Set
   End Property
   <Category("Field Change Events")>
   <Description("Event fired when the value in the ""CreateByUserID"" property changes.")>
   Public Event CreateByUserIDChanged As EventHandler

#End Region 'CreateByUserID Property

#Region " CreateDate Property "
   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date and Time of Record Creation", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")>
   <Category("Database Fields")>
   <Description("Date and Time of Record Creation")>
   Public Overridable Property CreateDate As Date
      Get
         Return _CreateDate
      End Get
      Set(value As Date)
         ' Date.MinValue is the default before any value is assigned or loaded, so a MinValue here
         ' means no create date was set.
         If _CreateDate <> value Then
            ValueChanged("CreateDate", _CreateDate, value)
            _CreateDate = value
            'Fire the Event 
            If _bSuppressDirty = False Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
         End If
      End Set
   End Property
   <Category("Field Change Events")>
   <Description("Event fired when the value in the ""CreateDate"" property changes.")>
   Public Event CreateDateChanged As EventHandler

#End Region 'CreateDate Property

#Region " ModifyByUserID Property "
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that modified this record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")>
   <Category("Database Fields")>
   <Description("Party ID that modified this record")>
   Public Overridable Property ModifyByUserID As Int32
      Get
         Return _ModifyByUserID
      End Get
      Set(value As Int32)
         If value <> _ModifyByUserID Then
            ValueChanged("ModifyByUserID", _ModifyByUserID, value)
            _ModifyByUserID = value
            'Fire the Event 
            If _bSuppressDirty = False Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
         End If
      End Set
   End Property
   <Category("Field Change Events")>
   <Description("Event fired when the value in the ""ModifyByUserID"" property changes.")>
   Public Event ModifyByUserIDChanged As EventHandler

#End Region 'ModifyByUserID Property

#Region " ModifyDate Property "
   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date and Time of Record Modification", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")>
   <Category("Database Fields")>
   <Description("Date and Time of Record Modification")>
   Public Overridable Property ModifyDate As Date
      Get
         Return _ModifyDate
      End Get
      Set(value As Date)
         If _ModifyDate <> value Then
            ValueChanged("ModifyDate", _ModifyDate, value)
            _ModifyDate = value
            'Fire the Event 
            If _bSuppressDirty = False Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
         End If
      End Set
   End Property
   <Category("Field Change Events")>
   <Description("Event fired when the value in the ""ModifyDate"" property changes.")>
   Public Event ModifyDateChanged As EventHandler

#End Region 'ModifyDate Property

#End Region 'Public Properties 1 to 6 of 6 
#Region " Foreign Key Table Property 1 to 2 of 2"
#Region " CheckAccountApprovalLevels Child Collection "
   <ForeignKeyTable("tblCheckAccountApprovalLevel", "ApprovalLevelID", "tblApprovalLevel", "ApprovalLevelID", CascadeSave:=True)>
   <Category("ForeignKeyChildProperty")> _
   <Description("Returns a Collection of rows from dbo.tblApprovalLevel ((tblApprovalLevel table has no MS_Description Extended Property)) based on values of ApprovalLevelID ")> _
   Public Overridable ReadOnly Property CheckAccountApprovalLevels() As cCheckAccountApprovalLevels
      Get
         ' Lazy load: the collection is built once and cached until the ApprovalLevelID setter or
         ' Dispose clears the field.
         If _FKT_CheckAccountApprovalLevels Is Nothing Then
            _FKT_CheckAccountApprovalLevels = New cCheckAccountApprovalLevels(_DB_, _GlobalClass)
            ' For an unsaved row (ID 0 or less), no query runs and an empty collection is
            ' returned, still linked to this parent.
            If Me.ID > 0 Then
               ' The column list and table name come from the child collection itself; the ID
               ' value is bound as a parameter below, not joined into the SQL text.
               Dim sSQL As String = "SELECT " & _FKT_CheckAccountApprovalLevels.GetCSVListofDBFields() & " FROM " & _FKT_CheckAccountApprovalLevels.GetTableName() & " WITH (NOLOCK) WHERE ApprovalLevelID = " & _DB.pWrite_Variable_String("ApprovalLevelID")
               Dim cmd As DbCommand = _DB.GetCommand(sSQL)
               Try
                  cmd.Parameters.Add(_DB.Param("ApprovalLevelID", Me.ApprovalLevelID))
                  _FKT_CheckAccountApprovalLevels.Load(cmd)
               Catch
                  ' Clearing the cache before rethrowing means a failed load is not kept as an
                  ' empty result, so the next read tries the query again.
                  _FKT_CheckAccountApprovalLevels = Nothing
                  Throw
               Finally
                  ' The command is disposed whether the load succeeds or fails.
                  cmd.Dispose()
               End Try
            End If
            ' Parent links are set for both loaded and empty collections, so items added under an
            ' unsaved approval level can reach their parent.
            _FKT_CheckAccountApprovalLevels.ParentItem = Me
            ' This cast requires the runtime object to be a cApprovalLevel; any other subclass of
            ' this base throws here on first access.
            _FKT_CheckAccountApprovalLevels.ParentApprovalLevel = CType(Me, cApprovalLevel)
            InitChildClass(_FKT_CheckAccountApprovalLevels)
         End If
         Return _FKT_CheckAccountApprovalLevels
      End Get
   End Property
   Protected _FKT_CheckAccountApprovalLevels As cCheckAccountApprovalLevels = Nothing
#End Region 'CheckAccountApprovalLevels Child Collection
#Region " ApprovalLevels Child Collection "
   <ForeignKeyTable("tblApprovalLevel", "ApprovalLevelID", "tblApprovalLevel", "ApprovalLevelID", CascadeSave:=True)>
   <Category("ForeignKeyChildProperty")> _
   <Description("Returns a Collection of rows from dbo.tblApprovalLevel ((tblApprovalLevel table has no MS_Description Extended Property)) based on values of ApprovalLevelID ")> _
   Public Overridable ReadOnly Property ApprovalLevels() As cApprovalLevels
      Get
         ' Same lazy-load, cache and reset-on-failure pattern as CheckAccountApprovalLevels, with
         ' the same cApprovalLevel cast requirement.
         If _FKT_ApprovalLevels Is Nothing Then
            _FKT_ApprovalLevels = New cApprovalLevels(_DB_, _GlobalClass)
            If Me.ID > 0 Then
               ' Selects rows from the child collection's table whose ApprovalLevelID equals this
               ' item's ApprovalLevelID.
               Dim sSQL As String = "SELECT " & _FKT_ApprovalLevels.GetCSVListofDBFields() & " FROM " & _FKT_ApprovalLevels.GetTableName() & " WITH (NOLOCK) WHERE ApprovalLevelID = " & _DB.pWrite_Variable_String("ApprovalLevelID")
               Dim cmd As DbCommand = _DB.GetCommand(sSQL)
               Try
                  cmd.Parameters.Add(_DB.Param("ApprovalLevelID", Me.ApprovalLevelID))
                  _FKT_ApprovalLevels.Load(cmd)
               Catch
                  _FKT_ApprovalLevels = Nothing
                  Throw
               Finally
                  cmd.Dispose()
               End Try
            End If
            _FKT_ApprovalLevels.ParentItem = Me
            _FKT_ApprovalLevels.ParentApprovalLevel = CType(Me, cApprovalLevel)
            InitChildClass(_FKT_ApprovalLevels)
         End If
         Return _FKT_ApprovalLevels
      End Get
   End Property
   Protected _FKT_ApprovalLevels As cApprovalLevels = Nothing
#End Region 'ApprovalLevels Child Collection
#End Region 'Foreign Key Table Property 1 to 2 of 2
#Region " Dispose "
   ''' <summary>If not All ready done, Disposes of the Child Instance Leaf only Items and Collections.  DOES NOT DISPOSE OF THE "ME" collection</summary>
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      ' After base disposal, the cached child collections and the global are only released as
      ' references, so reading a child property afterward would build and load a new collection.
      MyBase.Dispose(disposing)
      _FKT_CheckAccountApprovalLevels = Nothing
      _FKT_ApprovalLevels = Nothing
      _GlobalClass = Nothing
   End Sub 'Dispose
#End Region 'Dispose
End Class 'cBaseApprovalLevel class
#End Region 'cApprovalLevel Private class that has no Accessor code

#End Region 'cApprovalLevel classes start

#Region "cApprovalLevel Collection Inheritable End classes start"

''' <summary>
''' Concrete collection type; the base item's ApprovalLevels property and ParentApprovalLevels cast
''' to this type.
''' </summary>
<Description("Check accounts to ApprovalLevel Link - Collection of cApprovalLevel objects for tblApprovalLevel Table")>
Public Class cApprovalLevels
   Inherits cBaseApprovalLevels

   Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
      MyBase.New(pDB, pGlobal)
   End Sub
   ''' <summary>DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead</summary>
   <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
   Public Sub New()
      MyBase.new()
   End Sub
End Class
''' <summary>
''' Concrete row type that the base class casts Me to when wiring child collections, so rows should
''' be created as this type.
''' </summary>
<Description("Check accounts to ApprovalLevel Link - Individual Row Class for the tblApprovalLevel Table")>
Public Class cApprovalLevel
   Inherits cBaseApprovalLevel
   Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
      MyBase.new(pDB, pGlobal)
   End Sub
   ''' <summary>DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead</summary>
   <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
   Public Sub New()
      MyBase.new()
   End Sub
End Class

#End Region 'cApprovalLevel Collection Inheritable End classes start

#Region "cAutoAssignAttorneyGroup classes start"
<Description("(tblAutoAssignAttorneyGroup table has no MS_Description Extended Property) - Collection of cAutoAssignAttorneyGroup objects for tblAutoAssignAttorneyGroup Table")> _
Public Class cAutoAssignAttorneyGroups
   Inherits cBaseAutoAssignAttorneyGroups
   Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
      MyBase.new(pDB, pGlobal)
   End Sub
   ''' <summary>DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead</summary>
   <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
   Public Sub New()
      MyBase.new()
   End Sub
   ''' <summary>
   ''' Returns the AttorneyID of the first group member whose code matches AttorneyGroup after
   ''' sorting by case count, or 0 when nothing matches or the collection is empty. For example,
   ''' matching members with counts 3 (AttorneyID 7) and 1 (AttorneyID 9) give 9 under an ascending
   ''' sort.
   ''' </summary>
   Public Function GetAutoAssignAttorneyID(CourtTypeID As Integer, AttorneyGroup As String, AttorneyType As enumAttorneyType, CaseOpenYear As Integer) As Integer
      For Each Group As cAutoAssignAttorneyGroup In Me
         ' The group code match ignores case; each matching member runs one COUNT query, so the
         ' cost grows with the number of matching members.
         If String.Compare(Group.AutoAssignGroupCode, AttorneyGroup, True) = 0 Then
            Group.UpdateCaseCount(CourtTypeID, AttorneyType, CaseOpenYear)
         End If
      Next
      ' Skips sorting an empty collection, leaving the final Return (0) as the result.
      If Count() > 0 Then
         ' Sorts this collection in place, so callers see the new order afterward. Non-matching
         ' members keep whatever CaseCount they had before, but that does not affect the result
         ' because the loop below still filters on the group code.
         Me.Sort("CaseCount,AttorneyID")
         For Each Group As cAutoAssignAttorneyGroup In Me
            If String.Compare(Group.AutoAssignGroupCode, AttorneyGroup, True) = 0 Then
               Return (Group.AttorneyID)
            End If
         Next
      End If
      ' Zero is the "no attorney" result, used both for an empty collection and for a group code
      ' with no members.
      Return (0)
   End Function

End Class 'cAutoAssignAttorneyGroups class
<Description("(tblAutoAssignAttorneyGroup table has no MS_Description Extended Property) - Individual Row Class for the tblAutoAssignAttorneyGroup Table")> _
Public Class cAutoAssignAttorneyGroup
   Inherits cBaseAutoAssignAttorneyGroup
   Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
      MyBase.new(pDB, pGlobal)
   End Sub
   ''' <summary>DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead</summary>
   <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
   Public Sub New()
      MyBase.new()
   End Sub

   ''' <summary>
   ''' Has no DBColumn attribute, so it is a working value for ranking that UpdateCaseCount or
   ''' callers fill in, not a stored column.
   ''' </summary>
   Private _CaseCount As Integer = 0
   Public Property CaseCount() As Integer
      Get
         Return _CaseCount
      End Get
      Set(value As Integer)
         _CaseCount = value
      End Set
   End Property

   ''' <summary>
   ''' Any AttorneyType other than DefendantAttorney counts against PlaintiffAttorneyID. The scalar
   ''' result is converted with CIntFromObj and replaces the previous CaseCount.
   ''' </summary>
   Public Sub UpdateCaseCount(CourtTypeID As Integer, AttorneyType As enumAttorneyType, CaseOpenYear As Integer)
      ' Counts only rows with CaseStatus 'OPEN' where this attorney is the PlaintiffAttorneyID or
      ' DefendantAttorneyID that AttorneyType names, for one CaseOpenYear and CourtTypeID. All
      ' values joined into the SQL are integers formatted with ToString.
      _CaseCount = CIntFromObj(_DB.ExecuteScalar("SELECT COUNT(*) FROM tblCase WITH (NOLOCK) WHERE " & If(AttorneyType = enumAttorneyType.DefendantAttorney, "DefendantAttorneyID", "PlaintiffAttorneyID") & "=" & Me.AttorneyID.ToString & " AND CaseOpenYear=" & CaseOpenYear.ToString & " AND CourtTypeID=" & CourtTypeID.ToString & " AND CaseStatus='OPEN'"))
   End Sub
End Class 'cAutoAssignAttorneyGroup class

#End Region 'cAutoAssignAttorneyGroup classes start
