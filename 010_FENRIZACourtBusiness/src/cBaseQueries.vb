' Abstract base collection for query records in tblQuery that loads rows from the database into
' cQuery items and finds items among those loaded. Each LoadBy method builds a parameterized
' SELECT over the class's field list, passes the command to the inherited Load, returns that
' result as an Integer, and then disposes the command. Each GetBy method searches only the items
' already in memory and returns the first match, or Nothing. The two-argument constructor keeps
' its own global object or database only when it differs from the shared instance, so GlobalClass
' otherwise falls back to GlobalsShared.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable(), FENRIZATableInfo("tblQuery", "Stores query information to perform searches, run reports, etc.", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cQuery", CollectionClassName:="cQueries", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), Description("Collection of cQuery objects for tblQuery Table - Stores query information to perform searches, run reports, etc.")>
Public MustInherit Class cBaseQueries
   Inherits FENRIZABaseClassCollection(Of cQuery)


   ''' <summary>
   ''' Stays Nothing unless the two-argument constructor receives a global object other than
   ''' GlobalsShared; Dispose resets it to Nothing.
   ''' </summary>
   Protected _GlobalClass As cGlobal = Nothing
   Public ReadOnly Property GlobalClass As cGlobal
      Get
         ' With no instance-specific global kept, GlobalsShared is returned, so a collection built
         ' with the shared global or with Nothing behaves the same.
         If _GlobalClass Is Nothing Then
            Return GlobalsShared
         Else
            Return _GlobalClass
         End If
      End Get
   End Property

   Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
      MyBase.New(pDB)
      ' Passing Nothing or GlobalsShared itself leaves _GlobalClass empty, so GlobalClass resolves
      ' to the shared instance.
      If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
      ' The same rule applies to the database: _DB_ is assigned only for a non-null connection
      ' that differs from DataBaseShared, and is otherwise left as the base constructor set it.
      If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
      ' Init runs last, after both references have been settled.
      Call Init()
   End Sub

   Public Sub New()
      ' This form assigns neither reference, so GlobalClass always returns GlobalsShared here.
      Call Init()
   End Sub


   <Category("IndexBasedLoadBy"), Description("Load a collection based on the _dta_index_tblQuery_17_1602521188__K1_K3 index on the QueryID,Description columns"), IndexInfoItem("_dta_index_tblQuery_17_1602521188__K1_K3", "", False, False, False, "tblQuery", "QueryID,Description")>
   Public Overridable Function LoadByQueryIDDescription(ByVal pQueryID As Integer, ByVal pDescription As String) As Integer
      ' Only the values go through parameters; the field list and table name come from the class's
      ' own methods. On SQL Server, WITH (NOLOCK) reads without shared locks, so rows that another
      ' transaction has changed but not yet committed can be returned.
      Dim Sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE QueryID = @QueryID AND Description = @Description"
      Dim Cmd As System.Data.Common.DbCommand = _DB.GetCommand(Sql)
      Cmd.Parameters.Add(_DB.Param("@QueryID", pQueryID))
      Cmd.Parameters.Add(_DB.Param("@Description", pDescription))
      ' The count or result from the inherited Load becomes this function's return value; the
      ' command is disposed only after Load has returned.
      LoadByQueryIDDescription = Load(Cmd)
      Cmd.Dispose()
   End Function

   <Category("IndexBasedLoadBy"), Description("Load a collection based on the _dta_index_tblQuery_17_506185299__K7_1_3_6_8_9_10_17_34 index on the QueryGroup column"), IndexInfoItem("_dta_index_tblQuery_17_506185299__K7_1_3_6_8_9_10_17_34", "", False, False, False, "tblQuery", "QueryGroup")>
   Public Overridable Function LoadByQueryGroup(ByVal pQueryGroup As String) As Integer
      Dim Sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE QueryGroup = @QueryGroup"
      Dim Cmd As System.Data.Common.DbCommand = _DB.GetCommand(Sql)
      Cmd.Parameters.Add(_DB.Param("@QueryGroup", pQueryGroup))
      LoadByQueryGroup = Load(Cmd)
      Cmd.Dispose()
   End Function

   <Category("IndexBasedLoadBy"), Description("Load a collection based on the IX_tblQuery_Web_CaseList index on the AccessRightName column"), IndexInfoItem("IX_tblQuery_Web_CaseList", "", False, False, False, "tblQuery", "AccessRightName")>
   Public Overridable Function LoadByAccessRightName(ByVal pAccessRightName As String) As Integer
      Dim Sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE AccessRightName = @AccessRightName"
      Dim Cmd As System.Data.Common.DbCommand = _DB.GetCommand(Sql)
      Cmd.Parameters.Add(_DB.Param("@AccessRightName", pAccessRightName))
      LoadByAccessRightName = Load(Cmd)
      Cmd.Dispose()
   End Function

   <Category("IndexBasedLoadBy"), Description("Load a collection based on the IX_tblQueryTypeKey index on the QueryKey,QueryType columns"), IndexInfoItem("IX_tblQueryTypeKey", "", False, False, False, "tblQuery", "QueryKey,QueryType")>
   Public Overridable Function LoadByQueryKeyQueryType(ByVal pQueryKey As String, ByVal pQueryType As String) As Integer
      Dim Sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE QueryKey = @QueryKey AND QueryType = @QueryType"
      Dim Cmd As System.Data.Common.DbCommand = _DB.GetCommand(Sql)
      Cmd.Parameters.Add(_DB.Param("@QueryKey", pQueryKey))
      Cmd.Parameters.Add(_DB.Param("@QueryType", pQueryType))
      LoadByQueryKeyQueryType = Load(Cmd)
      Cmd.Dispose()
   End Function

   <Category("IndexBasedLoadBy"), Description("Load a collection based on the PK_tblQuery index on the QueryID column (PRIMARY KEY)"), IndexInfoItem("PK_tblQuery", "", True, True, True, "tblQuery", "QueryID")>
   Public Overridable Function LoadByQueryID(ByVal pQueryID As Integer) As Integer
      ' QueryID is the primary key, so this load yields at most one row.
      Dim Sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE QueryID = @QueryID"
      Dim Cmd As System.Data.Common.DbCommand = _DB.GetCommand(Sql)
      Cmd.Parameters.Add(_DB.Param("@QueryID", pQueryID))
      LoadByQueryID = Load(Cmd)
      Cmd.Dispose()
   End Function


   <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the _dta_index_tblQuery_17_1602521188__K1_K3 index on the QueryID,Description columns")>
   Public Overridable Function GetByQueryIDDescription(ByVal pQueryID As Integer, ByVal pDescription As String) As cQuery
      ' Only items already in the collection are searched, with no database access, so a matching
      ' LoadBy call must come first. If several items match, the first one in collection order is
      ' returned; if none match, the result is Nothing.
      Dim lst = From p In Me Where p.QueryID = pQueryID AndAlso p.Description = pDescription Select p
      Return lst.FirstOrDefault
   End Function

   <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the _dta_index_tblQuery_17_506185299__K7_1_3_6_8_9_10_17_34 index on the QueryGroup column")>
   Public Overridable Function GetByQueryGroup(ByVal pQueryGroup As String) As cQuery
      ' QueryGroup is not unique, so this returns only the first of possibly many items. For
      ' example, after LoadByQueryGroup loads three rows, only the first is returned here.
      Dim lst = From p In Me Where p.QueryGroup = pQueryGroup Select p
      Return lst.FirstOrDefault
   End Function

   <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the IX_tblQuery_Web_CaseList index on the AccessRightName column")>
   Public Overridable Function GetByAccessRightName(ByVal pAccessRightName As String) As cQuery
      Dim lst = From p In Me Where p.AccessRightName = pAccessRightName Select p
      Return lst.FirstOrDefault
   End Function

   <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the IX_tblQueryTypeKey index on the QueryKey,QueryType columns")>
   Public Overridable Function GetByQueryKeyQueryType(ByVal pQueryKey As String, ByVal pQueryType As String) As cQuery
      ' Both key parts must match; an item with the right QueryKey but a different QueryType is
      ' skipped.
      Dim lst = From p In Me Where p.QueryKey = pQueryKey AndAlso p.QueryType = pQueryType Select p
      Return lst.FirstOrDefault
   End Function

   <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the PK_tblQuery index on the QueryID column (PRIMARY KEY)")>
   Public Overridable Function GetByQueryID(ByVal pQueryID As Integer) As cQuery
      ' Returns Nothing when the collection was loaded by some other criterion that did not
      ' include this ID.
      Dim lst = From p In Me Where p.QueryID = pQueryID Select p
      Return lst.FirstOrDefault
   End Function

   ''' <summary>
   ''' Backing field for the parent template; it stays Nothing unless something assigns it, such as
   ''' loading this collection as a child. Dispose clears it.
   ''' </summary>
   Protected _FKP_DocumentTemplate As cDocumentTemplate = Nothing
   <Browsable(False), Bindable(False), ListBindable(False), Category("ForeignKeyParent"), Description("Returns a Single cDocumentTemplate Item from DocumentTemplate ((DocumentTemplate table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ForeignKeyTable("tblQuery", "DocumentTemplateID", "tblQuery", "Id", ParentLink:=True, CascadeSave:=True)>
   Public Overridable Property ParentDocumentTemplate() As cDocumentTemplate
      Get
         Return _FKP_DocumentTemplate
      End Get
      Set(ByVal value As cDocumentTemplate)
         _FKP_DocumentTemplate = value
      End Set
   End Property

   Protected Overrides Sub Dispose(disposing As Boolean)
      ' Base disposal runs first; afterwards the parent template and global references are
      ' released so the collection no longer holds them.
      MyBase.Dispose(disposing)
      _FKP_DocumentTemplate = Nothing
      _GlobalClass = Nothing
   End Sub

End Class
