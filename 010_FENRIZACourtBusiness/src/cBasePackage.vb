' Holds one row of the package table in memory, keeping each column in a protected field that its
' property reads and writes. Each setter returns early when the value is unchanged. Otherwise it
' passes the field name, old value and new value to ValueChanged, stores the value, and raises
' that field's change event unless _bSuppressDirty is set. The child docket collection for the
' package is built on first access and filtered by PackageID. Changing PackageID drops that
' collection so the next access builds it again.
Imports System.ComponentModel
Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

#Region "cBasePackage Class"

''' <summary>
''' Abstract base item for the package table. The DirectCast in PackageCaseDockets means the
''' concrete object must be a cPackage.
''' </summary>
<Serializable(), FENRIZATableInfo("tblPackage", "Contains the primary information for the group of documents being sent to a party, i.e. document routing", FENRIZATableInfo.eClassType.Item, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPackage", CollectionClassName:="cPackages", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), Category("Foreign Parents"), Description("Contains the primary information for the group of documents being sent to a party, i.e. document routing - Individual Row Class for the tblPackage Table")>
Public MustInherit Class cBasePackage
	Inherits FENRIZABaseClassItem

#Region "Protected Variables"

	''' <summary>
	''' Stays Nothing when the constructor gets Nothing or the shared globals. GlobalClass then
	''' falls back to CourtDataLayer.GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Protected _PackageID As Integer = 0
	Protected _Subject As String = String.Empty
	Protected _ToPartyID As Integer = 0
	Protected _FromPartyID As Integer = 0
	Protected _Comments As String = String.Empty
	Protected _Status As Integer = 0
	''' <summary>
	''' A VB date literal with only a time gets the date 1/1/0001, so every unset date field starts
	''' at DateTime.MinValue.
	''' </summary>
	Protected _StatusDate As DateTime = #12:00:00 AM#
	Protected _CaseID As Integer = 0
	Protected _CreateByUserID As Integer = 0
	Protected _CreateDate As DateTime = #12:00:00 AM#
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As DateTime = #12:00:00 AM#

#End Region


#Region "CTOR / Set Defaults / Init Child Table Objects"

	''' <summary>
	''' Returns the per-instance globals if one was stored, otherwise the shared globals, so callers
	''' never see the Nothing kept in _GlobalClass.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then Return _GlobalClass
			Return CourtDataLayer.GlobalsShared
		End Get
	End Property

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		' Stores the globals only when they differ from the shared instance, which keeps
		' GlobalClass tracking the shared object for the common case.
		If (pGlobal IsNot Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal

		' _DB_ is assigned only for a database other than the shared one. The same pDB has already
		' been handed to the base constructor.
		If (pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then _DB_ = pDB

		'Set Default Values
		Init()

	End Sub

	''' <summary>
	''' Parameterless form with no database or globals. Init still runs, so the child-table flag is
	''' set the same way as in the other constructor.
	''' </summary>
	Public Sub New()
		'Set Default Values
		Init()
	End Sub

	Public Overrides Sub Init()
		MyBase.Init()
		' Marks the row as having a child table, matching the PackageCaseDockets collection below.
		_HasChildTable = True
	End Sub

	<Bindable(False), _
	ListBindable(False), _
	Browsable(False), _
	Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentPackages() As cPackages
		Get
			' DirectCast gives Nothing when ParentCollection is Nothing. It throws
			' InvalidCastException when ParentCollection is some other collection type.
			Return DirectCast(ParentCollection, cPackages)
		End Get
	End Property

#End Region

#Region "Primary Key Override - this is the primary key in the Database for this table"

	''' <summary>
	''' Reads and writes _PackageID directly, unlike the PackageID setter. Setting ID skips
	''' ValueChanged, raises no PackageIDChanged, and leaves any cached docket collection loaded for
	''' the old key.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _PackageID
		End Get
		Set(ByVal Value As Integer)
			_PackageID = Value
		End Set
	End Property

#End Region

#Region "Database Fields"

#Region "Event Delegates for Field Changes"

	<Category("Field Change Events"), Description("Event fired when the value in the ""PackageID"" property changes.")> Public Event PackageIDChanged As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Subject"" property changes.")> Public Event SubjectChanged As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""ToPartyID"" property changes.")> Public Event ToPartyIDChanged As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""FromPartyID"" property changes.")> Public Event FromPartyIDChanged As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Comments"" property changes.")> Public Event CommentsChanged As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Status"" property changes.")> Public Event StatusChanged As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""StatusDate"" property changes.")> Public Event StatusDateChanged As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""CaseID"" property changes.")> Public Event CaseIDChanged As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> Public Event CreateByUserIDChanged As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> Public Event CreateDateChanged As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> Public Event ModifyByUserIDChanged As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> Public Event ModifyDateChanged As EventHandler

