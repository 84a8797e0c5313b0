Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports ElvaRo.Helper


''' -----------------------------------------------------------------------------
''' <summary>
''' The collection class for the records in the tblFeeStatuteChangeSchedule
''' </summary>
''' <remarks>
'''
''' </remarks>
''' <history>
''' </history>
''' -----------------------------------------------------------------------------
<FENRIZATableInfo("tblFeeStatuteChangeSchedule", "(tblFeeStatuteChangeSchedule table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.GeneratedFull, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cFeeStatuteChangeSchedule", CollectionClassName:="cFeeStatuteChangeSchedules", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cFeeStatuteChangeSchedule objects for tblFeeStatuteChangeSchedule Table - (tblFeeStatuteChangeSchedule table has no MS_Description Extended Property)")> _
<Global.System.Serializable()> _
Public MustInherit Class cBaseFeeStatuteChangeSchedules
	Inherits FENRIZABaseClassCollection(Of Business.cFeeStatuteChangeSchedule)

#Region "New/Init/Destroy"

	Protected _GlobalClass As Business.cGlobal = Nothing
	Public ReadOnly Property GlobalClass() As Business.cGlobal
		Get
			' The fallback is evaluated on every read, so an instance without its own global
			' always sees the current shared one.
			If _GlobalClass Is Nothing Then
				Return CourtDataLayer.GlobalsShared
			Else
				Return _GlobalClass
			End If
		End Get
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Constructor Typed to Global and Passed a DB
	''' </summary>
	''' <param name="pDB"></param>
	''' <param name="pGlobal"></param>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' -----------------------------------------------------------------------------
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)

		MyBase.New(pDB)

		' Only a non-shared global is kept. Nothing or the shared instance leaves _GlobalClass
		' empty, so GlobalClass keeps following CourtDataLayer.GlobalsShared.
		If (pGlobal IsNot Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
		' The base constructor gets pDB in every case. _DB_ is set here only when pDB is
		' neither Nothing nor the shared database.
		If (pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then _DB_ = pDB

		' Init the Base Class which will call our Init and reflect our Properties
		Init()

	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Constructor This should only be used by Classes that inherit this class
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' -----------------------------------------------------------------------------
	Public Sub New()

		' Init the Base Class which will call our Init and reflect our Properties
		Init()

	End Sub

#End Region


#Region "Index Load By Methods"

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Load a Collection based upon one Index
	''' </summary>
	''' <param name="pMachineName"></param>
	''' <param name="pStartDateTime"></param>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' -----------------------------------------------------------------------------
	<IndexInfoItem("IX_tblFeeStatuteChangeScheduleID_MachineName_StartDateTime", "", False, False, False, "tblFeeStatuteChangeSchedule", "MachineName,StartDateTime")> _
	<Description("Load a collection based on the IX_tblFeeStatuteChangeScheduleID_MachineName_StartDateTime index on the MachineName,StartDateTime columns")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByMachineNameStartDateTime(ByVal pMachineName As String, ByVal pStartDateTime As Date) As Integer

		'Set our Command Select String
		Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE MachineName = @MachineName AND StartDateTime = @StartDateTime"

		'Instantiate a new DBCommand calling our base DB Classes's GetCommand Method using our Select string
		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)

		' MachineName
		cmd.Parameters.Add(_DB.Param("@MachineName", pMachineName))
		' StartDateTime
		cmd.Parameters.Add(_DB.Param("@StartDateTime", pStartDateTime))

		'Put the Data Returned from the Load Command into myData Table using our Base DB Classes Load Method Passing in the Command
		Dim items As Integer = Me.Load(cmd)
		' The command is disposed only after Load has returned the row count.
		cmd.Dispose()
		Return items
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Load a Collection based upon one Index
	''' </summary>
	''' <param name="pFeeStatuteChangeScheduleID"></param>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' -----------------------------------------------------------------------------
	<IndexInfoItem("PK_tblFeeStatuteChangeScheduleID", "", True, True, True, "tblFeeStatuteChangeSchedule", "FeeStatuteChangeScheduleID")> _
	<Description("Load a collection based on the PK_tblFeeStatuteChangeScheduleID index on the FeeStatuteChangeScheduleID column (PRIMARY KEY)")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByFeeStatuteChangeScheduleID(ByVal pFeeStatuteChangeScheduleID As Integer) As Integer

		'Set our Command Select String
		Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE FeeStatuteChangeScheduleID = @FeeStatuteChangeScheduleID"

		'Instantiate a new DBCommand calling our base DB Classes's GetCommand Method using our Select string
		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)

		' FeeStatuteChangeScheduleID
		cmd.Parameters.Add(_DB.Param("@FeeStatuteChangeScheduleID", pFeeStatuteChangeScheduleID))

		'Put the Data Returned from the Load Command into myData Table using our Base DB Classes Load Method Passing in the Command
		Dim items As Integer = Me.Load(cmd)
		cmd.Dispose()
		Return items
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Get an object from this collection based upon ", ""
	''' </summary>
	''' <param name="pMachineName"></param>
	''' <param name="pStartDateTime"></param>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' -----------------------------------------------------------------------------
	<Description("Get an object in this collection based on the IX_tblFeeStatuteChangeScheduleID_MachineName_StartDateTime index on the MachineName,StartDateTime columns")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByMachineNameStartDateTime(ByVal pMachineName As String, ByVal pStartDateTime As Date) As Business.cFeeStatuteChangeSchedule
		' Collections under 25 items are searched in memory here. Larger ones go to the base
		' field/value lookup. Either path returns Nothing when no row matches.
		If Me.Count() < 25 Then
			' Iterate Trhough the Collection
			Dim [myClass] As Business.cFeeStatuteChangeSchedule
			For Each [myClass] In Me
				' The first match in enumeration order wins if the collection holds
				' duplicates. StartDateTime must match to the tick. Stored machine names are
				' trimmed, so a padded pMachineName never matches in this loop.
				If [myClass].MachineName = pMachineName AndAlso [myClass].StartDateTime = pStartDateTime Then Return [myClass]
			Next
		Else
			' Get It based upon the Index Fields and Passed Values
			Dim sFields() As String = {"MachineName", "StartDateTime"}
			' The values must stay in the same order as sFields, because each value pairs with
			' the field name at the same position.
			Dim sValues() As Object = {pMachineName, pStartDateTime}

			Return MyBase.GetItemByFieldsValues(sFields, sValues)
		End If
		' This is reached only when the in-memory scan finds no match. The larger-collection
		' path returns straight from the base lookup.
		Return Nothing
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Get an object from this collection based upon ", ""
	''' </summary>
	''' <param name="pFeeStatuteChangeScheduleID"></param>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' -----------------------------------------------------------------------------
	<Description("Get an object in this collection based on the PK_tblFeeStatuteChangeScheduleID index on the FeeStatuteChangeScheduleID column (PRIMARY KEY)")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByFeeStatuteChangeScheduleID(ByVal pFeeStatuteChangeScheduleID As Integer) As Business.cFeeStatuteChangeSchedule

		' A primary-key lookup always goes through the base lookup, whatever the collection
		' size.
		Return MyBase.GetItemByFieldValue("FeeStatuteChangeScheduleID", pFeeStatuteChangeScheduleID)

	End Function

#End Region


	''' -----------------------------------------------------------------------------
	''' <summary>
	'''	Dispose of this object, not sure why there is no default destructor.
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' -----------------------------------------------------------------------------
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The base is disposed first. After _GlobalClass is cleared, GlobalClass reads fall
		' back to the shared global.
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub

