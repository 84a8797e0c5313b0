' Holds one row of tblDivisionJudge, which links a division to a judge and carries the settings
' used when assigning that judge: a case-load share, an even/odd choice, an alpha range, a compare
' length and an assignment counter. Every field property uses the same setter pattern. When the
' new value differs, the setter passes the old and new values to the inherited ValueChanged,
' stores the value, and raises the matching Changed event unless the inherited _bSuppressDirty
' flag is set. Attributes on each property describe its database column. A cGlobal pointer and a
' database handle are kept per instance only when they differ from the shared ones in
' CourtDataLayer; otherwise the shared ones are used.
Imports FENRIZA.SharedRemoting
#If Not PocketPC Then
Imports FENRIZA.SharedRemoting.Attributes
#End If

''' <summary>
''' The class is MustInherit, so instances come only from derived classes. Because it is
''' Serializable, every field below, including _GlobalClass, is part of the serialized state.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblDivisionJudge", "Assigns judge to a division.  One division can have multiple judges, and a judge can be assigned to more than one division.", _
	FENRIZATableInfo.eClassType.BaseClass, FENRIZATableInfo.eCollectionOrItem.Item, _
	ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDivisionJudge", CollectionClassName:="cDivisionJudges", _
	IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents"), _
 System.ComponentModel.Description("Assigns judge to a division.  One division can have multiple judges, and a judge can be assigned to more than one division. - Individual Row Class for the tblDivisionJudge Table")> _
Public MustInherit Class cBaseDivisionJudge
Inherits FENRIZABaseClassItem
#Region "Private Variables"
''' <summary>
''' Set only when the constructor receives a cGlobal other than CourtDataLayer.GlobalsShared. While
''' it is Nothing, GlobalClass returns the shared instance.
''' </summary>
Protected _GlobalClass As cGlobal = Nothing
''' <summary>
''' Backing field for both ID and DivisionJudgeID. It is 0 until a key is assigned.
''' </summary>
Protected _DivisionJudgeID As Integer = 0
Protected _DivisionID As Integer = 0
Protected _JudgeID As Integer = 0
Protected _CaseLoadPercent As Decimal = 0
''' <summary>
''' The column description gives 0 for even and 1 for odd, but the field and its setter accept any
''' Int16.
''' </summary>
Protected _EvenOdd As Int16 = 0
Protected _AlphaValues As String = String.Empty
Protected _NumberCharacters As Integer = 0
Protected _AssignmentCounter As Integer = 0
Protected _CreateByUserID As Integer = 0
''' <summary>
''' CDate(Nothing) yields Date.MinValue, so CreateDate and ModifyDate start at that value rather
''' than at a null.
''' </summary>
Protected _CreateDate As Date = CDate(Nothing)
Protected _ModifyByUserID As Integer = 0
Protected _ModifyDate As Date = CDate(Nothing)
#End Region

#Region "Custom Declares"
#End Region

#Region "Global Pointer"
Public ReadOnly Property GlobalClass() As cGlobal
	Get
		' The fallback is evaluated on every read rather than cached. After Dispose clears
		' _GlobalClass, or when no private pointer was given, callers get whatever
		' CourtDataLayer.GlobalsShared holds at that moment.
		If _GlobalClass IsNot Nothing Then
			Return _GlobalClass
		Else
			Return CourtDataLayer.GlobalsShared
		End If
	End Get
End Property
#End Region

#Region "Constructors"
''' <summary>
''' MyBase.New receives pDB first. The instance then keeps pGlobal and pDB only when they are
''' non-null and differ from the shared objects. An instance built with the shared objects or with
''' Nothing therefore relies on the shared ones.
''' </summary>
Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
	MyBase.New(pDB)
	If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _
		_GlobalClass = pGlobal
	' _DB_ is inherited. It is reassigned here only for a private database handle, and Init runs
	' after it so Init sees the final handle.
	If (Not pDB Is CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then _DB_ = pDB
	Init()
End Sub

''' <summary>
''' VB calls the base class's parameterless constructor implicitly before Init runs. This leaves
''' _GlobalClass as Nothing, so GlobalClass returns the shared globals.
''' </summary>
Public Sub New()
	Init()
End Sub

Public Overrides Sub Init()
	' The base Init runs first, so the False assigned next is the value kept even if the base sets
	' _HasChildTable itself.
	MyBase.Init()
	Me._HasChildTable = False
End Sub
#End Region

#Region "Properties"
#Region "ID Property"
<System.ComponentModel.Bindable(False), _
	   System.ComponentModel.ListBindable(False), _
	   System.ComponentModel.Browsable(False), _
	   System.ComponentModel.Description("Parent Type Collection, if Available")> _
Public ReadOnly Overridable Property ParentDivisionJudges() As cDivisionJudges
	Get
		' CType throws InvalidCastException if ParentCollection holds some other collection type.
		' A Nothing parent comes back as Nothing.
		Return CType(Me.ParentCollection, cDivisionJudges)
	End Get
End Property
''' <summary>
''' Reads and writes the same field as DivisionJudgeID, but the setter skips ValueChanged and
''' DivisionJudgeIDChanged. Setting ID alone therefore goes unreported. Use DivisionJudgeID when the
''' change must be reported.
''' </summary>
Public Overrides Property ID() As Integer
	Get
		Return _DivisionJudgeID
	End Get
	Set(ByVal Value As Integer)
		_DivisionJudgeID = Value
	End Set
