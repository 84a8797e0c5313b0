' A serializable row object for the tblCourtTypeDivision joiner table. Each row links a court
' type, a case type and a division, and carries the settings used when assigning judges, along
' with creation and modification audit columns. Every database-mapped setter follows the same
' path: it exits if the value is unchanged, calls ValueChanged with the old and new values, stores
' the value, and then raises that field's Changed event unless _bSuppressDirty is set. The
' parameterised constructor keeps its own database and global references only when they differ
' from the shared CourtDataLayer ones. GlobalClass falls back to the shared global whenever no
' private one is held, and both constructors end by calling Init.
#Region " Imports "

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo

#End Region

#Region " cBaseCourtTypeDivision "
''' <summary>
''' The class is MustInherit, so rows are only ever instances of a derived class. The table metadata
''' names cCourtTypeDivision and cCourtTypeDivisions as the item and collection classes.
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblCourtTypeDivision", _
	"Joiner table between tblCourtType and tblDivision", _
	FENRIZATableInfo.eClassType.eBase, _
	FENRIZATableInfo.eCollectionOrItem.eItem, _
	ExcludeAudit:=False, ExcludeModify:=False, _
	SingleClassName:="cCourtTypeDivision", _
	CollectionClassName:="cCourtTypeDivisions", _
	IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
Category("Foreign Parents"), _
Description("Joiner table between tblCourtType and tblDivision - Individual Row Class for the tblCourtTypeDivision Table")> _
Public MustInherit Class cBaseCourtTypeDivision
	Inherits FENRIZABaseClassItem

#Region " Variables "

	''' <summary>
	''' Stays Nothing unless the constructor receives a global that is not the shared one. Dispose
	''' resets it to Nothing, so reads should go through GlobalClass rather than this field.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Backing field shared by both ID and CourtTypeDivisionID, so a value written through either
	''' property is read back by the other.
	''' </summary>
	Protected _CourtTypeDivisionID As Integer = 0
	Protected _CourtTypeID As Integer = 0
	Protected _CaseTypeID As Integer = 0
	Protected _DivisionID As Integer = 0
	Protected _CaseLoadPercent As Decimal = 0.00
	''' <summary>
	''' Nothing on a Short yields 0. Under the EvenOdd column description, a new row therefore
	''' starts as Even.
	''' </summary>
	Protected _EvenOdd As Short = Nothing
	Protected _AlphaValues As String = ""
	''' <summary>
	''' Nothing on an Integer yields 0, so a fresh row holds 0 here until a value is loaded or set.
	''' </summary>
	Protected _NumberCharacters As Integer = Nothing
	Protected _MultiJudgeAssignMethod As Short = 0
	''' <summary>
	''' Like NumberCharacters, this starts at 0 because Nothing is the default value of Integer.
	''' </summary>
	Protected _AssignmentCounter As Integer = Nothing
	Protected _CountOnFirstReopen As Boolean = False
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' Nothing on a DateTime yields DateTime.MinValue. The getdate() default in the column metadata
	''' is not applied to this in-memory field.
	''' </summary>
	Protected _CreateDate As DateTime = Nothing
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As DateTime = Nothing

#End Region

#Region " Public Properties "

	''' <summary>
	''' Resolves the global settings object per instance, returning either the private one or the
	''' shared one.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' The shared global is read at call time rather than cached, so a row built without a
			' private global always reflects the current CourtDataLayer.GlobalsShared.
			If Not _GlobalClass Is Nothing Then Return _GlobalClass Else Return CourtDataLayer.GlobalsShared
		End Get
	End Property

#End Region

#Region " New "

	''' <summary>
	''' pDB is passed to the base constructor first, and then this constructor decides which
	''' references to keep on the instance.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' A global equal to the shared one is not stored. _GlobalClass stays Nothing and
		' GlobalClass then falls back to the shared object. For example, passing
		' CourtDataLayer.GlobalsShared or Nothing gives the same result.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		' _DB_ is assigned only for a non-Nothing database that is not the shared one. Passing the
		' shared database or Nothing leaves _DB_ as the base class set it.
		If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
		' Init runs last, after the global and database choices have been made.
		Call Init()
	End Sub

	''' <summary>
	''' The base class's parameterless constructor runs implicitly here. With no private global,
	''' GlobalClass always resolves to the shared one.
	''' </summary>
	Public Sub New()
		Call Init()
	End Sub

