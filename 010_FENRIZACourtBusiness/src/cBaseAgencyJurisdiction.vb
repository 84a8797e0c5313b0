' Represents one row of tblAgencyJurisdiction as an item class whose column values live in
' protected backing fields, each exposed through an overridable property tagged with DBColumn
' metadata. Every column setter follows the same path: it ignores an unchanged value, otherwise
' reports the field name with the old and new values to ValueChanged, stores the new value, and
' raises that field's change event unless _bSuppressDirty is set. The constructors keep a database
' or global context only when it differs from the shared one, and both then call Init. GlobalClass
' falls back to the shared globals whenever no private context is held, including after Dispose
' clears it.
Imports System
Imports System.ComponentModel

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


<Serializable, FENRIZATableInfo("tblAgencyJurisdiction", _
"TblAgencyJurisdiction stores jurisdictions available to be selected once a Jurisdiciton has been selected on criminal and infraction cases.", _
FENRIZATableInfo.eClassType.Standard, _
FENRIZATableInfo.eCollectionOrItem.Collection, _
ExcludeAudit:=false, _
ExcludeModify:=false, _
SingleClassName:="cAgencyJurisdiction", _
 CollectionClassName:="cAgencyJurisdictions", _
 IsAdminClass:=true, _
 HasGlobalPointer:=true, _
 IsSettingsClass:=false _
)> _
<Category("Foreign Parents")> _
<Description("TblAgencyJurisdiction stores jurisdictions available to be selected once a Jurisdiciton has been selected on criminal and infraction cases. - Individual Row Class for the tblAgencyJurisdiction Table")> _
Public MustInherit Class cBaseAgencyJurisdiction
       Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Global Class Property"


''' <summary>
''' Stays Nothing unless the constructor was given a global context other than the shared one;
''' GlobalClass treats Nothing as "use the shared globals".
''' </summary>
Protected _GlobalClass As cGlobal = Nothing

''' <summary>
''' Access to the Child Property "GlobalClass"
''' </summary>
Public ReadOnly Property GlobalClass() As cGlobal
	Get
		' The private context wins when present, so an item built with its own cGlobal keeps using
		' it rather than the shared one.
		If _GlobalClass IsNot Nothing Then
			Return _GlobalClass
		Else
			' Reached for items made with the parameterless constructor, with a Nothing or shared
			' cGlobal, or after Dispose has cleared the field.
			Return FENRIZA.Court.Business.CourtDataLayer.GlobalsShared
		End If
	End Get
End Property
#End Region

	
''' <summary>
''' Passes pDB to the base constructor first, then keeps only the contexts that differ from the
''' shared ones, and calls Init last so initialisation runs after those fields are set.
''' </summary>
Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
	MyBase.New(pDB)
	' Nothing and the shared globals are both skipped, leaving _GlobalClass as Nothing so the
	' property resolves to the shared instance at read time.
	If Not pGlobal Is Nothing _
	AndAlso Not pGlobal Is FENRIZA.Court.Business.CourtDataLayer.GlobalsShared Then
		_GlobalClass = pGlobal
	End If
	
	' The same rule applies to the database: _DB_ is written only when pDB is neither Nothing nor
	' the shared database.
	If Not pDB Is FENRIZA.Court.Business.CourtDataLayer.DataBaseShared _
	AndAlso Not pDB Is Nothing Then
		_DB_ = pDB
	End If
	' Init is overridable, so a derived override runs here during construction.
	Init()
End Sub

''' <summary>
''' No database or global context is recorded, so GlobalClass always returns the shared globals for
''' an item made this way until a context is assigned elsewhere.
''' </summary>
Public Sub New()
	MyBase.New()
	Init()
End Sub

''' <summary>
''' Used to init variables for sub child level
''' </summary>
Public Overrides Sub Init()
	' Base initialisation runs first, so the flag set on the next line is the value that stands
	' after Init.
	MyBase.Init()
	' Marks this row type as having no child table.
	_HasChildTable = False
	
