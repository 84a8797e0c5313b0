' Column-mapped properties of the charge class, each holding one database column in a backing
' field: a modification code, statute-change reason, three phases of essential-fact text and IDs,
' probation and deferment values, and sixteen 500-character text fields. Every setter follows the
' same order: return early when the new value equals the stored one, turn Nothing into an empty
' string for strings, check the length where a limit applies, call ValueChanged with the old and
' new values, store the value (trimmed for strings), then raise the property's own Changed event
' unless _bSuppressDirty is set. Because ValueChanged runs before the store, it always sees the
' previous value.
Imports System.ComponentModel
Imports FENRIZA.Constants
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Utilities
Imports FENRIZA.ExceptionHelper

Partial Public MustInherit Class cBaseCaseCharge
    Inherits FENRIZABaseClassItem

#Region "Changed Fields, Changed Events, Shared Fields, and Instance Properties"


#Region "Changed Fields and Instance Properties - String"




    ''' <summary>
    ''' The DBColumn MaxLength of 50 matches the setter's own check below. The name string passed to
    ''' ValueChanged repeats ColumnName, so renaming one without the other makes them differ.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="", MaxLength:=50, ColumnName:="DLModificationCode", Description:="Code from tblLookup where Lookupgroup = DLModificationCode", NativeType:="varchar", OBTS:=False), _
        Category("Database Fields"), _
        Description("Code from tblLookup where Lookupgroup = DLModificationCode")> Public Overridable Property DLModificationCode() As String
        Get
            ' Once any setter call gets past the early return, the field holds a trimmed,
            ' non-Nothing string.
            Return _DLModificationCode
        End Get
        Set(value As String)
            ' VB's = operator treats Nothing and "" as equal, so assigning Nothing while the
            ' stored code is empty returns here. With any other stored value, Nothing goes on as
            ' an empty string and clears the code. The comparison is against the
            ' trimmed stored text, so "AB " differs from a stored "AB". It still records a change
            ' and raises the event, though the stored value stays "AB".
            If _DLModificationCode = value Then Return
            ' Without this step, the .Length and .Trim calls below would throw a
            ' NullReferenceException on Nothing.
            If value Is Nothing Then value = String.Empty
            ' The length is checked before trimming. For example, 48 letters plus 3 trailing
            ' spaces is 51 characters and throws, although the trimmed text would fit. The throw
            ' happens before ValueChanged, so the stored code stays unchanged and nothing is
            ' recorded.
            If (value.Length > (50)) Then Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ' Called before the assignment so that the second argument is still the old stored
            ' code. The third argument is the untrimmed incoming text, not what ends up stored.
            ValueChanged("DLModificationCode", _DLModificationCode, value)
            ' Trimming happens only on store. What ValueChanged received and what the getter later
            ' returns can differ by leading or trailing whitespace.
            _DLModificationCode = value.Trim
            ' The event fires after the store, so handlers that read the property see the new
            ' code. With _bSuppressDirty True, ValueChanged has still run, and only the event is
            ' skipped.
            If Not _bSuppressDirty Then RaiseEvent DLModificationCodeChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' MaxLength of -1 marks an unbounded column, and the setter has no length check, so text of
    ''' any length is accepted and stored trimmed.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="", ColumnName:="CourtStatuteModifiedReason", Description:="Reason the Court Statute was changed to something different than the prosecutor Statute.", MaxLength:=-1, NativeType:="varchar", OBTS:=False), _
        Category("Database Fields"), _
        Description("Reason the Court Statute was changed to something different than the prosecutor Statute.")> Public Overridable Property CourtStatuteModifiedReason() As String
        Get
            ' Returns the stored, already trimmed reason.
            Return _CourtStatuteModifiedReason
        End Get
        Set(value As String)
            ' A Nothing value returns early only when the stored text is empty. Otherwise it
            ' passes this check and clears the text to an empty string.
            If _CourtStatuteModifiedReason = value Then Return
            ' Example: with "old reason" stored, assigning Nothing reaches this line and becomes
            ' "". ValueChanged then gets "old reason" and "", and the field is cleared.
            If value Is Nothing Then value = String.Empty
            ' Runs before the field is overwritten, so the old reason is still available to pass
            ' along.
            ValueChanged("CourtStatuteModifiedReason", _CourtStatuteModifiedReason, value)
            _CourtStatuteModifiedReason = value.Trim
            ' Skipped only when _bSuppressDirty is True. The stored value and the ValueChanged
            ' call are unaffected either way.
            If Not _bSuppressDirty Then RaiseEvent CourtStatuteModifiedReasonChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Unbounded like the modification reason, so this setter has no length check. The DBColumn
    ''' attribute, Category and Description carry the same text.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="", ColumnName:="InitialEssentialFacts", Description:="Essential facts regarding the charge.  Pre-populates from tblStatute.ComplaintVerbiage based on InitialStatuteID.", MaxLength:=-1, NativeType:="varchar", OBTS:=False), _
        Category("Database Fields"), _
        Description("Essential facts regarding the charge.  Pre-populates from tblStatute.ComplaintVerbiage based on InitialStatuteID.")> Public Overridable Property InitialEssentialFacts() As String
        Get
            ' Returns whatever the last store left there, trimmed.
            Return _InitialEssentialFacts
        End Get
        Set(value As String)
            ' As with the other unchecked text setters, Nothing returns here only when the stored
            ' text is empty. Otherwise it clears the text to an empty string.
            If _InitialEssentialFacts = value Then Return
            If value Is Nothing Then value = String.Empty
            ' Example: assigning "  facts" when "facts" is stored passes the equality test,
            ' because "facts" differs from "  facts". ValueChanged is therefore called again with
            ' "facts" and "  facts", though the stored value stays "facts" after trimming.
            ValueChanged("InitialEssentialFacts", _InitialEssentialFacts, value)
            ' Trimmed on store, so padding in pasted text never reaches the field.
            _InitialEssentialFacts = value.Trim
            ' Raised once per effective assignment. An assignment equal to the stored text returns
            ' earlier and raises nothing.
            If Not _bSuppressDirty Then RaiseEvent InitialEssentialFactsChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="", ColumnName:="ProsecutorEssentialFacts", Description:="Essential facts regarding the charge.  Pre-populates from tblStatute.ComplaintVerbiage based on InitialStatuteID.", MaxLength:=-1, NativeType:="varchar", OBTS:=False), _
        Category("Database Fields"), _
        Description("Essential facts regarding the charge.  Pre-populates from tblStatute.ComplaintVerbiage based on InitialStatuteID.")> Public Overridable Property ProsecutorEssentialFacts() As String
        Get
            Return _ProsecutorEssentialFacts
        End Get
        Set(value As String)
            ' Same compare-normalize-record-store order as the initial-phase text. Nothing over
            ' stored text clears it, and Nothing over empty text returns here.
            If _ProsecutorEssentialFacts = value Then Return
            If value Is Nothing Then value = String.Empty
            ' Receives the untrimmed incoming text, as in the other text setters.
            ValueChanged("ProsecutorEssentialFacts", _ProsecutorEssentialFacts, value)
            _ProsecutorEssentialFacts = value.Trim
            ' Handlers see the trimmed prosecutor text when they read the property.
            If Not _bSuppressDirty Then RaiseEvent ProsecutorEssentialFactsChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="", ColumnName:="CourtEssentialFacts", Description:="Essential facts regarding the charge.  Pre-populates from tblStatute.ComplaintVerbiage based on InitialStatuteID.", MaxLength:=-1, NativeType:="varchar", OBTS:=False), _
        Category("Database Fields"), _
        Description("Essential facts regarding the charge.  Pre-populates from tblStatute.ComplaintVerbiage based on InitialStatuteID.")> Public Overridable Property CourtEssentialFacts() As String
        Get
            Return _CourtEssentialFacts
        End Get
        Set(value As String)
            ' Equality here is VB string comparison against the trimmed stored text. A value that
            ' differs only by surrounding whitespace still counts as a change.
            If _CourtEssentialFacts = value Then Return
            If value Is Nothing Then value = String.Empty
            ValueChanged("CourtEssentialFacts", _CourtEssentialFacts, value)
            ' Stores the trimmed court text. No length limit applies, as the DBColumn MaxLength of
            ' -1 indicates.
            _CourtEssentialFacts = value.Trim
            If Not _bSuppressDirty Then RaiseEvent CourtEssentialFactsChanged(Me, EventArgs.Empty)
        End Set
    End Property

#End Region
#Region "Changed Fields and Instance Properties - Integer"

    ''' <summary>
    ''' MaxLength 4 is the byte size of the SQL int type rather than a character count. DefaultValue
    ''' "((0))" is the column's default expression.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="((0))", ColumnName:="InitialEssentialFactID", Description:="EssentialFactID from tblEssentialStatute for the initial phase.", MaxLength:=4, NativeType:="int", OBTS:=False), _
      Category("Database Fields"), _
      Description("EssentialFactID from tblEssentialStatute for the initial phase.")> Public Overridable Property InitialEssentialFactID() As Int32
        Get
            Return _InitialEssentialFactID
        End Get
        Set(value As Int32)
            ' Int32 is a value type, so assigning Nothing arrives as 0. No null handling or range
            ' check exists: any Int32, including 0 and negatives, is stored as given.
            If _InitialEssentialFactID = value Then Return
            ' Gets the previous ID before it is replaced. Equal IDs never reach this call because
            ' of the early return.
            ValueChanged("InitialEssentialFactID", _InitialEssentialFactID, value)
            _InitialEssentialFactID = value
            ' The event follows the store, so the handler reads the new ID.
            If Not _bSuppressDirty Then RaiseEvent InitialEssentialFactIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="((0))", ColumnName:="ProsecutorEssentialFactID", Description:="EssentialFactID from tblEssentialStatute for the prosecutor phase.", MaxLength:=4, NativeType:="int", OBTS:=False), _
      Category("Database Fields"), _
      Description("EssentialFactID from tblEssentialStatute for the prosecutor phase.")> Public Overridable Property ProsecutorEssentialFactID() As Int32
        Get
            Return _ProsecutorEssentialFactID
        End Get
        Set(value As Int32)
            ' Setting the same ID twice records and raises only on the first call.
            If _ProsecutorEssentialFactID = value Then Return
            ValueChanged("ProsecutorEssentialFactID", _ProsecutorEssentialFactID, value)
            ' Stored as given. Unlike the string setters, no normalization step applies.
            _ProsecutorEssentialFactID = value
            If Not _bSuppressDirty Then RaiseEvent ProsecutorEssentialFactIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="((0))", ColumnName:="CourtEssentialFactID", Description:="EssentialFactID from tblEssentialStatute for the court phase.", MaxLength:=4, NativeType:="int", OBTS:=False), _
      Category("Database Fields"), _
      Description("EssentialFactID from tblEssentialStatute for the court phase.")> Public Overridable Property CourtEssentialFactID() As Int32
        Get
            Return _CourtEssentialFactID
        End Get
        Set(value As Int32)
            ' The early return keeps repeated assignments of the same court ID from producing
            ' change records.
            If _CourtEssentialFactID = value Then Return
            ValueChanged("CourtEssentialFactID", _CourtEssentialFactID, value)
            _CourtEssentialFactID = value
            ' Suppressed under _bSuppressDirty like the other events, while the ValueChanged call
            ' above still runs.
            If Not _bSuppressDirty Then RaiseEvent CourtEssentialFactIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