#End Region

#Region " Initialize "

	''' <summary>
	''' Called from both constructors, so any override in a derived class runs during construction.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		' The flag is set after MyBase.Init, so the base initialisation cannot leave it True for
		' this table.
		MyBase._HasChildTable = False
	End Sub

#End Region

#Region " Parents, Children, Other Referenced Collections "

	<Browsable(False), _
	Description("Parent Type Collection, if Available"), _
	Bindable(False), ListBindable(False)> _
	Public Overridable ReadOnly Property ParentCourtTypeDivisions() _
	 As cCourtTypeDivisions
		Get
			' CType throws InvalidCastException if the base ParentCollection holds a collection of
			' another type. If the parent collection is Nothing, this returns Nothing.
			Return CType(MyBase.ParentCollection, cCourtTypeDivisions)
		End Get
	End Property

#End Region

#Region " Custom Table Primary Key "

	''' <summary>
	''' Overrides the base ID so that generic base-class code reads and writes the
	''' CourtTypeDivisionID key.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _CourtTypeDivisionID
		End Get
		Set(ByVal Value As Integer)
			' Writing through ID skips the equality check, the ValueChanged call and the
			' CourtTypeDivisionIDChanged event that the CourtTypeDivisionID setter performs.
			_CourtTypeDivisionID = Value
		End Set
	End Property

#End Region

#Region " DB Mapped Properties "

#Region "  CourtTypeDivisionID "

	<Description("Event fired when the value in the ""CourtTypeDivisionID"" property changes."), _
	Category("Field Change Events")> _
	Public Event CourtTypeDivisionIDChanged As EventHandler

	<DBColumn(False, DbType.Int32, PrimaryKey:=True, _
	  Description:="Primary Key for the CourtTypeDivision table.", _
	  MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeDivisionID"), _
	Category("Database Fields"), _
	Description("Primary Key for the CourtTypeDivision table.")> _
	Public Overridable Property CourtTypeDivisionID() As Integer
		Get
			Return _CourtTypeDivisionID
		End Get
		Set(ByVal Value As Integer)
			' Assigning the value already held does nothing. For example, setting 5 when the field
			' is 5 neither calls ValueChanged nor raises the event.
			If _CourtTypeDivisionID = Value Then Exit Property
               ' ValueChanged is called before the field is assigned, so the field still holds the
               ' old value at that moment.
               ValueChanged("CourtTypeDivisionID", _CourtTypeDivisionID, Value)
			_CourtTypeDivisionID = Value
               ' _bSuppressDirty only stops the event from being raised. ValueChanged has already
               ' run and the new value is already stored.
               If Not _bSuppressDirty Then RaiseEvent CourtTypeDivisionIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

#End Region

#Region "  CourtTypeID "

	<Description("Event fired when the value in the ""CourtTypeID"" property changes."), _
	Category("Field Change Events")> _
	Public Event CourtTypeIDChanged As EventHandler

	''' <summary>
	''' The row's link to a court type. CaseTypeID and DivisionID follow the same setter pattern.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, _
	  Description:="CourtTypeID from tblCourtType to link court types to divisions for purposes of judge assigning.", _
	  MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID"), _
	Category("Database Fields"), _
	Description("CourtTypeID from tblCourtType to link court types to divisions for purposes of judge assigning.")> _
	Public Overridable Property CourtTypeID() As Integer
		Get
			Return _CourtTypeID
		End Get
		Set(ByVal Value As Integer)
			If _CourtTypeID = Value Then Exit Property
               ValueChanged("CourtTypeID", _CourtTypeID, Value)
			_CourtTypeID = Value
               If Not _bSuppressDirty Then RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

#End Region

#Region "  CaseTypeID "

	<Description("Event fired when the value in the ""CaseTypeID"" property changes."), _
	Category("Field Change Events")> _
	Public Event CaseTypeIDChanged As EventHandler

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, _
	  Description:="CaseTypeID from tblCaseType to link case types to divisions for purposes of judge assigning.", _
	  MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseTypeID"), _
	Category("Database Fields"), _
	Description("CaseTypeID from tblCaseType to link case types to divisions for purposes of judge assigning.")> _
	Public Overridable Property CaseTypeID() As Integer
		Get
			Return _CaseTypeID
		End Get
		Set(ByVal Value As Integer)
			If _CaseTypeID = Value Then Exit Property
               ValueChanged("CaseTypeID", _CaseTypeID, Value)
			_CaseTypeID = Value
               If Not _bSuppressDirty Then RaiseEvent CaseTypeIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

#End Region

#Region "  DivisionID "

	<Description("Event fired when the value in the ""DivisionID"" property changes."), _
	Category("Field Change Events")> _
	Public Event DivisionIDChanged As EventHandler

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, _
	  Description:="DivisionID from tblDivision to link court types to divisions for purposes of judge assigning.", _
	  MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DivisionID"), _
	Category("Database Fields"), _
	Description("DivisionID from tblDivision to link court types to divisions for purposes of judge assigning.")> _
	Public Overridable Property DivisionID() As Integer
		Get
			Return _DivisionID
		End Get
		Set(ByVal Value As Integer)
			If _DivisionID = Value Then Exit Property
               ValueChanged("DivisionID", _DivisionID, Value)
			_DivisionID = Value
               If Not _bSuppressDirty Then RaiseEvent DivisionIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

#End Region

#Region "  CaseLoadPercent "

	<Description("Event fired when the value in the ""CaseLoadPercent"" property changes."), _
	Category("Field Change Events")> _
	Public Event CaseLoadPercentChanged As EventHandler

	''' <summary>
	''' Stored as given with no range check. For example, 33.5 is kept as 33.5 and a negative value
	''' is accepted as well.
	''' </summary>
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, _
	  Description:="Percent of case load for the specified CourtType.", _
	  MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="CaseLoadPercent"), _
	Category("Database Fields"), _
	Description("Percent of case load for the specified CourtType.")> _
	Public Overridable Property CaseLoadPercent() As Decimal
		Get
			Return _CaseLoadPercent
		End Get
		Set(ByVal Value As Decimal)
			If _CaseLoadPercent = Value Then Exit Property
               ValueChanged("CaseLoadPercent", _CaseLoadPercent, Value)
			_CaseLoadPercent = Value
               If Not _bSuppressDirty Then RaiseEvent CaseLoadPercentChanged(Me, EventArgs.Empty)
		End Set
	End Property

#End Region

#Region "  EvenOdd "

	<Description("Event fired when the value in the ""EvenOdd"" property changes."), _
	Category("Field Change Events")> _
	Public Event EvenOddChanged As EventHandler

	''' <summary>
	''' The setter accepts any Short, not only the 0 and 1 described for this column.
	''' </summary>
	<DBColumn(True, DbType.Int16, PrimaryKey:=False, _
	  Description:="Indicates if division is assigned by even or odd case sequence number.  0 = Even, 1 = Odd", _
	  MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="EvenOdd"), _
	Category("Database Fields"), _
	Description("Indicates if division is assigned by even or odd case sequence number.  0 = Even, 1 = Odd")> _
	Public Overridable Property EvenOdd() As Short
		Get
			Return _EvenOdd
		End Get
		Set(ByVal Value As Short)
			If _EvenOdd = Value Then Exit Property
               ValueChanged("EvenOdd", _EvenOdd, Value)
			_EvenOdd = Value
               If Not _bSuppressDirty Then RaiseEvent EvenOddChanged(Me, EventArgs.Empty)
		End Set
	End Property