End Property
   ''' <summary>
   ''' Each Changed event in this class is raised only from its own property setter. It fires after
   ''' the new value is stored, only when the value differed, and only while _bSuppressDirty is
   ''' False, so handlers read the new value from the property.
   ''' </summary>
   <System.ComponentModel.Category("Field Change Events"), _
       System.ComponentModel.Description("Event fired when the value in the ""DivisionJudgeID"" property changes.")> _
   Public Event DivisionJudgeIDChanged As EventHandler
#End Region

<System.ComponentModel.Category("Field Change Events"), _
	 System.ComponentModel.Description("Event fired when the value in the ""DivisionID"" property changes.")> _
  Public Event DivisionIDChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), _
	 System.ComponentModel.Description("Event fired when the value in the ""JudgeID"" property changes.")> _
  Public Event JudgeIDChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), _
	 System.ComponentModel.Description("Event fired when the value in the ""CaseLoadPercent"" property changes.")> _
  Public Event CaseLoadPercentChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), _
 System.ComponentModel.Description("Event fired when the value in the ""EvenOdd"" property changes.")> _
  Public Event EvenOddChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), _
 System.ComponentModel.Description("Event fired when the value in the ""AlphaValues"" property changes.")> _
  Public Event AlphaValuesChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), _
 System.ComponentModel.Description("Event fired when the value in the ""NumberCharacters"" property changes.")> _
  Public Event NumberCharactersChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), _
 System.ComponentModel.Description("Event fired when the value in the ""AssignmentCounter"" property changes.")> _
  Public Event AssignmentCounterChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), _
	 System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
  Public Event CreateByUserIDChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), _
	 System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
  Public Event CreateDateChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), _
	 System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
  Public Event ModifyByUserIDChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), _
	 System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
  Public Event ModifyDateChanged As EventHandler

#Region "Field Properties"

#Region "DivisionJudgeID Property"
''' <summary>
''' Primary Key for the DivisionJudge Table
''' </summary>
''' <value>Int32(4)</value>
''' <remarks></remarks>
   <DBColumn(False, DbType.Int32, _
       ColumnName:="DivisionJudgeID", MaxLength:=4, PrimaryKey:=True, _
       NativeType:="int", DefaultValue:="", _
       Description:="Primary Key for the DivisionJudge Table", _
       OBTS:=False)> _
<System.ComponentModel.Category("Database Fields"), _
 System.ComponentModel.Description("Primary Key for the DivisionJudge Table")> _
Public Overridable Property DivisionJudgeID() As Integer
	Get
		Return _DivisionJudgeID
	End Get
	Set(ByVal Value As Integer)
		' Equal values fall through, so reassigning the current key neither calls ValueChanged nor
		' raises the event.
		If _DivisionJudgeID <> Value Then
			' ValueChanged is called before the assignment so that it receives the old value,
			' still in the field, alongside the new one.
			Me.ValueChanged("DivisionJudgeID", _DivisionJudgeID, Value)
			_DivisionJudgeID = Value
			If Not _bSuppressDirty Then RaiseEvent DivisionJudgeIDChanged(Me, EventArgs.Empty)
		End If
	End Set
End Property
#End Region