End Sub

#Region "Parent Tables Property"
''' <summary>
''' Access the Parent Collection (if avaliable)
''' </summary>
<Bindable(False), _
 Browsable(False), _
 ComponentModel.ListBindable(False), _
 Description("Parent Type Collection, if Available") _
 > _
Public Overridable ReadOnly Property ParentAgencyJurisdictions() As cAgencyJurisdictions
	Get
		' force back to the expected collection type
		Return DirectCast(ParentCollection,cAgencyJurisdictions)
	End Get
End Property

#End Region	' Parent Collection

#Region "Public Overrides Properties"
''' <summary>
''' Return the Primary Key of the Record
''' </summary>
Public Overrides Property ID() As Integer
	Get
		' ID and AgencyJurisdictionID share one backing field, so either property reads the same
		' key.
		Return _AgencyJurisdictionID
	End Get
	Set(ByVal value As Integer)
		' Unlike the AgencyJurisdictionID setter, this writes the field directly, so no
		' ValueChanged call and no AgencyJurisdictionIDChanged event follow a change made through
		' ID.
		_AgencyJurisdictionID = value
	End Set
End Property

#End Region

#Region "Public Property Change Events"

#Region "Field: AgencyJurisdictionID"
''' <summary>
''' Event fired when the value in the "AgencyJurisdictionID" property changes.
''' </summary>
<Description("Event fired when the value in the ""AgencyJurisdictionID"" property changes."), _
Category("Field Change Events")> _
Public Event AgencyJurisdictionIDChanged As EventHandler
#End Region

#Region "Field: AgencyID"
''' <summary>
''' Event fired when the value in the "AgencyID" property changes.
''' </summary>
<Description("Event fired when the value in the ""AgencyID"" property changes."), _
Category("Field Change Events")> _
Public Event AgencyIDChanged As EventHandler
#End Region

#Region "Field: JurisdictionID"
''' <summary>
''' Event fired when the value in the "JurisdictionID" property changes.
''' </summary>
<Description("Event fired when the value in the ""JurisdictionID"" property changes."), _
Category("Field Change Events")> _
Public Event JurisdictionIDChanged As EventHandler
#End Region

#Region "Field: CreateByUserID"
''' <summary>
''' Event fired when the value in the "CreateByUserID" property changes.
''' </summary>
<Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
Category("Field Change Events")> _
Public Event CreateByUserIDChanged As EventHandler
#End Region

#Region "Field: CreateDate"
''' <summary>
''' Event fired when the value in the "CreateDate" property changes.
''' </summary>
<Description("Event fired when the value in the ""CreateDate"" property changes."), _
Category("Field Change Events")> _
Public Event CreateDateChanged As EventHandler
#End Region

#Region "Field: ModifyByUserID"
''' <summary>
''' Event fired when the value in the "ModifyByUserID" property changes.
''' </summary>
<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
Category("Field Change Events")> _
Public Event ModifyByUserIDChanged As EventHandler
#End Region

#Region "Field: ModifyDate"
''' <summary>
''' Event fired when the value in the "ModifyDate" property changes.
''' </summary>
<Description("Event fired when the value in the ""ModifyDate"" property changes."), _
Category("Field Change Events")> _
Public Event ModifyDateChanged As EventHandler
#End Region

#Region "Field: DefaultJurisdiction"
''' <summary>
''' Event fired when the value in the "DefaultJurisdiction" property changes.
''' </summary>
<Description("Event fired when the value in the ""DefaultJurisdiction"" property changes."), _
Category("Field Change Events")> _
Public Event DefaultJurisdictionChanged As EventHandler
#End Region