#End Region

#Region "  AlphaValues "

	<Description("Event fired when the value in the ""AlphaValues"" property changes."), _
	Category("Field Change Events")> _
	Public Event AlphaValuesChanged As EventHandler

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
	  Description:="Indicates if division is assigned by alpha characters (1st character of last name), i.e. defendant last name A-K and L-Z.", _
	  MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AlphaValues"), _
	Category("Database Fields"), _
	Description("Indicates if division is assigned by alpha characters (1st character of last name), i.e. defendant last name A-K and L-Z.")> _
	Public Overridable Property AlphaValues() As String
		Get
			Return _AlphaValues
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to "". If the field is "" and Value is
			' Nothing, the setter exits here; in any other case, a Nothing Value reaches
			' Value.Length and throws NullReferenceException.
			If _AlphaValues = Value Then Exit Property
			' The length limit is checked on the untrimmed value. For example, 49 letters followed
			' by two trailing spaces is 51 characters and throws MaxLengthExceededException, even
			' though the trimmed text would fit.
			If Value.Length > 50 Then Throw New MaxLengthExceededException( _
			  Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
               ' ValueChanged receives the untrimmed Value, while the field receives the trimmed
               ' one. Setting "A-K " over "A-K" therefore passes the equality check and reports a
               ' change, yet leaves the stored text as "A-K".
               ValueChanged("AlphaValues", _AlphaValues, Value)
			_AlphaValues = Value.Trim
               If Not _bSuppressDirty Then RaiseEvent AlphaValuesChanged(Me, EventArgs.Empty)
		End Set
	End Property

#End Region

#Region "  NumberCharacters "

	<Description("Event fired when the value in the ""NumberCharacters"" property changes."), _
	Category("Field Change Events")> _
	Public Event NumberCharactersChanged As EventHandler

	''' <summary>
	''' This column's metadata gives an empty DefaultValue, unlike the "((0))" defaults on the ID
	''' columns. The in-memory field still starts at 0.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, _
	  Description:="Number characters to compare when assigning division based on alpha assignment.  Defaults to 1 if not set.", _
	  MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="NumberCharacters"), _
	Category("Database Fields"), _
	Description("Number characters to compare when assigning division based on alpha assignment.  Defaults to 1 if not set.")> _
	Public Overridable Property NumberCharacters() As Integer
		Get
			Return _NumberCharacters
		End Get
		Set(ByVal Value As Integer)
			If _NumberCharacters = Value Then Exit Property
               ValueChanged("NumberCharacters", _NumberCharacters, Value)
			_NumberCharacters = Value
               If Not _bSuppressDirty Then RaiseEvent NumberCharactersChanged(Me, EventArgs.Empty)
		End Set
	End Property

#End Region

#Region "  MultiJudgeAssignMethod "

	<Description("Event fired when the value in the ""MultiJudgeAssignMethod"" property changes."), _
	Category("Field Change Events")> _
	Public Event MultiJudgeAssignMethodChanged As EventHandler

	<DBColumn(True, DbType.Int16, PrimaryKey:=False, _
	  Description:="If multiple judges are in the same division, indicates how the judge assignment should be determined once the division is assigned.", _
	  MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="MultiJudgeAssignMethod"), _
	Category("Database Fields"), _
	Description("If multiple judges are in the same division, indicates how the judge assignment should be determined once the division is assigned.")> _
	Public Overridable Property MultiJudgeAssignMethod() As Short
		Get
			Return _MultiJudgeAssignMethod
		End Get
		Set(ByVal Value As Short)
			If _MultiJudgeAssignMethod = Value Then Exit Property
               ValueChanged("MultiJudgeAssignMethod", _MultiJudgeAssignMethod, Value)
			_MultiJudgeAssignMethod = Value
               If Not _bSuppressDirty Then RaiseEvent MultiJudgeAssignMethodChanged(Me, EventArgs.Empty)
		End Set
	End Property

#End Region

#Region "  AssignmentCounter "

	<Description("Event fired when the value in the ""AssignmentCounter"" property changes."), _
	Category("Field Change Events")> _
	Public Event AssignmentCounterChanged As EventHandler

	''' <summary>
	''' Like NumberCharacters, the metadata default is empty while the field starts at 0. The setter
	''' raises AssignmentCounterChanged on every distinct assignment.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, _
	  Description:="Counter used for the counter system implementation of the judge assignment.", _
	  MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AssignmentCounter"), _
	Category("Database Fields"), _
	Description("Counter used for the counter system implementation of the judge assignment.")> _
	Public Overridable Property AssignmentCounter() As Integer
		Get
			Return _AssignmentCounter
		End Get
		Set(ByVal Value As Integer)
			If _AssignmentCounter = Value Then Exit Property
               ValueChanged("AssignmentCounter", _AssignmentCounter, Value)
			_AssignmentCounter = Value
               If Not _bSuppressDirty Then RaiseEvent AssignmentCounterChanged(Me, EventArgs.Empty)
		End Set
	End Property

#End Region

#Region "  CountOnFirstReopen "

	<Description("Event fired when the value in the ""CountOnFirstReopen"" property changes."), _
	Category("Field Change Events")> _
	Public Event CountOnFirstReopenChanged As EventHandler

	''' <summary>
	''' A Boolean setter, so a change is reported only when the value actually flips between False
	''' and True.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
	  Description:="Allows for the ability to count a reopen (when case status changes from closed to reopened - not for each additional reopen) against the counter for certain court/case types, but not all.", _
	  MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="CountOnFirstReopen"), _
	Category("Database Fields"), _
	Description("Allows for the ability to count a reopen (when case status changes from closed to reopened - not for each additional reopen) against the counter for certain court/case types, but not all.")> _
	Public Overridable Property CountOnFirstReopen() As Boolean
		Get
			Return _CountOnFirstReopen
		End Get
		Set(ByVal Value As Boolean)
			If _CountOnFirstReopen = Value Then Exit Property
               ValueChanged("CountOnFirstReopen", _CountOnFirstReopen, Value)
			_CountOnFirstReopen = Value
               If Not _bSuppressDirty Then RaiseEvent CountOnFirstReopenChanged(Me, EventArgs.Empty)
		End Set
	End Property

#End Region

#Region "  CreateByUserID "

	<Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
	Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, _
	  Description:="Party ID that created this record", _
	  MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
	Category("Database Fields"), _
	Description("Party ID that created this record")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If _CreateByUserID = Value Then Exit Property
               ValueChanged("CreateByUserID", _CreateByUserID, Value)
			_CreateByUserID = Value
               If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

#End Region

#Region "  CreateDate "

	<Description("Event fired when the value in the ""CreateDate"" property changes."), _
	Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	''' <summary>
	''' The getdate() default belongs to the column metadata. Until a value is loaded or set, this
	''' property returns DateTime.MinValue.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
	  Description:="The date/time this record was created.", _
	  MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
	Category("Database Fields"), _
	Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As DateTime)
			If _CreateDate = Value Then Exit Property
               ValueChanged("CreateDate", _CreateDate, Value)
			_CreateDate = Value
               If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
		End Set
	End Property

#End Region

#Region "  ModifyByUserID "

	<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
	Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, _
	  Description:="Party ID that last modified this record.", _
	  MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
	Category("Database Fields"), _
	Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ModifyByUserID = Value Then Exit Property
               ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
			_ModifyByUserID = Value
               If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

#End Region

#Region "  ModifyDate "

	<Description("Event fired when the value in the ""ModifyDate"" property changes."), _
	Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

	''' <summary>
	''' ModifyDate and ModifyByUserID are plain setters like the others. Nothing in this class fills
	''' them in automatically.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
	  Description:="The last date/time this record was modified.", _
	  MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
	Category("Database Fields"), _
	Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As DateTime)
			If _ModifyDate = Value Then Exit Property
               ValueChanged("ModifyDate", _ModifyDate, Value)
			_ModifyDate = Value
               If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
		End Set
	End Property

#End Region

#End Region

#Region "Overriden IDisposable "

	''' <summary>
	''' Base cleanup runs first, and only then is the private global reference released.
	''' </summary>
	Protected Overrides Overloads Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' After this, GlobalClass on a disposed row returns the shared global again rather than
		' the one passed to the constructor.
		Me._GlobalClass = Nothing
	End Sub

#End Region

End Class
#End Region