#Region "DivisionID Property"
''' <summary>
''' DivisionID from tblDivision
''' </summary>
''' <value>Int32(4)</value>
''' <remarks></remarks>
   <DBColumn(True, DbType.Int32, _
       ColumnName:="DivisionID", MaxLength:=4, PrimaryKey:=False, _
       NativeType:="int", DefaultValue:="((0))", _
       Description:="DivisionID from tblDivision", _
       OBTS:=False)> _
<System.ComponentModel.Category("Database Fields"), _
 System.ComponentModel.Description("DivisionID from tblDivision")> _
Public Overridable Property DivisionID() As Integer
	Get
		Return _DivisionID
	End Get
	Set(ByVal Value As Integer)
		' The field's starting value of 0 matches the column default ((0)), so a fresh instance
		' and a new row agree until a division is set.
		If _DivisionID <> Value Then
			Me.ValueChanged("DivisionID", _DivisionID, Value)
			_DivisionID = Value
			If Not _bSuppressDirty Then RaiseEvent DivisionIDChanged(Me, EventArgs.Empty)
		End If
	End Set
End Property
#End Region

#Region "JudgeID Property"
''' <summary>
''' PartyID from tblParty for PrimaryPartyType JDG
''' </summary>
''' <value>Int32(4)</value>
''' <remarks></remarks>
   <DBColumn(True, DbType.Int32, _
       ColumnName:="JudgeID", MaxLength:=4, PrimaryKey:=False, _
       NativeType:="int", DefaultValue:="((0))", _
       Description:="PartyID from tblParty for PrimaryPartyType JDG", _
       OBTS:=False)> _
<System.ComponentModel.Category("Database Fields"), _
 System.ComponentModel.Description("PartyID from tblParty for PrimaryPartyType JDG")> _
Public Overridable Property JudgeID() As Integer
	Get
		Return _JudgeID
	End Get
	Set(ByVal Value As Integer)
		' Only inequality is checked here. Nothing in this setter confirms that the ID belongs to
		' a party of type JDG, as the column description requires.
		If _JudgeID <> Value Then
			Me.ValueChanged("JudgeID", _JudgeID, Value)
			_JudgeID = Value
			If Not _bSuppressDirty Then RaiseEvent JudgeIDChanged(Me, EventArgs.Empty)
		End If
	End Set
End Property
#End Region

#Region "CaseLoadPercent Property"
''' <summary>
''' Case load percentage for Judge/Division Combo
''' </summary>
''' <value>Decimal(9)</value>
''' <remarks></remarks>
   <DBColumn(True, DbType.Decimal, _
       ColumnName:="CaseLoadPercent", MaxLength:=9, PrimaryKey:=False, _
       NativeType:="numeric", DefaultValue:="", _
       Description:="Case load percentage for Judge/Division Combo", _
       OBTS:=False)> _
<System.ComponentModel.Category("Database Fields"), _
 System.ComponentModel.Description("Case load percentage for Judge/Division Combo")> _
Public Overridable Property CaseLoadPercent() As Decimal
	Get
		Return _CaseLoadPercent
	End Get
	Set(ByVal Value As Decimal)
		' Decimal comparison ignores scale, so changing 0.5 to 0.50 counts as equal and calls
		' neither ValueChanged nor the event. The setter also does no range or precision check
		' against the numeric column.
		If _CaseLoadPercent <> Value Then
			Me.ValueChanged("CaseLoadPercent", _CaseLoadPercent, Value)
			_CaseLoadPercent = Value
			If Not _bSuppressDirty Then RaiseEvent CaseLoadPercentChanged(Me, EventArgs.Empty)
		End If
	End Set
End Property
#End Region

#Region "EvenOdd Property"
''' <summary>
''' Indicates if judge is assigned by even or odd case sequence number.  0 = Even, 1 = Odd
''' </summary>
''' <value>Int16(2)</value>
''' <remarks></remarks>
   <DBColumn(True, DbType.Int16, _
       ColumnName:="EvenOdd", MaxLength:=2, PrimaryKey:=False, _
       NativeType:="smallint", DefaultValue:="((0))", _
       Description:="Indicates if judge is assigned by even or odd case sequence number.  0 = Even, 1 = Odd", _
       OBTS:=False)> _
<System.ComponentModel.Category("Database Fields"), _
 System.ComponentModel.Description("Indicates if judge is assigned by even or odd case sequence number.  0 = Even, 1 = Odd")> _
Public Overridable Property EvenOdd() As Int16
	Get
		Return _EvenOdd
	End Get
	Set(ByVal Value As Int16)
		' No range check is made, so a value such as 2 is stored and reported like 0 or 1.
		If _EvenOdd <> Value Then
			Me.ValueChanged("EvenOdd", _EvenOdd, Value)
			_EvenOdd = Value
			If Not _bSuppressDirty Then RaiseEvent EvenOddChanged(Me, EventArgs.Empty)
		End If
	End Set
