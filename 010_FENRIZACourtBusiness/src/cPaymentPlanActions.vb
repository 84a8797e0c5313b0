' Holds the collection and row classes for payment plan actions, payment plan statuses, the links
' between statuses and actions, and auto task fields, with a base collection that loads and finds
' auto task field rows. Each class passes its database and global object to its base class. Action
' lookups accept either an action name or its undo name, and status-action links resolve their
' action through the global PaymentPlanActions collection. Auto task fields are filtered by table
' and field name, by court and case type, and by the tasks already on a case. Conditional compares
' are evaluated with a parser that is created on demand and released after each evaluation.
Imports FENRIZA.SharedRemoting
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Data.Common
Imports FENRIZA.SharedRemoting.Attributes

<Description("Actions that can be performed on payment plans - Collection of cPaymentPlanAction objects for tblPaymentPlanAction Table")> _
Public Class cPaymentPlanActions
	Inherits cBasePaymentPlanActions

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
	End Sub
	''' <summary>
	''' Uses the base lookup when it finds something, calling it a second time to return that
	''' result. Otherwise it scans for the first row whose UndoAction equals pAction ignoring case,
	''' so one name can resolve to an action or to its undo. Returns Nothing when neither matches.
	''' </summary>
	Public Overrides Function GetByAction(pAction As String) As cPaymentPlanAction
		If MyBase.GetByAction(pAction) IsNot Nothing Then
			Return MyBase.GetByAction(pAction)
		End If
		For Each arow As cPaymentPlanAction In Me
			If String.Compare(arow.UndoAction, pAction, True) = 0 Then
				Return arow
			End If
		Next
		Return Nothing
	End Function

	''' <summary>
	''' The function name serves as the result list. It starts empty and stays empty when the user
	''' can access none of the actions' rights. With no user given, the database's current user is
	''' checked.
	''' </summary>
	Function GetPaymentPlanActionsForUser(Optional ByVal tUser As ElvaRo.FENRIZAUser = Nothing) As List(Of cPaymentPlanAction)
		GetPaymentPlanActionsForUser = New List(Of cPaymentPlanAction)
		If tUser Is Nothing Then tUser = GlobalClass.Database.CurrentUser
		For Each act As cPaymentPlanAction In Me
			If tUser.Rights.CanAccess(act.Rights) Then
				GetPaymentPlanActionsForUser.Add(act)
			End If
		Next
	End Function

End Class

<Description("Actions that can be performed on payment plans - Individual Row Class for the tblPaymentPlanAction Table")> _
Public Class cPaymentPlanAction
	Inherits cBasePaymentPlanAction

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
	End Sub
End Class

<Description("valid statuses for payment plans - Collection of cPaymentPlanStatus objects for tblPaymentPlanStatus Table")> _
Public Class cPaymentPlanStatuses
	Inherits cBasePaymentPlanStatuses

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
	End Sub
End Class

<Description("valid statuses for payment plans - Individual Row Class for the tblPaymentPlanStatus Table")> _
Public Class cPaymentPlanStatus
	Inherits cBasePaymentPlanStatus

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
	End Sub
End Class

