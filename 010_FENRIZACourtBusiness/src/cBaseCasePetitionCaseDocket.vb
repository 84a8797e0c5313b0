#Region "Imports"

Imports System.Drawing
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Reflection
Imports System.Collections.ObjectModel
Imports FENRIZA.Attributes
Imports FENRIZA.Environment

Imports System.Web.Services
Imports System.Web.Services.Protocols

#End Region

''' <summary>
''' Concrete subclasses must supply the rest, since this class is MustInherit. HasGlobalPointer
''' matches the GlobalClass property below.
''' </summary>
<Serializable(), _
 FENRIZATableInfo("tblCasePetitionCaseDocket", "(tblCasePetitionCaseDocket table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCasePetitionCaseDocket", CollectionClassName:="cCasePetitionCaseDockets", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
 Category("Foreign Parents"), _
 Description("(tblCasePetitionCaseDocket table has no MS_Description Extended Property) - Individual Row Class for the tblCasePetitionCaseDocket Table")> _
Public MustInherit Class cBaseCasePetitionCaseDocket
	Inherits FENRIZABaseClassItem
#Region "Variables and Properties"

	''' <summary>
	''' Stays Nothing when no globals or the shared globals were passed. In that case
	''' GlobalClass falls back to CourtDataLayer.GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Reads the shared globals on every call while the field is Nothing, so a replaced shared
	''' instance is picked up without touching this object.
	''' </summary>
	Public ReadOnly Property GlobalClass As cGlobal
		Get
			'Globals is not typically shared on client, typically on a server in shared mode set to something
			Return If(_GlobalClass IsNot Nothing, _GlobalClass, CourtDataLayer.GlobalsShared)
		End Get
	End Property


#End Region

#Region "Constructors"
	''' <summary>
	''' constructor
	''' </summary>
	''' <param name="pDB">You can pass either the System.Data.SqlClient.SqlConnection, System.Data.SqlClient.SqlTransaction or a string connection value as the connection</param>
	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)

		' A Nothing pGlobal leaves _GlobalClass unset, and the shared globals are then used.
		If pGlobal IsNot Nothing Then

			' Storing the shared instance here would pin this row to it. Leaving the field
			' Nothing keeps GlobalClass following CourtDataLayer.GlobalsShared.
			If pGlobal IsNot CourtDataLayer.GlobalsShared Then ' Then only set the non shared instance Global, when this flag is set to shared (i.e. server-side) we never want a none shared global instance
				_GlobalClass = pGlobal
			End If

		End If

		' Only a distinct, non-null database is stored. Passing the shared one or Nothing
		' leaves _DB_ as the base class left it.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
			'if dbshared is the same as the db then ... we wouldn't want to set it because it would be the same instance

			'll see the hot shared pointer DB set when a object version of the CourtDatalayer is created
			'change it to a non hot shared global pointer
			_DB_ = pDB
		End If

		' Runs after _GlobalClass and _DB_ are assigned, so Init overrides can already use
		' them.
		Init()

	End Sub

	''' <summary>
	''' Sets neither database nor globals, so GlobalClass returns the shared globals.
	''' </summary>
	Public Sub New()
		Init()
	End Sub
	''' <summary>
	''' set up defaults and the like
	''' </summary>
	''' <remarks></remarks>
	Public Overrides Sub Init()
		' Base Init runs first, so the assignment below is final whatever the base sets.
		MyBase.Init()
		' Marks this table as having no child table.
		_HasChildTable = False
	End Sub

#End Region

#Region "Parent Types"

	''' <summary>
	''' Hidden from binding and the property grid, so grids do not show the parent collection as
	''' a column.
	''' </summary>
	<Bindable(False), _
	 ListBindable(False), _
	 Browsable(False), _
	 Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCasePetitionCaseDockets As cCasePetitionCaseDockets
		Get
			' Typed view of ParentCollection for rows held by a cCasePetitionCaseDockets.
			Return ParentCollection
		End Get
	End Property

#End Region

#Region "Database Fields"

#Region "CasePetitionCaseDocketID"
	''' <summary>
	''' generic version of ID 
	''' </summary>
	''' <remarks>should be overridden in the class to return the proper ID not this generic id</remarks>
	Public Overrides Property ID As Integer
		Get
			' return the primary key that corresponds to this variable
			' this may be removed if the c(*)s_HasGenericKey in FENRIZA.KS.Templates.DBInterface.constants is set to true
			Return _CasePetitionCaseDocketID
		End Get
		Set(ByVal Value As Integer)
			' set the primary key that corresponds to this variable
			' this may be removed if the c(*)s_HasGenericKey in FENRIZA.KS.Templates.DBInterface.constants is set to true
			_CasePetitionCaseDocketID = Value
		End Set
	End Property
	''' <summary>
	''' Shared by ID and CasePetitionCaseDocketID. Setting ID writes the field directly and
	''' skips ValueChanged and CasePetitionCaseDocketIDChanged.
	''' </summary>
	Protected _CasePetitionCaseDocketID As Integer = 0
	''' <summary>
	''' this event is fired whenever the CasePetitionCaseDocketID property value changes.
	''' </summary>
	<Category("Field Change Events"),
	 Description("Event fired when the value in the ""CasePetitionCaseDocketID"" property changes.")>
	Public Event CasePetitionCaseDocketIDChanged As EventHandler
	''' <summary>
	''' Primary Key
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	<Category("Database Fields"), _
	  Description("Primary Key"), _
	  DBColumn(False, System.Data.DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CasePetitionCaseDocketID")> _
	Public Overridable Property CasePetitionCaseDocketID() As Integer
		Get
			Return _CasePetitionCaseDocketID
		End Get
		Set(ByVal Value As Integer)
			' Assigning the same value exits here, so neither ValueChanged nor the change
			' event fires.
			If _CasePetitionCaseDocketID = Value Then Exit Property
			' Must run before the field is overwritten, because it receives the old value.
			ValueChanged("CasePetitionCaseDocketID", _CasePetitionCaseDocketID, Value)
			_CasePetitionCaseDocketID = Value
			' _bSuppressDirty holds back only the event; ValueChanged above has already run.
			If Not _bSuppressDirty Then
				RaiseEvent CasePetitionCaseDocketIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property
#End Region
#Region "CaseDocketID"
	''' <summary>
	''' A new row holds 0 here until a docket is assigned.
	''' </summary>
	Protected _CaseDocketID As Integer = 0
	''' <summary>
	''' this event is fired whenever the CaseDocketID property value changes.
	''' </summary>
	<Category("Field Change Events"),
	 Description("Event fired when the value in the ""CaseDocketID"" property changes.")>
	Public Event CaseDocketIDChanged As EventHandler
	''' <summary>
	''' Foreign key to tblCaseDocket
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	<Category("Database Fields"), _
	  Description("Foreign key to tblCaseDocket"), _
	  DBColumn(False, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Foreign key to tblCaseDocket", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseDocketID")> _
	Public Overridable Property CaseDocketID() As Integer
		Get
			Return _CaseDocketID
		End Get
		Set(ByVal Value As Integer)
			If _CaseDocketID = Value Then Exit Property
			ValueChanged("CaseDocketID", _CaseDocketID, Value)
			_CaseDocketID = Value
			If Not _bSuppressDirty Then
				RaiseEvent CaseDocketIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property
#End Region
#Region "CasePetitionID"
	Protected _CasePetitionID As Integer = 0
	''' <summary>
	''' this event is fired whenever the CasePetitionID property value changes.
	''' </summary>
	<Category("Field Change Events"),
	 Description("Event fired when the value in the ""CasePetitionID"" property changes.")>
	Public Event CasePetitionIDChanged As EventHandler
	''' <summary>
	''' Foreign key to tblCasePetition
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	<Category("Database Fields"), _
	  Description("Foreign key to tblCasePetition"), _
	  DBColumn(False, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Foreign key to tblCasePetition", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CasePetitionID")> _
	Public Overridable Property CasePetitionID() As Integer
		Get
			Return _CasePetitionID
		End Get
		Set(ByVal Value As Integer)
			If _CasePetitionID = Value Then Exit Property
			ValueChanged("CasePetitionID", _CasePetitionID, Value)
			_CasePetitionID = Value
			If Not _bSuppressDirty Then
				RaiseEvent CasePetitionIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property
#End Region
#Region "CreateByUserID"
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' this event is fired whenever the CreateByUserID property value changes.
	''' </summary>
	<Category("Field Change Events"),
	 Description("Event fired when the value in the ""CreateByUserID"" property changes.")>
	Public Event CreateByUserIDChanged As EventHandler
	''' <summary>
	''' UserID that created entry
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	<Category("Database Fields"), _
	  Description("UserID that created entry"), _
	  DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="UserID that created entry", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If _CreateByUserID = Value Then Exit Property
			ValueChanged("CreateByUserID", _CreateByUserID, Value)
			_CreateByUserID = Value
			If Not _bSuppressDirty Then
				RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property
#End Region
#Region "CreateDate"
	''' <summary>
	''' The literal is midnight on 1/1/0001, which lies below the range of the SQL datetime type
	''' named in NativeType, whose range starts in 1753.
	''' </summary>
	Protected _CreateDate As Date = #12:00:00 AM#
	''' <summary>
	''' this event is fired whenever the CreateDate property value changes.
	''' </summary>
	<Category("Field Change Events"),
	 Description("Event fired when the value in the ""CreateDate"" property changes.")>
	Public Event CreateDateChanged As EventHandler
	''' <summary>
	''' Entry create date
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	<Category("Database Fields"), _
	  Description("Entry create date"), _
	  DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="Entry create date", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			' Date.Compare compares ticks only, so values differing only in Kind count as
			' equal and raise nothing.
			If Date.Compare(_CreateDate, Value) = 0 Then Exit Property
			ValueChanged("CreateDate", _CreateDate, Value)
			_CreateDate = Value
			If Not _bSuppressDirty Then
				RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property
#End Region
#Region "ModifyByUserID"
	Protected _ModifyByUserID As Integer = 0
	''' <summary>
	''' this event is fired whenever the ModifyByUserID property value changes.
	''' </summary>
	<Category("Field Change Events"),
	 Description("Event fired when the value in the ""ModifyByUserID"" property changes.")>
	Public Event ModifyByUserIDChanged As EventHandler
	''' <summary>
	''' Last UserID to modify entry
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	<Category("Database Fields"), _
	  Description("Last UserID to modify entry"), _
	  DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Last UserID to modify entry", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ModifyByUserID = Value Then Exit Property
			ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
			_ModifyByUserID = Value
			If Not _bSuppressDirty Then
				RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property
#End Region
#Region "ModifyDate"
	Protected _ModifyDate As Date = #12:00:00 AM#
	''' <summary>
	''' this event is fired whenever the ModifyDate property value changes.
	''' </summary>
	<Category("Field Change Events"),
	 Description("Event fired when the value in the ""ModifyDate"" property changes.")>
	Public Event ModifyDateChanged As EventHandler
	''' <summary>
	''' Last modify date
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	<Category("Database Fields"), _
	  Description("Last modify date"), _
	  DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="Last modify date", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			If Date.Compare(_ModifyDate, Value) = 0 Then Exit Property
			ValueChanged("ModifyDate", _ModifyDate, Value)
			_ModifyDate = Value
			If Not _bSuppressDirty Then
				RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property
#End Region
#End Region

#Region "Public Functions"
	''' <summary>
	''' Clears only this row's reference. The shared globals themselves are left untouched.
	''' </summary>
	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub
#End Region

End Class
