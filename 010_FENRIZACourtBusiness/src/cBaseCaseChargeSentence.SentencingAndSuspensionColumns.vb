' Holds the sentencing, license-restriction, suspension, verdict, audit and related column values
' of a case charge sentence record as change-tracked properties, each backed by a private field
' and tagged with a DBColumn attribute giving its column name, database type, size and database
' default. Every setter follows one sequence: compare with the stored value, stop if equal, report
' the old and new value through ValueChanged, store the new value, then raise that property's own
' Changed event unless _bSuppressDirty is set. The string setters add two steps: they turn Nothing
' into an empty string and reject anything over 50 characters, then store the trimmed text.
' Because all these setters read the same _bSuppressDirty flag, setting it silences every Changed
' event here at once, while the ValueChanged calls and the assignments still happen.
Imports FENRIZA.Utility
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

Partial Public MustInherit Class cBaseCaseChargeSentence
    Inherits FENRIZABaseClassItem

#Region " API Implementation "

#Region " Properties "

''' <summary>
''' Holds years only. Years, months and days of the restriction are kept in three separate fields
''' and nothing carries one into another, so 18 months stays 18 months rather than becoming 1 year
''' and 6 months.
''' </summary>
Private _OBTSLicenseRestrictedYears As Integer
''' <summary>
''' MaxLength 4 is the byte size of a SQL int, not a digit count, and the setter checks no range, so
''' any Int32, negatives included, is accepted. The ((0)) default is a SQL Server column default;
''' this code does not apply it, and the field starts at 0 only because Integer does.
''' </summary>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Formatted for OBTS, Number of Years the License will be restricted", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSLicenseRestrictedYears")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Formatted for OBTS, Number of Years the License will be restricted")> _
Public Overridable Property OBTSLicenseRestrictedYears() As Integer
Get
Return _OBTSLicenseRestrictedYears
End Get
Set(ByVal Value As Integer)
' The equality test comes first, so assigning the current value again is a no-op: there is no
' ValueChanged call and no event.
If _OBTSLicenseRestrictedYears <> Value Then
	' ValueChanged is called before the field is overwritten, so it receives the previous value as
	' its second argument and the new one as its third. Moving this call below the assignment
	' would pass the new value twice.
	ValueChanged("OBTSLicenseRestrictedYears", _OBTSLicenseRestrictedYears, Value)
	_OBTSLicenseRestrictedYears = Value
	' _bSuppressDirty gates only the event. The value is still stored and ValueChanged still runs
	' while suppression is on.
	If Not _bSuppressDirty Then
		RaiseEvent OBTSLicenseRestrictedYearsChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' Months are stored as given: 14 is not reduced to 1 year 2 months, so a consumer that needs a
''' total restriction length must combine the three fields itself.
''' </summary>
Private _OBTSLicenseRestrictedMonths As Integer
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Formatted for OBTS, Number of Months the License will be restricted", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSLicenseRestrictedMonths")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Formatted for OBTS, Number of Months the License will be restricted")> _
Public Overridable Property OBTSLicenseRestrictedMonths() As Integer
Get
Return _OBTSLicenseRestrictedMonths
End Get
Set(ByVal Value As Integer)
If _OBTSLicenseRestrictedMonths <> Value Then
	ValueChanged("OBTSLicenseRestrictedMonths", _OBTSLicenseRestrictedMonths, Value)
	_OBTSLicenseRestrictedMonths = Value
	If Not _bSuppressDirty Then
		' Handlers receive EventArgs.Empty, so they must read the new value back from the
		' property, because the event itself carries neither the old nor the new value.
		RaiseEvent OBTSLicenseRestrictedMonthsChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' Days are kept apart from the years and months above with the same rules: no range check, no
