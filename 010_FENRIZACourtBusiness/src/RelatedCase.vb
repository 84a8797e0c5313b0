' Defines the base collection and row classes for the tblRelatedCase table, where each row links a
' parent case to a child case and states a reason. The collection fills itself from the database
' by ChildCaseID, ParentCaseID or RelatedCaseID through parameterized SELECT commands, and its
' GetBy functions search only rows already held in memory. Both classes can keep their own global
' object and database, and otherwise fall back to the shared ones in CourtDataLayer. The row class
' sends each field change through ValueChanged before storing the new value. After storing it, the
' row raises that field's Changed event unless _bSuppressDirty is set.
Imports System.ComponentModel

''' <summary>
''' Collection of cRelatedCase objects
''' </summary>
''' <remarks>Table which links one case to another with a reason stated.</remarks>
<Serializable(), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblRelatedCase", "Table which links one case to another with a reason stated.", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Data_Class, 0, CollectionClassName:="cRelatedCases", SingleClassName:="cRelatedCase", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False, ExcludeAudit:=False, ExcludeModify:=False), System.ComponentModel.Description("Collection of cRelatedCase objects for tblRelatedCase Table - Table which links one case to another with a reason stated.")> _
Public MustInherit Class cBaseRelatedCases
   Inherits SharedRemoting.FENRIZABaseClassCollection(Of cRelatedCase)

#Region "GlobalClass"
   ''' <summary>
   ''' Per-instance override of the shared global object; while it stays Nothing, GlobalClass
   ''' resolves to CourtDataLayer.GlobalsShared.
   ''' </summary>
   Protected _GlobalClass As cGlobal

   ''' <summary>
   ''' Resolved on every read rather than cached, so a collection built without its own global
   ''' follows whatever CourtDataLayer.GlobalsShared currently holds.
   ''' </summary>
   Public ReadOnly Property GlobalClass() As cGlobal
      Get
         If _GlobalClass Is Nothing Then
            Return CourtDataLayer.GlobalsShared
         Else
            Return _GlobalClass
         End If
      End Get
   End Property
