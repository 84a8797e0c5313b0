' Defines the abstract base collection of cCaseTask items for the tblCaseTask table, with the
' table and index metadata carried in attributes. The LoadBy functions query the database by one
' column and fill the collection through the base Load. The GetBy functions only search items that
' are already loaded. Up to three parent objects (case, docket, party) can be attached through
' plain properties, and all of them are released on Dispose.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports CourtConstants.TableNames

<System.Serializable()> _
<FENRIZATableInfo("tblCaseTask", "Contains generic tasks associated with a case that may or may not be assined to a party", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseTask", CollectionClassName:="cCaseTasks", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCaseTask objects for tblCaseTask Table - Contains generic tasks associated with a case that may or may not be assined to a party")> _
Public MustInherit Class cBaseCaseTasks
	Inherits FENRIZABaseClassCollection(Of cCaseTask)
	
	''' <summary>
	''' Stays Nothing when the caller passed Nothing or the shared globals, so GlobalClass falls
	''' back to CourtDataLayer.GlobalsShared() on every read.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' The three parent fields are only filled through their properties. They remain Nothing unless
	''' a caller sets them.
	''' </summary>
	Protected _FKP_Case As cCase = Nothing
	Protected _FKP_CaseDocket As cCaseDocket = Nothing
	Protected _FKP_Party As cParty = Nothing

	Public ReadOnly Property GlobalClass As cGlobal
		Get
			If _GlobalClass Is Nothing Then
				Return CourtDataLayer.GlobalsShared()
			Else
				Return _GlobalClass
			End If
		End Get
	End Property
	
	
	''' <summary>
	''' Stores the given globals and database only when they differ from the shared instances, so a
	''' non-shared connection or context is kept per collection. Init runs last, after these fields
	''' are set.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		
		If (Not pGlobal Is Nothing) AndAlso (Not pGlobal Is CourtDataLayer.GlobalsShared()) Then
			_GlobalClass = pGlobal
		End If
		
		' A Nothing or shared database is not stored in _DB_, so whatever the base constructor did
		' with pDB is left in place.
		If (Not pDB Is CourtDataLayer.DataBaseShared()) AndAlso (Not pDB Is Nothing) Then
			Me._DB_ = pDB
		End If
		
		Call Init()
	End Sub
	
	Public Sub New()
		MyBase.New()
		
		Call Init()
	End Sub
	
	
	
	<IndexInfoItem("IX_tblCaseTask_CaseID", "", False, False, False, tblCaseTask.TableName, tblCaseTask.CaseID)> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCaseTask_CaseID index on the CaseID column")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseID(ByVal pCaseID As Integer) As Integer
		' The column list and table name come from the base class. WITH (NOLOCK) lets SQL Server
		' read without taking shared locks, so rows from uncommitted transactions may be returned.
		' The value is bound as @CaseID rather than pasted into the text.
		Dim str As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(str)
		
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		
		' The count from Load is captured before the command is disposed and then returned
		' unchanged to the caller.
		Dim i As Integer = Me.Load(cmd)
		cmd.Dispose()
		
		Return i
		
	End Function
	<IndexInfoItem("IX_tblCaseTask_TaskTypeID", "", False, False, False, tblCaseTask.TableName, tblCaseTask.TaskTypeID)> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCaseTask_TaskTypeID index on the TaskTypeID column")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByTaskTypeID(ByVal pTaskTypeID As Integer) As Integer
		' Built the same way as LoadByCaseID, but it filters on TaskTypeID.
		Dim str As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE TaskTypeID = @TaskTypeID"
		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(str)
		
		cmd.Parameters.Add(_DB.Param("@TaskTypeID", pTaskTypeID))
		
		Dim i As Integer = Me.Load(cmd)
		cmd.Dispose()
		
		Return i
		
	End Function
	<IndexInfoItem("PK_tblCaseTask", "", True, True, True, tblCaseTask.TableName, tblCaseTask.CaseTaskID)> _
	<System.ComponentModel.Description("Load a collection based on the PK_tblCaseTask index on the CaseTaskID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseTaskID(ByVal pCaseTaskID As Integer) As Integer
		' Filters on the primary key, so at most one row is expected.
		Dim str As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseTaskID = @CaseTaskID"
		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(str)
		
		cmd.Parameters.Add(_DB.Param("@CaseTaskID", pCaseTaskID))
		
		Dim i As Integer = Me.Load(cmd)
		cmd.Dispose()
		
		Return i
		
	End Function

	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseTask_CaseID index on the CaseID column")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseID(ByVal pCaseID As Integer) As cCaseTask
		' Searches only the items already in memory and does not query the database. Several tasks
		' can share a CaseID: if items two and four both have CaseID 5, item two is returned. It
		' returns Nothing when no item matches or the collection is empty.
		Return Me.Where(Function(x) x.CaseID = pCaseID).FirstOrDefault
	End Function
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseTask_TaskTypeID index on the TaskTypeID column")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByTaskTypeID(ByVal pTaskTypeID As Integer) As cCaseTask
		' Also an in-memory search that returns the first item with the given TaskTypeID, or
		' Nothing.
		Return Me.Where(Function(x) x.TaskTypeID = pTaskTypeID).FirstOrDefault
	End Function
	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseTask index on the CaseTaskID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseTaskID(ByVal pCaseTaskID As Integer) As cCaseTask
		' Because CaseTaskID is the primary key, at most one loaded item should match.
		Return Me.Where(Function(x) x.CaseTaskID = pCaseTaskID).FirstOrDefault
	End Function
	
	<ForeignKeyTable(tblCaseTask.TableName, tblCaseTask.CaseID, tblCaseTask.TableName, tblCase.CaseID, ParentLink:=True, CascadeSave:=True)> _
	<System.ComponentModel.Category("ForeignKeyParent")> _
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	Public Overridable Property ParentCase() As cCase
		Get
			' Returns only what was assigned through the setter. Nothing here loads the case on
			' demand.
			Return _FKP_Case
		End Get
		Set(ByVal value As cCase)
			_FKP_Case = value
		End Set
	End Property
	
	<ForeignKeyTable(tblCaseTask.TableName, tblCaseTask.CaseDocketID, tblCaseTask.TableName, tblCaseDocket.CaseDocketID, ParentLink:=True, CascadeSave:=True)> _
	<System.ComponentModel.Category("ForeignKeyParent")> _
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Description("Returns a Single cCaseDocket Item from tblCaseDocket (Links dockets to cases and stores other docket information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	Public Overridable Property ParentCaseDocket() As cCaseDocket
		Get
			' Like ParentCase, it returns only an assigned value and Nothing otherwise.
			Return _FKP_CaseDocket
		End Get
		Set(ByVal value As cCaseDocket)
			_FKP_CaseDocket = value
		End Set
	End Property
	
	<ForeignKeyTable(tblCaseTask.TableName, tblCaseTask.AssignedToPartyID, tblCaseTask.TableName, tblParty.PartyID, ParentLink:=True, CascadeSave:=True)> _
	<System.ComponentModel.Category("ForeignKeyParent")> _
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	Public Overridable Property ParentParty() As cParty
		Get
			' Like ParentCase, it returns only an assigned value and Nothing otherwise.
			Return _FKP_Party
		End Get
		Set(ByVal value As cParty)
			_FKP_Party = value
		End Set
	End Property
	
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The base class is disposed first, and only then are this class's references cleared.
		MyBase.Dispose(disposing)
		
		_FKP_Case = Nothing
		_FKP_CaseDocket = Nothing
		_FKP_Party = Nothing
		
		' After this runs, GlobalClass falls back to the shared globals again.
		_GlobalClass = Nothing
	End Sub
End Class