<Description("payment plan statuses and what actions can be performed  - Collection of cPaymentPlanStatusAction objects for tblPaymentPlanStatusAction Table")> _
Public Class cPaymentPlanStatusActions
	Inherits cBasePaymentPlanStatusActions

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
	End Sub

	''' <summary>
	''' Returns the first link, in collection order, whose action row matches. A row's Action counts
	''' only when AllowAction is set, and its UndoAction only when AllowUndoAction is set. Each
	''' link's PaymentplanActionID must resolve through GlobalClass.PaymentPlanActions.GetByID,
	''' because the result is dereferenced at once. The = comparison follows the project's Option
	''' Compare setting, unlike the explicit case-insensitive compare in cPaymentPlanActions.
	''' </summary>
	Public Function GetByAction(action As String) As cPaymentPlanStatusAction
		For Each ppAction As cPaymentPlanStatusAction In Me
			If ppAction.AllowAction AndAlso GlobalClass.PaymentPlanActions.GetByID(ppAction.PaymentplanActionID).Action = action Then
				Return ppAction
			End If
			If ppAction.AllowUndoAction AndAlso GlobalClass.PaymentPlanActions.GetByID(ppAction.PaymentplanActionID).UndoAction = action Then
				Return ppAction
			End If

		Next
		Return Nothing
	End Function
End Class

<Description("payment plan statuses and what actions can be performed  - Individual Row Class for the tblPaymentPlanStatusAction Table")> _
Public Class cPaymentPlanStatusAction
	Inherits cBasePaymentPlanStatusAction

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
	End Sub
End Class

		
   <Description("Contains information related to auto generating tasks. - Collection of cAutoTaskField objects for tblAutoTaskField Table")>  _
   Public Class cAutoTaskFields 
       Inherits cBaseAutoTaskFields 

       Public Sub New(ByVal pDB AS FENRIZADataBase,ByVal pGlobal as cGlobal)
           MyBase.New(pDB,pGlobal)
       End Sub
       ''' <summary>
       ''' The implicit base call reaches cBaseAutoTaskFields.New(), which runs Init but stores no
       ''' database or global object, so GlobalClass falls back to the shared instance.
       ''' </summary>
       <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>  Public Sub New()
       End Sub
	
	''' <summary>
	''' Builds a new collection on the same database and global fields. When _GlobalClass is
	''' Nothing, the new collection also uses the shared globals. A row matches when its table name
	''' equals psFieldTableName ignoring case, and its FieldName either equals psFieldName or, as a
	''' comma list, holds it. For example, FieldName "Amount, DueDate" matches psFieldName "duedate"
	''' after trimming. Only rows matched through a comma list are flagged Added.
	''' </summary>
	Function [GetByTableNameFieldName](ByVal psFieldTableName As String, ByVal psFieldName As String) As cAutoTaskFields
		GetByTableNameFieldName = New cAutoTaskFields(_DB_, _GlobalClass)
		For Each taf As cAutoTaskField In Me
			With taf
				If String.Compare(.FieldTableName, psFieldTableName, True) = 0 Then
					If Not GetByTableNameFieldName.Contains(taf) Then
						If .FieldName.Contains(",") Then
							Dim lsFields() As String = Split(.FieldName, ",")
							For Each sField As String In lsFields
								If String.Compare(sField.Trim, psFieldName, True) = 0 Then
									GetByTableNameFieldName.Add(taf)
									taf.Added = True
									Exit For
								End If
							Next
							' Empties and drops the split array before the next row; the match
							' result is already recorded.
							Array.Clear(lsFields, 0, lsFields.Length)
							Array.Resize(lsFields, 0)
							lsFields = Nothing
						Else
							If String.Compare(.FieldName, psFieldName, True) = 0 Then
								GetByTableNameFieldName.Add(taf)
							End If
						End If
					End If
				End If
			End With
		Next
	End Function

	''' <summary>
	''' Clears the Added flags set by GetByTableNameFieldName so a later pass starts with no row
	''' marked.
	''' </summary>
	Sub ResetAdded()
		For Each taf As cAutoTaskField In Me
			taf.Added = False
		Next
	End Sub


	''' <summary>
	''' On the auto task field, zero acts as a wildcard for court type and for case type. A case
	''' with CourtTypeID 0 never matches. A case with no positive case type matches only fields
	''' whose CaseTypeID is not positive. Example: a field with court 0 and case type 5 matches a
	''' case with court 3 and case type 5, but not a case with court 3 and case type 0.
	''' </summary>
	Public Shared Function PertainsToCourtTypeCaseType(autoTaskField As cAutoTaskField, thisCase As cCase) As Boolean
		If autoTaskField Is Nothing OrElse thisCase Is Nothing Then Return False
		If thisCase.CourtTypeID = 0 Then Return False
		If (thisCase.CourtTypeID = autoTaskField.CourtTypeID OrElse autoTaskField.CourtTypeID = 0) Then
			If thisCase.CaseTypeID > 0 Then
				If autoTaskField.CaseTypeID = thisCase.CaseTypeID OrElse autoTaskField.CaseTypeID = 0 Then
					Return True
				Else
					Return False
				End If
			Else
				If autoTaskField.CaseTypeID > 0 Then
					Return False
				Else
					Return True
				End If
			End If
		Else
			Return False
		End If
	End Function

	''' <summary>
	''' Always returns True. NoneOpen and NoneInCompleted return False when the case already has a
	''' task of this TaskTypeID found with True and False as the second argument, respectively. Any
	''' other AddType, and any null input, return False.
	''' </summary>
	Public Shared Function ShouldAdd(autoTaskField As cAutoTaskField, thisCase As cCase) As Boolean
		If autoTaskField Is Nothing OrElse thisCase Is Nothing Then Return False
		Select Case autoTaskField.AddType
			Case cAutoTaskField.eAddType.Always
				Return True
			Case cAutoTaskField.eAddType.NoneOpen
				If thisCase.CaseTasks.GetByTaskTypeIDAndRequireInComplete(autoTaskField.TaskTypeID, True) IsNot Nothing Then
					Return False
				Else
					Return True
				End If
			Case cAutoTaskField.eAddType.NoneInCompleted
				If thisCase.CaseTasks.GetByTaskTypeIDAndRequireInComplete(autoTaskField.TaskTypeID, False) IsNot Nothing Then
					Return False
				Else
					Return True
				End If
		End Select
		Return False
	End Function

End Class

<Description("Contains information related to auto generating tasks. - Individual Row Class for the tblAutoTaskField Table")> _
   Public Class cAutoTaskField 
       Inherits cBaseAutoTaskField 

	''' <summary>
	''' Set by GetByTableNameFieldName on comma-list matches and cleared by ResetAdded.
	''' </summary>
	Private _added As Boolean = False
	Private _Parser As ElvaRo.FENRIZAParser = Nothing

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
	End Sub

	Property Added As Boolean
		Get
			Return _added
		End Get
		Set(value As Boolean)
			_added = value
		End Set
	End Property

	''' <summary>
	''' Creates a FENRIZAParser(False, False) on first read and reuses it until CheckConditionals or
	''' Dispose drops it. The setter can supply another parser, which is then used and disposed by
	''' the next CheckConditionals.
	''' </summary>
	Property Parser As ElvaRo.FENRIZAParser
		Get
			If _Parser Is Nothing Then
				_Parser = New ElvaRo.FENRIZAParser(False, False)
			End If
			Return _Parser
		End Get
		Set(value As ElvaRo.FENRIZAParser)
			_Parser = value
		End Set
	End Property

	''' <summary>
	''' Returns True when there are no conditional compares. Otherwise it returns the result of
	''' cAutoDocketField.CompareClause, which receives this row and its parser. Any exception while
	''' reading or comparing is logged as a warning naming this row, the item and the case, and
	''' gives False. The outer Finally runs even on that early Return.
	''' </summary>
	Function CheckConditionals(ByVal Item As FENRIZABaseClassItem, ByVal ParentCase As cCase) As Boolean
		Dim fEval As Boolean = True
		Try
			'First check to see if there are any compares in the filters XML
			Try
				If Me.ConditionalCompares.Length > 0 Then
					fEval = cAutoDocketField.CompareClause(ConditionalCompares, Item, ParentCase, GlobalClass, Me, Parser)
				Else
					fEval = True
				End If
			Catch ex As Exception
				GlobalClass.LogMessage("Could not parse conditional fields on autotaskid = " & Me.ID.ToString & " using item " & ElvaRo.Conversion.GetObjectName(Item) & " on Parent Case " & cGlobal.GetCaseString(ParentCase) & ": " & ex.Message, ex, TraceEventType.Warning, False)
				Return False
			End Try

		Finally
			' Disposes and clears the parser after every call, so each evaluation starts with a
			' fresh parser from the Parser property.
			If _Parser IsNot Nothing Then
				_Parser.Dispose()
				_Parser = Nothing
			End If
		End Try
		Return fEval
	End Function

	''' <summary>
	''' Drops the parser reference without calling its Dispose, then lets the base release the row.
	''' </summary>
	Public Overrides Sub Dispose()
		_Parser = Nothing
		MyBase.Dispose()
	End Sub

   End Class