#End Region

	<DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PackageID"), Category("Database Fields"), Description("Primary Key")> Public Overridable Property PackageID() As Integer
		Get
			Return _PackageID
		End Get
		Set(ByVal Value As Integer)
			If _PackageID = Value Then Return

			' The cached dockets were filtered by the old PackageID. Clearing the cache makes the
			' next PackageCaseDockets access query again with the new key.
			_FKT_PackageCaseDockets = Nothing

			ValueChanged("PackageID", _PackageID, Value)
			_PackageID = Value

			' With _bSuppressDirty set, ValueChanged has still been called and the field updated;
			' only the event is withheld.
			If Not _bSuppressDirty Then RaiseEvent PackageIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Subject / Title", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Subject"), Category("Database Fields"), Description("Subject / Title")> Public Overridable Property Subject() As String
		Get
			Return _Subject
		End Get
		Set(ByVal Value As String)
			If _Subject = Value Then Return

			' The length check runs before trimming. For example, 248 characters plus three
			' trailing spaces (251) throws, although the trimmed text would fit in 250.
			If Value.Length > 250 Then
				Throw New MaxLengthExceededException(Value, 250, GetTableName, MethodBase.GetCurrentMethod.Name)
			End If

			ValueChanged("Subject", _Subject, Value)
			' ValueChanged receives the untrimmed value, but the trimmed one is stored. Setting "
			' Motion " stores "Motion", so assigning "  Motion " again is not equal and goes
			' through ValueChanged a second time.
			_Subject = Value.Trim()

			If Not _bSuppressDirty Then RaiseEvent SubjectChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of the user that the package is sent to.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ToPartyID"), Category("Database Fields"), Description("PartyID of the user that the package is sent to.")> Public Overridable Property ToPartyID() As Integer
		Get
			Return _ToPartyID
		End Get
		Set(ByVal Value As Integer)
			If _ToPartyID = Value Then Return

			ValueChanged("ToPartyID", _ToPartyID, Value)
			_ToPartyID = Value

			If Not _bSuppressDirty Then RaiseEvent ToPartyIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID of the user that sent the package", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FromPartyID"), Category("Database Fields"), Description("Party ID of the user that sent the package")> Public Overridable Property FromPartyID() As Integer
		Get
			Return _FromPartyID
		End Get
		Set(ByVal Value As Integer)
			If _FromPartyID = Value Then Return

			ValueChanged("FromPartyID", _FromPartyID, Value)
			_FromPartyID = Value

			If Not _bSuppressDirty Then RaiseEvent FromPartyIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Comments", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comments"), Category("Database Fields"), Description("Comments")> Public Overridable Property Comments() As String
		Get
			Return _Comments
		End Get
		Set(ByVal Value As String)
			If _Comments = Value Then Return

			' Same rule as Subject, with a limit of 255: the check is on the untrimmed text and
			' the trimmed text is stored.
			If Value.Length > 255 Then
				Throw New MaxLengthExceededException(Value, 255, GetTableName, MethodBase.GetCurrentMethod.Name)
			End If

			ValueChanged("Comments", _Comments, Value)
			_Comments = Value.Trim()

			If Not _bSuppressDirty Then RaiseEvent CommentsChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' The setter accepts any integer. The 0–3 meanings in the description are not checked here.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Status - 0: UnRead, 1:Read, 2:Under Review, 3:Forwarded", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Status"), Category("Database Fields"), Description("Status - 0: UnRead, 1:Read, 2:Under Review, 3:Forwarded")> Public Overridable Property Status() As Integer
		Get
			Return _Status
		End Get
		Set(ByVal Value As Integer)
			If _Status = Value Then Return

			ValueChanged("Status", _Status, Value)
			_Status = Value

			If Not _bSuppressDirty Then RaiseEvent StatusChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="DateTime stamp of the last status change", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="StatusDate"), Category("Database Fields"), Description("DateTime stamp of the last status change")> Public Overridable Property StatusDate() As DateTime
		Get
			Return _StatusDate
		End Get
		Set(ByVal Value As DateTime)
			' Setting Status does not stamp StatusDate; callers must set both if the date should
			' follow a status change.
			If _StatusDate = Value Then Return

			ValueChanged("StatusDate", _StatusDate, Value)
			_StatusDate = Value

			If Not _bSuppressDirty Then RaiseEvent StatusDateChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID from tblCase", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID"), Category("Database Fields"), Description("CaseID from tblCase")> Public Overridable Property CaseID() As Integer
		Get
			Return _CaseID
		End Get
		Set(ByVal Value As Integer)
			If _CaseID = Value Then Return

			ValueChanged("CaseID", _CaseID, Value)
			_CaseID = Value

			If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' The column default only applies in the database. In memory the field starts at 0 until it is
	''' set or loaded.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Category("Database Fields"), Description("Party ID that created this record.")> Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If _CreateByUserID = Value Then Return

			ValueChanged("CreateByUserID", _CreateByUserID, Value)
			_CreateByUserID = Value

			If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' The getdate() default is a database default. The in-memory value stays DateTime.MinValue
	''' until assigned.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Category("Database Fields"), Description("The date/time this record was created.")> Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As DateTime)
			If _CreateDate = Value Then Return

			ValueChanged("CreateDate", _CreateDate, Value)
			_CreateDate = Value

			If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' The setter does not fill this automatically on edits; the value is whatever a caller or a
	''' load assigns.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Category("Database Fields"), Description("Party ID that last modified this record.")> Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ModifyByUserID = Value Then Return

			ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
			_ModifyByUserID = Value

			If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' Like CreateDate, the getdate() default is only used by the database. Nothing here refreshes
	''' the value when other fields change.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Category("Database Fields"), Description("The last date/time this record was modified.")> Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As DateTime)
			If _ModifyDate = Value Then Return

			ValueChanged("ModifyDate", _ModifyDate, Value)
			_ModifyDate = Value

			If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
		End Set
	End Property