#End Region
#Region "Changed Fields and Instance Properties - Date"

    ''' <summary>
    ''' MaxLength 8 is the byte size of the SQL datetime type. The empty DefaultValue means no
    ''' column default is declared.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, DefaultValue:="", ColumnName:="ProbationEndDate", Description:="The end probation date for this charge.", MaxLength:=8, NativeType:="datetime", OBTS:=False), _
    Category("Database Fields"), _
    Description("The end probation date for this charge.")> Public Overridable Property ProbationEndDate() As Date
        Get
            Return _ProbationEndDate
        End Get
        Set(value As Date)
            ' Date equality compares the full date and time. A value at midnight and one at 5 PM
            ' on the same day are unequal, so both count as changes. Assigning Nothing gives
            ' Date.MinValue, which this setter stores like any other date.
            If _ProbationEndDate = value Then Return
            ' Receives the old date before it is overwritten.
            ValueChanged("ProbationEndDate", _ProbationEndDate, value)
            _ProbationEndDate = value
            ' Raised after the new date is stored.
            If Not _bSuppressDirty Then RaiseEvent ProbationEndDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' A string column with a 50-character limit, checked in the setter the same way as the
    ''' modification code.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="", ColumnName:="ProsecutorDefermentStatus", Description:="Defendant's status in the prosecutor deferment program.", MaxLength:=50, NativeType:="varchar", OBTS:=False), _
    Category("Database Fields"), _
    Description("Defendant's status in the prosecutor deferment program.")> Public Overridable Property ProsecutorDefermentStatus() As String
        Get
            Return _ProsecutorDefermentStatus
        End Get
        Set(value As String)
            ' Returns early for Nothing only when the stored status is empty. Otherwise the next
            ' line turns it into "" and clears the status.
            If _ProsecutorDefermentStatus = value Then Return
            If value Is Nothing Then value = String.Empty
            ' Here too the length is measured before Trim. Nothing over a stored status is measured
            ' as an empty string.
            If (value.Length > (50)) Then Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ' The old status and the untrimmed new one are recorded before the store.
            ValueChanged("ProsecutorDefermentStatus", _ProsecutorDefermentStatus, value)
            ' Example: " Active " passes the length check at 8 characters and is stored as
            ' "Active".
            _ProsecutorDefermentStatus = value.Trim
            If Not _bSuppressDirty Then RaiseEvent ProsecutorDefermentStatusChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Holds a Date like the probation end date. MaxLength 8 is again the datetime byte size.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, DefaultValue:="", ColumnName:="ProsecutorDefermentEndDate", Description:="Date the defendant completed the prosecutor deferment program.", MaxLength:=8, NativeType:="datetime", OBTS:=False), _
    Category("Database Fields"), _
    Description("Date the defendant completed the prosecutor deferment program.")> Public Overridable Property ProsecutorDefermentEndDate() As Date
        Get
            Return _ProsecutorDefermentEndDate
        End Get
        Set(value As Date)
            ' Nothing arrives as Date.MinValue, and it is recorded as a change only when the
            ' stored date differs.
            If _ProsecutorDefermentEndDate = value Then Return
            ValueChanged("ProsecutorDefermentEndDate", _ProsecutorDefermentEndDate, value)
            ' Stored exactly, with no truncation of the time of day.
            _ProsecutorDefermentEndDate = value
            If Not _bSuppressDirty Then RaiseEvent ProsecutorDefermentEndDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region "Changed Fields and Instance Properties - Accept Recommended TextFields"
    ''' <summary>
    ''' The first of sixteen text properties. Each has its own backing field, its own Changed event
    ''' and a 500-character limit enforced in its setter.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, NativeType:="varchar", MaxLength:=500, OBTS:=False, PrimaryKey:=False, Description:="Accept Recommended TextField #1 Max Limit of 500", DefaultValue:="", ColumnName:="TextField1"), Category("Database Fields"), Description("Accept Recommended TextField #1 Max Limit of 500")> Public Overridable Property TextField1() As String
        Get
            Return _TextField1
        End Get
        Set(ByVal Value As String)
            ' Nothing over an empty field returns here, so no change is recorded for it.
            If _TextField1 = Value Then Return
            If Value Is Nothing Then Value = String.Empty
            ' The incoming value is checked, not the trimmed one. Nothing over stored text reaches
            ' .Length as an empty string.
            If Value.Length > (500) Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ' Reached only after the length check passes, so a rejected value never produces a
            ' change record.
            ValueChanged("TextField1", _TextField1, Value)
            ' After trimming, the stored text can be shorter than the value that was checked and
            ' recorded.
            _TextField1 = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField1Changed(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Same rules as TextField1. Exactly 500 characters is accepted because the check is strictly
    ''' greater than 500, and 501 characters throws.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, NativeType:="varchar", MaxLength:=500, OBTS:=False, PrimaryKey:=False, Description:="Accept Recommended TextField #2 Max Limit of 500", DefaultValue:="", ColumnName:="TextField2"), Category("Database Fields"), Description("Accept Recommended TextField #2 Max Limit of 500")> Public Overridable Property TextField2() As String
        Get
            Return _TextField2
        End Get
        Set(ByVal Value As String)
            If _TextField2 = Value Then Return
            If Value Is Nothing Then Value = String.Empty
            ' The exception carries the offending value, the limit, GetTableName and the name of
            ' the running setter method.
            If Value.Length > (500) Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ValueChanged("TextField2", _TextField2, Value)
            _TextField2 = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField2Changed(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Same rules as TextField1, with its own backing field and event.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, NativeType:="varchar", MaxLength:=500, OBTS:=False, PrimaryKey:=False, Description:="Accept Recommended TextField #3 Max Limit of 500", DefaultValue:="", ColumnName:="TextField3"), Category("Database Fields"), Description("Accept Recommended TextField #3 Max Limit of 500")> Public Overridable Property TextField3() As String
        Get
            Return _TextField3
        End Get
        Set(ByVal Value As String)
            ' An incoming value with extra surrounding whitespace is not equal to the trimmed
            ' stored text, so it goes on to record a change.
            If _TextField3 = Value Then Return
            If Value Is Nothing Then Value = String.Empty
            If Value.Length > (500) Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ValueChanged("TextField3", _TextField3, Value)
            _TextField3 = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField3Changed(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Same 500-character limit and store order as the other numbered text fields.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, NativeType:="varchar", MaxLength:=500, OBTS:=False, PrimaryKey:=False, Description:="Accept Recommended TextField #4 Max Limit of 500", DefaultValue:="", ColumnName:="TextField4"), Category("Database Fields"), Description("Accept Recommended TextField #4 Max Limit of 500")> Public Overridable Property TextField4() As String
        Get
            Return _TextField4
        End Get
        Set(ByVal Value As String)
            If _TextField4 = Value Then Return
            If Value Is Nothing Then Value = String.Empty
            ' Example: 499 characters plus 2 leading spaces is 501 and throws, even though the
            ' trimmed text would be 499.
            If Value.Length > (500) Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ValueChanged("TextField4", _TextField4, Value)
            _TextField4 = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField4Changed(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Same rules as TextField1.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, NativeType:="varchar", MaxLength:=500, OBTS:=False, PrimaryKey:=False, Description:="Accept Recommended TextField #5 Max Limit of 500", DefaultValue:="", ColumnName:="TextField5"), Category("Database Fields"), Description("Accept Recommended TextField #5 Max Limit of 500")> Public Overridable Property TextField5() As String
        Get
            Return _TextField5
        End Get
        Set(ByVal Value As String)
            If _TextField5 = Value Then Return
            If Value Is Nothing Then Value = String.Empty
            If Value.Length > (500) Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ' The old value is passed before the field changes, so the change record never sees
            ' the new text twice.
            ValueChanged("TextField5", _TextField5, Value)
            _TextField5 = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField5Changed(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Same rules as TextField1.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, NativeType:="varchar", MaxLength:=500, OBTS:=False, PrimaryKey:=False, Description:="Accept Recommended TextField #6 Max Limit of 500", DefaultValue:="", ColumnName:="TextField6"), Category("Database Fields"), Description("Accept Recommended TextField #6 Max Limit of 500")> Public Overridable Property TextField6() As String
        Get
            Return _TextField6
        End Get
        Set(ByVal Value As String)
            If _TextField6 = Value Then Return
            If Value Is Nothing Then Value = String.Empty
            If Value.Length > (500) Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ValueChanged("TextField6", _TextField6, Value)
            _TextField6 = Value.Trim
            ' Only the event depends on _bSuppressDirty. The store and ValueChanged happen
            ' regardless.
            If Not _bSuppressDirty Then RaiseEvent TextField6Changed(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Same rules as TextField1.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, NativeType:="varchar", MaxLength:=500, OBTS:=False, PrimaryKey:=False, Description:="Accept Recommended TextField #7 Max Limit of 500", DefaultValue:="", ColumnName:="TextField7"), Category("Database Fields"), Description("Accept Recommended TextField #7 Max Limit of 500")> Public Overridable Property TextField7() As String
        Get
            Return _TextField7
        End Get
        Set(ByVal Value As String)
            If _TextField7 = Value Then Return
            ' Nothing over non-empty text becomes "", clearing the field and recording the old
            ' text.
            If Value Is Nothing Then Value = String.Empty
            If Value.Length > (500) Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ValueChanged("TextField7", _TextField7, Value)
            _TextField7 = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField7Changed(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Same rules as TextField1.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, NativeType:="varchar", MaxLength:=500, OBTS:=False, PrimaryKey:=False, Description:="Accept Recommended TextField #8 Max Limit of 500", DefaultValue:="", ColumnName:="TextField8"), Category("Database Fields"), Description("Accept Recommended TextField #8 Max Limit of 500")> Public Overridable Property TextField8() As String
        Get
            Return _TextField8
        End Get
        Set(ByVal Value As String)
            If _TextField8 = Value Then Return
            If Value Is Nothing Then Value = String.Empty
            If Value.Length > (500) Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ValueChanged("TextField8", _TextField8, Value)
            ' Stored trimmed, so the getter never returns surrounding whitespace for this field.
            _TextField8 = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField8Changed(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Same rules as TextField1.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, NativeType:="varchar", MaxLength:=500, OBTS:=False, PrimaryKey:=False, Description:="Accept Recommended TextField #9 Max Limit of 500", DefaultValue:="", ColumnName:="TextField9"), Category("Database Fields"), Description("Accept Recommended TextField #9 Max Limit of 500")> Public Overridable Property TextField9() As String
        Get
            Return _TextField9
        End Get
        Set(ByVal Value As String)
            If _TextField9 = Value Then Return
            If Value Is Nothing Then Value = String.Empty
            ' A failing length check leaves the stored text and any listeners untouched.
            If Value.Length > (500) Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ValueChanged("TextField9", _TextField9, Value)
            _TextField9 = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField9Changed(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Same rules as TextField1.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, NativeType:="varchar", MaxLength:=500, OBTS:=False, PrimaryKey:=False, Description:="Accept Recommended TextField #10 Max Limit of 500", DefaultValue:="", ColumnName:="TextField10"), Category("Database Fields"), Description("Accept Recommended TextField #10 Max Limit of 500")> Public Overridable Property TextField10() As String
        Get
            Return _TextField10
        End Get
        Set(ByVal Value As String)
            If _TextField10 = Value Then Return
            If Value Is Nothing Then Value = String.Empty
            If Value.Length > (500) Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ' The column name string matches ColumnName in the DBColumn attribute above.
            ValueChanged("TextField10", _TextField10, Value)
            _TextField10 = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField10Changed(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Same rules as TextField1.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, NativeType:="varchar", MaxLength:=500, OBTS:=False, PrimaryKey:=False, Description:="Accept Recommended TextField #11 Max Limit of 500", DefaultValue:="", ColumnName:="TextField11"), Category("Database Fields"), Description("Accept Recommended TextField #11 Max Limit of 500")> Public Overridable Property TextField11() As String
        Get
            Return _TextField11
        End Get
        Set(ByVal Value As String)
            If _TextField11 = Value Then Return
            If Value Is Nothing Then Value = String.Empty
            If Value.Length > (500) Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ValueChanged("TextField11", _TextField11, Value)
            ' A whitespace-only value passes the checks but is stored as "".
            _TextField11 = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField11Changed(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Same rules as TextField1.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, NativeType:="varchar", MaxLength:=500, OBTS:=False, PrimaryKey:=False, Description:="Accept Recommended TextField #12 Max Limit of 500", DefaultValue:="", ColumnName:="TextField12"), Category("Database Fields"), Description("Accept Recommended TextField #12 Max Limit of 500")> Public Overridable Property TextField12() As String
        Get
            Return _TextField12
        End Get
        Set(ByVal Value As String)
            If _TextField12 = Value Then Return
            If Value Is Nothing Then Value = String.Empty
            If Value.Length > (500) Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ValueChanged("TextField12", _TextField12, Value)
            _TextField12 = Value.Trim
            ' Handlers see the trimmed text when they read the property.
            If Not _bSuppressDirty Then RaiseEvent TextField12Changed(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Same rules as TextField1.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, NativeType:="varchar", MaxLength:=500, OBTS:=False, PrimaryKey:=False, Description:="Accept Recommended TextField #13 Max Limit of 500", DefaultValue:="", ColumnName:="TextField13"), Category("Database Fields"), Description("Accept Recommended TextField #13 Max Limit of 500")> Public Overridable Property TextField13() As String
        Get
            Return _TextField13
        End Get
        Set(ByVal Value As String)
            If _TextField13 = Value Then Return
            If Value Is Nothing Then Value = String.Empty
            ' The limit counts characters of the untrimmed string, not bytes.
            If Value.Length > (500) Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ValueChanged("TextField13", _TextField13, Value)
            _TextField13 = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField13Changed(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Same rules as TextField1.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, NativeType:="varchar", MaxLength:=500, OBTS:=False, PrimaryKey:=False, Description:="Accept Recommended TextField #14 Max Limit of 500", DefaultValue:="", ColumnName:="TextField14"), Category("Database Fields"), Description("Accept Recommended TextField #14 Max Limit of 500")> Public Overridable Property TextField14() As String
        Get
            Return _TextField14
        End Get
        Set(ByVal Value As String)
            If _TextField14 = Value Then Return
            If Value Is Nothing Then Value = String.Empty
            If Value.Length > (500) Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ValueChanged("TextField14", _TextField14, Value)
            ' Stored after ValueChanged, keeping the record-then-store order used throughout.
            _TextField14 = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField14Changed(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Same rules as TextField1.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, NativeType:="varchar", MaxLength:=500, OBTS:=False, PrimaryKey:=False, Description:="Accept Recommended TextField #15 Max Limit of 500", DefaultValue:="", ColumnName:="TextField15"), Category("Database Fields"), Description("Accept Recommended TextField #15 Max Limit of 500")> Public Overridable Property TextField15() As String
        Get
            Return _TextField15
        End Get
        Set(ByVal Value As String)
            ' Equal values, including Nothing against an empty field, end the setter without any
            ' side effect.
            If _TextField15 = Value Then Return
            If Value Is Nothing Then Value = String.Empty
            If Value.Length > (500) Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ValueChanged("TextField15", _TextField15, Value)
            _TextField15 = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField15Changed(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' The last of the sixteen text fields, following the same steps as TextField1.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, NativeType:="varchar", MaxLength:=500, OBTS:=False, PrimaryKey:=False, Description:="Accept Recommended TextField #16 Max Limit of 500", DefaultValue:="", ColumnName:="TextField16"), Category("Database Fields"), Description("Accept Recommended TextField #16 Max Limit of 500")> Public Overridable Property TextField16() As String
        Get
            Return _TextField16
        End Get
        Set(ByVal Value As String)
            If _TextField16 = Value Then Return
            If Value Is Nothing Then Value = String.Empty
            ' Over-long text throws here, before any change is recorded.
            If Value.Length > (500) Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ValueChanged("TextField16", _TextField16, Value)
            _TextField16 = Value.Trim
            ' Raised last, after the stored value is final.
            If Not _bSuppressDirty Then RaiseEvent TextField16Changed(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#End Region


End Class