#Region "Field: CourtID"
''' <summary>
''' Event fired when the value in the "CourtID" property changes.
''' </summary>
<Description("Event fired when the value in the ""CourtID"" property changes."), _
Category("Field Change Events")> _
Public Event CourtIDChanged As EventHandler
#End Region

#End Region

#Region "Properties"

#Region "Primary Key: AgencyJurisdictionID"

''' <summary>
''' Primary key backing field; 0 is its value until a key is assigned, and its column attribute
''' carries an empty DefaultValue, unlike the other columns.
''' </summary>
Protected _AgencyJurisdictionID As Integer = 0

<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key for the AgencyJurisdiction Table", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, COLUMNNAME:="AgencyJurisdictionID")> _
<Description("Primary Key for the AgencyJurisdiction Table")> _
<Category("Database Fields")> _
Public Overridable Property AgencyJurisdictionID() As Integer
	Get
			Return _AgencyJurisdictionID
	End Get
	Set(ByVal value As Integer)
		' Assigning the current value is a no-op: no ValueChanged call and no event.
		If _AgencyJurisdictionID <> value Then
			' ValueChanged receives the old value because the field has not been overwritten yet;
			' moving the assignment above this call would pass the new value twice.
			ValueChanged("AgencyJurisdictionID", _AgencyJurisdictionID, value)
			_AgencyJurisdictionID = value
			' _bSuppressDirty only gates the event; the field is still updated and ValueChanged is
			' still called when it is set.
			If Not _bSuppressDirty Then
				RaiseEvent AgencyJurisdictionIDChanged(Me, EventArgs.Empty)
			End If
		End If
	End Set
End Property
#End Region

#Region "Field: AgencyID"

Protected _AgencyID As Integer = 0

<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID Linking this record to the Agency Record (IE Party ID)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, COLUMNNAME:="AgencyID")> _
<Description("ID Linking this record to the Agency Record (IE Party ID)")> _
<Category("Database Fields")> _
Public Overridable Property AgencyID() As Integer
	Get
			Return _AgencyID
	End Get
	Set(ByVal value As Integer)
		' Example: with _AgencyID at 0, setting 5 calls ValueChanged("AgencyID", 0, 5), stores 5,
		' then raises AgencyIDChanged if not suppressed; setting 5 again does nothing.
		If _AgencyID <> value Then
			ValueChanged("AgencyID", _AgencyID, value)
			_AgencyID = value
			If Not _bSuppressDirty Then
				RaiseEvent AgencyIDChanged(Me, EventArgs.Empty)
			End If
		End If
	End Set
End Property
#End Region

#Region "Field: JurisdictionID"

''' <summary>
''' Holds the linked jurisdiction's ID; 0 until assigned, matching the ((0)) database default in the
''' attribute.
''' </summary>
Protected _JurisdictionID As Integer = 0

<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID Linking this to the Jurisdiction Table.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, COLUMNNAME:="JurisdictionID")> _
<Description("ID Linking this to the Jurisdiction Table.")> _
<Category("Database Fields")> _
Public Overridable Property JurisdictionID() As Integer
	Get
			Return _JurisdictionID
	End Get
	Set(ByVal value As Integer)
		If _JurisdictionID <> value Then
			ValueChanged("JurisdictionID", _JurisdictionID, value)
			_JurisdictionID = value
			If Not _bSuppressDirty Then
				RaiseEvent JurisdictionIDChanged(Me, EventArgs.Empty)
			End If
		End If
	End Set
End Property
#End Region

#Region "Field: CreateByUserID"

Protected _CreateByUserID As Integer = 0

<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, COLUMNNAME:="CreateByUserID")> _
<Description("Party ID that created this record")> _
<Category("Database Fields")> _
Public Overridable Property CreateByUserID() As Integer
	Get
			Return _CreateByUserID
	End Get
	Set(ByVal value As Integer)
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

#Region "Field: CreateDate"

''' <summary>
''' In memory the date starts at Date.MinValue, while the column's database default in the attribute
''' is getdate(); the two differ until a value is set or loaded.
''' </summary>
Protected _CreateDate As System.DateTime = Date.MinValue

<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, COLUMNNAME:="CreateDate")> _
<Description("The date/time this record was created.")> _
<Category("Database Fields")> _
Public Overridable Property CreateDate() As System.DateTime
	Get
			Return _CreateDate
	End Get
	Set(ByVal value As System.DateTime)
		' DateTime comparison is by exact value, so a time differing by any tick counts as a
		' change and is reported.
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

#Region "Field: ModifyByUserID"

Protected _ModifyByUserID As Integer = 0

<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party  ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, COLUMNNAME:="ModifyByUserID")> _
<Description("Party  ID that last modified this record.")> _
<Category("Database Fields")> _
Public Overridable Property ModifyByUserID() As Integer
	Get
			Return _ModifyByUserID
	End Get
	Set(ByVal value As Integer)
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

#Region "Field: ModifyDate"

''' <summary>
''' Starts at Date.MinValue like CreateDate and follows the same compare, report, store and notify
''' sequence in its setter.
''' </summary>
Protected _ModifyDate As System.DateTime = Date.MinValue

<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, COLUMNNAME:="ModifyDate")> _
<Description("The last date/time this record was modified.")> _
<Category("Database Fields")> _
Public Overridable Property ModifyDate() As System.DateTime
	Get
			Return _ModifyDate
	End Get
	Set(ByVal value As System.DateTime)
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

#Region "Field: DefaultJurisdiction"

''' <summary>
''' Boolean flag stored as a bit column; False in memory corresponds to the ((0)) database default.
''' </summary>
Protected _DefaultJurisdiction As Boolean = False

