' Represents one row of tblStatuteFee as an abstract class, with one protected field per column
' and one overridable property per field. Each property setter works the same way. It does nothing
' when the new value equals the stored one. Otherwise it calls ValueChanged with the column name
' and the old and new values, stores the value, and raises that column's Changed event unless
' _bSuppressDirty is set. The string setters for the 50-character columns reject longer input
' before anything is recorded, and every string setter stores a trimmed value. The constructors
' keep a database and global object only when they differ from the shared CourtDataLayer ones, and
' both constructors finish by calling Init.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports System.ComponentModel

''' <summary>
''' The class is MustInherit, so only derived classes are created. The table attribute names
''' cStatuteFee and cStatuteFees as the item and collection classes, and ParentStatuteFees relies on
''' that collection type.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblStatuteFee", "Links default fee types to statutes to determine which fees are automatically assigned to a case when the statute is entered.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cStatuteFee", CollectionClassName:="cStatuteFees", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("Links default fee types to statutes to determine which fees are automatically assigned to a case when the statute is entered. - Individual Row Class for the tblStatuteFee Table")> _
Public MustInherit Class cBaseStatuteFee
	Inherits FENRIZABaseClassItem

	''' <summary>
	''' This stays Nothing unless the constructor is given a global object other than
	''' CourtDataLayer.GlobalsShared. Code should read GlobalClass instead of this field so it gets
	''' the shared fallback.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Both ID and StatuteFeeID use this field. Writes through ID skip ValueChanged and the
	''' StatuteFeeIDChanged event, while writes through StatuteFeeID do not.
	''' </summary>
	Protected _StatuteFeeID As Integer = 0
	Protected _StatuteID As Integer = 0
	Protected _FeeID As Integer = 0
	Protected _ReducedFeeID As Integer = 0
	Protected _DismissalFeeID As Integer = 0
	''' <summary>
	''' String fields start as String.Empty rather than Nothing. VB string comparison treats Nothing
	''' as equal to an empty string, so assigning Nothing to a still-empty field leaves the setter's
	''' If false and changes nothing.
	''' </summary>
	Protected _ReducedFeeAutoDispositionType As String = String.Empty
	Protected _DismissalFeeAutoDispositionType As String = String.Empty
	Protected _ReducedWaivedReason As String = String.Empty
	Protected _DismissedWaivedReason As String = String.Empty
	Protected _AddSequence As Integer = 0
	Protected _AutoAssess As Boolean = False
	Protected _AddToCase As Boolean = False
	Protected _AtDisposition As Boolean = False
	Protected _CourtActionTaken As String = String.Empty
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' CDate(Nothing) gives the default Date (January 1 of year 1, midnight), so a new object's
	''' dates hold that value until they are set or loaded.
	''' </summary>
	Protected _CreateDate As Date = CDate(Nothing)
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = CDate(Nothing)
	''' <summary>
	''' Unlike the other string columns, this one has no length check in its setter, which matches
	''' the column's MaxLength of -1.
	''' </summary>
	Protected _ConditionalCompares As String = String.Empty


    Public ReadOnly Property GlobalClass() As cGlobal
        Get
			' Returns the object-specific global when one was kept by the constructor, and
			' otherwise reads CourtDataLayer.GlobalsShared on every call. A later change to the
			' shared instance is therefore seen by objects that never received their own.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return CourtDataLayer.GlobalsShared
			End If
        End Get
    End Property

	''' <summary>
	''' Takes the database and global objects this row should use. Passing the shared instances or
	''' Nothing leaves the row on the shared defaults.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Storing only non-shared globals keeps _GlobalClass Nothing for the common case, so
		' GlobalClass falls through to the shared instance rather than pinning a reference to it.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
			_GlobalClass = pGlobal
		End If
        ' _DB_ is assigned only for a database object that is neither Nothing nor the shared one.
        ' This mirrors the global handling, after pDB has already been passed to the base
        ' constructor.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
		' Init runs last, after _GlobalClass and _DB_ are set, so an overriding Init in a derived
		' class can already use them.
		Init()
	End Sub

	''' <summary>
	''' Leaves _GlobalClass as Nothing, so GlobalClass always resolves to the shared global for
	''' objects built this way.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub

	''' <summary>
	''' Both constructors reach this. _HasChildTable is set after MyBase.Init, so False is the value
	''' that remains whatever the base routine sets.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		_HasChildTable = False
	End Sub

	''' <summary>
	''' Hidden from binding and property grids because it points to the owning collection, not to a
	''' column value.
	''' </summary>
	<Bindable(False),ListBindable(False)> _
	<Browsable(False)> _
	<Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentStatuteFees() As cStatuteFees
		Get
			' CType returns Nothing when ParentCollection is Nothing. It throws
			' InvalidCastException if the parent collection is some other type than cStatuteFees.
			Return CType(ParentCollection, cStatuteFees)
		End Get
	End Property

    ''' <summary>
    ''' Maps the base class's generic ID onto the primary key. The setter writes the field directly,
    ''' so it does not mark a change or raise StatuteFeeIDChanged.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _StatuteFeeID
        End Get
        Set(ByVal Value As Integer)
			_StatuteFeeID = Value
        End Set
    End Property


    ''' <summary>
    ''' Each Changed event below is raised only by its own property setter. That happens only when
    ''' the value actually differs and _bSuppressDirty is False. ValueChanged is still called while
    ''' events are suppressed.
    ''' </summary>
    <Description("Event fired when the value in the ""StatuteFeeID"" property changes."), _
     Category("Field Change Events")> _
    Public Event StatuteFeeIDChanged As EventHandler

    <Description("Event fired when the value in the ""StatuteID"" property changes."), _
     Category("Field Change Events")> _
    Public Event StatuteIDChanged As EventHandler

    <Description("Event fired when the value in the ""FeeID"" property changes."), _
     Category("Field Change Events")> _
    Public Event FeeIDChanged As EventHandler

    <Description("Event fired when the value in the ""ReducedFeeID"" property changes."), _
     Category("Field Change Events")> _
    Public Event ReducedFeeIDChanged As EventHandler

    <Description("Event fired when the value in the ""DismissalFeeID"" property changes."), _
     Category("Field Change Events")> _
    Public Event DismissalFeeIDChanged As EventHandler

    <Description("Event fired when the value in the ""ReducedFeeAutoDispositionType"" property changes."), _
     Category("Field Change Events")> _
    Public Event ReducedFeeAutoDispositionTypeChanged As EventHandler

    <Description("Event fired when the value in the ""DismissalFeeAutoDispositionType"" property changes."), _
     Category("Field Change Events")> _
    Public Event DismissalFeeAutoDispositionTypeChanged As EventHandler

    <Description("Event fired when the value in the ""ReducedWaivedReason"" property changes."), _
     Category("Field Change Events")> _
    Public Event ReducedWaivedReasonChanged As EventHandler

    <Description("Event fired when the value in the ""DismissedWaivedReason"" property changes."), _
     Category("Field Change Events")> _
    Public Event DismissedWaivedReasonChanged As EventHandler

    <Description("Event fired when the value in the ""AddSequence"" property changes."), _
     Category("Field Change Events")> _
    Public Event AddSequenceChanged As EventHandler

    <Description("Event fired when the value in the ""AutoAssess"" property changes."), _
     Category("Field Change Events")> _
    Public Event AutoAssessChanged As EventHandler

    <Description("Event fired when the value in the ""AddToCase"" property changes."), _
     Category("Field Change Events")> _
    Public Event AddToCaseChanged As EventHandler

    <Description("Event fired when the value in the ""AtDisposition"" property changes."), _
     Category("Field Change Events")> _
    Public Event AtDispositionChanged As EventHandler

    <Description("Event fired when the value in the ""CourtActionTaken"" property changes."), _
     Category("Field Change Events")> _
    Public Event CourtActionTakenChanged As EventHandler

    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
     Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    <Description("Event fired when the value in the ""CreateDate"" property changes."), _
     Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
     Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    <Description("Event fired when the value in the ""ModifyDate"" property changes."), _
     Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    <Description("Event fired when the value in the ""ConditionalCompares"" property changes."), _
     Category("Field Change Events")> _
    Public Event ConditionalComparesChanged As EventHandler


	''' <summary>
	''' This is the only column marked PrimaryKey. Its DBColumn first argument is False, while every
	''' other column here passes True.
	''' </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, DefaultValue:="", ColumnName:="StatuteFeeID", MaxLength:=4, Description:="Primary key/identity field for tblStatuteFee.", NativeType:="int", OBTS:=False)> _
    <Category("Database Fields")> _
    <Description("Primary key/identity field for tblStatuteFee.")> _
    Public Overridable Property StatuteFeeID() As Integer
		Get
			Return _StatuteFeeID
		End Get
		Set(ByVal Value As Integer)

			' ValueChanged is called before the field is overwritten so it receives both the old
			' and new values. For example, setting 12 over a stored 7 passes (7, 12) and then
			' stores 12, while setting 7 again does nothing.
			If _StatuteFeeID <> Value Then
				ValueChanged("StatuteFeeID", _StatuteFeeID, Value)
				_StatuteFeeID = Value
				If Not _bSuppressDirty Then
					RaiseEvent StatuteFeeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Holds the StatuteID from tblStatute that this fee link belongs to. The setter accepts any
	''' integer, including 0, which is also the column default.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="((0))", ColumnName:="StatuteID", MaxLength:=4, Description:="StatuteID from tblStatute to link default fee types to statutes.", NativeType:="int", OBTS:=False)> _
    <Category("Database Fields")> _
    <Description("StatuteID from tblStatute to link default fee types to statutes.")> _
    Public Overridable Property StatuteID() As Integer
		Get
			Return _StatuteID
		End Get
		Set(ByVal Value As Integer)

			If _StatuteID <> Value Then
				ValueChanged("StatuteID", _StatuteID, Value)
				_StatuteID = Value
				If Not _bSuppressDirty Then
					RaiseEvent StatuteIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Holds the fee added for the statute. The reduced and dismissal columns that follow hold
	''' alternative fee IDs for those outcomes.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="((0))", ColumnName:="FeeID", MaxLength:=4, Description:="FeeID from tblFee to link default fee types to statutes.", NativeType:="int", OBTS:=False)> _
    <Category("Database Fields")> _
    <Description("FeeID from tblFee to link default fee types to statutes.")> _
    Public Overridable Property FeeID() As Integer
		Get
			Return _FeeID
		End Get
		Set(ByVal Value As Integer)

			If _FeeID <> Value Then
				ValueChanged("FeeID", _FeeID, Value)
				_FeeID = Value
				If Not _bSuppressDirty Then
					RaiseEvent FeeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' A value of 0 is the default, and the setter does no lookup to check that the ID exists in
	''' tblFee.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="((0))", ColumnName:="ReducedFeeID", MaxLength:=4, Description:="FeeID for the reduced fee (if fee can be reduced)", NativeType:="int", OBTS:=False)> _
    <Category("Database Fields")> _
    <Description("FeeID for the reduced fee (if fee can be reduced)")> _
    Public Overridable Property ReducedFeeID() As Integer
		Get
			Return _ReducedFeeID
		End Get
		Set(ByVal Value As Integer)

			If _ReducedFeeID <> Value Then
				ValueChanged("ReducedFeeID", _ReducedFeeID, Value)
				_ReducedFeeID = Value
				If Not _bSuppressDirty Then
					RaiseEvent ReducedFeeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Set the same way as ReducedFeeID. 0 is the default, and the setter does no existence check.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="((0))", ColumnName:="DismissalFeeID", MaxLength:=4, Description:="FeeID for the dismissal fee (if charge can be dismissed)", NativeType:="int", OBTS:=False)> _
    <Category("Database Fields")> _
    <Description("FeeID for the dismissal fee (if charge can be dismissed)")> _
    Public Overridable Property DismissalFeeID() As Integer
		Get
			Return _DismissalFeeID
		End Get
		Set(ByVal Value As Integer)

			If _DismissalFeeID <> Value Then
				ValueChanged("DismissalFeeID", _DismissalFeeID, Value)
				_DismissalFeeID = Value
				If Not _bSuppressDirty Then
					RaiseEvent DismissalFeeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The four string columns with a 50-character limit, namely this one,
	''' DismissalFeeAutoDispositionType, ReducedWaivedReason and DismissedWaivedReason, all share
	''' the same setter order.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="""""", ColumnName:="ReducedFeeAutoDispositionType", MaxLength:=50, Description:="AutoDispositionType to use when charge is reduced.", NativeType:="varchar", OBTS:=False)> _
    <Category("Database Fields")> _
    <Description("AutoDispositionType to use when charge is reduced.")> _
    Public Overridable Property ReducedFeeAutoDispositionType() As String
		Get
			Return _ReducedFeeAutoDispositionType
		End Get
		Set(ByVal Value As String)

			' The comparison uses the untrimmed input against the trimmed stored value. For
			' example, if "ABC" is stored, setting "ABC " counts as a change, passes "ABC " to
			' ValueChanged and raises the event, yet the field still ends up as "ABC".
			If _ReducedFeeAutoDispositionType <> Value Then
				' The length is checked before trimming. A 52-character value with two leading
				' spaces is rejected even though it would fit in 50 characters once trimmed.
				If Value.Length > 50 Then
					' Nothing has been recorded or stored when this throws. GetCurrentMethod
					' inside a property setter reports the accessor name, here
					' set_ReducedFeeAutoDispositionType.
					Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				End If
				ValueChanged("ReducedFeeAutoDispositionType", _ReducedFeeAutoDispositionType, Value)
				_ReducedFeeAutoDispositionType = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent ReducedFeeAutoDispositionTypeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="""""", ColumnName:="DismissalFeeAutoDispositionType", MaxLength:=50, Description:="AutoDispositionType to use when charge is dismissed.", NativeType:="varchar", OBTS:=False)> _
    <Category("Database Fields")> _
    <Description("AutoDispositionType to use when charge is dismissed.")> _
    Public Overridable Property DismissalFeeAutoDispositionType() As String
		Get
			Return _DismissalFeeAutoDispositionType
		End Get
		Set(ByVal Value As String)

			' Same order as the reduced variant: compare, then check the length on the raw input,
			' then call ValueChanged, then store the trimmed value.
			If _DismissalFeeAutoDispositionType <> Value Then
				If Value.Length > 50 Then
					Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				End If
				ValueChanged("DismissalFeeAutoDispositionType", _DismissalFeeAutoDispositionType, Value)
				_DismissalFeeAutoDispositionType = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent DismissalFeeAutoDispositionTypeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The setter only stores this text. Whether it is empty or filled is read elsewhere to choose
	''' between deleting and waiving.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="""""", ColumnName:="ReducedWaivedReason", MaxLength:=50, Description:="WaivedReason to use when reducing initial fee.  If this is not populated, the initial fee will be deleted.  If this is populated, the initial fee will be waived with this reason.", NativeType:="varchar", OBTS:=False)> _
    <Category("Database Fields")> _
    <Description("WaivedReason to use when reducing initial fee.  If this is not populated, the initial fee will be deleted.  If this is populated, the initial fee will be waived with this reason.")> _
    Public Overridable Property ReducedWaivedReason() As String
		Get
			Return _ReducedWaivedReason
		End Get
		Set(ByVal Value As String)

			If _ReducedWaivedReason <> Value Then
				If Value.Length > 50 Then
					Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				End If
				ValueChanged("ReducedWaivedReason", _ReducedWaivedReason, Value)
				_ReducedWaivedReason = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent ReducedWaivedReasonChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="""""", ColumnName:="DismissedWaivedReason", MaxLength:=50, Description:="WaivedReason to use when dismissing initial fee.  If this is not populated, the initial fee will be deleted.  If this is populated, the initial fee will be waived with this reason.", NativeType:="varchar", OBTS:=False)> _
    <Category("Database Fields")> _
    <Description("WaivedReason to use when dismissing initial fee.  If this is not populated, the initial fee will be deleted.  If this is populated, the initial fee will be waived with this reason.")> _
    Public Overridable Property DismissedWaivedReason() As String
		Get
			Return _DismissedWaivedReason
		End Get
		Set(ByVal Value As String)

			' Leading and trailing spaces count toward the 50-character limit but are removed
			' before storing.
			If _DismissedWaivedReason <> Value Then
				If Value.Length > 50 Then
					Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				End If
				ValueChanged("DismissedWaivedReason", _DismissedWaivedReason, Value)
				_DismissedWaivedReason = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent DismissedWaivedReasonChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' No range check is applied, so negative numbers and duplicate sequence values across rows are
	''' accepted as they are.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="((0))", ColumnName:="AddSequence", MaxLength:=4, Description:="Order in which the fee should be added to the charge.", NativeType:="int", OBTS:=False)> _
    <Category("Database Fields")> _
    <Description("Order in which the fee should be added to the charge.")> _
    Public Overridable Property AddSequence() As Integer
		Get
			Return _AddSequence
		End Get
		Set(ByVal Value As Integer)

			If _AddSequence <> Value Then
				ValueChanged("AddSequence", _AddSequence, Value)
				_AddSequence = Value
				If Not _bSuppressDirty Then
					RaiseEvent AddSequenceChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The Boolean setters follow the same compare, ValueChanged, store and raise pattern, with no
	''' validation because every Boolean is an allowed value.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, DefaultValue:="((0))", ColumnName:="AutoAssess", MaxLength:=1, Description:="Indicates if the fee should auto-assess when added to the case.", NativeType:="bit", OBTS:=False)> _
    <Category("Database Fields")> _
    <Description("Indicates if the fee should auto-assess when added to the case.")> _
    Public Overridable Property AutoAssess() As Boolean
		Get
			Return _AutoAssess
		End Get
		Set(ByVal Value As Boolean)

			If _AutoAssess <> Value Then
				ValueChanged("AutoAssess", _AutoAssess, Value)
				_AutoAssess = Value
				If Not _bSuppressDirty Then
					RaiseEvent AutoAssessChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Stored independently of AutoAssess and AtDisposition. The setters do not enforce any
	''' combination of the three flags.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, DefaultValue:="((0))", ColumnName:="AddToCase", MaxLength:=1, Description:="Indicates if the fee should be added to the case when the statute is entered.", NativeType:="bit", OBTS:=False)> _
    <Category("Database Fields")> _
    <Description("Indicates if the fee should be added to the case when the statute is entered.")> _
    Public Overridable Property AddToCase() As Boolean
		Get
			Return _AddToCase
		End Get
		Set(ByVal Value As Boolean)

			If _AddToCase <> Value Then
				ValueChanged("AddToCase", _AddToCase, Value)
				_AddToCase = Value
				If Not _bSuppressDirty Then
					RaiseEvent AddToCaseChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' This Boolean column's DefaultValue is empty, while AutoAssess and AddToCase use "((0))". The
	''' field itself still starts as False.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, DefaultValue:="", ColumnName:="AtDisposition", MaxLength:=1, Description:="Assess Fee at disposition instead of when statute is added to case.", NativeType:="bit", OBTS:=False)> _
    <Category("Database Fields")> _
    <Description("Assess Fee at disposition instead of when statute is added to case.")> _
    Public Overridable Property AtDisposition() As Boolean
		Get
			Return _AtDisposition
		End Get
		Set(ByVal Value As Boolean)

			If _AtDisposition <> Value Then
				ValueChanged("AtDisposition", _AtDisposition, Value)
				_AtDisposition = Value
				If Not _bSuppressDirty Then
					RaiseEvent AtDispositionChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The setter does not tie this value to AtDisposition. It can be set whether or not
	''' AtDisposition is True.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="""""", ColumnName:="CourtActionTaken", MaxLength:=50, Description:="If adding fees at disposition, disposition that the fee is applicable for.", NativeType:="varchar", OBTS:=False)> _
    <Category("Database Fields")> _
    <Description("If adding fees at disposition, disposition that the fee is applicable for.")> _
    Public Overridable Property CourtActionTaken() As String
		Get
			Return _CourtActionTaken
		End Get
		Set(ByVal Value As String)

			' The same 50-character check on the raw input as the other limited strings. The
			' trimmed value is what gets stored.
			If _CourtActionTaken <> Value Then
				If Value.Length > 50 Then
					Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				End If
				ValueChanged("CourtActionTaken", _CourtActionTaken, Value)
				_CourtActionTaken = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent CourtActionTakenChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The audit user and date columns are plain settable properties. Nothing in this class fills
	''' them in automatically, so any caller that writes them goes through ValueChanged.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="((0))", ColumnName:="CreateByUserID", MaxLength:=4, Description:="Party ID that created this record.", NativeType:="int", OBTS:=False)> _
    <Category("Database Fields")> _
    <Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)

			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The database default is getdate(), but the in-memory field starts at the default Date until
	''' a value is loaded or assigned.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, DefaultValue:="(getdate())", ColumnName:="CreateDate", MaxLength:=8, Description:="The date/time this record was created.", NativeType:="datetime", OBTS:=False)> _
    <Category("Database Fields")> _
    <Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)

			' Date inequality compares the full date and time, so a value differing only in
			' milliseconds still counts as a change.
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Set like CreateByUserID, with no check that the ID refers to an existing party.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="((0))", ColumnName:="ModifyByUserID", MaxLength:=4, Description:="Party ID that last modified this record.", NativeType:="int", OBTS:=False)> _
    <Category("Database Fields")> _
    <Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)

			If _ModifyByUserID <> Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Same handling as CreateDate: a full date-time comparison and no automatic timestamping in
	''' this class.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, DefaultValue:="(getdate())", ColumnName:="ModifyDate", MaxLength:=8, Description:="The last date/time this record was modified.", NativeType:="datetime", OBTS:=False)> _
    <Category("Database Fields")> _
    <Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)

			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The setter stores this expression text without parsing it or checking its delimiters,
	''' operators or parentheses. A malformed compare string is accepted here and only matters to
	''' whatever code evaluates it.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="""""", ColumnName:="ConditionalCompares", MaxLength:=-1, Description:="] delimited string of compares that need to return true in order for the statute fee to be addedd. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue." & vbCrLf & "FieldName is the fieldname on the autodocket object OR ParentCase.FieldName.  FieldType is integer, string, decimal, datetime, date, boolean.  FieldCompareType is <, <=, >, >= , =, <>.  FieldValue is a value...Globals can be used  for the FieldValue in the following manner...Global.CollectionName(ID).FieldName where ID is an integer.  You can substitute ParentCase.FieldName or Item.FieldName for the ID. You may join your compares with logic Conjunctions (AND or OR) and group your clauses with ().", NativeType:="varchar", OBTS:=False)> _
    <Category("Database Fields")> _
    <Description("] delimited string of compares that need to return true in order for the statute fee to be added. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue." & vbCrLf & "FieldName is the fieldname on the autodocket object OR ParentCase.FieldName.  FieldType is integer, string, decimal, datetime, date, boolean.  FieldCompareType is <, <=, >, >= , =, <>.  FieldValue is a value...Globals can be used  for the FieldValue in the following manner...Global.CollectionName(ID).FieldName where ID is an integer.  You can substitute ParentCase.FieldName or Item.FieldName for the ID. You may join your compares with logic Conjunctions (AND or OR) and group your clauses with ().")> _
    Public Overridable Property ConditionalCompares() As String
		Get
			Return _ConditionalCompares
		End Get
		Set(ByVal Value As String)

			' The comparison happens before trimming, and there is no length check. Trailing
			' spaces alone can therefore trigger ValueChanged and the event while the stored text
			' stays the same.
			If _ConditionalCompares <> Value Then
				ValueChanged("ConditionalCompares", _ConditionalCompares, Value)
				_ConditionalCompares = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent ConditionalComparesChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

    ''' <summary>
    ''' The base disposal runs first, then the object-specific global reference is released. After
    ''' disposal, GlobalClass falls back to CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub
End Class
