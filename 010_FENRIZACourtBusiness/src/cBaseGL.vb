Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Single row object for the tblGL Table.
''' </summary>
<Serializable(), FENRIZATableInfo("tblGL", "Stores GL account numbers and descriptions.", FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cGL", CollectionClassName:="cGLs", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
Category("Foreign Parents"), _
Description("Stores GL account numbers and descriptions. - Individual Row Class for the tblGL Table")> _
Public MustInherit Class cBaseGL
	Inherits FENRIZABaseClassItem
	
	''' <summary>
	''' Stays Nothing unless the constructor is given a cGlobal other than the shared one.
	''' GlobalClass then falls back to GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Zero until a key is loaded or assigned, so a fresh row has GLID 0.
	''' </summary>
	Protected _GLID As Integer = 0
	Protected _GLNumber As String = String.Empty
	Protected _GLDescription As String = String.Empty
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' Date.MinValue stands for a date not yet loaded or set.
	''' </summary>
	Protected _CreateDate As Date = Date.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Date.MinValue
	
	Public ReadOnly Property GlobalClass As cGlobal
		Get
			' Read on every call, so a row without its own cGlobal always sees the current
			' GlobalsShared.
			If Not _GlobalClass Is Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property
	
	''' <summary>
	''' Creates a valid instance of cGL
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		' The base constructor runs first. The lines below store pGlobal and pDB only when
		' they differ from the shared instances and are not Nothing, leaving the fields unset
		' otherwise.
		MyBase.New(pDB)
		If Not (pGlobal Is Nothing OrElse pGlobal Is GlobalsShared) Then _GlobalClass = pGlobal
		If Not (pDB Is DataBaseShared OrElse pDB Is Nothing) Then _DB_ = pDB
		' Init runs last, after the global and database are in place.
		Init()
	End Sub
	
	''' <summary>
	''' Creates a valid instance of cGL.
	''' No parameters, must set _DB and _ParentCollection manually
	''' </summary>
	Public Sub New()
		' Only Init runs here. No database or global is assigned, so GlobalClass returns
		' GlobalsShared.
		Init()
	End Sub
	
	''' <summary>
	''' Initialize the class according to the table definitions.
	''' </summary>
	''' <remarks>Called internally by the Constructor.  
	''' Note: Not Sharable, each instance of this object must 
	''' set these values from the table script within each class instance.</remarks>
	Public Overrides Sub Init()
		MyBase.Init()
		
		' Set after MyBase.Init so this assignment is the one that stands. tblGL has no child
		' tables.
		_HasChildTable = False
		
	End Sub
	
	
#Region " GLs - Parent Type Object"
	''' <summary>
	''' Parent Type Collection, if Available
	''' </summary>
	''' <value>Gets the parent collection casted to the proper type (cGLs)</value>
	<Bindable(False), ListBindable(False), Browsable(False), _
	Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentGLs As cGLs
		Get
			' CType gives Nothing when there is no parent collection and throws
			' InvalidCastException when the parent is not a cGLs.
			Return CType(ParentCollection, cGLs)
		End Get
	End Property