End Class

''' -----------------------------------------------------------------------------
''' <summary>
''' The Row Class for the tblFeeStatuteChangeSchedule Table
''' </summary>
''' <remarks>
'''
''' </remarks>
''' <history>
''' </history>
''' -----------------------------------------------------------------------------
<FENRIZATableInfo("tblFeeStatuteChangeSchedule", "(tblFeeStatuteChangeSchedule table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.GeneratedFull, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cFeeStatuteChangeSchedule", CollectionClassName:="cFeeStatuteChangeSchedules", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("(tblFeeStatuteChangeSchedule table has no MS_Description Extended Property) - Individual Row Class for the tblFeeStatuteChangeSchedule Table")> _
<Global.System.Serializable()> _
Public MustInherit Class cBaseFeeStatuteChangeSchedule
	Inherits FENRIZABaseClassItem

#Region "New/Init/Destroy"

	Protected _GlobalClass As Business.cGlobal = Nothing
	Public ReadOnly Property GlobalClass() As Business.cGlobal
		Get
			If _GlobalClass Is Nothing Then
				Return CourtDataLayer.GlobalsShared
			Else
				Return _GlobalClass
			End If
		End Get
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Constructor Typed to Global and Passed a DB
	''' </summary>
	''' <param name="pDB"></param>
	''' <param name="pGlobal"></param>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' -----------------------------------------------------------------------------
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)

		MyBase.New(pDB)

		If (pGlobal IsNot Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
		If (pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then _DB_ = pDB

		' Init the Base Class which will call our Init and reflect our Properties
		Init()

	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Constructor This should only be used by Classes that inherit this class
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' -----------------------------------------------------------------------------
	Public Sub New()

		' Init the Base Class which will call our Init and reflect our Properties
		Init()

	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''	Initialize this Class Instance
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	''' </history>
	''' -----------------------------------------------------------------------------
	Public Overrides Sub Init()
		MyBase.Init()
		' This row type has no child table.
		_HasChildTable = False

	End Sub

#End Region

#Region "Parent Type Properties, if Permitted"

	''' ----------------------------------------------------------------------------------------------------------------------------
	''' <summary>
	'''	Accessor for our Parent Collection down casted to the proper instance class
	''' </summary>
	''' <para></para>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' ----------------------------------------------------------------------------------------------------------------------------
	<Browsable(False), Bindable(False), ListBindable(False), Description("Parent Type Collection, if Available")> _
	Overridable ReadOnly Property ParentFeeStatuteChangeSchedules() As cFeeStatuteChangeSchedules
		Get
			' ParentCollection is converted implicitly. It must be a
			' cFeeStatuteChangeSchedules or Nothing, or this read fails at run time.
			Return MyBase.ParentCollection
		End Get
	End Property

#End Region

#Region "Public Enums"


#End Region

#Region "Instance Fields"

	''' <summary>
	''' This stays 0 until a key is assigned, for example by a load or through ID.
	''' </summary>
	Protected _FeeStatuteChangeScheduleID As Integer = 0
	Protected _FeeID As Integer = 0
	''' <summary>
	''' Assigning Nothing to a DateTime gives DateTime.MinValue. That value is below the lowest
	''' date a SQL Server datetime column can hold.
	''' </summary>
	Protected _StartDateTime As DateTime = Nothing
	Protected _MachineName As String = String.Empty
	''' <summary>
	''' DateTime.MinValue here means no completion time has been set.
	''' </summary>
	Protected _CompleteDateTime As DateTime = Nothing
	Protected _CreateByUserID As Integer = 0
	Protected _CreateDate As DateTime = Nothing
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As DateTime = Nothing

#End Region

#Region "DB Table to Class Mapping"

#End Region

#Region "Event Raising Methods"

#End Region

#Region "Custom Properties"

#End Region

#Region "Field Properties"

	''' ----------------------------------------------------------------------------------------------------------------------------
	''' <summary>
	''' Primary Property (Required for unique objects in a collection that also should have a .Load()
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' ----------------------------------------------------------------------------------------------------------------------------
	Public Overrides Property ID() As Integer
		Get
			' ID reads the same field as FeeStatuteChangeScheduleID.
			Return _FeeStatuteChangeScheduleID
		End Get
		Set(ByVal Value As Integer)
			' ID writes the key directly. It does not call ValueChanged or raise
			' FeeStatuteChangeScheduleIDChanged, even when the value differs.
			_FeeStatuteChangeScheduleID = Value
		End Set
	End Property

	''' ----------------------------------------------------------------------------------------------------------------------------
	''' <summary>
	''' Event fired from the section in this class's code where all of the field properties are
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' ----------------------------------------------------------------------------------------------------------------------------
	<Description("Event fired when the value in the ""FeeStatuteChangeScheduleID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event FeeStatuteChangeScheduleIDChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' The Related Database Column mapped to this Class Instance Property
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' -----------------------------------------------------------------------------
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblFeeStatuteChangeSchedule", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FeeStatuteChangeScheduleID")> _
	<Category("Database Fields"), Description("Primary key for tblFeeStatuteChangeSchedule")> _
	Public Overridable Property FeeStatuteChangeScheduleID() As Integer
		Get
			Return _FeeStatuteChangeScheduleID
		End Get
		Set(ByVal Value As Integer)
			' Setting the current value again does nothing: ValueChanged is not called and no
			' event is raised.
			If _FeeStatuteChangeScheduleID <> Value Then
				' ValueChanged must run before the assignment, while the field still holds the
				' old value that is passed to it.
				ValueChanged("FeeStatuteChangeScheduleID", _FeeStatuteChangeScheduleID, Value)
				_FeeStatuteChangeScheduleID = Value
				' While _bSuppressDirty is True the field and ValueChanged are still updated,
				' but the change event is not raised.
				If _bSuppressDirty = False Then
					RaiseEvent FeeStatuteChangeScheduleIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' ----------------------------------------------------------------------------------------------------------------------------
	''' <summary>
	''' Event fired from the section in this class's code where all of the field properties are
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' ----------------------------------------------------------------------------------------------------------------------------
	<Description("Event fired when the value in the ""FeeID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event FeeIDChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' The Related Database Column mapped to this Class Instance Property
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="feeid on which to update disbursements", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FeeID")> _
	<Category("Database Fields"), Description("feeid on which to update disbursements")> _
	Public Overridable Property FeeID() As Integer
		Get
			Return _FeeID
		End Get
		Set(ByVal Value As Integer)
			' This setter follows the same rule as FeeStatuteChangeScheduleID: no-op on an
			' equal value, ValueChanged before the assignment, event only when not suppressed.
			If _FeeID <> Value Then
				ValueChanged("FeeID", _FeeID, Value)
				_FeeID = Value
				If _bSuppressDirty = False Then
					RaiseEvent FeeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' ----------------------------------------------------------------------------------------------------------------------------
	''' <summary>
	''' Event fired from the section in this class's code where all of the field properties are
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' ----------------------------------------------------------------------------------------------------------------------------
	<Description("Event fired when the value in the ""StartDateTime"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event StartDateTimeChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' The Related Database Column mapped to this Class Instance Property
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date and time to start the updater for this feeid", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="StartDateTime")> _
	<Category("Database Fields"), Description("Date and time to start the updater for this feeid")> _
	Public Overridable Property StartDateTime() As DateTime
		Get
			Return _StartDateTime
		End Get
		Set(ByVal Value As DateTime)
			' DateTime equality is exact to the tick. A value that differs by a fraction of a
			' second counts as a change.
			If _StartDateTime <> Value Then
				ValueChanged("StartDateTime", _StartDateTime, Value)
				_StartDateTime = Value
				If _bSuppressDirty = False Then
					RaiseEvent StartDateTimeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' ----------------------------------------------------------------------------------------------------------------------------
	''' <summary>
	''' Event fired from the section in this class's code where all of the field properties are
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' ----------------------------------------------------------------------------------------------------------------------------
	<Description("Event fired when the value in the ""MachineName"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event MachineNameChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' The Related Database Column mapped to this Class Instance Property
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="the machine that will run the update", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MachineName")> _
	<Category("Database Fields"), Description("the machine that will run the update")> _
	Public Overridable Property MachineName() As String
		Get
			Return _MachineName
		End Get
		Set(ByVal Value As String)
			' In the VB string comparison, Nothing equals an empty string. So Nothing is
			' ignored while the field is empty. Once the field holds text, Value must not be
			' Nothing, because Value.Length is read next.
			If _MachineName <> Value Then
				' The limit is checked before trimming. For example, 98 characters plus 3
				' trailing spaces is 101 and throws, even though the trimmed 98 would fit.
				If Value.Length > 100 Then Throw New MaxLengthExceededException(Value, 100, Me.GetTableName(), MethodBase.GetCurrentMethod.Name)
				' ValueChanged receives the untrimmed value, while the field keeps the trimmed
				' one.
				ValueChanged("MachineName", _MachineName, Value)
				' Trimming means a padded value counts as a change even when its trimmed form
				' equals what is stored. For example, setting "PC1 " over "PC1" raises
				' MachineNameChanged but stores "PC1" again.
				_MachineName = Value.Trim()
				If _bSuppressDirty = False Then
					RaiseEvent MachineNameChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' ----------------------------------------------------------------------------------------------------------------------------
	''' <summary>
	''' Event fired from the section in this class's code where all of the field properties are
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' ----------------------------------------------------------------------------------------------------------------------------
	<Description("Event fired when the value in the ""CompleteDateTime"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CompleteDateTimeChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' The Related Database Column mapped to this Class Instance Property
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date and time the opeartion completed.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CompleteDateTime")> _
	<Category("Database Fields"), Description("Date and time the opeartion completed.")> _
	Public Overridable Property CompleteDateTime() As DateTime
		Get
			Return _CompleteDateTime
		End Get
		Set(ByVal Value As DateTime)
			' Assigning DateTime.MinValue or Nothing here clears the completion time and goes
			' through the same change path.
			If _CompleteDateTime <> Value Then
				ValueChanged("CompleteDateTime", _CompleteDateTime, Value)
				_CompleteDateTime = Value
				If _bSuppressDirty = False Then
					RaiseEvent CompleteDateTimeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' ----------------------------------------------------------------------------------------------------------------------------
	''' <summary>
	''' Event fired from the section in this class's code where all of the field properties are
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' ----------------------------------------------------------------------------------------------------------------------------
	<Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' The Related Database Column mapped to this Class Instance Property
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<Category("Database Fields"), Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			' The audit fields follow the same setter rule as the other columns. The
			' ModifyDate and ModifyByUserID setters do not update each other.
			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If _bSuppressDirty = False Then
					RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' ----------------------------------------------------------------------------------------------------------------------------
	''' <summary>
	''' Event fired from the section in this class's code where all of the field properties are
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' ----------------------------------------------------------------------------------------------------------------------------
	<Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' The Related Database Column mapped to this Class Instance Property
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<Category("Database Fields"), Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As DateTime)
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If _bSuppressDirty = False Then
					RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' ----------------------------------------------------------------------------------------------------------------------------
	''' <summary>
	''' Event fired from the section in this class's code where all of the field properties are
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' ----------------------------------------------------------------------------------------------------------------------------
	<Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' The Related Database Column mapped to this Class Instance Property
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<Category("Database Fields"), Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ModifyByUserID <> Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If _bSuppressDirty = False Then
					RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' ----------------------------------------------------------------------------------------------------------------------------
	''' <summary>
	''' Event fired from the section in this class's code where all of the field properties are
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' ----------------------------------------------------------------------------------------------------------------------------
	<Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' The Related Database Column mapped to this Class Instance Property
	''' </summary>
	''' <remarks>
	'''
	''' </remarks>
	''' <history>
	''' </history>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<Category("Database Fields"), Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As DateTime)
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If _bSuppressDirty = False Then
					RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

#End Region

#Region "Overridden Methods"
	''' <summary>
	''' The base is disposed first. After _GlobalClass is cleared, GlobalClass returns
	''' CourtDataLayer.GlobalsShared.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub


#End Region

End Class