#End Region

   Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, _
                  ByVal pGlobal As cGlobal)
      MyBase.New(pDB)
      ' A global that is Nothing, or is the shared instance itself, is not stored, so _GlobalClass
      ' is only set when the caller supplies a distinct object.
      If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
         _GlobalClass = pGlobal
      End If
      ' The base constructor already received pDB, but _DB_ is assigned only when pDB is neither
      ' Nothing nor the shared database.
      If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
         _DB_ = pDB
      End If
      ' Init runs last, after both overrides are in place.
      Init()
   End Sub
   Public Sub New()
      ' Leaves both overrides unset, so this collection works with the shared global object and
      ' the base class's database handling.
      MyBase.New()
      Init()
   End Sub

   ''' <summary>
   ''' Load a collection based on the IX_tblRelatedCase_ChildCaseID index on the ChildCaseID column
   ''' </summary>
   <Category("IndexBasedLoadBy"), _
    System.ComponentModel.Description("Load a collection based on the IX_tblRelatedCase_ChildCaseID index on the ChildCaseID column"), _
    SharedRemoting.Attributes.IndexInfoItem("IX_tblRelatedCase_ChildCaseID", "", False, False, False, "tblRelatedCase", "ChildCaseID")> _
   Public Overridable Function LoadByChildCaseID(ByVal pChildCaseID As Integer) As Integer
      Dim sSQL As String
      Dim iRet As Integer

      ' The column list comes from GetCSVListofDBFields and the table name from GetTableName; only
      ' the key value is passed as a parameter. WITH (NOLOCK) is the SQL Server read-uncommitted
      ' hint, so loaded rows may include uncommitted changes.
      sSQL = "SELECT " & GetCSVListofDBFields() & _
         " FROM " & Me.GetTableName & " WITH (NOLOCK)" & _
         " WHERE ChildCaseID = @ChildCaseID"

      Dim cmdSelect As System.Data.Common.DbCommand
      cmdSelect = _DB.GetCommand(sSQL)

      ' For pChildCaseID = 42 the command runs WHERE ChildCaseID = @ChildCaseID with @ChildCaseID
      ' bound to 42, and every matching row is handed to Load.
      cmdSelect.Parameters.Add(_DB.Param("@ChildCaseID", pChildCaseID))
      ' The function returns whatever Load reports for this command, unchanged.
      iRet = Me.Load(cmdSelect)
      ' The command is disposed once Load has returned.
      cmdSelect.Dispose()
      cmdSelect = Nothing
      Return iRet
   End Function
   ''' <summary>
   ''' Load a collection based on the IX_tblRelatedCase_ParentCaseID index on the ParentCaseID column
   ''' </summary>
   <Category("IndexBasedLoadBy"), _
    System.ComponentModel.Description("Load a collection based on the IX_tblRelatedCase_ParentCaseID index on the ParentCaseID column"), _
    SharedRemoting.Attributes.IndexInfoItem("IX_tblRelatedCase_ParentCaseID", "", False, False, False, "tblRelatedCase", "ParentCaseID")> _
   Public Overridable Function LoadByParentCaseID(ByVal pParentCaseID As Integer) As Integer
      Dim sSQL As String
      Dim iRet As Integer

      ' Same query shape as LoadByChildCaseID, filtered on ParentCaseID, so it gathers every link
      ' in which the given case is the parent.
      sSQL = "SELECT " & GetCSVListofDBFields() & _
         " FROM " & Me.GetTableName & " WITH (NOLOCK)" & _
         " WHERE ParentCaseID = @ParentCaseID"

      Dim cmdSelect As System.Data.Common.DbCommand
      cmdSelect = _DB.GetCommand(sSQL)

      cmdSelect.Parameters.Add(_DB.Param("@ParentCaseID", pParentCaseID))
      iRet = Me.Load(cmdSelect)
      cmdSelect.Dispose()
      cmdSelect = Nothing
      Return iRet
   End Function
   ''' <summary>
   ''' Load a collection based on the PK_tblRelatedCase index on the RelatedCaseID column (PRIMARY KEY)
   ''' </summary>
   <Category("IndexBasedLoadBy"), _
    System.ComponentModel.Description("Load a collection based on the PK_tblRelatedCase index on the RelatedCaseID column (PRIMARY KEY)"), _
    SharedRemoting.Attributes.IndexInfoItem("PK_tblRelatedCase", "", True, True, True, "tblRelatedCase", "RelatedCaseID")> _
   Public Overridable Function LoadByRelatedCaseID(ByVal pRelatedCaseID As Integer) As Integer
      Dim sSQL As String
      Dim iRet As Integer

      ' RelatedCaseID is the primary key column, so this query matches at most one row.
      sSQL = "SELECT " & GetCSVListofDBFields() & _
         " FROM " & Me.GetTableName & " WITH (NOLOCK)" & _
         " WHERE RelatedCaseID = @RelatedCaseID"

      Dim cmdSelect As System.Data.Common.DbCommand
      cmdSelect = _DB.GetCommand(sSQL)

      cmdSelect.Parameters.Add(_DB.Param("@RelatedCaseID", pRelatedCaseID))
      iRet = Me.Load(cmdSelect)
      cmdSelect.Dispose()
      cmdSelect = Nothing
      Return iRet
   End Function

   ''' <summary>
   ''' Get an object in this collection based on the IX_tblRelatedCase_ChildCaseID index on the ChildCaseID column
   ''' </summary>
   <Category("IndexBasedGetBy"), _
    System.ComponentModel.Description("Get an object in this collection based on the IX_tblRelatedCase_ChildCaseID index on the ChildCaseID column")> _
   Public Overridable Function GetByChildCaseID(ByVal pChildCaseID As Integer) As cRelatedCase
      Dim oSC As cRelatedCase
      ' Searches only the rows already in this collection, with no database call. Several rows can
      ' share a ChildCaseID, and only the first in collection order is returned; the result is
      ' Nothing when no row matches.
      oSC = (From x As cRelatedCase In Me
             Where x.ChildCaseID = pChildCaseID).FirstOrDefault()
      Return oSC
   End Function
   ''' <summary>
   ''' Get an object in this collection based on the IX_tblRelatedCase_ParentCaseID index on the ParentCaseID column
   ''' </summary>
   <Category("IndexBasedGetBy"), _
    System.ComponentModel.Description("Get an object in this collection based on the IX_tblRelatedCase_ParentCaseID index on the ParentCaseID column")> _
   Public Overridable Function GetByParentCaseID(ByVal pParentCaseID As Integer) As cRelatedCase
      Dim oSC As cRelatedCase
      ' Works like GetByChildCaseID: the first in-memory row with a matching ParentCaseID, or
      ' Nothing.
      oSC = (From x As cRelatedCase In Me
             Where x.ParentCaseID = pParentCaseID).FirstOrDefault()
      Return oSC
   End Function
   ''' <summary>
   ''' Get an object in this collection based on the PK_tblRelatedCase index on the RelatedCaseID column (PRIMARY KEY)
   ''' </summary>
   <Category("IndexBasedGetBy"), _
    System.ComponentModel.Description("Get an object in this collection based on the PK_tblRelatedCase index on the RelatedCaseID column (PRIMARY KEY)")> _
   Public Overridable Function GetByRelatedCaseID(ByVal pRelatedCaseID As Integer) As cRelatedCase
      Dim oSC As cRelatedCase
      ' A linear scan over the loaded rows for the primary key value; the result is Nothing if
      ' that row has not been loaded.
      oSC = (From x As cRelatedCase In Me
             Where x.RelatedCaseID = pRelatedCaseID).FirstOrDefault()
      Return oSC
   End Function


   ''' <summary>
   ''' Parent case object for this collection; it is only what a caller assigned through ParentCase,
   ''' and nothing in this class fills it.
   ''' </summary>
   Protected _FKP_Case As cCase
   ''' <summary>
   ''' Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
   ''' </summary>
   <System.ComponentModel.Bindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.ListBindable(False), Category("ForeignKeyParent"), _
    System.ComponentModel.Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
    SharedRemoting.Attributes.ForeignKeyTable("tblRelatedCase", "ParentCaseID", "tblRelatedCase", "CaseID", ParentLink:=True, CascadeSave:=True)> _
   Public Overridable Property ParentCase() As cCase
      Get
         Return _FKP_Case
      End Get
      Set(ByVal Value As cCase)
         _FKP_Case = Value
      End Set
   End Property

   ''' <summary>
   ''' The base dispose runs first, then the parent case and global references are dropped.
   ''' </summary>
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      MyBase.Dispose(disposing)
      _FKP_Case = Nothing
      _GlobalClass = Nothing
   End Sub