#End Region
	
	
#Region " ID Field for this single Row DataObject"
	
	'We have an ID Field to expose here.
	
	''' <summary>
	''' Indirect Access to the ID Field in this single Row Data Object
	''' </summary>
	''' <value>Allows access to your ID Field</value>
	''' <remarks>Or use .GLID as the Property</remarks>
	Public Overrides Property ID As Integer
		Get
			Return _GLID
		End Get
		Set(ByVal value As Integer)
			' Writes the field directly, so unlike the GLID setter it makes no ValueChanged
			' call and raises no GLIDChanged.
			_GLID = value
		End Set
	End Property
	
#End Region
	
	
	
#Region " GLID Property "
	
	''' <summary>
	''' Event fired when the value in the GLID changes.
	''' </summary>
	<Category("Field Change Events"), _
	Description("Event fired when the value in the GLID changes.")> _
	Public Event GLIDChanged As EventHandler
	
	' GLID
	''' <summary>
	''' Primary key/identity field for tblGL.
	''' </summary>
	''' <value>Integer</value>
	''' <returns>Integer</returns>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblGL.", MaxLength:=4, DefaultValue:="", NativeType:="int", ColumnName:="GLID"), _
	Category("Database Fields"), _
	Description("Primary key/identity field for tblGL.")> _
	Public Overridable Property GLID As Integer
		Get
			Return _GLID
		End Get
		Set(value As Integer)
			' Assigning the current value does nothing: there is no ValueChanged call and no
			' event.
			If _GLID <> value Then
				' Called before the field is updated, so it receives both the old and the new
				' value. It runs even when events are suppressed.
				ValueChanged("GLID", _GLID, value)
				_GLID = value
				' _bSuppressDirty only silences the change event. The field has already been
				' updated.
				If Not _bSuppressDirty Then
					RaiseEvent GLIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region
	
#Region " GLNumber Property "
	
	''' <summary>
	''' Event fired when the value in the GLNumber changes.
	''' </summary>
	<Category("Field Change Events"), _
	Description("Event fired when the value in the GLNumber changes.")> _
	Public Event GLNumberChanged As EventHandler
	
	' GLNumber
	''' <summary>
	''' GL number.
	''' </summary>
	''' <value>String</value>
	''' <returns>String</returns>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="GL number.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", ColumnName:="GLNumber"), _
	Category("Database Fields"), _
	Description("GL number.")> _
	Public Overridable Property GLNumber As String
		Get
			Return _GLNumber
		End Get
		Set(value As String)
			' VB compares Nothing as equal to an empty string, so assigning Nothing to an
			' empty GLNumber is ignored.
			If value Is Nothing Then value = String.Empty
			If _GLNumber <> value Then
				' The limit matches the varchar(50) column and is checked on the value as
				' passed, before trimming. For example, 51 characters ending in one space are
				' rejected even though 50 would be stored.
				If value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				End If
				' ValueChanged receives the untrimmed value, while the field keeps the trimmed
				' one.
				ValueChanged("GLNumber", _GLNumber, value)
				' Stored trimmed, so "  A1 " is kept as "A1". Assigning "  A1 " again still
				' differs from "A1", so it counts as a change and raises the event while the
				' stored value stays "A1".
				_GLNumber = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent GLNumberChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region
	
#Region " GLDescription Property "
	
	''' <summary>
	''' Event fired when the value in the GLDescription changes.
	''' </summary>
	<Category("Field Change Events"), _
	Description("Event fired when the value in the GLDescription changes.")> _
	Public Event GLDescriptionChanged As EventHandler
	
	' GLDescription
	''' <summary>
	''' GL description.
	''' </summary>
	''' <value>String</value>
	''' <returns>String</returns>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="GL description.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", ColumnName:="GLDescription"), _
	Category("Database Fields"), _
	Description("GL description.")> _
	Public Overridable Property GLDescription As String
		Get
			Return _GLDescription
		End Get
		Set(value As String)
			If value Is Nothing Then value = String.Empty
			If _GLDescription <> value Then
				' Same rule as GLNumber, with the varchar(255) limit checked before trimming.
				' For example, 256 characters ending in a space are rejected.
				If value.Length > 255 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				End If
				ValueChanged("GLDescription", _GLDescription, value)
				' Stored trimmed, as with GLNumber, while ValueChanged got the untrimmed
				' value.
				_GLDescription = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent GLDescriptionChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region
	
#Region " CreateByUserID Property "
	
	''' <summary>
	''' Event fired when the value in the CreateByUserID changes.
	''' </summary>
	<Category("Field Change Events"), _
	Description("Event fired when the value in the CreateByUserID changes.")> _
	Public Event CreateByUserIDChanged As EventHandler
	
	' CreateByUserID
	''' <summary>
	''' User ID that created this record.
	''' </summary>
	''' <value>Integer</value>
	''' <returns>Integer</returns>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", ColumnName:="CreateByUserID"), _
	Category("Database Fields"), _
	Description("User ID that created this record.")> _
	Public Overridable Property CreateByUserID As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(value As Integer)
			If _CreateByUserID <> value Then
				ValueChanged("CreateByUserID", _CreateByUserID, value)
				_CreateByUserID = value
				If Not _bSuppressDirty Then
					RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region
	
#Region " CreateDate Property "
	
	''' <summary>
	''' Event fired when the value in the CreateDate changes.
	''' </summary>
	<Category("Field Change Events"), _
	Description("Event fired when the value in the CreateDate changes.")> _
	Public Event CreateDateChanged As EventHandler
	
	' CreateDate
	''' <summary>
	''' The date/time this record was created.
	''' </summary>
	''' <value>Date</value>
	''' <returns>Date</returns>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", ColumnName:="CreateDate"), _
	Category("Database Fields"), _
	Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate As Date
		Get
			Return _CreateDate
		End Get
		Set(value As Date)
			' Date comparison includes the time of day, so a difference of a single tick
			' counts as a change.
			If _CreateDate <> value Then
				ValueChanged("CreateDate", _CreateDate, value)
				_CreateDate = value
				If Not _bSuppressDirty Then
					RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region
	
#Region " ModifyByUserID Property "
	
	''' <summary>
	''' Event fired when the value in the ModifyByUserID changes.
	''' </summary>
	<Category("Field Change Events"), _
	Description("Event fired when the value in the ModifyByUserID changes.")> _
	Public Event ModifyByUserIDChanged As EventHandler
	
	' ModifyByUserID
	''' <summary>
	''' User ID that last modified this record.
	''' </summary>
	''' <value>Integer</value>
	''' <returns>Integer</returns>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", ColumnName:="ModifyByUserID"), _
	Category("Database Fields"), _
	Description("User ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(value As Integer)
			If _ModifyByUserID <> value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, value)
				_ModifyByUserID = value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region
	
#Region " ModifyDate Property "
	
	''' <summary>
	''' Event fired when the value in the ModifyDate changes.
	''' </summary>
	<Category("Field Change Events"), _
	Description("Event fired when the value in the ModifyDate changes.")> _
	Public Event ModifyDateChanged As EventHandler
	
	' ModifyDate
	''' <summary>
	''' The last date/time this record was modified.
	''' </summary>
	''' <value>Date</value>
	''' <returns>Date</returns>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", ColumnName:="ModifyDate"), _
	Category("Database Fields"), _
	Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate As Date
		Get
			Return _ModifyDate
		End Get
		Set(value As Date)
			If _ModifyDate <> value Then
				ValueChanged("ModifyDate", _ModifyDate, value)
				_ModifyDate = value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region
	
	
#Region " Foreign Table(s) As Children of tblGL "
	
#End Region
	
#Region " Foreign Table(s) As Parents of tblGL "
	
#End Region
	
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' Base disposal runs first. Once _GlobalClass is cleared, GlobalClass returns
		' GlobalsShared.
		MyBase.Dispose(disposing)
		
		_GlobalClass = Nothing
	End Sub
	
End Class ' cBaseGL 