''' carrying, and a starting value of 0.
''' </summary>
Private _OBTSLicenseRestrictedDays As Integer
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Formatted for OBTS, Number of Days the License will be restricted", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSLicenseRestrictedDays")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Formatted for OBTS, Number of Days the License will be restricted")> _
Public Overridable Property OBTSLicenseRestrictedDays() As Integer
Get
Return _OBTSLicenseRestrictedDays
End Get
Set(ByVal Value As Integer)
If _OBTSLicenseRestrictedDays <> Value Then
	ValueChanged("OBTSLicenseRestrictedDays", _OBTSLicenseRestrictedDays, Value)
	_OBTSLicenseRestrictedDays = Value
	If Not _bSuppressDirty Then
		RaiseEvent OBTSLicenseRestrictedDaysChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' A plain day count with no lower bound. Zero is both the field's initial value and the declared
''' database default, so an unset record and an explicit zero cannot be told apart here.
''' </summary>
Private _FailureTermDays As Integer
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Number of Days before Term is considered a failure", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FailureTermDays")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Number of Days before Term is considered a failure")> _
Public Overridable Property FailureTermDays() As Integer
Get
Return _FailureTermDays
End Get
Set(ByVal Value As Integer)
If _FailureTermDays <> Value Then
	ValueChanged("FailureTermDays", _FailureTermDays, Value)
	_FailureTermDays = Value
	If Not _bSuppressDirty Then
		RaiseEvent FailureTermDaysChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' Although its column description calls it an indicator, it is an Int32, and nothing here limits
''' it to 0 and 1; any integer is stored.
''' </summary>
Private _FailureTermCreditTimeServed As Integer
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Credit from time Served indicator", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FailureTermCreditTimeServed")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Credit from time Served indicator")> _
Public Overridable Property FailureTermCreditTimeServed() As Integer
Get
Return _FailureTermCreditTimeServed
End Get
Set(ByVal Value As Integer)
If _FailureTermCreditTimeServed <> Value Then
	ValueChanged("FailureTermCreditTimeServed", _FailureTermCreditTimeServed, Value)
	_FailureTermCreditTimeServed = Value
	If Not _bSuppressDirty Then
		RaiseEvent FailureTermCreditTimeServedChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' Starts as False. Its DBColumn declares no default expression, unlike IsDocketed below, which
''' declares ((0)).
''' </summary>
Private _GuidelinesWaived As Boolean
<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates that the normal guidelines for the citation have been waived.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="GuidelinesWaived")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Indicates that the normal guidelines for the citation have been waived.")> _
Public Overridable Property GuidelinesWaived() As Boolean
Get
Return _GuidelinesWaived
End Get
Set(ByVal Value As Boolean)
' The Boolean <> test means setting the flag to the state it already has raises nothing; only a
' real flip reaches ValueChanged and the event.
If _GuidelinesWaived <> Value Then
	ValueChanged("GuidelinesWaived", _GuidelinesWaived, Value)
	_GuidelinesWaived = Value
	If Not _bSuppressDirty Then
		RaiseEvent GuidelinesWaivedChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' A separate flag with no link to the license restriction or suspension fields; setting it changes
''' none of them.
''' </summary>
Private _DLReExam As Boolean
<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Drivers License Re-Examination requried flag", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DLReExam")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Drivers License Re-Examination requried flag")> _
Public Overridable Property DLReExam() As Boolean
Get
Return _DLReExam
End Get
Set(ByVal Value As Boolean)
If _DLReExam <> Value Then
	ValueChanged("DLReExam", _DLReExam, Value)
	_DLReExam = Value
	If Not _bSuppressDirty Then
		RaiseEvent DLReExamChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' Its column description ties it to autodocketing. The setter allows it to go back from True to
''' False like any other change and raises IsDocketedChanged either way.
''' </summary>
Private _IsDocketed As Boolean
<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Helper for Autodocketing related to a charge, indicates that this charge has already been autodocketed.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="IsDocketed")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Helper for Autodocketing related to a charge, indicates that this charge has already been autodocketed.")> _
Public Overridable Property IsDocketed() As Boolean
Get
Return _IsDocketed
End Get
Set(ByVal Value As Boolean)
If _IsDocketed <> Value Then
	ValueChanged("IsDocketed", _IsDocketed, Value)
	_IsDocketed = Value
	If Not _bSuppressDirty Then
		RaiseEvent IsDocketedChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' A plain Boolean, so it has only two states; the setter attaches no meaning to either one beyond
