#Region " Option Statements "
Option Explicit On
Option Strict On
#End Region

#Region " Imports "
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Interfaces
#End Region

#Region " cBaseQuerySaveHeaders Class "
''' <summary>
''' Collection of cQuerySaveHeader objects for tblQuerySaveHeader Table 
''' (Stores information regarding a report that has been run against an object.)
''' </summary>
<Serializable(), FENRIZATableInfo("tblQuerySaveHeader", "Stores information regarding a report that has been run against an object.", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cQuerySaveHeader", CollectionClassName:="cQuerySaveHeaders", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
Description("Collection of cQuerySaveHeader objects for tblQuerySaveHeader Table - Stores information regarding a report that has been run against an object.")> _
Public MustInherit Class cBaseQuerySaveHeaders : Inherits FENRIZABaseClassCollection(Of cQuerySaveHeader)
	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' A collection given its own cGlobal uses it. Otherwise, including after Dispose
			' clears _GlobalClass, GlobalClass returns GlobalsShared, so the property never
			' returns Nothing because of this field.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property

	''' <summary>
	''' Create a new instance of the <see cref="cQuerySaveHeaders">collection</see> class
	''' </summary>
	''' <param name="pDB">Optional - pass a valid FENRIZADataBase connected object so the collection and its contents uses the same connection.</param>
	''' <param name="pGlobal">Optional - pass a valid cGlobal object so the collection and its contents uses the same Global Class.</param>
	''' <remarks></remarks>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The shared global is never stored here. Leaving _GlobalClass as Nothing makes
		' GlobalClass keep following GlobalsShared rather than a captured reference.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
		' Only a connection that is both non-null and not the shared one is kept in _DB_. Passing
		' Nothing or DataBaseShared leaves _DB_ untouched.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		' Init runs last, after _GlobalClass and _DB_ have been assigned.
		Init()
	End Sub

	''' <summary>
	''' Create a new instance of the <see cref="cQuerySaveHeaders">collection</see> class
	''' </summary>
	''' <remarks></remarks>
	Public Sub New()
		MyBase.New()
		' This overload assigns neither _GlobalClass nor _DB_, so GlobalClass returns
		' GlobalsShared.
		Init()
	End Sub

#Region " Index Based Load and Get functions for the Index for the object "

	''' <summary>
	''' Load a collection based on the _dta_index_tblQuerySaveHeader_17_622065402__K1_K7_K4_K13_K9_16 index 
	''' on the QuerySaveHeaderID,QueryID,CaseID,CreateDate,FinalizeStatus columns
	''' </summary>
	''' <param name="pQuerySaveHeaderID">Key of type Int32 to find records for.</param>
	''' <param name="pQueryID">Key of type Int32 to find records for.</param>
	''' <param name="pCaseID">Key of type Int32 to find records for.</param>
	''' <param name="pCreateDate">Key of type DateTime to find records for.</param>
	''' <param name="pFinalizeStatus">Key of type Int16 to find records for.</param>
	''' <returns>Integer number of records found and loaded into collection.</returns>
	''' <remarks>Index Based load method to load a collection based on the _dta_index_tblQuerySaveHeader_17_622065402__K1_K7_K4_K13_K9_16 index</remarks>
	<Description("Load a collection based on the _dta_index_tblQuerySaveHeader_17_622065402__K1_K7_K4_K13_K9_16 index on the QuerySaveHeaderID,QueryID,CaseID,CreateDate,FinalizeStatus columns"), _
	IndexInfoItem("_dta_index_tblQuerySaveHeader_17_622065402__K1_K7_K4_K13_K9_16", "", False, False, False, "tblQuerySaveHeader", "QuerySaveHeaderID,QueryID,CaseID,CreateDate,FinalizeStatus"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByQuerySaveHeaderIDQueryIDCaseIDCreateDateFinalizeStatus(ByVal pQuerySaveHeaderID As Int32, ByVal pQueryID As Int32, ByVal pCaseID As Int32, ByVal pCreateDate As DateTime, ByVal pFinalizeStatus As Int16) As Integer
		' WITH (NOLOCK) reads without taking shared locks, so rows from transactions that have not
		' committed can be loaded and later vanish or change. CreateDate must equal the stored
		' value exactly; a date with no time part or a slightly different time matches nothing.
		Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE QuerySaveHeaderID = @QuerySaveHeaderID AND QueryID = @QueryID AND CaseID = @CaseID AND CreateDate = @CreateDate AND FinalizeStatus = @FinalizeStatus"
		Dim cmd As DbCommand = _DB.GetCommand(sSQL)
		' Parameter names must match the @ names in sSQL. Values are sent as parameters rather
		' than joined into the SQL text, so quotes in a value cannot change the statement.
		cmd.Parameters.Add(_DB.Param("@QuerySaveHeaderID", pQuerySaveHeaderID))
		cmd.Parameters.Add(_DB.Param("@QueryID", pQueryID))
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		cmd.Parameters.Add(_DB.Param("@CreateDate", pCreateDate))
		' FinalizeStatus is sent as Int16 to match the column type declared in the method
		' signature.
		cmd.Parameters.Add(_DB.Param("@FinalizeStatus", pFinalizeStatus))
		' Assigning to the function name sets the return value, the number of rows Load reports,
		' so the Dispose on the next line still runs before the method returns.
		LoadByQuerySaveHeaderIDQueryIDCaseIDCreateDateFinalizeStatus = Me.Load(cmd)
		' Load has already run the command at this point, so the command can be released without
		' affecting the loaded items.
		cmd.Dispose()
	End Function
	''' <summary>
	''' Load a collection based on the IX_tblQuerySave_Web_PendingDocuments2 index 
	''' on the QuerySaveHeaderID,CreateDate,FinalizeStatus columns
	''' </summary>
	''' <param name="pQuerySaveHeaderID">Key of type Int32 to find records for.</param>
	''' <param name="pCreateDate">Key of type DateTime to find records for.</param>
	''' <param name="pFinalizeStatus">Key of type Int16 to find records for.</param>
	''' <returns>Integer number of records found and loaded into collection.</returns>
	''' <remarks>Index Based load method to load a collection based on the IX_tblQuerySave_Web_PendingDocuments2 index</remarks>
	<Description("Load a collection based on the IX_tblQuerySave_Web_PendingDocuments2 index on the QuerySaveHeaderID,CreateDate,FinalizeStatus columns"), _
	IndexInfoItem("IX_tblQuerySave_Web_PendingDocuments2", "", False, False, False, "tblQuerySaveHeader", "QuerySaveHeaderID,CreateDate,FinalizeStatus"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByQuerySaveHeaderIDCreateDateFinalizeStatus(ByVal pQuerySaveHeaderID As Int32, ByVal pCreateDate As DateTime, ByVal pFinalizeStatus As Int16) As Integer
		' Same dirty-read and exact-CreateDate rules as the five-column load. QuerySaveHeaderID
		' alone identifies a row, so this returns at most one row, and none when CreateDate or
		' FinalizeStatus differ from the stored values.
		Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE QuerySaveHeaderID = @QuerySaveHeaderID AND CreateDate = @CreateDate AND FinalizeStatus = @FinalizeStatus"
		Dim cmd As DbCommand = _DB.GetCommand(sSQL)
		cmd.Parameters.Add(_DB.Param("@QuerySaveHeaderID", pQuerySaveHeaderID))
		cmd.Parameters.Add(_DB.Param("@CreateDate", pCreateDate))
		cmd.Parameters.Add(_DB.Param("@FinalizeStatus", pFinalizeStatus))
		LoadByQuerySaveHeaderIDCreateDateFinalizeStatus = Me.Load(cmd)
		cmd.Dispose()
	End Function
	''' <summary>
	''' Load a collection based on the IX_tblQuerySaveHeader_CaseID index 
	''' on the CaseID column
	''' </summary>
	''' <param name="pCaseID">Key of type Int32 to find records for.</param>
	''' <returns>Integer number of records found and loaded into collection.</returns>
	''' <remarks>Index Based load method to load a collection based on the IX_tblQuerySaveHeader_CaseID index</remarks>
	<Description("Load a collection based on the IX_tblQuerySaveHeader_CaseID index on the CaseID column"), _
	IndexInfoItem("IX_tblQuerySaveHeader_CaseID", "", False, False, False, "tblQuerySaveHeader", "CaseID"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseID(ByVal pCaseID As Int32) As Integer
		' Returns every saved report header for the case, which may be many rows. The count
		' returned is the number loaded.
		Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
		Dim cmd As DbCommand = _DB.GetCommand(sSQL)
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		LoadByCaseID = Me.Load(cmd)
		cmd.Dispose()
	End Function
	''' <summary>
	''' Load a collection based on the IX_tblQuerySaveHeader_EventID index 
	''' on the EventID column
	''' </summary>
	''' <param name="pEventID">Key of type Int32 to find records for.</param>
	''' <returns>Integer number of records found and loaded into collection.</returns>
	''' <remarks>Index Based load method to load a collection based on the IX_tblQuerySaveHeader_EventID index</remarks>
	<Description("Load a collection based on the IX_tblQuerySaveHeader_EventID index on the EventID column"), _
	IndexInfoItem("IX_tblQuerySaveHeader_EventID", "", False, False, False, "tblQuerySaveHeader", "EventID"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByEventID(ByVal pEventID As Int32) As Integer
		' Every header for the event is loaded, so the count can exceed one.
		Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EventID = @EventID"
		Dim cmd As DbCommand = _DB.GetCommand(sSQL)
		cmd.Parameters.Add(_DB.Param("@EventID", pEventID))
		LoadByEventID = Me.Load(cmd)
		cmd.Dispose()
	End Function
	''' <summary>
	''' Load a collection based on the IX_tblQuerySaveHeader_QueryID_CaseID_EventID index 
	''' on the QueryID,CaseID,EventID columns
	''' </summary>
	''' <param name="pQueryID">Key of type Int32 to find records for.</param>
	''' <param name="pCaseID">Key of type Int32 to find records for.</param>
	''' <param name="pEventID">Key of type Int32 to find records for.</param>
	''' <returns>Integer number of records found and loaded into collection.</returns>
	''' <remarks>Index Based load method to load a collection based on the IX_tblQuerySaveHeader_QueryID_CaseID_EventID index</remarks>
	<Description("Load a collection based on the IX_tblQuerySaveHeader_QueryID_CaseID_EventID index on the QueryID,CaseID,EventID columns"), _
	IndexInfoItem("IX_tblQuerySaveHeader_QueryID_CaseID_EventID", "", False, False, False, "tblQuerySaveHeader", "QueryID,CaseID,EventID"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByQueryIDCaseIDEventID(ByVal pQueryID As Int32, ByVal pCaseID As Int32, ByVal pEventID As Int32) As Integer
		' The three keys are combined with AND, so a row must match all of them. Zero for any key
		' matches only rows that store zero.
		Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE QueryID = @QueryID AND CaseID = @CaseID AND EventID = @EventID"
		Dim cmd As DbCommand = _DB.GetCommand(sSQL)
		cmd.Parameters.Add(_DB.Param("@QueryID", pQueryID))
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		cmd.Parameters.Add(_DB.Param("@EventID", pEventID))
		LoadByQueryIDCaseIDEventID = Me.Load(cmd)
		cmd.Dispose()
	End Function
	''' <summary>
	''' Load a collection based on the IX_tblQuerySaveHeader_SourceTableName_SourceTableID_QueryID index 
	''' on the SourceTableName,SourceTableID,QueryID columns
	''' </summary>
	''' <param name="pSourceTableName">Key of type String to find records for.</param>
	''' <param name="pSourceTableID">Key of type Int32 to find records for.</param>
	''' <param name="pQueryID">Key of type Int32 to find records for.</param>
	''' <returns>Integer number of records found and loaded into collection.</returns>
	''' <remarks>Index Based load method to load a collection based on the IX_tblQuerySaveHeader_SourceTableName_SourceTableID_QueryID index</remarks>
	<Description("Load a collection based on the IX_tblQuerySaveHeader_SourceTableName_SourceTableID_QueryID index on the SourceTableName,SourceTableID,QueryID columns"), _
	IndexInfoItem("IX_tblQuerySaveHeader_SourceTableName_SourceTableID_QueryID", "", False, False, False, "tblQuerySaveHeader", "SourceTableName,SourceTableID,QueryID"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadBySourceTableNameSourceTableIDQueryID(ByVal pSourceTableName As String, ByVal pSourceTableID As Int32, ByVal pQueryID As Int32) As Integer
		' SourceTableName is the only string key. Its match follows the database column's
		' collation, which can differ from the in-memory comparison used by
		' GetBySourceTableNameSourceTableIDQueryID.
		Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE SourceTableName = @SourceTableName AND SourceTableID = @SourceTableID AND QueryID = @QueryID"
		Dim cmd As DbCommand = _DB.GetCommand(sSQL)
		' The string is passed as a parameter, so quotes or other SQL characters in a table name
		' cannot alter the query text.
		cmd.Parameters.Add(_DB.Param("@SourceTableName", pSourceTableName))
		cmd.Parameters.Add(_DB.Param("@SourceTableID", pSourceTableID))
		cmd.Parameters.Add(_DB.Param("@QueryID", pQueryID))
		LoadBySourceTableNameSourceTableIDQueryID = Me.Load(cmd)
		cmd.Dispose()
	End Function
	''' <summary>
	''' Load a collection based on the PK_tblQuerySaveHeader index 
	''' on the QuerySaveHeaderID column (PRIMARY KEY)
	''' </summary>
	''' <param name="pQuerySaveHeaderID">Key of type Int32 to find records for.</param>
	''' <returns>Integer number of records found and loaded into collection.</returns>
	''' <remarks>Index Based load method to load a collection based on the PK_tblQuerySaveHeader index</remarks>
	<Description("Load a collection based on the PK_tblQuerySaveHeader index on the QuerySaveHeaderID column (PRIMARY KEY)"), _
	IndexInfoItem("PK_tblQuerySaveHeader", "", True, True, True, "tblQuerySaveHeader", "QuerySaveHeaderID"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByQuerySaveHeaderID(ByVal pQuerySaveHeaderID As Int32) As Integer
		' The primary key yields zero or one row, so the returned count is 0 or 1.
		Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE QuerySaveHeaderID = @QuerySaveHeaderID"
		Dim cmd As DbCommand = _DB.GetCommand(sSQL)
		cmd.Parameters.Add(_DB.Param("@QuerySaveHeaderID", pQuerySaveHeaderID))
		LoadByQuerySaveHeaderID = Me.Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' Get an object in this collection based on the _dta_index_tblQuerySaveHeader_17_622065402__K1_K7_K4_K13_K9_16 index 
	''' on the QuerySaveHeaderID,QueryID,CaseID,CreateDate,FinalizeStatus columns
	''' </summary>
	''' <param name="pQuerySaveHeaderID">Key of type Int32 used to find the match.</param>
	''' <param name="pQueryID">Key of type Int32 used to find the match.</param>
	''' <param name="pCaseID">Key of type Int32 used to find the match.</param>
	''' <param name="pCreateDate">Key of type DateTime used to find the match.</param>
	''' <param name="pFinalizeStatus">Key of type Int16 used to find the match.</param>
	''' <returns>cQuerySaveHeader object if found, otherwise Nothing</returns>
	<Description("Get an object in this collection based on the _dta_index_tblQuerySaveHeader_17_622065402__K1_K7_K4_K13_K9_16 index on the QuerySaveHeaderID,QueryID,CaseID,CreateDate,FinalizeStatus columns"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByQuerySaveHeaderIDQueryIDCaseIDCreateDateFinalizeStatus(ByVal pQuerySaveHeaderID As Int32, ByVal pQueryID As Int32, ByVal pCaseID As Int32, ByVal pCreateDate As DateTime, ByVal pFinalizeStatus As Int16) As cQuerySaveHeader
		' Searches only the items already in this collection and never queries the database. It is
		' a linear scan, so cost grows with the collection size. FirstOrDefault returns the first
		' match in collection order, or Nothing when none match or the collection is empty.
		Return Linq.Enumerable.FirstOrDefault(Of cQuerySaveHeader)(Linq.Enumerable.Where(Of cQuerySaveHeader)(Me, Function(x As cQuerySaveHeader) x.QuerySaveHeaderID = pQuerySaveHeaderID AndAlso x.QueryID = pQueryID AndAlso x.CaseID = pCaseID AndAlso x.CreateDate = pCreateDate AndAlso x.FinalizeStatus = pFinalizeStatus))
	End Function
	''' <summary>
	''' Get an object in this collection based on the IX_tblQuerySave_Web_PendingDocuments2 index 
	''' on the QuerySaveHeaderID,CreateDate,FinalizeStatus columns
	''' </summary>
	''' <param name="pQuerySaveHeaderID">Key of type Int32 used to find the match.</param>
	''' <param name="pCreateDate">Key of type DateTime used to find the match.</param>
	''' <param name="pFinalizeStatus">Key of type Int16 used to find the match.</param>
	''' <returns>cQuerySaveHeader object if found, otherwise Nothing</returns>
	<Description("Get an object in this collection based on the IX_tblQuerySave_Web_PendingDocuments2 index on the QuerySaveHeaderID,CreateDate,FinalizeStatus columns"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByQuerySaveHeaderIDCreateDateFinalizeStatus(ByVal pQuerySaveHeaderID As Int32, ByVal pCreateDate As DateTime, ByVal pFinalizeStatus As Int16) As cQuerySaveHeader
		' CreateDate is compared with DateTime equality, so the ticks must match what was loaded.
		' A value rebuilt from a formatted date will usually miss.
		Return Linq.Enumerable.FirstOrDefault(Of cQuerySaveHeader)(Linq.Enumerable.Where(Of cQuerySaveHeader)(Me, Function(x As cQuerySaveHeader) x.QuerySaveHeaderID = pQuerySaveHeaderID AndAlso x.CreateDate = pCreateDate AndAlso x.FinalizeStatus = pFinalizeStatus))
	End Function
	''' <summary>
	''' Get an object in this collection based on the IX_tblQuerySaveHeader_CaseID index 
	''' on the CaseID column
	''' </summary>
	''' <param name="pCaseID">Key of type Int32 used to find the match.</param>
	''' <returns>cQuerySaveHeader object if found, otherwise Nothing</returns>
	<Description("Get an object in this collection based on the IX_tblQuerySaveHeader_CaseID index on the CaseID column"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseID(ByVal pCaseID As Int32) As cQuerySaveHeader
		' CaseID is not unique, so several loaded items can match. Only the first in collection
		' order is returned, and the rest are ignored.
		Return Linq.Enumerable.FirstOrDefault(Of cQuerySaveHeader)(Linq.Enumerable.Where(Of cQuerySaveHeader)(Me, Function(x As cQuerySaveHeader) x.CaseID = pCaseID))
	End Function
	''' <summary>
	''' Get an object in this collection based on the IX_tblQuerySaveHeader_EventID index 
	''' on the EventID column
	''' </summary>
	''' <param name="pEventID">Key of type Int32 used to find the match.</param>
	''' <returns>cQuerySaveHeader object if found, otherwise Nothing</returns>
	<Description("Get an object in this collection based on the IX_tblQuerySaveHeader_EventID index on the EventID column"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByEventID(ByVal pEventID As Int32) As cQuerySaveHeader
		' EventID is not unique either. With several matches, only the first loaded item is
		' returned.
		Return Linq.Enumerable.FirstOrDefault(Of cQuerySaveHeader)(Linq.Enumerable.Where(Of cQuerySaveHeader)(Me, Function(x As cQuerySaveHeader) x.EventID = pEventID))
	End Function
	''' <summary>
	''' Get an object in this collection based on the IX_tblQuerySaveHeader_QueryID_CaseID_EventID index 
	''' on the QueryID,CaseID,EventID columns
	''' </summary>
	''' <param name="pQueryID">Key of type Int32 used to find the match.</param>
	''' <param name="pCaseID">Key of type Int32 used to find the match.</param>
	''' <param name="pEventID">Key of type Int32 used to find the match.</param>
	''' <returns>cQuerySaveHeader object if found, otherwise Nothing</returns>
	<Description("Get an object in this collection based on the IX_tblQuerySaveHeader_QueryID_CaseID_EventID index on the QueryID,CaseID,EventID columns"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByQueryIDCaseIDEventID(ByVal pQueryID As Int32, ByVal pCaseID As Int32, ByVal pEventID As Int32) As cQuerySaveHeader
		' Returns only the first of any items sharing this QueryID, CaseID and EventID. Nothing is
		' returned when the collection holds none.
		Return Linq.Enumerable.FirstOrDefault(Of cQuerySaveHeader)(Linq.Enumerable.Where(Of cQuerySaveHeader)(Me, Function(x As cQuerySaveHeader) x.QueryID = pQueryID AndAlso x.CaseID = pCaseID AndAlso x.EventID = pEventID))
	End Function
	''' <summary>
	''' Get an object in this collection based on the IX_tblQuerySaveHeader_SourceTableName_SourceTableID_QueryID index 
	''' on the SourceTableName,SourceTableID,QueryID columns
	''' </summary>
	''' <param name="pSourceTableName">Key of type String used to find the match.</param>
	''' <param name="pSourceTableID">Key of type Int32 used to find the match.</param>
	''' <param name="pQueryID">Key of type Int32 used to find the match.</param>
	''' <returns>cQuerySaveHeader object if found, otherwise Nothing</returns>
	<Description("Get an object in this collection based on the IX_tblQuerySaveHeader_SourceTableName_SourceTableID_QueryID index on the SourceTableName,SourceTableID,QueryID columns"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetBySourceTableNameSourceTableIDQueryID(ByVal pSourceTableName As String, ByVal pSourceTableID As Int32, ByVal pQueryID As Int32) As cQuerySaveHeader
		' VB's = on strings follows Option Compare and treats Nothing and "" as equal. A Nothing
		' key therefore matches items whose SourceTableName is empty, and case handling may differ
		' from the SQL load.
		Return Linq.Enumerable.FirstOrDefault(Of cQuerySaveHeader)(Linq.Enumerable.Where(Of cQuerySaveHeader)(Me, Function(x As cQuerySaveHeader) x.SourceTableName = pSourceTableName AndAlso x.SourceTableID = pSourceTableID AndAlso x.QueryID = pQueryID))
	End Function
	''' <summary>
	''' Get an object in this collection based on the PK_tblQuerySaveHeader index 
	''' on the QuerySaveHeaderID column (PRIMARY KEY)
	''' </summary>
	''' <param name="pQuerySaveHeaderID">Key of type Int32 used to find the match.</param>
	''' <returns>cQuerySaveHeader object if found, otherwise Nothing</returns>
	<Description("Get an object in this collection based on the PK_tblQuerySaveHeader index on the QuerySaveHeaderID column (PRIMARY KEY)"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByQuerySaveHeaderID(ByVal pQuerySaveHeaderID As Int32) As cQuerySaveHeader
		' The primary key is unique in the table, but the collection is an in-memory list. If the
		' same row was loaded twice, the first copy is returned.
		Return Linq.Enumerable.FirstOrDefault(Of cQuerySaveHeader)(Linq.Enumerable.Where(Of cQuerySaveHeader)(Me, Function(x As cQuerySaveHeader) x.QuerySaveHeaderID = pQuerySaveHeaderID))
	End Function

#End Region

#Region " Foreign Key Parent Properties "

	''' <summary>
	''' Nothing unless a caller assigns ParentCase. Nothing in this class sets it from CaseID or
	''' checks that it agrees with the CaseID of the loaded items.
	''' </summary>
	Protected _FKP_Case As cCase = Nothing

	''' <summary>
	''' Returns a Single <see cref="cCase">cCase</see> Item from <see cref="cCase.tableName">tblCase</see> (Stores main case information.  Primary table for the case.) based
	''' on the parent loaded from this Collection
	''' <para>Will be nothing if not loaded as a child!</para>
	''' </summary>
	<Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	ForeignKeyTable("tblQuerySaveHeader", "CaseID", "tblQuerySaveHeader", "CaseID", ParentLink:=True, CascadeSave:=True), _
	System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), _
	System.ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentCase() As cCase
		Get
			' Returns whatever was last assigned, which may be Nothing when the collection was not
			' loaded as a child.
			Return _FKP_Case
		End Get
		Set(ByVal value As cCase)
			' No validation is done. Assigning a case does not filter or reload the items, and the
			' loaded CaseID values are not compared with it.
			_FKP_Case = value
		End Set
	End Property

	''' <summary>
	''' Nothing unless a caller assigns ParentWorkQueueType. No code in this class derives it from
	''' WorkQueueTypeID.
	''' </summary>
	Protected _FKP_WorkQueueType As cWorkQueueType = Nothing

	''' <summary>
	''' Returns a Single <see cref="cWorkQueueType">cWorkQueueType</see> Item from <see cref="cWorkQueueType.tableName">tblWorkQueueType</see> 
	''' (tblWorkQueueType table has no MS_Description Extended Property) based
	''' on the parent loaded from this Collection
	''' <para>Will be nothing if not loaded as a child!</para>
	''' </summary>
	<Description("Returns a Single cWorkQueueType Item from tblWorkQueueType ((tblWorkQueueType table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	ForeignKeyTable("tblQuerySaveHeader", "WorkQueueTypeID", "tblQuerySaveHeader", "WorkQueueTypeID", ParentLink:=True, CascadeSave:=True), _
	System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), _
	System.ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentWorkQueueType() As cWorkQueueType
		Get
			Return _FKP_WorkQueueType
		End Get
		Set(ByVal value As cWorkQueueType)
			' No validation is done, and assigning a work-queue type does not change the loaded
			' items.
			_FKP_WorkQueueType = value
		End Set
	End Property

#End Region

	''' <summary>
	''' Runs the base disposal first and then drops the parent and global references, so the
	''' collection holds no links to those objects afterwards.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' After Dispose, ParentCase returns Nothing even if it was set before.
		_FKP_Case = Nothing
		_FKP_WorkQueueType = Nothing
		' Clearing this field makes GlobalClass fall back to GlobalsShared from now on.
		_GlobalClass = Nothing
	End Sub

End Class
#End Region