<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate that this jurisdiction is default for the agency", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, COLUMNNAME:="DefaultJurisdiction")> _
<Description("Flag to indicate that this jurisdiction is default for the agency")> _
<Category("Database Fields")> _
Public Overridable Property DefaultJurisdiction() As Boolean
	Get
			Return _DefaultJurisdiction
	End Get
	Set(ByVal value As Boolean)
		' A Boolean can only flip, so any assignment that differs from the stored value goes
		' through ValueChanged and the event.
		If _DefaultJurisdiction <> value Then
			ValueChanged("DefaultJurisdiction", _DefaultJurisdiction, value)
			_DefaultJurisdiction = value
			If Not _bSuppressDirty Then
				RaiseEvent DefaultJurisdictionChanged(Me, EventArgs.Empty)
			End If
		End If
	End Set
End Property
#End Region

#Region "Field: CourtID"

''' <summary>
''' Defaults to 0 in memory, matching the ((0)) database default in the attribute.
''' </summary>
Protected _CourtID As Integer = 0

<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CourtID the Law Enforcement Agency and Jurisdiction belongs to", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, COLUMNNAME:="CourtID")> _
<Description("CourtID the Law Enforcement Agency and Jurisdiction belongs to")> _
<Category("Database Fields")> _
Public Overridable Property CourtID() As Integer
	Get
			Return _CourtID
	End Get
	Set(ByVal value As Integer)
		' Same guard as the other setters: an equal value skips both ValueChanged and
		' CourtIDChanged.
		If _CourtID <> value Then
			ValueChanged("CourtID", _CourtID, value)
			_CourtID = value
			If Not _bSuppressDirty Then
				RaiseEvent CourtIDChanged(Me, EventArgs.Empty)
			End If
		End If
	End Set
End Property
#End Region

#End Region

''' <summary>
''' Dispose the Sub Item Class
''' </summary>
''' <param name="disposing"></param>
Protected Overrides Sub Dispose(ByVal disposing As Boolean)
	' The base disposal runs before the global reference is dropped.
	MyBase.Dispose(disposing)
	' Clearing the field means later reads of GlobalClass fall back to the shared globals instead
	' of a disposed item's private context.
	_GlobalClass = Nothing
End Sub

End Class ' End of Sub Item Class