''' storing it and raising DocketSentencingChangesOnlyChanged.
''' </summary>
Private _DocketSentencingChangesOnly As Boolean
<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate how to docket sentencing changes", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DocketSentencingChangesOnly")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Flag to indicate how to docket sentencing changes")> _
Public Overridable Property DocketSentencingChangesOnly() As Boolean
Get
Return _DocketSentencingChangesOnly
End Get
Set(ByVal Value As Boolean)
If _DocketSentencingChangesOnly <> Value Then
	ValueChanged("DocketSentencingChangesOnly", _DocketSentencingChangesOnly, Value)
	_DocketSentencingChangesOnly = Value
	If Not _bSuppressDirty Then
		RaiseEvent DocketSentencingChangesOnlyChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' An unlinked record reads 0, which is both the field's start value and the declared default. The
''' setter does not check that the ID refers to an existing process action.
''' </summary>
Private _CaseProcessActionID As Integer
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to tblCaseProcessAction, indicates this charge caused the particular process action.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseProcessActionID")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Link to tblCaseProcessAction, indicates this charge caused the particular process action.")> _
Public Overridable Property CaseProcessActionID() As Integer
Get
Return _CaseProcessActionID
End Get
Set(ByVal Value As Integer)
If _CaseProcessActionID <> Value Then
	ValueChanged("CaseProcessActionID", _CaseProcessActionID, Value)
	_CaseProcessActionID = Value
	If Not _bSuppressDirty Then
		RaiseEvent CaseProcessActionIDChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' Starts at 0 and changes only through this setter, which stores whatever ID it is given without
''' lookup or validation.
''' </summary>
Private _SentencingJudgeID As Integer
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="JudgeID of sentencing judge.  Should default to the JudgeID on the case.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="SentencingJudgeID")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("JudgeID of sentencing judge.  Should default to the JudgeID on the case.")> _
Public Overridable Property SentencingJudgeID() As Integer
Get
Return _SentencingJudgeID
End Get
Set(ByVal Value As Integer)
If _SentencingJudgeID <> Value Then
	ValueChanged("SentencingJudgeID", _SentencingJudgeID, Value)
	_SentencingJudgeID = Value
	If Not _bSuppressDirty Then
		RaiseEvent SentencingJudgeIDChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' Until first assigned, this field is Nothing, so the getter can return Nothing even though the
''' setter never stores it.
''' </summary>
Private _Commitment As String
<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Type of commitment", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Commitment")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Type of commitment")> _
Public Overridable Property Commitment() As String
Get
Return _Commitment
End Get
Set(ByVal Value As String)
' VB string <> treats Nothing and an empty string as equal, so assigning Nothing while the field
' is empty or still Nothing is a no-op. Assigning Nothing over non-empty text passes this test and
' is then turned into an empty string.
If _Commitment <> Value Then
	If Value Is Nothing Then Value = String.Empty
	' The 50-character limit matches MaxLength in the attribute and is checked before trimming.
	' For example, 48 letters plus 3 trailing spaces (51 characters) throws, even though the text
	' would fit once trimmed.
	If Value.Length > 50 Then
		' Inside a property setter, GetCurrentMethod reports the accessor name, here
		' set_Commitment, so the exception names the table and the setter that rejected the value.
		' The field and events are untouched when this throws.
		Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
	End If
	ValueChanged("Commitment", _Commitment, Value)
	' Only the trimmed text is kept, so leading and trailing spaces never reach the field. Because
	' the length check has already run, trimming cannot rescue an over-long value.
	_Commitment = Value.Trim
	If Not _bSuppressDirty Then
		RaiseEvent CommitmentChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' The column description points to the JuvenileFollowedBy lookup group, but the setter accepts any
