Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' This is the abstract row class for tblActionTask. The table attribute names cActionTask as
''' the single class and cActionTasks as the collection. Each column has a protected backing
''' field, a DBColumn-tagged property and a matching Changed event.
''' </summary>
<Serializable(), FENRIZATableInfo("tblActionTask", "Contains information about tasks to be performed.", FENRIZATableInfo.eClassType.AdminObject, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cActionTask", CollectionClassName:="cActionTasks", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents"), System.ComponentModel.Description("Contains information about tasks to be performed. - Individual Row Class for the tblActionTask Table")> _
Public MustInherit Class cBaseActionTask
	Inherits FENRIZABaseClassItem

#Region " Class Variables "

	''' <summary>
	''' Fields start at 0, an empty string, False or DateTime.MinValue. Because each setter
	''' exits on an equal value, assigning one of these defaults to a fresh object records
	''' nothing. For example, setting Sequence to 0 on a new instance raises no SequenceChanged.
	''' </summary>
	Protected _GlobalClass As Business.cGlobal = Nothing
	Protected _ActionTaskID As Int32 = 0
	Protected _ActionID As Int32 = 0
	Protected _Sequence As Int32 = 0
	''' <summary>
	''' TaskType, AddType and both MultipleResultsRule fields are Int16 to match their smallint
	''' columns. Values outside -32768 to 32767 cannot reach these setters.
	''' </summary>
	Protected _TaskType As Int16 = 0
	Protected _ImbeddedActionID As Int32 = 0
	Protected _AddType As Int16 = 0
	''' <summary>
	''' AddCode, UpdateConditionalCompare, UpdateValue and ValueConditionalCompare map to
	''' varchar(max) columns, and their setters apply no length limit. The remaining string
	''' columns are checked against 50 characters, or 500 for PromptComboList.
	''' </summary>
	Protected _AddCode As String = String.Empty
	Protected _PromptForAddCode As Boolean = False
	Protected _UpdateTableName As String = String.Empty
	Protected _UpdateFieldName As String = String.Empty
	Protected _UpdateUseObjectFromPreviousStep As Boolean = False
	Protected _UpdateConditionalCompare As String = String.Empty
	Protected _UpdateMultipleResultsRule As Int16 = 0
	Protected _UpdateValue As String = String.Empty
	Protected _PromptForValue As Boolean = False
	Protected _PromptEveryTimeInMultiSelect As Boolean = False
	Protected _PromptQuestion As String = String.Empty
	Protected _PromptComboList As String = String.Empty
	Protected _PromptFieldType As String = String.Empty
	Protected _ValueTableName As String = String.Empty
	Protected _ValueFieldName As String = String.Empty
	Protected _ValueUseObjectFromPreviousStep As Boolean = False
	Protected _ValueConditionalCompare As String = String.Empty
	Protected _ValueMultipleResultsRule As Int16 = 0
	Protected _RunQueryID As Int32 = 0
	Protected _CreateByUserID As Int32 = 0
	Protected _CreateDate As DateTime = DateTime.MinValue
	Protected _ModifyByUserID As Int32 = 0
	Protected _ModifyDate As DateTime = DateTime.MinValue

#End Region

#Region " Base Class Property "

       ''' <summary>
       ''' This returns the per-instance cGlobal if one was kept, otherwise GlobalsShared. It never
       ''' returns Nothing while GlobalsShared is set, including after Dispose has cleared
       ''' _GlobalClass.
       ''' </summary>
       Public ReadOnly Property GlobalClass() As cGlobal
           Get
               If _GlobalClass IsNot Nothing Then
                   Return _GlobalClass
               Else
                   Return GlobalsShared
               End If
           End Get
       End Property

#End Region

