' Defines the abstract base for one row of tblCasePetitionCaseProcessAction, which links a case
' petition to a case process action and carries create and modify audit columns. Each column lives
' in a protected field behind an overridable property. When a value really changes, the setter
' calls ValueChanged with the old and new values, stores the new value and raises a matching event
' unless _bSuppressDirty is set. The constructors pick the database and cGlobal, falling back to
' the shared CourtDataLayer instances, and then call Init. Dispose drops the private global
' reference.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Xml.Serialization
Imports System.ComponentModel

<Serializable()>
<FENRIZATableInfo("tblCasePetitionCaseProcessAction", "(tblCasePetitionCaseProcessAction table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.SingleObject, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCasePetitionCaseProcessAction", CollectionClassName:="cCasePetitionCaseProcessActions", IsAdminClass:=False, HasGlobalPointer:=true, IsSettingsClass:=False)>
<Category("Foreign Parents")>
<Description("(tblCasePetitionCaseProcessAction table has no MS_Description Extended Property) - Individual Row Class for the tblCasePetitionCaseProcessAction Table")>
Public MustInherit Class cBaseCasePetitionCaseProcessAction		'Table: (tblCasePetitionCaseProcessAction)
	Inherits FENRIZABaseClassItem
	
#Region "Class Level Variables"

	''' <summary>
	''' Set only when the constructor is given a global other than the shared one; while it is
	''' Nothing, GlobalClass returns CourtDataLayer.GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	
	Protected _CasePetitionCaseProcessActionID As Integer = 0
	Protected _CasePetitionID As Integer = 0
	Protected _CaseProcessActionID As Integer = 0
	''' <summary>
	''' VB reads #12:00:00 AM# as midnight on 1 January of year 1, the same value as Date.MinValue,
	''' and the integer fields start at 0.
	''' </summary>
	Protected _CreateDate As Date = #12:00:00 AM#
	Protected _CreateByUserID As Integer = 0
	Protected _ModifyDate As Date = #12:00:00 AM#
	Protected _ModifyByUserID As Integer = 0
#End Region '	Class Level Variables

	' *** SYSTEM REQUIRED ITEMS ***
	' * Called by FENRIZABaseClass to return the GlobalClass without the FENRIZABaseClass having to know that the GlobalClass Class
	Public ReadOnly Property GlobalClass As cGlobal
		Get
			' The fallback is read on each call, so a row without a private global always follows
			' whatever CourtDataLayer.GlobalsShared currently returns.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property
	' ***

#Region "Class Setup, Load, and Save"
  Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
    ' The base constructor gets the database first, before this class chooses its own global or
    ' database override.
    MyBase.New(pDB)
		' The global is stored only if it is not Nothing and differs from the shared instance, so
		' passing the shared global leaves _GlobalClass empty and GlobalClass keeps following the
		' shared one.
		If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		' The same rule applies to the database: _DB_ is replaced only by a non-null database
		' other than CourtDataLayer.DataBaseShared.
		If Not pDB Is CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

     ' Init is called only after the base constructor has run and the global and database have
     ' been chosen.
     Call Init()
   End Sub
	''' <summary>
	''' This constructor chooses no private global or database, so GlobalClass falls back to the
	''' shared instance.
	''' </summary>
	Public Sub New()
	  MyBase.New()

     Call Init()
   End Sub
   ''' <summary>
   ''' MyBase.Init runs first, so the _HasChildTable = False set here overrides any value the base
   ''' sets; this row type declares no child table.
   ''' </summary>
   Public Overrides Sub Init() 
     MyBase.Init()
     ' *** Child Variable Setup
		_HasChildTable = False

   End Sub
#End Region '	Class Setup, Load, and Save


#Region "Public Properties for Child and Parent Classes"
	' *** Child Variable Setup
	' If we are not a single Child Class, this function returns the parent rather than the child.
	' If we do not have a parent loaded, we'll still get nothing.
	' if we are a single class, we'll always get the class since we always have a parent.
	<Bindable(False),
		 ListBindable(False),
		 Browsable(False),
		 Description("Parent Type Collection, if Available")>
	Public Overridable ReadOnly Property ParentCasePetitionCaseProcessActions() As cCasePetitionCaseProcessActions
		Get
			Return ParentCollection
		End Get
	End Property

	''' <summary>
	''' Reads and writes the same field as CasePetitionCaseProcessActionID, but this setter assigns
	''' it directly, so it neither calls ValueChanged nor raises
	''' CasePetitionCaseProcessActionIDChanged.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _CasePetitionCaseProcessActionID
		End Get
		Set(ByVal Value As Integer)
			_CasePetitionCaseProcessActionID = Value
		End Set
	End Property
#End Region


#Region "Public Events"
	' *********************************************************
	' Events
	' *********************************************************
	<Category("Field Change Events"),
	Description("Event fired when the value in the ""CasePetitionCaseProcessActionID"" property changes.")>
	Public Event CasePetitionCaseProcessActionIDChanged As EventHandler

	''' <summary>
	''' Each change event is raised only by its own property setter, and only after the new value is
	''' stored; handlers get EventArgs.Empty, so they read the new value from the sender.
	''' </summary>
	<Category("Field Change Events"),
	Description("Event fired when the value in the ""CasePetitionID"" property changes.")>
	Public Event CasePetitionIDChanged As EventHandler

	<Category("Field Change Events"),
	Description("Event fired when the value in the ""CaseProcessActionID"" property changes.")>
	Public Event CaseProcessActionIDChanged As EventHandler

	<Category("Field Change Events"),
	Description("Event fired when the value in the ""CreateDate"" property changes.")>
	Public Event CreateDateChanged As EventHandler

	<Category("Field Change Events"),
	Description("Event fired when the value in the ""CreateByUserID"" property changes.")>
	Public Event CreateByUserIDChanged As EventHandler

	<Category("Field Change Events"),
	Description("Event fired when the value in the ""ModifyDate"" property changes.")>
	Public Event ModifyDateChanged As EventHandler

	<Category("Field Change Events"),
	Description("Event fired when the value in the ""ModifyByUserID"" property changes.")>
	Public Event ModifyByUserIDChanged As EventHandler

#End Region 'Public Events

#Region "Public Properties"
	' *********************************************************
	' Properties
	' *********************************************************
	<DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="Primary key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CasePetitionCaseProcessActionID")>
	<Category("Database Fields"),
	Description("Primary key")>
  Public Overridable Property CasePetitionCaseProcessActionID() As Integer
		Get
			Return _CasePetitionCaseProcessActionID
		End Get
		Set(ByVal Value As Integer)
			' Assigning the current value does nothing: ValueChanged is not called and no event is
			' raised.
			If Not _CasePetitionCaseProcessActionID = Value Then
				' ValueChanged runs before the field is written so it still sees the old value;
				' moving from 5 to 7 calls ValueChanged("CasePetitionCaseProcessActionID", 5, 7).
				ValueChanged("CasePetitionCaseProcessActionID", _CasePetitionCaseProcessActionID, Value)
				_CasePetitionCaseProcessActionID = Value
				' _bSuppressDirty gates only the event, because ValueChanged has already been
				' called above.
				If Not _bSuppressDirty Then RaiseEvent CasePetitionCaseProcessActionIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="Foreign key to tblCasePetition", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CasePetitionID")>
	<Category("Database Fields"),
	Description("Foreign key to tblCasePetition")>
  Public Overridable Property CasePetitionID() As Integer
		Get
			Return _CasePetitionID
		End Get
		Set(ByVal Value As Integer)
			' Example: changing CasePetitionID from 0 to 42 calls ValueChanged("CasePetitionID",
			' 0, 42), stores 42 and raises CasePetitionIDChanged; setting 42 again skips all three
			' steps.
			If Not _CasePetitionID = Value Then
				ValueChanged("CasePetitionID", _CasePetitionID, Value)
				_CasePetitionID = Value
				If Not _bSuppressDirty Then RaiseEvent CasePetitionIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="Foreign key to tblCaseProcessAction", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseProcessActionID")>
	<Category("Database Fields"),
	Description("Foreign key to tblCaseProcessAction")>
  Public Overridable Property CaseProcessActionID() As Integer
		Get
			Return _CaseProcessActionID
		End Get
		Set(ByVal Value As Integer)
			If Not _CaseProcessActionID = Value Then
				ValueChanged("CaseProcessActionID", _CaseProcessActionID, Value)
				_CaseProcessActionID = Value
				If Not _bSuppressDirty Then RaiseEvent CaseProcessActionIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date created", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")>
	<Category("Database Fields"),
	Description("Date created")>
  Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			' Dates are compared down to their full tick value, so a new value that differs only
			' in milliseconds still counts as a change and reaches ValueChanged.
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Created by user", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")>
	<Category("Database Fields"),
	Description("Created by user")>
  Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If Not _CreateByUserID = Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Modified date", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")>
	<Category("Database Fields"),
	Description("Modified date")>
  Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Modified by user", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")>
	<Category("Database Fields"),
	Description("Modified by user")>
  Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If Not _ModifyByUserID = Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property
#End Region 'Public Properties

#Region "Private Functions"
	''' <summary>
	''' The base is disposed first, and then the private global is released, so GlobalClass returns
	''' CourtDataLayer.GlobalsShared from then on.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub
#End Region 'Private Functions

End Class