''' string of up to 50 characters without checking it against that list.
''' </summary>
Private _FollowedBy As String
<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="tblLookup.LookupGroup = 'JuvenileFollowedBy'", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FollowedBy")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("tblLookup.LookupGroup = 'JuvenileFollowedBy'")> _
Public Overridable Property FollowedBy() As String
Get
Return _FollowedBy
End Get
Set(ByVal Value As String)
If _FollowedBy <> Value Then
	If Value Is Nothing Then Value = String.Empty
	If Value.Length > 50 Then
		' This is the same exception as in Commitment, but its method name argument here resolves
		' to set_FollowedBy, so callers can tell which column overflowed.
		Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
	End If
	ValueChanged("FollowedBy", _FollowedBy, Value)
	_FollowedBy = Value.Trim
	If Not _bSuppressDirty Then
		RaiseEvent FollowedByChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' This flag and the AlternativeCourtSanction and NonJudicial flags below are independent Booleans,
''' so nothing stops all three from being True at once.
''' </summary>
Private _JudicialWarning As Boolean
<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Judicial warning flag", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="JudicialWarning")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Judicial warning flag")> _
Public Overridable Property JudicialWarning() As Boolean
Get
Return _JudicialWarning
End Get
Set(ByVal Value As Boolean)
If _JudicialWarning <> Value Then
	ValueChanged("JudicialWarning", _JudicialWarning, Value)
	_JudicialWarning = Value
	If Not _bSuppressDirty Then
		RaiseEvent JudicialWarningChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

Private _AlternativeCourtSanction As Boolean
<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Alternate court sanctions flag", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AlternativeCourtSanction")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Alternate court sanctions flag")> _
Public Overridable Property AlternativeCourtSanction() As Boolean
Get
Return _AlternativeCourtSanction
End Get
Set(ByVal Value As Boolean)
If _AlternativeCourtSanction <> Value Then
	ValueChanged("AlternativeCourtSanction", _AlternativeCourtSanction, Value)
	_AlternativeCourtSanction = Value
	If Not _bSuppressDirty Then
		RaiseEvent AlternativeCourtSanctionChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' Starts as False like every Boolean here, with no default expression declared for the column.
''' </summary>
Private _NonJudicial As Boolean
<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="non judicial flag", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="NonJudicial")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("non judicial flag")> _
Public Overridable Property NonJudicial() As Boolean
Get
Return _NonJudicial
End Get
Set(ByVal Value As Boolean)
If _NonJudicial <> Value Then
	ValueChanged("NonJudicial", _NonJudicial, Value)
	_NonJudicial = Value
	If Not _bSuppressDirty Then
		RaiseEvent NonJudicialChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' Date is a value type, so an unset verdict date reads as Date.MinValue (1 January 0001) rather
''' than Nothing, and assigning Nothing in VB yields the same value. Code testing for a missing date
''' must compare against it.
''' </summary>
Private _VerdictDate As Date
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the Verdict was made", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="VerdictDate")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Date the Verdict was made")> _
Public Overridable Property VerdictDate() As Date
Get
Return _VerdictDate
End Get
Set(ByVal Value As Date)
' Date <> compares the full date and time, so the same day with a different time of day counts as
' a change and raises VerdictDateChanged.
If _VerdictDate <> Value Then
	ValueChanged("VerdictDate", _VerdictDate, Value)
	_VerdictDate = Value
	If Not _bSuppressDirty Then
		RaiseEvent VerdictDateChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' This flag and ChildRestraintSchool are separate Booleans with no rule between them, so both
''' school elections can be True together.
''' </summary>
Private _IDISchool As Boolean
<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates IDI School Election", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="IDISchool")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Indicates IDI School Election")> _
Public Overridable Property IDISchool() As Boolean
Get
Return _IDISchool
End Get
Set(ByVal Value As Boolean)
If _IDISchool <> Value Then
	ValueChanged("IDISchool", _IDISchool, Value)
	_IDISchool = Value
	If Not _bSuppressDirty Then
		RaiseEvent IDISchoolChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

