Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Rows of a table that hang off tblDocketCode through its DocketCodeID column (the party docket
''' codes and the default rights of cDocketCode). RefreshAll reads the rows of one docket code;
''' ParentID is the docket code they belong to. DeleteParentComplete is raised when the delete of
''' one of the rows has run.
''' </summary>
<Serializable()> _
Public MustInherit Class cDocketCodeChildRows(Of T As FENRIZABaseClassItem)
	Inherits FENRIZABaseClassCollection(Of T)

	''' <summary>
	''' Rows do not need listeners of their own: AddChangedEventHandlers wires each row's
	''' DeleteParentComplete to RowDeleteComplete, which raises this event with the same row, so one
	''' handler on the collection hears about the delete of any row.
	''' </summary>
	Public Event DeleteParentComplete(ByVal row As IPTGRow)

	''' <summary>
	''' Starts at 0 and changes only through the ParentID setter; RefreshAll filters on its own
	''' argument and does not set it, so a caller that reads ParentID sets it separately.
	''' </summary>
	Private _ParentID As Integer = 0

	''' <summary>
	''' Init runs after the base collection has been built on pDB.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase)
		MyBase.New(pDB)
		Init()
	End Sub

	''' <summary>The DocketCodeID of the docket code the rows belong to.</summary>
	Public Property ParentID() As Integer
		Get
			Return _ParentID
		End Get
		Set(ByVal value As Integer)
			_ParentID = value
		End Set
	End Property

	''' <summary>Replaces the rows held by the rows of the given docket code; returns how many were read.</summary>
	Public Function RefreshAll(ByVal pDocketCodeID As Integer) As Integer
		' Builds the column list and table name from the collection itself, so one query serves
		' every subclass. The docket code is passed as the @DocketCodeID parameter, not spliced
		' into the text. The NOLOCK hint means the read does not wait on locks held by writers.
		Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE DocketCodeID = @DocketCodeID"
		Dim dbCommand As DbCommand = _DB.GetCommand(strSQL)
		dbCommand.Parameters.Add(_DB.Param("@DocketCodeID", pDocketCodeID))
		' Load's result, the number of rows read, becomes the function's return value before the
		' command is disposed.
		RefreshAll = Load(dbCommand)
		dbCommand.Dispose()
	End Function

	''' <summary>
	''' Keeps the base handlers and adds the delete relay, so any row that goes through this hook
	''' also forwards its deletes.
	''' </summary>
	Protected Overrides Sub AddChangedEventHandlers(ByVal pItem As T)
		MyBase.AddChangedEventHandlers(pItem)
		AddHandler pItem.DeleteParentComplete, AddressOf RowDeleteComplete
	End Sub

	''' <summary>
	''' RemoveHandler with AddressOf the same method on the same instance matches the delegate that
	''' was added, so the relay is taken off as well.
	''' </summary>
	Protected Overrides Sub RemoveChangedEventHandlers(ByVal pItem As FENRIZABaseClassItem)
		MyBase.RemoveChangedEventHandlers(pItem)
		RemoveHandler pItem.DeleteParentComplete, AddressOf RowDeleteComplete
	End Sub

	Private Sub RowDeleteComplete(ByVal row As IPTGRow)
		RaiseEvent DeleteParentComplete(row)
	End Sub

End Class

''' <summary>A docket code that a party (a judge, an attorney...) may file: one row of tblPartyDocketCode.</summary>
<Serializable(), _
 FENRIZATableInfo("tblPartyDocketCode", "Docket codes available to a party", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPartyDocketCode", CollectionClassName:="cPartyDocketCodes", HasGlobalPointer:=False, IsAdminClass:=False, IsSettingsClass:=False)> _
Public Class cPartyDocketCode
	Inherits cDocketCodeChildRow

	''' <summary>
	''' One field backs both ID and PartyDocketCodeID.
	''' </summary>
	Protected _PartyDocketCodeID As Integer = 0
	Protected _PartyID As Integer = 0

	Public Sub New(ByVal pDB As FENRIZADataBase)
		MyBase.New(pDB)
	End Sub

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Unlike the PartyDocketCodeID setter, this setter writes the key without calling
	''' ValueChanged, so setting ID records no change.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _PartyDocketCodeID
		End Get
		Set(ByVal value As Integer)
			_PartyDocketCodeID = value
		End Set
	End Property

	<Category("Database Fields"), DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyDocketCodeID")> _
	Public Overridable Property PartyDocketCodeID() As Integer
		Get
			Return _PartyDocketCodeID
		End Get
		Set(ByVal value As Integer)
			' Setting the value it already has does nothing. A real change is reported through
			' ValueChanged (old value, then new) before the field is overwritten. Every column
			' setter in this file follows the same pattern.
			If _PartyDocketCodeID <> value Then
				ValueChanged("PartyDocketCodeID", _PartyDocketCodeID, value)
				_PartyDocketCodeID = value
			End If
		End Set
	End Property

	''' <summary>
	''' Together with DocketCodeID from the base row, this links a party to a docket code it may
	''' file.
	''' </summary>
	<Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The party (tblParty) the docket code is available to.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyID")> _
	Public Overridable Property PartyID() As Integer
		Get
			Return _PartyID
		End Get
		Set(ByVal value As Integer)
			If _PartyID <> value Then
				ValueChanged("PartyID", _PartyID, value)
				_PartyID = value
			End If
		End Set
	End Property
End Class

''' <summary>The party docket codes of one docket code (tblPartyDocketCode).</summary>
<Serializable(), _
 FENRIZATableInfo("tblPartyDocketCode", "Docket codes available to a party", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPartyDocketCode", CollectionClassName:="cPartyDocketCodes", HasGlobalPointer:=False, IsAdminClass:=False, IsSettingsClass:=False)> _
Public Class cPartyDocketCodes
	Inherits cDocketCodeChildRows(Of cPartyDocketCode)

	''' <summary>
	''' Adds no members of its own: the query, the row events and ParentID all come from
	''' cDocketCodeChildRows.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase)
		MyBase.New(pDB)
	End Sub
End Class

''' <summary>A right (tblRight) given by default to whoever files a docket code: one row of tblDocketCodeDefaultRight.</summary>
<Serializable(), _
 FENRIZATableInfo("tblDocketCodeDefaultRight", "Rights given by default with a docket code", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDocketCodeDefaultRight", CollectionClassName:="cDocketCodeDefaultRights", HasGlobalPointer:=False, IsAdminClass:=False, IsSettingsClass:=False)> _
Public Class cDocketCodeDefaultRight
	Inherits cDocketCodeChildRow

	''' <summary>
	''' One field backs both ID and DocketCodeDefaultRightID.
	''' </summary>
	Protected _DocketCodeDefaultRightID As Integer = 0
	Protected _RightID As Integer = 0

	Public Sub New(ByVal pDB As FENRIZADataBase)
		MyBase.New(pDB)
	End Sub

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Writes the key directly, with no ValueChanged, the same as cPartyDocketCode.ID.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _DocketCodeDefaultRightID
		End Get
		Set(ByVal value As Integer)
			_DocketCodeDefaultRightID = value
		End Set
	End Property

	<Category("Database Fields"), DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocketCodeDefaultRightID")> _
	Public Overridable Property DocketCodeDefaultRightID() As Integer
		Get
			Return _DocketCodeDefaultRightID
		End Get
		Set(ByVal value As Integer)
			If _DocketCodeDefaultRightID <> value Then
				ValueChanged("DocketCodeDefaultRightID", _DocketCodeDefaultRightID, value)
				_DocketCodeDefaultRightID = value
			End If
		End Set
	End Property

	''' <summary>
	''' Paired with the inherited DocketCodeID, this row links one right to one docket code.
	''' </summary>
	<Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The right (tblRight) given.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RightID")> _
	Public Overridable Property RightID() As Integer
		Get
			Return _RightID
		End Get
		Set(ByVal value As Integer)
			If _RightID <> value Then
				ValueChanged("RightID", _RightID, value)
				_RightID = value
			End If
		End Set
	End Property
End Class

''' <summary>The default rights of one docket code (tblDocketCodeDefaultRight).</summary>
<Serializable(), _
 FENRIZATableInfo("tblDocketCodeDefaultRight", "Rights given by default with a docket code", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDocketCodeDefaultRight", CollectionClassName:="cDocketCodeDefaultRights", HasGlobalPointer:=False, IsAdminClass:=False, IsSettingsClass:=False)> _
Public Class cDocketCodeDefaultRights
	Inherits cDocketCodeChildRows(Of cDocketCodeDefaultRight)

	''' <summary>
	''' Loads and relays deletes through the shared base, with the column list and table name of
	''' cDocketCodeDefaultRight.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase)
		MyBase.New(pDB)
	End Sub
End Class

''' <summary>The columns every row under a docket code carries: DocketCodeID and the create/modify stamps.</summary>
<Serializable()> _
Public MustInherit Class cDocketCodeChildRow
	Inherits FENRIZABaseClassItem

	''' <summary>
	''' These defaults (0 and Date.MinValue) are what a new row holds until it is loaded or set. The
	''' setters compare against them, so the first assignment of a real value is reported as a
	''' change.
	''' </summary>
	Protected _DocketCodeID As Integer = 0
	Protected _CreateByUserID As Integer = 0
	Protected _CreateDate As Date = Date.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Date.MinValue

	Public Sub New(ByVal pDB As FENRIZADataBase)
		MyBase.New(pDB)
		Init()
	End Sub

	''' <summary>
	''' The parameterless form also runs Init, so _HasChildTable is False whichever constructor
	''' builds the row.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub

	''' <summary>
	''' The base Init runs first. The flag is then cleared, because rows under a docket code have no
	''' child table of their own.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		_HasChildTable = False
	End Sub

	''' <summary>
	''' This is the column RefreshAll's WHERE clause matches, so only rows whose DocketCodeID equals
	''' the requested docket code are loaded into the collection.
	''' </summary>
	<Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The docket code (tblDocketCode) the row belongs to.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocketCodeID")> _
	Public Overridable Property DocketCodeID() As Integer
		Get
			Return _DocketCodeID
		End Get
		Set(ByVal value As Integer)
			If _DocketCodeID <> value Then
				ValueChanged("DocketCodeID", _DocketCodeID, value)
				_DocketCodeID = value
			End If
		End Set
	End Property

	''' <summary>
	''' The create and modify stamps follow the same change-reporting setter pattern as the other
	''' columns. Nothing in this class fills them in.
	''' </summary>
	<Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal value As Integer)
			If _CreateByUserID <> value Then
				ValueChanged("CreateByUserID", _CreateByUserID, value)
				_CreateByUserID = value
			End If
		End Set
	End Property

	''' <summary>
	''' Date.MinValue marks a row whose creation time has not been set.
	''' </summary>
	<Category("Database Fields"), DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal value As Date)
			If _CreateDate <> value Then
				ValueChanged("CreateDate", _CreateDate, value)
				_CreateDate = value
			End If
		End Set
	End Property

	<Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal value As Integer)
			If _ModifyByUserID <> value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, value)
				_ModifyByUserID = value
			End If
		End Set
	End Property

	''' <summary>
	''' Like CreateDate, this stays Date.MinValue until it is loaded or assigned.
	''' </summary>
	<Category("Database Fields"), DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal value As Date)
			If _ModifyDate <> value Then
				ValueChanged("ModifyDate", _ModifyDate, value)
				_ModifyDate = value
			End If
		End Set
	End Property
End Class