End Property
#End Region

#Region "AlphaValues Property"
''' <summary>
''' Indicates if judge is assigned by alpha characters (1st character of last name), i.e. defendant last name A-K and L-Z.
''' </summary>
''' <value>String(50)</value>
''' <remarks></remarks>
   <DBColumn(True, DbType.AnsiString, _
       ColumnName:="AlphaValues", MaxLength:=50, PrimaryKey:=False, _
       NativeType:="varchar", DefaultValue:="", _
       Description:="Indicates if judge is assigned by alpha characters (1st character of last name), i.e. defendant last name A-K and L-Z.", _
       OBTS:=False)> _
<System.ComponentModel.Category("Database Fields"), _
 System.ComponentModel.Description("Indicates if judge is assigned by alpha characters (1st character of last name), i.e. defendant last name A-K and L-Z.")> _
Public Overridable Property AlphaValues() As String
	Get
		Return _AlphaValues
	End Get
	Set(ByVal Value As String)
		' VB string comparison treats Nothing and an empty string as equal. Assigning Nothing
		' while the field is empty therefore does nothing.
		If _AlphaValues <> Value Then
			' The 50-character limit matches varchar(50) and is checked on the untrimmed input.
			' For example, 48 letters plus 3 trailing spaces (51 characters) throws, even though
			' the trimmed 48 would fit.
			If Value.Length > 50 Then _
				Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("AlphaValues", _AlphaValues, Value)
			' Leading and trailing spaces are removed before storing, so assigning " A-K " keeps
			' "A-K".
			_AlphaValues = Value.Trim
			If Not _bSuppressDirty Then RaiseEvent AlphaValuesChanged(Me, EventArgs.Empty)
		End If
	End Set
End Property
#End Region

#Region "NumberCharacters Property"
''' <summary>
''' Number characters to compare when assigning judge based on alpha assignment.  Defaults to 1 if not set.
''' </summary>
''' <value>Int32(4)</value>
''' <remarks></remarks>
   <DBColumn(True, DbType.Int32, _
       ColumnName:="NumberCharacters", MaxLength:=4, PrimaryKey:=False, _
       NativeType:="int", DefaultValue:="", _
       Description:="Number characters to compare when assigning judge based on alpha assignment.  Defaults to 1 if not set.", _
       OBTS:=False)> _
<System.ComponentModel.Category("Database Fields"), _
 System.ComponentModel.Description("Number characters to compare when assigning judge based on alpha assignment.  Defaults to 1 if not set.")> _
Public Overridable Property NumberCharacters() As Integer
	Get
		Return _NumberCharacters
	End Get
	Set(ByVal Value As Integer)
		' The field starts at 0, and this setter keeps whatever it is given, including 0 or
		' negative numbers. No default of 1 is applied here, despite what the column description
		' says.
		If _NumberCharacters <> Value Then
			Me.ValueChanged("NumberCharacters", _NumberCharacters, Value)
			_NumberCharacters = Value
			If Not _bSuppressDirty Then RaiseEvent NumberCharactersChanged(Me, EventArgs.Empty)
		End If
	End Set
End Property
#End Region

#Region "AssignmentCounter Property"
''' <summary>
''' Counter used for the counter system implementation of the judge assignment.
''' </summary>
''' <value>Int32(4)</value>
''' <remarks></remarks>
   <DBColumn(True, DbType.Int32, _
       ColumnName:="AssignmentCounter", MaxLength:=4, PrimaryKey:=False, _
       NativeType:="int", DefaultValue:="", _
       Description:="Counter used for the counter system implementation of the judge assignment.", _
       OBTS:=False)> _
<System.ComponentModel.Category("Database Fields"), _
 System.ComponentModel.Description("Counter used for the counter system implementation of the judge assignment.")> _
Public Overridable Property AssignmentCounter() As Integer
	Get
		Return _AssignmentCounter
	End Get
	Set(ByVal Value As Integer)
		' As in every setter, assigning the current value is skipped. Writing back an unchanged
		' counter raises no AssignmentCounterChanged.
		If _AssignmentCounter <> Value Then
			Me.ValueChanged("AssignmentCounter", _AssignmentCounter, Value)
			_AssignmentCounter = Value
			If Not _bSuppressDirty Then RaiseEvent AssignmentCounterChanged(Me, EventArgs.Empty)
		End If
	End Set
End Property
#End Region

#Region "CreateByUserID Property"
''' <summary>
''' Party ID that created this record
''' </summary>
''' <value>Int32(4)</value>
''' <remarks></remarks>
   <DBColumn(True, DbType.Int32, _
       ColumnName:="CreateByUserID", MaxLength:=4, PrimaryKey:=False, _
       NativeType:="int", DefaultValue:="((0))", _
       Description:="Party ID that created this record", _
       OBTS:=False)> _