#End Region

#Region "Child Tables"

	''' <summary>
	''' Nothing means not yet built. PackageCaseDockets fills it, and the PackageID setter and
	''' Dispose clear it.
	''' </summary>
	Protected _FKT_PackageCaseDockets As cPackageCaseDockets = Nothing

	<ForeignKeyTable("tblPackageCaseDocket", "PackageID", "tblPackage", "PackageID", CascadeSave:=True), Category("ForeignKeyChildProperty"), Description("Returns a Collection of rows from dbo.tblPackage (Contains the primary information for the group of documents being sent to a party, i.e. document routing) based on values of PackageID ")> Public Overridable ReadOnly Property PackageCaseDockets() As cPackageCaseDockets
		Get
			' Built once, then returned from the cache until PackageID changes or the object is
			' disposed.
			If _FKT_PackageCaseDockets Is Nothing Then

				'Since We haven't loaded the collection yet, create a new collection that loads from the Database Once.
				_FKT_PackageCaseDockets = New cPackageCaseDockets(_DB_, _GlobalClass)

				' A row whose ID is 0 or less gets an empty collection with no query. The empty
				' collection is still cached and parented below.
				If (ID > 0) Then

					' Column list and table name come from the collection, while the key goes in
					' as a parameter. WITH (NOLOCK) is the SQL Server hint that reads without
					' shared locks, so uncommitted rows can appear.
					Dim sSQL As String = "SELECT " & _FKT_PackageCaseDockets.GetCSVListofDBFields & " FROM " & _
					_FKT_PackageCaseDockets.GetTableName & " WITH (NOLOCK) WHERE PackageID = @PackageID"

					Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)

					cmd.Parameters.Add(_DB.Param("@PackageID", PackageID))

					Try
						Call _FKT_PackageCaseDockets.Load(cmd)
					Catch
						' Clearing the cache on failure keeps a partly loaded collection from
						' being returned; the next access tries the load again, and the error is
						' rethrown unchanged.
						_FKT_PackageCaseDockets = Nothing
						Throw
					Finally
						' The command is disposed whether the load succeeds or throws.
						cmd.Dispose()
					End Try
				End If

				' Parent links are set on every new collection, loaded or empty, before
				' InitChildClass runs.
				_FKT_PackageCaseDockets.ParentItem = Me
				' Throws InvalidCastException if the concrete subclass is not cPackage.
				_FKT_PackageCaseDockets.ParentPackage = DirectCast(Me, cPackage)
				Call InitChildClass(DirectCast(_FKT_PackageCaseDockets, IPTGBaseClassCollection))

			End If

			Return _FKT_PackageCaseDockets
		End Get
	End Property

#End Region

#Region " IDisposable Support "

	''' <summary>
	''' Calls the base Dispose first, then drops the cached child collection and per-instance
	''' globals. GlobalClass then falls back to the shared globals.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)

		_FKT_PackageCaseDockets = Nothing
		_GlobalClass = Nothing

	End Sub
#End Region

End Class

#End Region