End Class
''' <summary>
''' Individual Row Class for the tblRelatedCase Table
''' </summary>
''' <remarks>Table which links one case to another with a reason stated.</remarks>
<Serializable(), SharedRemoting.Attributes.FENRIZATableInfo("tblRelatedCase", "Table which links one case to another with a reason stated.", SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Data_Class, 1, CollectionClassName:="cRelatedCases", SingleClassName:="cRelatedCase", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False, ExcludeAudit:=False, ExcludeModify:=False), _
 Category("Foreign Parents"), _
 System.ComponentModel.Description("Table which links one case to another with a reason stated. - Individual Row Class for the tblRelatedCase Table")> _
Public MustInherit Class cBaseRelatedCase
   Inherits SharedRemoting.FENRIZABaseClassItem

#Region "GlobalClass"
   ''' <summary>
   ''' Row-level counterpart of the collection's global override, with the same fallback to
   ''' CourtDataLayer.GlobalsShared when it is Nothing.
   ''' </summary>
   Protected _GlobalClass As cGlobal
   Public ReadOnly Property GlobalClass() As cGlobal
      Get
         If _GlobalClass Is Nothing Then
            Return CourtDataLayer.GlobalsShared
         Else
            Return _GlobalClass
         End If
      End Get
   End Property
#End Region

   Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, _
                  ByVal pGlobal As cGlobal)
      MyBase.New(pDB)
      ' Same storage rules as the collection constructor: only a distinct, non-Nothing global or
      ' database is kept as an override.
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

   ''' <summary>
   ''' Field defaults for a new row: zero for the integers, an empty string for Relation, and the
   ''' default Date value for both dates.
   ''' </summary>
   Protected _RelatedCaseID As Integer = 0
   Protected _ParentCaseID As Integer = 0
   Protected _ChildCaseID As Integer = 0
   Protected _Relation As String = String.Empty
   Protected _CreateByUserID As Integer = 0
   Protected _CreateDate As Date = Nothing
   Protected _ModifyByUserID As Integer = 0
   Protected _ModifyDate As Date = Nothing
   ''' <summary>
   ''' Base initialization runs first, and then this row is marked as having no child table.
   ''' </summary>
   Public Overrides Sub Init()
      MyBase.Init()
      _HasChildTable = False
   End Sub

   ''' <summary>
   ''' Parent Type Collection, if Available
   ''' </summary>
   <System.ComponentModel.Bindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> _
   Public Overridable ReadOnly Property ParentRelatedCases() As cRelatedCases
      Get
         ' Returns the base class's ParentCollection, typed as cRelatedCases.
         Return ParentCollection
      End Get
   End Property
   ''' <summary>
   ''' Reads and writes _RelatedCaseID directly. Setting ID therefore skips ValueChanged and
   ''' RelatedCaseIDChanged, unlike setting RelatedCaseID.
   ''' </summary>
   Public Overrides Property ID() As Integer
      Get
         Return _RelatedCaseID
      End Get
      Set(ByVal Value As Integer)
         _RelatedCaseID = Value
      End Set
   End Property

   <System.ComponentModel.Description("Primary Key ID for tblRelatedCase"), Category("Database Fields"), _
    SharedRemoting.Attributes.DBColumn(False, Data.DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID for tblRelatedCase", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RelatedCaseID")> _
   Public Overridable Property RelatedCaseID() As Integer
      Get
         Return _RelatedCaseID
      End Get
      Set(ByVal Value As Integer)
         ' A write of the same value does nothing. ValueChanged receives the old and new values
         ' before the field is assigned, and the event is raised after assignment, so handlers
         ' read the new value.
         If _RelatedCaseID <> Value Then
            ValueChanged("RelatedCaseID", _RelatedCaseID, Value)
            _RelatedCaseID = Value
            If Not _bSuppressDirty Then RaiseEvent RelatedCaseIDChanged(Me, System.EventArgs.Empty)
         End If
      End Set
   End Property
   <System.ComponentModel.Description("Link to the Parent Case ID"), Category("Database Fields"), _
    SharedRemoting.Attributes.DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="Link to the Parent Case ID", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ParentCaseID", Unsigned:=True)> _
   Public Overridable Property ParentCaseID() As Integer
      Get
         Return _ParentCaseID
      End Get
      Set(ByVal Value As Integer)
         If _ParentCaseID <> Value Then
            If Value < 0 Then
            End If
            ' Recorded through ValueChanged before the field changes, so the old parent link is
            ' still visible at that point.
            ValueChanged("ParentCaseID", _ParentCaseID, Value)
            _ParentCaseID = Value
            If Not _bSuppressDirty Then RaiseEvent ParentCaseIDChanged(Me, System.EventArgs.Empty)
         End If
      End Set
   End Property
   <System.ComponentModel.Description("Link to the Child Case ID"), Category("Database Fields"), _
    SharedRemoting.Attributes.DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="Link to the Child Case ID", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ChildCaseID", Unsigned:=True)> _
   Public Overridable Property ChildCaseID() As Integer
      Get
         Return _ChildCaseID
      End Get
      Set(ByVal Value As Integer)
         If _ChildCaseID <> Value Then
            If Value < 0 Then
            End If
            ' Same order as ParentCaseID: record the change, store the value, then notify unless
            ' notification is suppressed.
            ValueChanged("ChildCaseID", _ChildCaseID, Value)
            _ChildCaseID = Value
            If Not _bSuppressDirty Then RaiseEvent ChildCaseIDChanged(Me, System.EventArgs.Empty)
         End If
      End Set
   End Property
   <System.ComponentModel.Description("Reason for relation.  Consolidated, Co-Defendant, Transferred, etc."), Category("Database Fields"), _
    SharedRemoting.Attributes.DBColumn(True, Data.DbType.AnsiString, PrimaryKey:=False, Description:="Reason for relation.  Consolidated, Co-Defendant, Transferred, etc.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Relation")> _
   Public Overridable Property Relation() As String
      Get
         Return _Relation
      End Get
      Set(ByVal Value As String)
         ' Trimming happens before the comparison, so setting " Transferred " on a row that
         ' already holds "Transferred" counts as no change. Under VB string comparison, Nothing
         ' equals an empty string, so assigning Nothing to an empty Relation also does nothing.
         If Value IsNot Nothing Then Value = Value.Trim()
         If _Relation <> Value Then
            ' The 100-character limit applies after trimming: 5 leading spaces plus 100 characters
            ' passes. On a throw, nothing has been recorded or stored, so the row keeps its old
            ' value.
            If Value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(Value, 100, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ValueChanged("Relation", _Relation, Value)
            _Relation = Value.Trim()
            If Not _bSuppressDirty Then RaiseEvent RelationChanged(Me, System.EventArgs.Empty)
         End If
      End Set
   End Property
   <System.ComponentModel.Description("Party ID that created this record"), Category("Database Fields"), _
    SharedRemoting.Attributes.DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
   Public Overridable Property CreateByUserID() As Integer
      Get
         Return _CreateByUserID
      End Get
      Set(ByVal Value As Integer)
         ' Same compare, record, store and notify sequence as the key fields.
         If _CreateByUserID <> Value Then
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
         End If
      End Set
   End Property
   <System.ComponentModel.Description("The date/time this record was created."), Category("Database Fields"), _
    SharedRemoting.Attributes.DBColumn(True, Data.DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
   Public Overridable Property CreateDate() As Date
      Get
         Return _CreateDate
      End Get
      Set(ByVal Value As Date)
         ' Dates compare by value, so reassigning an identical timestamp records no change.
         If Not _CreateDate = Value Then
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
         End If
      End Set
   End Property
   <System.ComponentModel.Description("Party ID that last modified this record."), Category("Database Fields"), _
    SharedRemoting.Attributes.DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
   Public Overridable Property ModifyByUserID() As Integer
      Get
         Return _ModifyByUserID
      End Get
      Set(ByVal Value As Integer)
         ' Follows the same change-recording order as CreateByUserID.
         If _ModifyByUserID <> Value Then
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
         End If
      End Set
   End Property
   <System.ComponentModel.Description("The last date/time this record was modified."), Category("Database Fields"), _
    SharedRemoting.Attributes.DBColumn(True, Data.DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
   Public Overridable Property ModifyDate() As Date
      Get
         Return _ModifyDate
      End Get
      Set(ByVal Value As Date)
         ' Follows the same rule as CreateDate: an unchanged value neither calls ValueChanged nor
         ' raises ModifyDateChanged.
         If Not _ModifyDate = Value Then
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = Value
            If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
         End If
      End Set
   End Property

   ''' <summary>
   ''' Each field event below is raised only by its own property setter, only when the value
   ''' actually changes and _bSuppressDirty is False, and always with EventArgs.Empty.
   ''' </summary>
   <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""RelatedCaseID"" property changes.")> _
   Public Event RelatedCaseIDChanged As System.EventHandler
   <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ParentCaseID"" property changes.")> _
   Public Event ParentCaseIDChanged As System.EventHandler
   <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ChildCaseID"" property changes.")> _
   Public Event ChildCaseIDChanged As System.EventHandler
   <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""Relation"" property changes.")> _
   Public Event RelationChanged As System.EventHandler
   <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
   Public Event CreateByUserIDChanged As System.EventHandler
   <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
   Public Event CreateDateChanged As System.EventHandler
   <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
   Public Event ModifyByUserIDChanged As System.EventHandler
   <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
   Public Event ModifyDateChanged As System.EventHandler

   ''' <summary>
   ''' The base dispose runs first, and then the per-row global reference is cleared.
   ''' </summary>
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      MyBase.Dispose(disposing)
      _GlobalClass = Nothing
   End Sub

End Class