<System.ComponentModel.Category("Database Fields"), _
 System.ComponentModel.Description("Party ID that created this record")> _
Public Overridable Property CreateByUserID() As Integer
	Get
		Return _CreateByUserID
	End Get
	Set(ByVal Value As Integer)
		' The setter only records what it is given. It does not fill in the current user itself.
		If _CreateByUserID <> Value Then
			Me.ValueChanged("CreateByUserID", _CreateByUserID, Value)
			_CreateByUserID = Value
			If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
		End If
	End Set
End Property
#End Region

#Region "CreateDate Property"
''' <summary>
''' The date/time this record was created.
''' </summary>
''' <value>Date(8)</value>
''' <remarks></remarks>
   <DBColumn(True, DbType.DateTime, _
       ColumnName:="CreateDate", MaxLength:=8, PrimaryKey:=False, _
       NativeType:="datetime", DefaultValue:="(getdate())", _
       Description:="The date/time this record was created.", _
       OBTS:=False)> _
<System.ComponentModel.Category("Database Fields"), _
 System.ComponentModel.Description("The date/time this record was created.")> _
Public Overridable Property CreateDate() As Date
	Get
		Return _CreateDate
	End Get
	Set(ByVal Value As Date)
		' Date comparison includes the time of day, so changing only the time counts as a change.
		' The column default getdate() is a database default and is not applied by this setter.
		If _CreateDate <> Value Then
			Me.ValueChanged("CreateDate", _CreateDate, Value)
			_CreateDate = Value
			If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
		End If
	End Set
End Property
#End Region

#Region "ModifyByUserID Property"
''' <summary>
''' Party ID that last modified this record.
''' </summary>
''' <value>Int32(4)</value>
''' <remarks></remarks>
   <DBColumn(True, DbType.Int32, _
       ColumnName:="ModifyByUserID", MaxLength:=4, PrimaryKey:=False, _
       NativeType:="int", DefaultValue:="((0))", _
       Description:="Party ID that last modified this record.", _
       OBTS:=False)> _
<System.ComponentModel.Category("Database Fields"), _
 System.ComponentModel.Description("Party ID that last modified this record.")> _
Public Overridable Property ModifyByUserID() As Integer
	Get
		Return _ModifyByUserID
	End Get
	Set(ByVal Value As Integer)
		' Same pattern as CreateByUserID. This setter does not fill in the modifying user; the
		' caller must supply it.
		If _ModifyByUserID <> Value Then
			Me.ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
			_ModifyByUserID = Value
			If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
		End If
	End Set
End Property
#End Region

#Region "ModifyDate Property"
''' <summary>
''' The last date/time this record was modified.
''' </summary>
''' <value>Date(8)</value>
''' <remarks></remarks>
   <DBColumn(True, DbType.DateTime, _
       ColumnName:="ModifyDate", MaxLength:=8, PrimaryKey:=False, _
       NativeType:="datetime", DefaultValue:="(getdate())", _
       Description:="The last date/time this record was modified.", _
       OBTS:=False)> _
<System.ComponentModel.Category("Database Fields"), _
 System.ComponentModel.Description("The last date/time this record was modified.")> _
Public Overridable Property ModifyDate() As Date
	Get
		Return _ModifyDate
	End Get
	Set(ByVal Value As Date)
		' As with CreateDate, a difference of a single tick triggers ValueChanged and
		' ModifyDateChanged.
		If _ModifyDate <> Value Then
			Me.ValueChanged("ModifyDate", _ModifyDate, Value)
			_ModifyDate = Value
			If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
		End If
	End Set
End Property
#End Region

#End Region

#End Region

#Region "Dispose Methods"
Protected Overrides Sub Dispose(ByVal disposing As Boolean)
	' Base disposal runs first, and then the private pointer is dropped. After disposal,
	' GlobalClass returns CourtDataLayer.GlobalsShared rather than Nothing.
	MyBase.Dispose(disposing)
	_GlobalClass = Nothing
End Sub
#End Region

End Class