#Region " Constructors/Destructors "

       Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
           MyBase.New(pDB)
           ' The shared cGlobal is never copied into _GlobalClass. An instance built with it, or
           ' with Nothing, keeps reading GlobalsShared through GlobalClass at each access.
           If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
               _GlobalClass = pGlobal
           End If
           ' _DB_ is only overwritten for a database other than the shared one. Passing Nothing
           ' or DataBaseShared leaves _DB_ as the base constructor left it.
           If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
           ' Init runs after _GlobalClass and _DB_ are assigned, so an override of Init sees
           ' both.
           Init()
       End Sub

	''' <summary>
	''' The parameterless constructor keeps no cGlobal, so GlobalClass returns GlobalsShared for
	''' such instances.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub

	Public Overrides Sub Init()
		' MyBase.Init runs first, so the flag set below is the final value after base
		' initialisation. Moving it above this call would let the base overwrite it.
		MyBase.Init()
		' Rows of tblActionTask are declared to have no child table.
		_HasChildTable = False
	End Sub

#End Region

#Region " Parent Object "

	''' <summary>
	''' DirectCast throws InvalidCastException if ParentCollection is a collection of any other
	''' type. A parent of Nothing comes back as Nothing.
	''' </summary>
	<System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentActionTasks() As cActionTasks
		Get
			'<AllowCollectionsInParentCall>
			Return DirectCast(ParentCollection, cActionTasks)
			'</AllowCollectionsInParentCall>
		End Get
	End Property

#End Region


#Region " Class Properties "

	''' <summary>
	''' Primary key/identity field for tblActionTask.
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>
	''' OBTS:  False
	''' </remarks>
	Public Overrides Property ID() As Integer
		Get
			Return _ActionTaskID
		End Get
		Set(ByVal oValue As Integer)
			' This writes the same backing field as ActionTaskID but skips the equality test,
			' ValueChanged and ActionTaskIDChanged. Setting ID changes the key without
			' recording a change or notifying any listener.
			_ActionTaskID = oValue
		End Set
	End Property

#End Region

#Region " Events "

	''' <summary>
	''' Each event is raised by its property's setter only after the new value is stored, and
	''' only when _bSuppressDirty is False. Re-assigning the current value never raises it.
	''' </summary>
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ActionTaskID"" property changes.")> _
	Public Event ActionTaskIDChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ActionID"" property changes.")> _
	Public Event ActionIDChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""Sequence"" property changes.")> _
	Public Event SequenceChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""TaskType"" property changes.")> _
	Public Event TaskTypeChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ImbeddedActionID"" property changes.")> _
	Public Event ImbeddedActionIDChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""AddType"" property changes.")> _
	Public Event AddTypeChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""AddCode"" property changes.")> _
	Public Event AddCodeChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""PromptForAddCode"" property changes.")> _
	Public Event PromptForAddCodeChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""UpdateTableName"" property changes.")> _
	Public Event UpdateTableNameChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""UpdateFieldName"" property changes.")> _
	Public Event UpdateFieldNameChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""UpdateUseObjectFromPreviousStep"" property changes.")> _
	Public Event UpdateUseObjectFromPreviousStepChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""UpdateConditionalCompare"" property changes.")> _
	Public Event UpdateConditionalCompareChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""UpdateMultipleResultsRule"" property changes.")> _
	Public Event UpdateMultipleResultsRuleChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""UpdateValue"" property changes.")> _
	Public Event UpdateValueChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""PromptForValue"" property changes.")> _
	Public Event PromptForValueChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""PromptEveryTimeInMultiSelect"" property changes.")> _
	Public Event PromptEveryTimeInMultiSelectChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""PromptQuestion"" property changes.")> _
	Public Event PromptQuestionChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""PromptComboList"" property changes.")> _
	Public Event PromptComboListChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""PromptFieldType"" property changes.")> _
	Public Event PromptFieldTypeChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ValueTableName"" property changes.")> _
	Public Event ValueTableNameChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ValueFieldName"" property changes.")> _
	Public Event ValueFieldNameChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ValueUseObjectFromPreviousStep"" property changes.")> _
	Public Event ValueUseObjectFromPreviousStepChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ValueConditionalCompare"" property changes.")> _
	Public Event ValueConditionalCompareChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ValueMultipleResultsRule"" property changes.")> _
	Public Event ValueMultipleResultsRuleChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""RunQueryID"" property changes.")> _
	Public Event RunQueryIDChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	Public Event CreateByUserIDChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	Public Event CreateDateChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	Public Event ModifyByUserIDChanged As EventHandler
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	Public Event ModifyDateChanged As EventHandler

#End Region

#Region " Properties that interact with Database - tblActionTask "

	''' <summary>
	''' Primary key/identity field for tblActionTask.
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>
	''' Database Table:  tblActionTask
	''' Database Column Name:  ActionTaskID
	''' OBTS:  False
	''' </remarks>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblActionTask.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ActionTaskID")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Primary key/identity field for tblActionTask.")> _
	Public Overridable Property ActionTaskID() As Int32
		Get
			Return _ActionTaskID
		End Get
		Set(ByVal nValue As Int32)
			' Equal values return before ValueChanged. Re-assigning the current value neither
			' records a change nor raises the event.
			If _ActionTaskID = nValue Then
				Exit Property
			End If
			' ValueChanged is called before the assignment so that it still receives the old
			' value alongside the new one. Swapping these two lines would pass the new value
			' twice.
			ValueChanged("ActionTaskID", _ActionTaskID, nValue)
			_ActionTaskID = nValue

			' When _bSuppressDirty is set, ValueChanged has already run and the field is
			' already assigned; only the ActionTaskIDChanged event is skipped. Every setter in
			' this class follows this order: equality test, ValueChanged, assignment,
			' suppression check, event.
			If _bSuppressDirty Then Exit Property

			RaiseEvent ActionTaskIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' The ID from tblAction to which this record is attached.
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>
	''' Database Table:  tblActionTask
	''' Database Column Name:  ActionID
	''' OBTS:  False
	''' </remarks>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID from tblAction to which this record is attached.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ActionID")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The ID from tblAction to which this record is attached.")> _
	Public Overridable Property ActionID() As Int32
		Get
			Return _ActionID
		End Get
		Set(ByVal nValue As Int32)
			If _ActionID = nValue Then
				Exit Property
			End If
			ValueChanged("ActionID", _ActionID, nValue)
			_ActionID = nValue

			If _bSuppressDirty Then Exit Property

			RaiseEvent ActionIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' The order in which to perform the task.
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>
	''' Database Table:  tblActionTask
	''' Database Column Name:  Sequence
	''' OBTS:  False
	''' </remarks>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The order in which to perform the task.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Sequence")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The order in which to perform the task.")> _
	Public Overridable Property Sequence() As Int32
		Get
			Return _Sequence
		End Get
		Set(ByVal nValue As Int32)
			If _Sequence = nValue Then
				Exit Property
			End If
			ValueChanged("Sequence", _Sequence, nValue)
			_Sequence = nValue

			If _bSuppressDirty Then Exit Property

			RaiseEvent SequenceChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' The type of task to perform. (tblLookup.LookupGroup = 'TaskType')
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>
	''' Database Table:  tblActionTask
	''' Database Column Name:  TaskType
	''' OBTS:  False
	''' </remarks>
	<DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="The type of task to perform. (tblLookup.LookupGroup = 'TaskType')", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="TaskType")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The type of task to perform. (tblLookup.LookupGroup = 'TaskType')")> _
	Public Overridable Property TaskType() As Int16
		Get
			Return _TaskType
		End Get
		Set(ByVal nValue As Int16)
			If _TaskType = nValue Then
				Exit Property
			End If
			ValueChanged("TaskType", _TaskType, nValue)
			_TaskType = nValue

			If _bSuppressDirty Then Exit Property

			RaiseEvent TaskTypeChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' The ActionID from tblAction that should take the place of this actiontask.  Operates the action using the baseobject that was sent to the actiontask.
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>
	''' Database Table:  tblActionTask
	''' Database Column Name:  ImbeddedActionID
	''' OBTS:  False
	''' </remarks>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ActionID from tblAction that should take the place of this actiontask. Operates the action using the baseobject that was sent to the actiontask.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ImbeddedActionID")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The ActionID from tblAction that should take the place of this actiontask. Operates the action using the baseobject that was sent to the actiontask.")> _
	Public Overridable Property ImbeddedActionID() As Int32
		Get
			Return _ImbeddedActionID
		End Get
		Set(ByVal nValue As Int32)
			If _ImbeddedActionID = nValue Then
				Exit Property
			End If
			ValueChanged("ImbeddedActionID", _ImbeddedActionID, nValue)
			_ImbeddedActionID = nValue

			If _bSuppressDirty Then Exit Property

			RaiseEvent ImbeddedActionIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' The rules to apply when adding an item (add if not there already;always add,...etc)  (tblLookup.LookupGroup = 'AddType')
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>
	''' Database Table:  tblActionTask
	''' Database Column Name:  AddType
	''' OBTS:  False
	''' </remarks>
	<DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="The rules to apply when adding an item (add if not there already;always add,...etc)  (tblLookup.LookupGroup = 'AddType')", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="AddType")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The rules to apply when adding an item (add if not there already;always add,...etc)  (tblLookup.LookupGroup = 'AddType')")> _
	Public Overridable Property AddType() As Int16
		Get
			Return _AddType
		End Get
		Set(ByVal nValue As Int16)
			If _AddType = nValue Then
				Exit Property
			End If
			ValueChanged("AddType", _AddType, nValue)
			_AddType = nValue

			If _bSuppressDirty Then Exit Property

			RaiseEvent AddTypeChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' Code of the value to add.  (this could be a compliancetype,docketcode,feecode,...etc)
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>
	''' Database Table:  tblActionTask
	''' Database Column Name:  AddCode
	''' OBTS:  False
	''' </remarks>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code of the value to add.  (this could be a compliancetype,docketcode,feecode,...etc)", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AddCode")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Code of the value to add.  (this could be a compliancetype,docketcode,feecode,...etc)")> _
	Public Overridable Property AddCode() As String
		Get
			Return _AddCode
		End Get
		Set(ByVal strValue As String)
               ' This setter has no length check because the column is varchar(max) (MaxLength
               ' -1). Assigning Nothing over an empty value does nothing, because <> treats
               ' Nothing as "". Over a non-empty value it records the change in ValueChanged and
               ' then throws a NullReferenceException at Trim, leaving the old value in place.
               If _AddCode <> strValue Then

                   ValueChanged("AddCode", _AddCode, strValue)
                   ' The stored value is trimmed, but ValueChanged received the untrimmed input.
                   ' The old/new pair recorded for AddCode can therefore differ from what the
                   ' field holds by surrounding whitespace.
                   _AddCode = strValue.Trim

                   If _bSuppressDirty Then Exit Property

                   RaiseEvent AddCodeChanged(Me, EventArgs.Empty)
               End If
		End Set
	End Property

	''' <summary>
	''' Flag to indicate whether or not to prompt for the add code (uses the prompt fields found later)
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>
	''' Database Table:  tblActionTask
	''' Database Column Name:  PromptForAddCode
	''' OBTS:  False
	''' </remarks>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not to prompt for the add code (uses the prompt fields found later)", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PromptForAddCode")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Flag to indicate whether or not to prompt for the add code (uses the prompt fields found later)")> _
	Public Overridable Property PromptForAddCode() As Boolean
		Get
			Return _PromptForAddCode
		End Get
		Set(ByVal bValue As Boolean)
			If _PromptForAddCode = bValue Then
				Exit Property
			End If
			ValueChanged("PromptForAddCode", _PromptForAddCode, bValue)
			_PromptForAddCode = bValue

			If _bSuppressDirty Then Exit Property

			RaiseEvent PromptForAddCodeChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' The tablename of the object you wish to update.
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>
	''' Database Table:  tblActionTask
	''' Database Column Name:  UpdateTableName
	''' OBTS:  False
	''' </remarks>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The tablename of the object you wish to update.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UpdateTableName")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The tablename of the object you wish to update.")> _
	Public Overridable Property UpdateTableName() As String
           Get
               Return _UpdateTableName
           End Get
           Set(ByVal strValue As String)
               ' VB's <> treats Nothing as an empty string. Assigning Nothing over an empty value
               ' exits here with no change. Over a non-empty value it reaches the Length call and
               ' throws a NullReferenceException before anything is recorded.
               If _UpdateTableName <> strValue Then

                   ' The 50-character limit is measured on the raw input, before trimming. A
                   ' 52-character value ending in two spaces throws here, even though the 50
                   ' characters that would actually be stored fit the column. The same holds for
                   ' every length-checked setter below.
                   If strValue.Length > 50 Then
                       Throw New ElvaRo.MaxLengthExceededException(strValue, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                   End If
                   ValueChanged("UpdateTableName", _UpdateTableName, strValue)
                   ' Only the stored copy is trimmed. The <> test and ValueChanged above both saw
                   ' the raw input. Assigning "abc " over a stored "abc" therefore counts as a
                   ' change and raises UpdateTableNameChanged, although the field ends up holding
                   ' the same text.
                   _UpdateTableName = strValue.Trim

                   If _bSuppressDirty Then Exit Property

                   RaiseEvent UpdateTableNameChanged(Me, EventArgs.Empty)
               End If
           End Set
       End Property

       ''' <summary>
       ''' FieldName in the object you wish to update.
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks>
       ''' Database Table:  tblActionTask
       ''' Database Column Name:  UpdateFieldName
       ''' OBTS:  False
       ''' </remarks>
       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="FieldName in the object you wish to update.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UpdateFieldName")> _
       <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("FieldName in the object you wish to update.")> _
       Public Overridable Property UpdateFieldName() As String
           Get
               Return _UpdateFieldName
           End Get
           Set(ByVal strValue As String)
               If _UpdateFieldName <> strValue Then

                   ' Same untrimmed 50-character check as UpdateTableName. Nothing over a
                   ' non-empty value throws at Length before ValueChanged runs.
                   If strValue.Length > 50 Then
                       Throw New ElvaRo.MaxLengthExceededException(strValue, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                   End If
                   ValueChanged("UpdateFieldName", _UpdateFieldName, strValue)
                   _UpdateFieldName = strValue.Trim

                   If _bSuppressDirty Then Exit Property

                   RaiseEvent UpdateFieldNameChanged(Me, EventArgs.Empty)
               End If
           End Set
       End Property

       ''' <summary>
       ''' Flag to indicate whether or not we need to search for the item we want to use as the UpdateObject.  If true, simply use
       ''' the UpdateObject that was used in the previous step.  If set to true, the next 2 fields would not be used and no searching
       ''' would be performed.
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks>
       ''' Database Table:  tblActionTask
       ''' Database Column Name:  UpdateUseObjectFromPreviousStep
       ''' OBTS:  False
       ''' </remarks>
       <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not we need to search for the item we want to use as the UpdateObject. If true, simply use the UpdateObject that was used in the previous step.  If set to true, the next 2 fields would not be used and no searching would be performed.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="UpdateUseObjectFromPreviousStep")> _
       <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Flag to indicate whether or not we need to search for the item we want to use as the UpdateObject. If true, simply use the UpdateObject that was used in the previous step.  If set to true, the next 2 fields would not be used and no searching would be performed.")> _
       Public Overridable Property UpdateUseObjectFromPreviousStep() As Boolean
           Get
               Return _UpdateUseObjectFromPreviousStep
           End Get
           Set(ByVal bValue As Boolean)
               ' Boolean setters follow the same order as the others: an equal value exits before
               ' ValueChanged, so setting False on a fresh object records nothing.
               If _UpdateUseObjectFromPreviousStep = bValue Then
                   Exit Property
               End If
               ValueChanged("UpdateUseObjectFromPreviousStep", _UpdateUseObjectFromPreviousStep, bValue)
               _UpdateUseObjectFromPreviousStep = bValue

               If _bSuppressDirty Then Exit Property

               RaiseEvent UpdateUseObjectFromPreviousStepChanged(Me, EventArgs.Empty)
           End Set
       End Property

       ''' <summary>
       ''' FENRIZAFlee expression to decide which child object to use as the Update Object.
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks>
       ''' Database Table:  tblActionTask
       ''' Database Column Name:  UpdateConditionalCompare
       ''' OBTS:  False
       ''' </remarks>
       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="FENRIZAFlee expression to decide which child object to use as the Update Object.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UpdateConditionalCompare")> _
       <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("FENRIZAFlee expression to decide which child object to use as the Update Object.")> _
       Public Overridable Property UpdateConditionalCompare() As String
           Get
               Return _UpdateConditionalCompare
           End Get
           Set(ByVal strValue As String)
               ' This is a varchar(max) column with no length check. Trimming and Nothing
               ' handling are the same as for AddCode.
               If _UpdateConditionalCompare <> strValue Then

                   ValueChanged("UpdateConditionalCompare", _UpdateConditionalCompare, strValue)
                   _UpdateConditionalCompare = strValue.Trim

                   If _bSuppressDirty Then Exit Property

                   RaiseEvent UpdateConditionalCompareChanged(Me, EventArgs.Empty)
               End If
           End Set
       End Property

       ''' <summary>
       ''' If more than one object meets the search requirements, then apply this rule to decide which one to use.  If no rule is present
       ''' then this task will fail upon multiple results.
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks>
       ''' Database Table:  tblActionTask
       ''' Database Column Name:  UpdateMultipleResultsRule
       ''' OBTS:  False
       ''' </remarks>
       <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="If more than one object meets the search requirements, then apply this rule to decide which one to use.  If no rule is present then this task will fail upon multiple results.", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="UpdateMultipleResultsRule")> _
       <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("If more than one object meets the search requirements, then apply this rule to decide which one to use.  If no rule is present then this task will fail upon multiple results.")> _
       Public Overridable Property UpdateMultipleResultsRule() As Int16
           Get
               Return _UpdateMultipleResultsRule
           End Get
           Set(ByVal nValue As Int16)
               If _UpdateMultipleResultsRule = nValue Then
                   Exit Property
               End If
               ValueChanged("UpdateMultipleResultsRule", _UpdateMultipleResultsRule, nValue)
               _UpdateMultipleResultsRule = nValue

               If _bSuppressDirty Then Exit Property

               RaiseEvent UpdateMultipleResultsRuleChanged(Me, EventArgs.Empty)
           End Set
       End Property

       ''' <summary>
       ''' In some cases we may want to just set the field to a value.  This would be the string version of that value.  If this is filled
       ''' out, the 'Vallue' fields would be ignored.
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks>
       ''' Database Table:  tblActionTask
       ''' Database Column Name:  UpdateValue
       ''' OBTS:  False
       ''' </remarks>
       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="In some cases we may want to just set the field to a value.  This would be the string version of that value.  If this is filled out, the 'Vallue' fields would be ignored.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UpdateValue")> _
       <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("In some cases we may want to just set the field to a value.  This would be the string version of that value.  If this is filled out, the 'Vallue' fields would be ignored.")> _
       Public Overridable Property UpdateValue() As String
           Get
               Return _UpdateValue
           End Get
           Set(ByVal strValue As String)
               ' This is a varchar(max) column with no length check. The raw value goes to
               ' ValueChanged and the trimmed value is stored, as in AddCode.
               If _UpdateValue <> strValue Then

                   ValueChanged("UpdateValue", _UpdateValue, strValue)
                   _UpdateValue = strValue.Trim

                   If _bSuppressDirty Then Exit Property

                   RaiseEvent UpdateValueChanged(Me, EventArgs.Empty)
               End If
           End Set
       End Property

       ''' <summary>
       ''' Flag to indicate whether or not to prompt for the UpdateValue.
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks>
       ''' Database Table:  tblActionTask
       ''' Database Column Name:  PromptForValue
       ''' OBTS:  False
       ''' </remarks>
       <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not to prompt for the UpdateValue.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PromptForValue")> _
       <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Flag to indicate whether or not to prompt for the UpdateValue.")> _
       Public Overridable Property PromptForValue() As Boolean
           Get
               Return _PromptForValue
           End Get
           Set(ByVal bValue As Boolean)
               If _PromptForValue = bValue Then
                   Exit Property
               End If
               ValueChanged("PromptForValue", _PromptForValue, bValue)
               _PromptForValue = bValue

               If _bSuppressDirty Then Exit Property

               RaiseEvent PromptForValueChanged(Me, EventArgs.Empty)
           End Set
       End Property

       ''' <summary>
       ''' Flag to indicate whether or not to prompt for the value every time (in multiselect situation)
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks>
       ''' Database Table:  tblActionTask
       ''' Database Column Name:  PromptEveryTimeInMultiSelect
       ''' OBTS:  False
       ''' </remarks>
       <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not to prompt for the value every time (in multiselect situation)", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PromptEveryTimeInMultiSelect")> _
       <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Flag to indicate whether or not to prompt for the value every time (in multiselect situation)")> _
       Public Overridable Property PromptEveryTimeInMultiSelect() As Boolean
           Get
               Return _PromptEveryTimeInMultiSelect
           End Get
           Set(ByVal bValue As Boolean)
               If _PromptEveryTimeInMultiSelect = bValue Then
                   Exit Property
               End If
               ValueChanged("PromptEveryTimeInMultiSelect", _PromptEveryTimeInMultiSelect, bValue)
               _PromptEveryTimeInMultiSelect = bValue

               If _bSuppressDirty Then Exit Property

               RaiseEvent PromptEveryTimeInMultiSelectChanged(Me, EventArgs.Empty)
           End Set
       End Property

       ''' <summary>
       ''' What the user will see to request their input (similar to fieldquestion in tblfielddefault)
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks>
       ''' Database Table:  tblActionTask
       ''' Database Column Name:  PromptQuestion
       ''' OBTS:  False
       ''' </remarks>
       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="What the user will see to request their input (similar to fieldquestion in tblfielddefault)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PromptQuestion")> _
       <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("What the user will see to request their input (similar to fieldquestion in tblfielddefault)")> _
       Public Overridable Property PromptQuestion() As String
           Get
               Return _PromptQuestion
           End Get
           Set(ByVal strValue As String)
               If _PromptQuestion <> strValue Then

                   ' Same untrimmed 50-character check as UpdateTableName. A question of 50
                   ' visible characters plus a trailing space is rejected.
                   If strValue.Length > 50 Then
                       Throw New ElvaRo.MaxLengthExceededException(strValue, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                   End If
                   ValueChanged("PromptQuestion", _PromptQuestion, strValue)
                   _PromptQuestion = strValue.Trim

                   If _bSuppressDirty Then Exit Property

                   RaiseEvent PromptQuestionChanged(Me, EventArgs.Empty)
               End If
           End Set
       End Property

       ''' <summary>
       ''' Combo style list for this dropdown
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks>
       ''' Database Table:  tblActionTask
       ''' Database Column Name:  PromptComboList
       ''' OBTS:  False
       ''' </remarks>
       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Combo style list for this dropdown", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PromptComboList")> _
       <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Combo style list for this dropdown")> _
       Public Overridable Property PromptComboList() As String
           Get
               Return _PromptComboList
           End Get
           Set(ByVal strValue As String)
               If _PromptComboList <> strValue Then

                   ' The 500-character limit is measured before trimming. A 501-character list
                   ' whose last character is a space throws, although 500 characters would be
                   ' stored.
                   If strValue.Length > 500 Then
                       Throw New ElvaRo.MaxLengthExceededException(strValue, 500, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                   End If
                   ValueChanged("PromptComboList", _PromptComboList, strValue)
                   _PromptComboList = strValue.Trim

                   If _bSuppressDirty Then Exit Property

                   RaiseEvent PromptComboListChanged(Me, EventArgs.Empty)
               End If
           End Set
       End Property

       ''' <summary>
       ''' Field type of the prompt value (same as fieldtype in tblfielddefault)
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks>
       ''' Database Table:  tblActionTask
       ''' Database Column Name:  PromptFieldType
       ''' OBTS:  False
       ''' </remarks>
       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Field type of the prompt value (same as fieldtype in tblfielddefault)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PromptFieldType")> _
       <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Field type of the prompt value (same as fieldtype in tblfielddefault)")> _
       Public Overridable Property PromptFieldType() As String
           Get
               Return _PromptFieldType
           End Get
           Set(ByVal strValue As String)
               If _PromptFieldType <> strValue Then

                   ' Same untrimmed 50-character check as UpdateTableName.
                   If strValue.Length > 50 Then
                       Throw New ElvaRo.MaxLengthExceededException(strValue, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                   End If
                   ValueChanged("PromptFieldType", _PromptFieldType, strValue)
                   _PromptFieldType = strValue.Trim

                   If _bSuppressDirty Then Exit Property

                   RaiseEvent PromptFieldTypeChanged(Me, EventArgs.Empty)
               End If
           End Set
       End Property

       ''' <summary>
       ''' TableName of the item we wish to use to find the value we wish to update with.
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks>
       ''' Database Table:  tblActionTask
       ''' Database Column Name:  ValueTableName
       ''' OBTS:  False
       ''' </remarks>
       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="TableName of the item we wish to use to find the value we wish to update with.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ValueTableName")> _
       <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("TableName of the item we wish to use to find the value we wish to update with.")> _
       Public Overridable Property ValueTableName() As String
           Get
               Return _ValueTableName
           End Get
           Set(ByVal strValue As String)
               If _ValueTableName <> strValue Then

                   ' Same untrimmed 50-character check as UpdateTableName.
                   If strValue.Length > 50 Then
                       Throw New ElvaRo.MaxLengthExceededException(strValue, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                   End If
                   ValueChanged("ValueTableName", _ValueTableName, strValue)
                   _ValueTableName = strValue.Trim

                   If _bSuppressDirty Then Exit Property

                   RaiseEvent ValueTableNameChanged(Me, EventArgs.Empty)
               End If
           End Set
       End Property

       ''' <summary>
       ''' The FieldName to inspect on the ValueObject to use to update the UpdateObject. 
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks>
       ''' Database Table:  tblActionTask
       ''' Database Column Name:  ValueFieldName
       ''' OBTS:  False
       ''' </remarks>
       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The FieldName to inspect on the ValueObject to use to update the UpdateObject. ", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ValueFieldName")> _
       <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The FieldName to inspect on the ValueObject to use to update the UpdateObject. ")> _
       Public Overridable Property ValueFieldName() As String
           Get
               Return _ValueFieldName
           End Get
           Set(ByVal strValue As String)
               If _ValueFieldName <> strValue Then

                   ' Same untrimmed 50-character check as UpdateTableName.
                   If strValue.Length > 50 Then
                       Throw New ElvaRo.MaxLengthExceededException(strValue, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                   End If
                   ValueChanged("ValueFieldName", _ValueFieldName, strValue)
                   _ValueFieldName = strValue.Trim

                   If _bSuppressDirty Then Exit Property

                   RaiseEvent ValueFieldNameChanged(Me, EventArgs.Empty)
               End If
           End Set
       End Property

       ''' <summary>
       ''' Flag to indicate whether or not we need to search for the item we want to use as the ValueObject.  If true, simply use
       ''' the ValueObject that was used in the previous step.  If set to true, the next 2 fields would not be used and no searching
       ''' would be performed.
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks>
       ''' Database Table:  tblActionTask
       ''' Database Column Name:  ValueUseObjectFromPreviousStep
       ''' OBTS:  False
       ''' </remarks>
       <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not we need to search for the item we want to use as the ValueObject. If true, simply use the ValueObject that was used in the previous step.  If set to true, the next 2 fields would not be used and no searching would be performed.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ValueUseObjectFromPreviousStep")> _
       <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Flag to indicate whether or not we need to search for the item we want to use as the ValueObject. If true, simply use the ValueObject that was used in the previous step.  If set to true, the next 2 fields would not be used and no searching would be performed.")> _
       Public Overridable Property ValueUseObjectFromPreviousStep() As Boolean
           Get
               Return _ValueUseObjectFromPreviousStep
           End Get
           Set(ByVal bValue As Boolean)
               If _ValueUseObjectFromPreviousStep = bValue Then
                   Exit Property
               End If
               ValueChanged("ValueUseObjectFromPreviousStep", _ValueUseObjectFromPreviousStep, bValue)
               _ValueUseObjectFromPreviousStep = bValue

               If _bSuppressDirty Then Exit Property

               RaiseEvent ValueUseObjectFromPreviousStepChanged(Me, EventArgs.Empty)
           End Set
       End Property

       ''' <summary>
       ''' FENRIZAFlee expression to decide which child object to use as the Value Object.
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks>
       ''' Database Table:  tblActionTask
       ''' Database Column Name:  ValueConditionalCompare
       ''' OBTS:  False
       ''' </remarks>
       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="FENRIZAFlee expression to decide which child object to use as the Value Object.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ValueConditionalCompare")> _
       <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("FENRIZAFlee expression to decide which child object to use as the Value Object.")> _
       Public Overridable Property ValueConditionalCompare() As String
           Get
               Return _ValueConditionalCompare
           End Get
           Set(ByVal strValue As String)
               ' This is a varchar(max) column with no length check. Trimming and Nothing
               ' handling are the same as for AddCode.
               If _ValueConditionalCompare <> strValue Then

                   ValueChanged("ValueConditionalCompare", _ValueConditionalCompare, strValue)
                   _ValueConditionalCompare = strValue.Trim

                   If _bSuppressDirty Then Exit Property

                   RaiseEvent ValueConditionalCompareChanged(Me, EventArgs.Empty)
               End If
           End Set
       End Property

       ''' <summary>
       ''' If more than one object meets the search requirements, then apply this rule to decide which one to use.  If no rule is present
       ''' then this task will fail upon multiple results.
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks>
       ''' Database Table:  tblActionTask
       ''' Database Column Name:  ValueMultipleResultsRule
       ''' OBTS:  False
       ''' </remarks>
       <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="If more than one object meets the search requirements, then apply this rule to decide which one to use.  If no rule is present then this task will fail upon multiple results.", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="ValueMultipleResultsRule")> _
       <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("If more than one object meets the search requirements, then apply this rule to decide which one to use.  If no rule is present then this task will fail upon multiple results.")> _
       Public Overridable Property ValueMultipleResultsRule() As Int16
           Get
               Return _ValueMultipleResultsRule
           End Get
           Set(ByVal nValue As Int16)
               If _ValueMultipleResultsRule = nValue Then
                   Exit Property
               End If
               ValueChanged("ValueMultipleResultsRule", _ValueMultipleResultsRule, nValue)
               _ValueMultipleResultsRule = nValue

               If _bSuppressDirty Then Exit Property

               RaiseEvent ValueMultipleResultsRuleChanged(Me, EventArgs.Empty)
           End Set
       End Property

       ''' <summary>
       ''' ID from table query that should be run when this task is performed.
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks>
       ''' Database Table:  tblActionTask
       ''' Database Column Name:  RunQueryID
       ''' OBTS:  False
       ''' </remarks>
       <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from table query that should be run when this task is performed.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RunQueryID")> _
       <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("ID from table query that should be run when this task is performed.")> _
       Public Overridable Property RunQueryID() As Int32
           Get
               Return _RunQueryID
           End Get
           Set(ByVal nValue As Int32)
               If _RunQueryID = nValue Then
                   Exit Property
               End If
               ValueChanged("RunQueryID", _RunQueryID, nValue)
               _RunQueryID = nValue

               If _bSuppressDirty Then Exit Property

               RaiseEvent RunQueryIDChanged(Me, EventArgs.Empty)
           End Set
       End Property

       ''' <summary>
       ''' Party ID that created this record.
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks>
       ''' Database Table:  tblActionTask
       ''' Database Column Name:  CreateByUserID
       ''' OBTS:  False
       ''' </remarks>
       <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
       <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that created this record.")> _
       Public Overridable Property CreateByUserID() As Int32
           Get
               Return _CreateByUserID
           End Get
           Set(ByVal nValue As Int32)
               If _CreateByUserID = nValue Then
                   Exit Property
               End If
               ValueChanged("CreateByUserID", _CreateByUserID, nValue)
               _CreateByUserID = nValue

               If _bSuppressDirty Then Exit Property

               RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
           End Set
       End Property

       ''' <summary>
       ''' The date/time this record was created.
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks>
       ''' Database Table:  tblActionTask
       ''' Database Column Name:  CreateDate
       ''' OBTS:  False
       ''' </remarks>
       <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
       <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date/time this record was created.")> _
       Public Overridable Property CreateDate() As DateTime
           Get
               ' This starts at DateTime.MinValue, which lies before the earliest value a SQL
               ' Server datetime column holds (1753). It cannot be written to the column as it
               ' stands.
               Return _CreateDate
           End Get
           Set(ByVal dtValue As DateTime)
               ' DateTime.Equals compares ticks only. A value that differs just in Kind (Local
               ' versus Utc) counts as unchanged: nothing is recorded and no event is raised.
               If Not _CreateDate.Equals(dtValue) Then
                   ValueChanged("CreateDate", _CreateDate, dtValue)
                   _CreateDate = dtValue

                   If _bSuppressDirty Then Exit Property

                   RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
               End If
           End Set
       End Property

       ''' <summary>
       ''' Party ID that last modified this record.
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks>
       ''' Database Table:  tblActionTask
       ''' Database Column Name:  ModifyByUserID
       ''' OBTS:  False
       ''' </remarks>
       <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
       <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that last modified this record.")> _
       Public Overridable Property ModifyByUserID() As Int32
           Get
               Return _ModifyByUserID
           End Get
           Set(ByVal nValue As Int32)
               If _ModifyByUserID = nValue Then
                   Exit Property
               End If
               ValueChanged("ModifyByUserID", _ModifyByUserID, nValue)
               _ModifyByUserID = nValue

               If _bSuppressDirty Then Exit Property

               RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
           End Set
       End Property

       ''' <summary>
       ''' The last date/time this record was modified.
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks>
       ''' Database Table:  tblActionTask
       ''' Database Column Name:  ModifyDate
       ''' OBTS:  False
       ''' </remarks>
       <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
       <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The last date/time this record was modified.")> _
       Public Overridable Property ModifyDate() As DateTime
           Get
               Return _ModifyDate
           End Get
           Set(ByVal dtValue As DateTime)
               ' Same tick-only comparison as CreateDate. Re-stamping the identical instant with
               ' a different Kind leaves the field and the change tracking untouched.
               If Not _ModifyDate.Equals(dtValue) Then
                   ValueChanged("ModifyDate", _ModifyDate, dtValue)
                   _ModifyDate = dtValue

                   If _bSuppressDirty Then Exit Property

                   RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
               End If
           End Set
       End Property

#End Region

#Region " Dispose() "

       Protected Overrides Sub Dispose(ByVal disposing As Boolean)
           ' Base disposal runs first, then the per-instance cGlobal reference is dropped. After
           ' this, GlobalClass falls back to GlobalsShared rather than returning Nothing.
           MyBase.Dispose(disposing)
           _GlobalClass = Nothing
       End Sub

#End Region

End Class