Private _ChildRestraintSchool As Boolean
<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates Child Restraint School Election", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ChildRestraintSchool")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Indicates Child Restraint School Election")> _
Public Overridable Property ChildRestraintSchool() As Boolean
Get
Return _ChildRestraintSchool
End Get
Set(ByVal Value As Boolean)
If _ChildRestraintSchool <> Value Then
	ValueChanged("ChildRestraintSchool", _ChildRestraintSchool, Value)
	_ChildRestraintSchool = Value
	If Not _bSuppressDirty Then
		RaiseEvent ChildRestraintSchoolChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' An audit column, but this setter treats it like any other field: assigning it later overwrites
''' the creator and raises CreateByUserIDChanged.
''' </summary>
Private _CreateByUserID As Integer
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Party ID that created this record.")> _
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

Private _CreateDate As Date
''' <summary>
''' (getdate()) is a SQL Server default expression for the column. This code does not apply it, so
''' in memory the field stays Date.MinValue until something assigns it.
''' </summary>
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("The date/time this record was created.")> _
Public Overridable Property CreateDate() As Date
Get
Return _CreateDate
End Get
Set(ByVal Value As Date)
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
''' Nothing in this class updates ModifyByUserID or ModifyDate when other properties change; they
''' move only when assigned directly.
''' </summary>
Private _ModifyByUserID As Integer
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Party ID that last modified this record.")> _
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

Private _ModifyDate As Date
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("The last date/time this record was modified.")> _
Public Overridable Property ModifyDate() As Date
Get
Return _ModifyDate
End Get
Set(ByVal Value As Date)
If _ModifyDate <> Value Then
	' Like every setter here, this reports through ValueChanged, so changing the modify date is
	' itself recorded as a change.
	ValueChanged("ModifyDate", _ModifyDate, Value)
	_ModifyDate = Value
	If Not _bSuppressDirty Then
		RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' Unlike the other ID columns, its DBColumn default is empty rather than ((0)), yet the field
''' still starts at 0, as every Integer does.
''' </summary>
Private _DispositionJudgeID As Integer
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Foreign key to tblParty for party type of JUDGE.  Stores the disposition judge for the case charge Court Phase.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DispositionJudgeID")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Foreign key to tblParty for party type of JUDGE.  Stores the disposition judge for the case charge Court Phase.")> _
Public Overridable Property DispositionJudgeID() As Integer
Get
Return _DispositionJudgeID
End Get
Set(ByVal Value As Integer)
If _DispositionJudgeID <> Value Then
	ValueChanged("DispositionJudgeID", _DispositionJudgeID, Value)
	_DispositionJudgeID = Value
	If Not _bSuppressDirty Then
		RaiseEvent DispositionJudgeIDChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' Marked Obsolete because the column has no description, so any code that reads or writes
''' BookingNumber is flagged as using an obsolete member at build time. Otherwise it follows the
''' same rules as the other string properties.
''' </summary>
Private _BookingNumber As String
<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BookingNumber")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
<System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
Public Overridable Property BookingNumber() As String
Get
Return _BookingNumber
End Get
Set(ByVal Value As String)
If _BookingNumber <> Value Then
	If Value Is Nothing Then Value = String.Empty
	If Value.Length > 50 Then
		Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
	End If
	ValueChanged("BookingNumber", _BookingNumber, Value)
	_BookingNumber = Value.Trim
	If Not _bSuppressDirty Then
		RaiseEvent BookingNumberChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' Despite the "Length" in its name, this is a text code, not a number, and it gets the same