<Serializable()> _
<FENRIZATableInfo("tblAutoTaskField", "Contains information related to auto generating tasks.", FENRIZATableInfo.eClassType.Full, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAutoTaskField", CollectionClassName:="cAutoTaskFields", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Description("Collection of cAutoTaskField objects for tblAutoTaskField Table - Contains information related to auto generating tasks.")> _
Public MustInherit Class cBaseAutoTaskFields 
	Inherits FENRIZABaseClassCollection(Of cAutoTaskField)

	''' <summary>
	''' Holds only a global object that differs from the shared one, so per-instance state is kept
	''' only when it differs from the shared instance.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Falls back to CourtDataLayer.GlobalsShared whenever no instance-specific global was stored.
	''' </summary>
	Public ReadOnly Property GlobalClass As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property

	''' <summary>
	''' The shared database and shared globals are not stored per instance, so those instances
	''' follow the shared objects through the fallbacks. Init runs after both fields are decided.
	''' </summary>
	Public Sub New(ByVal pDB AS FENRIZADataBase,ByVal pGlobal AS cGlobal)
		MyBase.New(pDB)
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		If(pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing ) Then
			_DB_ = pDB
		End If
		Init()
	End Sub

	Public Sub New()
		MyBase.New()
		Init()
	End Sub
	 
	<IndexInfoItem("PK_tblAutoTaskField", "", True, True, True, "tblAutoTaskField", "AutoTaskFieldID") > _
	<Description("Load a collection based on the PK_tblAutoTaskField index on the AutoTaskFieldID column (PRIMARY KEY)")>  _
	<Category("IndexBasedLoadBy")>  _
			Public Overridable Function LoadByAutoTaskFieldID(ByVal pAutoTaskFieldID AS Int32 ) As Integer
		' The column list and table name come from the class, and the key value is passed as a
		' parameter. NOLOCK lets SQL Server read without shared locks, so uncommitted rows can be
		' returned. The result is whatever Load returns for the command.
		Dim lsSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE AutoTaskFieldID = @AutoTaskFieldID"
		Dim cmd As DbCommand = _DB.GetCommand(lsSQL)
		cmd.Parameters.Add(_DB.Param("@AutoTaskFieldID", pAutoTaskFieldID))
		LoadByAutoTaskFieldID = Me.Load(cmd)
		' The command is disposed only after Load has consumed it.
		cmd.Dispose
	End Function
	
		
	<IndexInfoItem("IX_tblAutoTaskField_CourtTypeID_CaseTypeID", "", False, False, False, "tblAutoTaskField", "CourtTypeID,CaseTypeID") > _
	<Description("Load a collection based on the IX_tblAutoTaskField_CourtTypeID_CaseTypeID index on the CourtTypeID,CaseTypeID columns")>  _
	<Category("IndexBasedLoadBy")>  _
			Public Overridable Function LoadByCourtTypeIDCaseTypeID(ByVal pCourtTypeID AS Int32 , ByVal pCaseTypeID AS Int32 ) As Integer
		' Both columns must match exactly; zero is compared literally here, not treated as a
		' wildcard the way PertainsToCourtTypeCaseType treats it.
		Dim lsSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID AND CaseTypeID = @CaseTypeID"
		Dim cmd As DbCommand = _DB.GetCommand(lsSQL)
		cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
		cmd.Parameters.Add(_DB.Param("@CaseTypeID", pCaseTypeID))
		LoadByCourtTypeIDCaseTypeID = Me.Load(cmd)
		cmd.Dispose
	End Function
	
		
	<IndexInfoItem("IX_tblAutoTaskField_CourtTypeID", "", False, False, False, "tblAutoTaskField", "CourtTypeID") > _
	<Description("Load a collection based on the IX_tblAutoTaskField_CourtTypeID index on the CourtTypeID column")>  _
	<Category("IndexBasedLoadBy")>  _
			Public Overridable Function LoadByCourtTypeID(ByVal pCourtTypeID AS Int32 ) As Integer
		Dim lsSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
		Dim cmd As DbCommand = _DB.GetCommand(lsSQL)
		cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
		LoadByCourtTypeID = Me.Load(cmd)
		cmd.Dispose
	End Function
	
		
	<IndexInfoItem("IX_tblAutoTaskField_TaskTypeID", "", False, False, False, "tblAutoTaskField", "TaskTypeID") > _
	<Description("Load a collection based on the IX_tblAutoTaskField_TaskTypeID index on the TaskTypeID column")>  _
	<Category("IndexBasedLoadBy")>  _
			Public Overridable Function LoadByTaskTypeID(ByVal pTaskTypeID AS Int32 ) As Integer
		' Same pattern as the other loaders, filtered on TaskTypeID alone.
		Dim lsSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE TaskTypeID = @TaskTypeID"
		Dim cmd As DbCommand = _DB.GetCommand(lsSQL)
		cmd.Parameters.Add(_DB.Param("@TaskTypeID", pTaskTypeID))
		LoadByTaskTypeID = Me.Load(cmd)
		cmd.Dispose
	End Function
	
		
	<IndexInfoItem("IX_tblAutoTaskField_FieldTableName_FieldName", "", False, False, False, "tblAutoTaskField", "FieldTableName,FieldName") > _
	<Description("Load a collection based on the IX_tblAutoTaskField_FieldTableName_FieldName index on the FieldTableName,FieldName columns")>  _
	<Category("IndexBasedLoadBy")>  _
			Public Overridable Function LoadByFieldTableNameFieldName(ByVal pFieldTableName AS String , ByVal pFieldName AS String ) As Integer
		' Matches FieldName as a whole value under the database's collation. A row storing a comma
		' list is found only by its full list, unlike GetByTableNameFieldName.
		Dim lsSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE FieldTableName = @FieldTableName AND FieldName = @FieldName"
		Dim cmd As DbCommand = _DB.GetCommand(lsSQL)
		cmd.Parameters.Add(_DB.Param("@FieldTableName", pFieldTableName))
		cmd.Parameters.Add(_DB.Param("@FieldName", pFieldName))
		LoadByFieldTableNameFieldName = Me.Load(cmd)
		cmd.Dispose
	End Function
	
			
	<Description("Get an object in this collection based on the PK_tblAutoTaskField index on the AutoTaskFieldID column (PRIMARY KEY)")>  _
	<Category("IndexBasedGetBy")> _
		Public Overridable Function GetByAutoTaskFieldID(ByVal pAutoTaskFieldID AS Int32 ) As cAutoTaskField 
		' Searches only rows already loaded into this collection; it does not query the database.
		Return GetItemByFieldValue("AutoTaskFieldID", pAutoTaskFieldID)
	End Function
			
	<Description("Get an object in this collection based on the IX_tblAutoTaskField_CourtTypeID_CaseTypeID index on the CourtTypeID,CaseTypeID columns")>  _
	<Category("IndexBasedGetBy")> _
		Public Overridable Function GetByCourtTypeIDCaseTypeID(ByVal pCourtTypeID AS Int32 , ByVal pCaseTypeID AS Int32 ) As cAutoTaskField 
		' Below 25 rows, a direct scan returns the first match in collection order. From 25 rows
		' on, the lookup goes to GetItemByFieldsValues.
		If Me.Count() < 25 Then
			For Each atf as cAutoTaskField In Me
				If atf.CourtTypeID = pCourtTypeID AndAlso atf.CaseTypeID = pCaseTypeID Then
					Return atf
				End If
			Next
		Else
			Return GetItemByFieldsValues( {"CourtTypeID", "CaseTypeID"} ,{pCourtTypeID, pCaseTypeID})
		End If
		Return Nothing
	End Function
			
	<Description("Get an object in this collection based on the IX_tblAutoTaskField_CourtTypeID index on the CourtTypeID column")>  _
	<Category("IndexBasedGetBy")> _
		Public Overridable Function GetByCourtTypeID(ByVal pCourtTypeID AS Int32 ) As cAutoTaskField 
		Return GetItemByFieldValue("CourtTypeID", pCourtTypeID)
	End Function
			
	<Description("Get an object in this collection based on the IX_tblAutoTaskField_TaskTypeID index on the TaskTypeID column")>  _
	<Category("IndexBasedGetBy")> _
		Public Overridable Function GetByTaskTypeID(ByVal pTaskTypeID AS Int32 ) As cAutoTaskField 
		Return GetItemByFieldValue("TaskTypeID", pTaskTypeID)
	End Function
			
	<Description("Get an object in this collection based on the IX_tblAutoTaskField_FieldTableName_FieldName index on the FieldTableName,FieldName columns")>  _
	<Category("IndexBasedGetBy")> _
		Public Overridable Function GetByFieldTableNameFieldName(ByVal pFieldTableName AS String , ByVal pFieldName AS String ) As cAutoTaskField 
		' Same threshold as GetByCourtTypeIDCaseTypeID. Here the scan compares strings with =, so
		' case handling follows Option Compare, while the larger-collection path follows
		' GetItemByFieldsValues.
		If Me.Count() < 25 Then
			For Each atf as cAutoTaskField In Me
				If atf.FieldTableName = pFieldTableName AndAlso atf.FieldName = pFieldName Then
					Return atf
				End If
			Next
		Else
			Return GetItemByFieldsValues( {"FieldTableName", "FieldName"} ,{pFieldTableName, pFieldName})
		End If
		Return Nothing
	End Function
			
       ''' <summary>
       ''' The base dispose runs first, while the global object is still reachable, and only then is
       ''' the stored global reference cleared.
       ''' </summary>
       Protected Overrides Sub Dispose(disposing As Boolean)
           MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub

End Class
		
