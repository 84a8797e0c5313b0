Imports System
Imports System.Data.Common
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.cFieldChangeInfo
Imports System.Data.SqlClient
Imports FENRIZA.SharedRemoting.FENRIZABaseClassItem

''' <summary>
''' cBaseCaseTypeTemplate - Links templates to case types to drive input fields per case type. - Individual Row Class for the tblCaseTypeTemplate Table
''' </summary>
''' <remarks>
''' ************************************************************
''' * Purpose: Base class for tblCaseTypeTemplate.
''' * NOTES - You will want to create a Class that inherits from this Class. 
''' *    You should add any filters/additional queries in this class and also 
''' *    override Save/Delete methods to handle the extended logic needed.
''' * NOTES - To get Child objects, you will want to add public properties on
''' *   this Class that do the lookups on the correct key, assign the child object
''' *   property to it.
''' * NOTES - To get Parent objects, you should add public properties on
''' *   this Class that do the lookups on the correct key. Assign the parent obejct
''' *   to the private variable in the public property so future calls to the parent
''' *   property don't require a DB call.
''' ************************************************************
''' </remarks>
<Serializable(), Category("Foreign Parents"), _
FENRIZATableInfo("tblCaseTypeTemplate", _
	"Links templates to case types to drive input fields per case type.", _
	FENRIZATableInfo.eClassType.TableOrView, _
	FENRIZATableInfo.eCollectionOrItem.ItemOnly, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseTypeTemplate", CollectionClassName:="cCaseTypeTemplates", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
Description("Links templates to case types to drive input fields per case type. - Individual Row Class for the tblCaseTypeTemplate Table")>
Public MustInherit Class cBaseCaseTypeTemplate
	Inherits FENRIZABaseClassItem

#Region "Global Property - Required."
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Returns CourtDataLayer.GlobalsShared when no separate global was passed to the
	''' constructor.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass Is Nothing Then
				Return CourtDataLayer.GlobalsShared
			Else
				Return _GlobalClass
			End If
		End Get
	End Property
#End Region

#Region "Declarations"
	''' <summary>
	''' Nothing gives 0 for the Integer fields and Date.MinValue for the dates, so a new row
	''' reads CaseTypeTemplateID 0 until loaded or set. Database defaults in the attributes
	''' below, such as getdate(), apply only in the database, not to these fields.
	''' </summary>
	Protected _CaseTypeTemplateID As Integer = Nothing
	Protected _CaseTypeID As Integer = Nothing
	Protected _TemplateID As Integer = Nothing
	Protected _CreateByUserID As Integer = Nothing
	Protected _CreateDate As Date = Nothing
	Protected _ModifyByUserID As Integer = Nothing
	Protected _ModifyDate As Date = Nothing

#End Region

#Region "Constructors"

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		' Assign the global and database pointers if they were passed in. Else they will use the DB by calling New.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		' Only a database that is given and differs from the shared one is stored in _DB_.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

		Call Init()

	End Sub
	Public Sub New()
		Call Init()
	End Sub


#End Region

#Region "Base Instance Properties"

	''' <summary>
	''' Called from both constructors; the base Init runs first, then this row is marked as
	''' having no child table.
	''' </summary>
	Public Overrides Sub Init()

		MyBase.Init()

		'Set HasChildTable to True if a child class/table exists for editing.
		_HasChildTable = False

	End Sub

#Region "Parent Collection Classes that are Loaded"
	''' <summary>
	''' Parent Type Collection, if Available
	''' </summary>
	<Description("Parent Type Collection, if Available")> _
	<Bindable(False), ListBindable(False), Browsable(False)> _
	Public Overridable ReadOnly Property ParentCaseTypeTemplates() As cCaseTypeTemplates
		Get
			' CType yields Nothing when no parent collection is set and throws if the parent
			' is a collection of another type.
			Return CType(ParentCollection, cCaseTypeTemplates)
		End Get
	End Property
#End Region
#End Region

#Region "Public Properites, Getters/Setters that point to the Private Declarations"

	''' <summary>
	''' ID writes the key field directly, so unlike CaseTypeTemplateID it records no change
	''' through ValueChanged and raises no CaseTypeTemplateIDChanged.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _CaseTypeTemplateID
		End Get
		Set(ByVal Value As Integer)
			_CaseTypeTemplateID = Value
		End Set
	End Property

#Region "Events"

	<Description("Event fired when the value in the CaseTypeTemplateID changes.")> _
	<Category("Field Change Events")> _
	Public Event CaseTypeTemplateIDChanged As EventHandler

	<Description("Event fired when the value in the CaseTypeID changes.")> _
	<Category("Field Change Events")> _
	Public Event CaseTypeIDChanged As EventHandler

	<Description("Event fired when the value in the TemplateID changes.")> _
	<Category("Field Change Events")> _
	Public Event TemplateIDChanged As EventHandler

	<Description("Event fired when the value in the CreateByUserID changes.")> _
	<Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	<Description("Event fired when the value in the CreateDate changes.")> _
	<Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	<Description("Event fired when the value in the ModifyByUserID changes.")> _
	<Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	<Description("Event fired when the value in the ModifyDate changes.")> _
	<Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

#End Region


	''' <summary>
	''' Primary key/identity field for tblCaseTypeTemplate.
	''' </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCaseTypeTemplate.", MaxLength:=4, DefaultValue:="", NativeType:="int", ColumnName:="CaseTypeTemplateID")> _
	<Description("Primary key/identity field for tblCaseTypeTemplate."), Category("Database Fields")> _
	Public Overridable Property CaseTypeTemplateID() As Integer
		Get
			Return _CaseTypeTemplateID
		End Get
		Set(ByVal Value As Integer)
			' Setting the same value is a no-op. On a change the old value is passed to
			' ValueChanged before the field is overwritten, e.g. going from 3 to 8 records
			' ("CaseTypeTemplateID", 3, 8); swapping these two lines would pass 8 twice.
			If _CaseTypeTemplateID <> Value Then
				ValueChanged("CaseTypeTemplateID", _CaseTypeTemplateID, Value)
				_CaseTypeTemplateID = Value
				' The event fires after the field holds the new value, so handlers read 8, not
				' 3. _bSuppressDirty silences only the event; ValueChanged above still runs.
				If Not _bSuppressDirty Then RaiseEvent CaseTypeTemplateIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' CaseTypeID from tblCaseType to link screen templates to types of cases.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseTypeID from tblCaseType to link screen templates to types of cases.", MaxLength:=4, DefaultValue:="", NativeType:="int", ColumnName:="CaseTypeID")> _
	<Description("CaseTypeID from tblCaseType to link screen templates to types of cases."), Category("Database Fields")> _
	Public Overridable Property CaseTypeID() As Integer
		Get
			Return _CaseTypeID
		End Get
		Set(ByVal Value As Integer)
			' Same pattern as CaseTypeTemplateID: compare, record old and new, assign, then
			' raise unless suppressed.
			If _CaseTypeID <> Value Then
				ValueChanged("CaseTypeID", _CaseTypeID, Value)
				_CaseTypeID = Value
				If Not _bSuppressDirty Then RaiseEvent CaseTypeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' TemplateID from tblTemplate to link screen templates to types of cases.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="TemplateID from tblTemplate to link screen templates to types of cases.", MaxLength:=4, DefaultValue:="", NativeType:="int", ColumnName:="TemplateID")> _
	<Description("TemplateID from tblTemplate to link screen templates to types of cases."), Category("Database Fields")> _
	Public Overridable Property TemplateID() As Integer
		Get
			Return _TemplateID
		End Get
		Set(ByVal Value As Integer)
			' Changing TemplateID leaves any parent template reference held by the collection
			' untouched.
			If _TemplateID <> Value Then
				ValueChanged("TemplateID", _TemplateID, Value)
				_TemplateID = Value
				If Not _bSuppressDirty Then RaiseEvent TemplateIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' User ID that created this record.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", ColumnName:="CreateByUserID")> _
	<Description("User ID that created this record."), Category("Database Fields")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			' Setting 0 on a new row is not a change, since the field already starts at 0, so
			' nothing is recorded and no event fires.
			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' The date/time this record was created.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", ColumnName:="CreateDate")> _
	<Description("The date/time this record was created."), Category("Database Fields")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			' Date comparison is exact, so a value differing only in ticks still counts as a
			' change.
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' User ID that last modified this record.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", ColumnName:="ModifyByUserID")> _
	<Description("User ID that last modified this record."), Category("Database Fields")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ModifyByUserID <> Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' The last date/time this record was modified.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", ColumnName:="ModifyDate")> _
	<Description("The last date/time this record was modified."), Category("Database Fields")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			' Setting Date.MinValue on a row never loaded is not a change, because that is the
			' starting value.
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

#End Region

	''' <summary>
	''' Dispose of this object's resources.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The stored global is cleared after base disposal, after which GlobalClass returns
		' the shared one.
		MyBase.Dispose(disposing)

		' ****************************************************
		' Set all Objects to Nothing in Dispose Method
		' Set this object's parent collection object to nothing
		' only if it was not set externally.
		' Also, Set all Child collections to Nothing
		' ****************************************************
		If Not IsNothing(Me._GlobalClass) Then Me._GlobalClass = Nothing
	End Sub

End Class