''' Nothing-to-empty, 50-character and trimming rules as the other strings.
''' </summary>
Private _CommunityControlLengthCode As String
<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CommunityControlLengthCode")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
<System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
Public Overridable Property CommunityControlLengthCode() As String
Get
Return _CommunityControlLengthCode
End Get
Set(ByVal Value As String)
If _CommunityControlLengthCode <> Value Then
	If Value Is Nothing Then Value = String.Empty
	If Value.Length > 50 Then
		Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
	End If
	ValueChanged("CommunityControlLengthCode", _CommunityControlLengthCode, Value)
	_CommunityControlLengthCode = Value.Trim
	If Not _bSuppressDirty Then
		RaiseEvent CommunityControlLengthCodeChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' Also flagged Obsolete for its missing description. It starts at Date.MinValue, and no rule
''' orders it against ConfinementStartDate or the verdict date.
''' </summary>
Private _ProbationStartDate As Date
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ProbationStartDate")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
<System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
Public Overridable Property ProbationStartDate() As Date
Get
Return _ProbationStartDate
End Get
Set(ByVal Value As Date)
If _ProbationStartDate <> Value Then
	ValueChanged("ProbationStartDate", _ProbationStartDate, Value)
	_ProbationStartDate = Value
	If Not _bSuppressDirty Then
		RaiseEvent ProbationStartDateChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' Set independently of ProbationStartDate; either one may be set while the other still reads
''' Date.MinValue.
''' </summary>
Private _ConfinementStartDate As Date
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ConfinementStartDate")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
<System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
Public Overridable Property ConfinementStartDate() As Date
Get
Return _ConfinementStartDate
End Get
Set(ByVal Value As Date)
If _ConfinementStartDate <> Value Then
	ValueChanged("ConfinementStartDate", _ConfinementStartDate, Value)
	_ConfinementStartDate = Value
	If Not _bSuppressDirty Then
		RaiseEvent ConfinementStartDateChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' Decimal holds the amount exactly, and the setter accepts zero and negative amounts alike.
''' </summary>
Private _RestitutionAmountSentencing As Decimal
<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="RestitutionAmount not collected in this system but is still reportable.  ", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="RestitutionAmountSentencing")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("RestitutionAmount not collected in this system but is still reportable.  ")> _
Public Overridable Property RestitutionAmountSentencing() As Decimal
Get
Return _RestitutionAmountSentencing
End Get
Set(ByVal Value As Decimal)
' Decimal <> compares by numeric value, so 10.5 and 10.50 are equal, and assigning one over the
' other raises nothing.
If _RestitutionAmountSentencing <> Value Then
	ValueChanged("RestitutionAmountSentencing", _RestitutionAmountSentencing, Value)
	_RestitutionAmountSentencing = Value
	If Not _bSuppressDirty Then
		RaiseEvent RestitutionAmountSentencingChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>
''' No check keeps this start date before DLSuspensionEndDate. Each date is set on its own, and
''' either may still be Date.MinValue.
''' </summary>
Private _DLSuspensionStartDate As Date
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Start of DL suspension", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DLSuspensionStartDate")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Start of DL suspension")> _
Public Overridable Property DLSuspensionStartDate() As Date
Get
Return _DLSuspensionStartDate
End Get
Set(ByVal Value As Date)
If _DLSuspensionStartDate <> Value Then
	ValueChanged("DLSuspensionStartDate", _DLSuspensionStartDate, Value)
	_DLSuspensionStartDate = Value
	If Not _bSuppressDirty Then
		RaiseEvent DLSuspensionStartDateChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

Private _DLSuspensionEndDate As Date
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="End of DL suspension", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DLSuspensionEndDate")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("End of DL suspension")> _
Public Overridable Property DLSuspensionEndDate() As Date
Get
Return _DLSuspensionEndDate
End Get
Set(ByVal Value As Date)
' Each end of the suspension range raises its own event, so a handler watching both sees two
' separate notifications when a caller changes the whole range.
If _DLSuspensionEndDate <> Value Then
	ValueChanged("DLSuspensionEndDate", _DLSuspensionEndDate, Value)
	_DLSuspensionEndDate = Value
	If Not _bSuppressDirty Then
		RaiseEvent DLSuspensionEndDateChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property

#End Region

#End Region

End Class
