' Holds a set of database-mapped values for a court charge: license-restriction codes and
' durations, failure-term numbers, docketing and sentencing flags, and details of an impounded
' vehicle. Every setter follows the same sequence. It compares the incoming value with the stored
' field and, only when they differ, reports the change through ValueChanged, stores the value, and
' then raises that property's own Changed event unless _bSuppressDirty is True. String setters
' also turn Nothing into an empty string, throw MaxLengthExceededException when the text is longer
' than the column width, and store the trimmed text. The DBColumn attributes give each column's
' name, type, width and default, and the Category and Description attributes group and label the
' properties in a property grid.
Imports ElvaRo
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBaseCaseCharge
    Inherits FENRIZABaseClassItem


    ''' <summary>
    ''' The MaxLength of 50 in this attribute and the literal 50 in the setter express the same
    ''' limit. Change both together, or the column metadata and the runtime check will disagree.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, ColumnName:="DLRestrictedCode", OBTS:=False, MaxLength:=50, NativeType:="varchar", Description:="(Needs Research) a Restriction Code (Nothing in tblLookup yet) is this duplicated by LicenseRestrictedCode??", PrimaryKey:=False, DefaultValue:="")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("(Needs Research) a Restriction Code (Nothing in tblLookup yet) is this duplicated by LicenseRestrictedCode??")> _
    Public Overridable Property DLRestrictedCode() As String
        Get
            ' Returns the field as last stored. Any value that went through the setter has been
            ' trimmed and is never Nothing.
            Return _DLRestrictedCode
        End Get
        Set(ByVal value As String)
            ' VB's string <> treats Nothing and "" as equal, so assigning Nothing to an empty
            ' field does nothing. Assigning Nothing to a non-empty field clears it to an empty
            ' string.
            If _DLRestrictedCode <> value Then
                ' Normalising after the comparison keeps the Length check and Trim below from
                ' throwing on Nothing. Nothing only reaches this line when the field currently
                ' holds text.
                If value Is Nothing Then value = String.Empty
                ' The limit is checked on the untrimmed value. For example, 48 characters followed
                ' by 3 spaces is 51 characters and throws, even though the trimmed text would fit.
                If value.Length > 50 Then
                    ' Throwing here, before ValueChanged and the assignment, leaves both the field
                    ' and change tracking untouched for a rejected value. Reflection reports the
                    ' setter's method name, set_DLRestrictedCode, rather than the bare property
                    ' name.
                    Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' ValueChanged runs before the field is overwritten, so it still sees the old
                ' value. It receives the untrimmed new value, which can differ from what is stored
                ' on the next line.
                ValueChanged("DLRestrictedCode", _DLRestrictedCode, value)
                ' Trim removes both leading and trailing whitespace, so "  X1 " is stored as "X1".
                _DLRestrictedCode = value.Trim
                ' When _bSuppressDirty is True, only this event is skipped. ValueChanged above has
                ' already run and the field has already changed.
                If _bSuppressDirty = False Then RaiseEvent DLRestrictedCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same width rule as DLRestrictedCode. The setters are independent, and assigning one code
    ''' never copies it into the other.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, ColumnName:="LicenseRestrictedCode", OBTS:=False, MaxLength:=50, NativeType:="varchar", Description:="Special Cases Code for License Restricted (If applicable) is this duplicated by DLRestrictedCode?", PrimaryKey:=False, DefaultValue:="")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Special Cases Code for License Restricted (If applicable) is this duplicated by DLRestrictedCode?")> _
    Public Overridable Property LicenseRestrictedCode() As String
        Get
            Return _LicenseRestrictedCode
        End Get
        Set(ByVal value As String)
            ' Whitespace-only input is a case to watch. On an empty field, assigning "  " passes
            ' this test because "" differs from "  ". ValueChanged then reports "" to "  ", the
            ' field ends up "" after Trim, and the event still fires although the stored value is
            ' unchanged.
            If _LicenseRestrictedCode <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    ' Rejected values propagate to the caller as an exception, so code that
                    ' assigns user-entered text should catch MaxLengthExceededException or check
                    ' the length first.
                    Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("LicenseRestrictedCode", _LicenseRestrictedCode, value)
                ' The stored value is the trimmed form, while ValueChanged on the line above
                ' received the untrimmed form.
                _LicenseRestrictedCode = value.Trim
                If _bSuppressDirty = False Then RaiseEvent LicenseRestrictedCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For this decimal column, MaxLength is metadata only; the setter enforces no limit. Any
    ''' Decimal is accepted, including negative or fractional values such as 1.5 years.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Decimal, ColumnName:="LicenseRestrictedYears", OBTS:=False, MaxLength:=9, NativeType:="decimal", Description:="Number of Years the License will be restricted", PrimaryKey:=False, DefaultValue:="((0))")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Number of Years the License will be restricted")> _
    Public Overridable Property LicenseRestrictedYears() As Decimal
        Get
            Return _LicenseRestrictedYears
        End Get
        Set(ByVal value As Decimal)
            ' Decimal comparison is by numeric value, ignoring scale, so assigning 2.00 over a
            ' stored 2.0 counts as no change and nothing is reported.
            If _LicenseRestrictedYears <> value Then
                ' The value is stored exactly as given, with no rounding or clamping, unlike the
                ' string setters, which trim.
                ValueChanged("LicenseRestrictedYears", _LicenseRestrictedYears, value)
                _LicenseRestrictedYears = value
                If _bSuppressDirty = False Then RaiseEvent LicenseRestrictedYearsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Months are not normalised against years. Assigning 14 stores 14; nothing here turns it into
    ''' 1 year and 2 months or updates LicenseRestrictedYears.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Decimal, ColumnName:="LicenseRestrictedMonths", OBTS:=False, MaxLength:=9, NativeType:="decimal", Description:="Number of Months the License will be restricted", PrimaryKey:=False, DefaultValue:="((0))")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Number of Months the License will be restricted")> _
    Public Overridable Property LicenseRestrictedMonths() As Decimal
        Get
            Return _LicenseRestrictedMonths
        End Get
        Set(ByVal value As Decimal)
            ' An unchanged value is a no-op, so repeated assignments of the same month count raise
            ' neither ValueChanged nor the event.
            If _LicenseRestrictedMonths <> value Then
                ValueChanged("LicenseRestrictedMonths", _LicenseRestrictedMonths, value)
                _LicenseRestrictedMonths = value
                If _bSuppressDirty = False Then RaiseEvent LicenseRestrictedMonthsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Days follow the same rule as months. The three duration parts are independent fields, and
    ''' any combination, including all zeros, is accepted.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Decimal, ColumnName:="LicenseRestrictedDays", OBTS:=False, MaxLength:=9, NativeType:="decimal", Description:="Number of Days the License will be restricted", PrimaryKey:=False, DefaultValue:="((0))")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Number of Days the License will be restricted")> _
    Public Overridable Property LicenseRestrictedDays() As Decimal
        Get
            Return _LicenseRestrictedDays
        End Get
        Set(ByVal value As Decimal)
            ' A change to days alone raises only LicenseRestrictedDaysChanged; listeners that need
            ' the full duration must also read years and months.
            If _LicenseRestrictedDays <> value Then
                ValueChanged("LicenseRestrictedDays", _LicenseRestrictedDays, value)
                _LicenseRestrictedDays = value
                If _bSuppressDirty = False Then RaiseEvent LicenseRestrictedDaysChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This Integer column is separate from the Decimal LicenseRestrictedYears. None of these
    ''' setters derives one from the other, so each must be assigned on its own. A fractional
    ''' decimal such as 1.5 has no direct Integer counterpart here.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, ColumnName:="OBTSLicenseRestrictedYears", OBTS:=False, MaxLength:=4, NativeType:="int", Description:="Formatted for OBTS, Number of Years the License will be restricted", PrimaryKey:=False, DefaultValue:="((0))")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Formatted for OBTS, Number of Years the License will be restricted")> _
    Public Overridable Property OBTSLicenseRestrictedYears() As Integer
        Get
            Return _OBTSLicenseRestrictedYears
        End Get
        Set(ByVal value As Integer)
            ' Integer comparison is exact, so any different value, including a negative one, is
            ' reported and stored.
            If _OBTSLicenseRestrictedYears <> value Then
                ValueChanged("OBTSLicenseRestrictedYears", _OBTSLicenseRestrictedYears, value)
                _OBTSLicenseRestrictedYears = value
                If _bSuppressDirty = False Then RaiseEvent OBTSLicenseRestrictedYearsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Kept apart from LicenseRestrictedMonths in the same way as the years pair; no setter here
    ''' copies or converts between them.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, ColumnName:="OBTSLicenseRestrictedMonths", OBTS:=False, MaxLength:=4, NativeType:="int", Description:="Formatted for OBTS, Number of Months the License will be restricted", PrimaryKey:=False, DefaultValue:="((0))")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Formatted for OBTS, Number of Months the License will be restricted")> _
    Public Overridable Property OBTSLicenseRestrictedMonths() As Integer
        Get
            Return _OBTSLicenseRestrictedMonths
        End Get
        Set(ByVal value As Integer)
            ' Months are not range-checked, so a value such as 15 is stored as given.
            If _OBTSLicenseRestrictedMonths <> value Then
                ValueChanged("OBTSLicenseRestrictedMonths", _OBTSLicenseRestrictedMonths, value)
                _OBTSLicenseRestrictedMonths = value
                If _bSuppressDirty = False Then RaiseEvent OBTSLicenseRestrictedMonthsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last of the three Integer duration columns, paired with the Decimal
    ''' LicenseRestrictedDays.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, ColumnName:="OBTSLicenseRestrictedDays", OBTS:=False, MaxLength:=4, NativeType:="int", Description:="Formatted for OBTS, Number of Days the License will be restricted", PrimaryKey:=False, DefaultValue:="((0))")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Formatted for OBTS, Number of Days the License will be restricted")> _
    Public Overridable Property OBTSLicenseRestrictedDays() As Integer
        Get
            Return _OBTSLicenseRestrictedDays
        End Get
        Set(ByVal value As Integer)
            ' As with the other Integer setters, a change is reported before the field changes and
            ' the event is raised only when dirty tracking is not suppressed.
            If _OBTSLicenseRestrictedDays <> value Then
                ValueChanged("OBTSLicenseRestrictedDays", _OBTSLicenseRestrictedDays, value)
                _OBTSLicenseRestrictedDays = value
                If _bSuppressDirty = False Then RaiseEvent OBTSLicenseRestrictedDaysChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column default is 0. The setter accepts any Integer, including zero and negative
    ''' numbers.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, ColumnName:="FailureTermDays", OBTS:=False, MaxLength:=4, NativeType:="int", Description:="Number of Days before Term is considered a failure", PrimaryKey:=False, DefaultValue:="((0))")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Number of Days before Term is considered a failure")> _
    Public Overridable Property FailureTermDays() As Integer
        Get
            Return _FailureTermDays
        End Get
        Set(ByVal value As Integer)
            ' Only a different day count triggers ValueChanged and FailureTermDaysChanged.
            If _FailureTermDays <> value Then
                ValueChanged("FailureTermDays", _FailureTermDays, value)
                _FailureTermDays = value
                If _bSuppressDirty = False Then RaiseEvent FailureTermDaysChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The description calls this an indicator, yet it is typed Integer and the setter does not
    ''' limit it to 0 or 1. Whatever integer is assigned is stored.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, ColumnName:="FailureTermCreditTimeServed", OBTS:=False, MaxLength:=4, NativeType:="int", Description:="Credit from time Served indicator", PrimaryKey:=False, DefaultValue:="((0))")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Credit from time Served indicator")> _
    Public Overridable Property FailureTermCreditTimeServed() As Integer
        Get
            Return _FailureTermCreditTimeServed
        End Get
        Set(ByVal value As Integer)
            ' Code that treats this as a flag must decide for itself how values other than 0 and 1
            ' are read.
            If _FailureTermCreditTimeServed <> value Then
                ValueChanged("FailureTermCreditTimeServed", _FailureTermCreditTimeServed, value)
                _FailureTermCreditTimeServed = value
                If _bSuppressDirty = False Then RaiseEvent FailureTermCreditTimeServedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This Boolean column has an empty DefaultValue, whereas IsDocketed declares "((0))". The
    ''' setter treats both kinds of column the same way.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Boolean, ColumnName:="GuidelinesWaived", OBTS:=False, MaxLength:=1, NativeType:="bit", Description:="Indicates that the normal guidelines for the citation have been waived.", PrimaryKey:=False, DefaultValue:="")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Indicates that the normal guidelines for the citation have been waived.")> _
    Public Overridable Property GuidelinesWaived() As Boolean
        Get
            Return _GuidelinesWaived
        End Get
        Set(ByVal value As Boolean)
            ' Assigning True to a field that is already True does nothing, so repeated assignments
            ' produce a single change notification.
            If _GuidelinesWaived <> value Then
                ValueChanged("GuidelinesWaived", _GuidelinesWaived, value)
                _GuidelinesWaived = value
                If _bSuppressDirty = False Then RaiseEvent GuidelinesWaivedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a plain Boolean; assigning False after True reports the change like any other value.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Boolean, ColumnName:="DLReExam", OBTS:=False, MaxLength:=1, NativeType:="bit", Description:="Drivers License Re-Examination requried flag", PrimaryKey:=False, DefaultValue:="")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Drivers License Re-Examination requried flag")> _
    Public Overridable Property DLReExam() As Boolean
        Get
            Return _DLReExam
        End Get
        Set(ByVal value As Boolean)
            ' Same change-only pattern; nothing else on the charge is touched when this flag
            ' flips.
            If _DLReExam <> value Then
                ValueChanged("DLReExam", _DLReExam, value)
                _DLReExam = value
                If _bSuppressDirty = False Then RaiseEvent DLReExamChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column default is "((0))", which corresponds to False.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Boolean, ColumnName:="IsDocketed", OBTS:=False, MaxLength:=1, NativeType:="bit", Description:="Helper for Autodocketing related to a charge, indicates that this charge has already been autodocketed.", PrimaryKey:=False, DefaultValue:="((0))")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Helper for Autodocketing related to a charge, indicates that this charge has already been autodocketed.")> _
    Public Overridable Property IsDocketed() As Boolean
        Get
            Return _IsDocketed
        End Get
        Set(ByVal value As Boolean)
            ' The setter does not stop the flag going back from True to False. Any change in
            ' either direction is reported through ValueChanged and IsDocketedChanged.
            If _IsDocketed <> value Then
                ValueChanged("IsDocketed", _IsDocketed, value)
                _IsDocketed = value
                If _bSuppressDirty = False Then RaiseEvent IsDocketedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The flag is stored as given; nothing in this setter reads it or acts on it.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Boolean, ColumnName:="DocketSentencingChangesOnly", OBTS:=False, MaxLength:=1, NativeType:="bit", Description:="Flag to indicate how to docket sentencing changes", PrimaryKey:=False, DefaultValue:="")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Flag to indicate how to docket sentencing changes")> _
    Public Overridable Property DocketSentencingChangesOnly() As Boolean
        Get
            Return _DocketSentencingChangesOnly
        End Get
        Set(ByVal value As Boolean)
            ' Flipping this flag raises only DocketSentencingChangesOnlyChanged, not
            ' IsDocketedChanged.
            If _DocketSentencingChangesOnly <> value Then
                ValueChanged("DocketSentencingChangesOnly", _DocketSentencingChangesOnly, value)
                _DocketSentencingChangesOnly = value
                If _bSuppressDirty = False Then RaiseEvent DocketSentencingChangesOnlyChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds an Integer identifier with a default of 0. The setter does not check that a matching
    ''' row exists, and 0 is accepted like any other value.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, ColumnName:="CaseProcessActionID", OBTS:=False, MaxLength:=4, NativeType:="int", Description:="Link to tblCaseProcessAction, indicates this charge caused the particular process action.", PrimaryKey:=False, DefaultValue:="((0))")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Link to tblCaseProcessAction, indicates this charge caused the particular process action.")> _
    Public Overridable Property CaseProcessActionID() As Integer
        Get
            Return _CaseProcessActionID
        End Get
        Set(ByVal value As Integer)
            ' Changing the identifier only records the new number; no linked object is loaded or
            ' updated here.
            If _CaseProcessActionID <> value Then
                ValueChanged("CaseProcessActionID", _CaseProcessActionID, value)
                _CaseProcessActionID = value
                If _bSuppressDirty = False Then RaiseEvent CaseProcessActionIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Despite the description, this setter applies no default from the case. The field keeps
    ''' whatever value was last assigned, 0 included.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, ColumnName:="SentencingJudgeID", OBTS:=False, MaxLength:=4, NativeType:="int", Description:="JudgeID of sentencing judge.  Should default to the JudgeID on the case.", PrimaryKey:=False, DefaultValue:="((0))")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("JudgeID of sentencing judge.  Should default to the JudgeID on the case.")> _
    Public Overridable Property SentencingJudgeID() As Integer
        Get
            Return _SentencingJudgeID
        End Get
        Set(ByVal value As Integer)
            ' Reassigning the same judge identifier is a no-op.
            If _SentencingJudgeID <> value Then
                ValueChanged("SentencingJudgeID", _SentencingJudgeID, value)
                _SentencingJudgeID = value
                If _bSuppressDirty = False Then RaiseEvent SentencingJudgeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Free text limited to 50 characters, with the same Nothing, length and trim handling as the
    ''' other string setters.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, ColumnName:="Commitment", OBTS:=False, MaxLength:=50, NativeType:="varchar", Description:="Type of commitment", PrimaryKey:=False, DefaultValue:="")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Type of commitment")> _
    Public Overridable Property Commitment() As String
        Get
            Return _Commitment
        End Get
        Set(ByVal value As String)
            ' As elsewhere, text that differs only in surrounding whitespace passes this test, is
            ' reported, and is then trimmed back on storage.
            If _Commitment <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("Commitment", _Commitment, value)
                _Commitment = value.Trim
                If _bSuppressDirty = False Then RaiseEvent CommitmentChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter does not check the text against any lookup values. Any string of 50 characters or
    ''' fewer is accepted.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, ColumnName:="FollowedBy", OBTS:=False, MaxLength:=50, NativeType:="varchar", Description:="tblLookup.LookupGroup = 'JuvenileFollowedBy'", PrimaryKey:=False, DefaultValue:="")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("tblLookup.LookupGroup = 'JuvenileFollowedBy'")> _
    Public Overridable Property FollowedBy() As String
        Get
            Return _FollowedBy
        End Get
        Set(ByVal value As String)
            ' Nothing assigned to an empty field is ignored, while Nothing assigned to a non-empty
            ' field clears it to an empty string.
            If _FollowedBy <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("FollowedBy", _FollowedBy, value)
                _FollowedBy = value.Trim
                If _bSuppressDirty = False Then RaiseEvent FollowedByChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' These three Boolean flags are independent. Setting one of them never clears or sets another.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Boolean, ColumnName:="JudicialWarning", OBTS:=False, MaxLength:=1, NativeType:="bit", Description:="Judicial warning flag", PrimaryKey:=False, DefaultValue:="")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Judicial warning flag")> _
    Public Overridable Property JudicialWarning() As Boolean
        Get
            Return _JudicialWarning
        End Get
        Set(ByVal value As Boolean)
            ' Only a real change from the stored Boolean reaches ValueChanged and
            ' JudicialWarningChanged.
            If _JudicialWarning <> value Then
                ValueChanged("JudicialWarning", _JudicialWarning, value)
                _JudicialWarning = value
                If _bSuppressDirty = False Then RaiseEvent JudicialWarningChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as given, with the same change-only notification as the other flags.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Boolean, ColumnName:="AlternativeCourtSanction", OBTS:=False, MaxLength:=1, NativeType:="bit", Description:="Alternate court sanctions flag", PrimaryKey:=False, DefaultValue:="")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Alternate court sanctions flag")> _
    Public Overridable Property AlternativeCourtSanction() As Boolean
        Get
            Return _AlternativeCourtSanction
        End Get
        Set(ByVal value As Boolean)
            ' With _bSuppressDirty True, the change is still recorded through ValueChanged and the
            ' field, but no AlternativeCourtSanctionChanged event is raised.
            If _AlternativeCourtSanction <> value Then
                ValueChanged("AlternativeCourtSanction", _AlternativeCourtSanction, value)
                _AlternativeCourtSanction = value
                If _bSuppressDirty = False Then RaiseEvent AlternativeCourtSanctionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This flag is not kept consistent with JudicialWarning by any code here; both can be True at
    ''' once.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Boolean, ColumnName:="NonJudicial", OBTS:=False, MaxLength:=1, NativeType:="bit", Description:="non judicial flag", PrimaryKey:=False, DefaultValue:="")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("non judicial flag")> _
    Public Overridable Property NonJudicial() As Boolean
        Get
            Return _NonJudicial
        End Get
        Set(ByVal value As Boolean)
            ' Same change-only sequence as the other Boolean setters.
            If _NonJudicial <> value Then
                ValueChanged("NonJudicial", _NonJudicial, value)
                _NonJudicial = value
                If _bSuppressDirty = False Then RaiseEvent NonJudicialChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is 150 characters wide, not 50. The attribute and the literal 150 in the setter
    ''' must stay in step.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, ColumnName:="ImpoundmentVIN", OBTS:=False, MaxLength:=150, NativeType:="varchar", Description:="VIN # of the vehicle impounded", PrimaryKey:=False, DefaultValue:="")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("VIN # of the vehicle impounded")> _
    Public Overridable Property ImpoundmentVIN() As String
        Get
            Return _ImpoundmentVIN
        End Get
        Set(ByVal value As String)
            If _ImpoundmentVIN <> value Then
                If value Is Nothing Then value = String.Empty
                ' The check uses 150 here. A VIN padded with spaces beyond 150 characters throws
                ' even if its trimmed form would fit.
                If value.Length > 150 Then
                    Throw New MaxLengthExceededException(value, 150, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("ImpoundmentVIN", _ImpoundmentVIN, value)
                _ImpoundmentVIN = value.Trim
                If _bSuppressDirty = False Then RaiseEvent ImpoundmentVINChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime is a value type, so there is no Nothing handling or trimming. Whatever date the
    ''' caller supplies, including the default DateTime value, is stored.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.DateTime, ColumnName:="ImpoundmentNoticeDate", OBTS:=False, MaxLength:=8, NativeType:="datetime", Description:="Date notice was sent", PrimaryKey:=False, DefaultValue:="")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Date notice was sent")> _
    Public Overridable Property ImpoundmentNoticeDate() As DateTime
        Get
            Return _ImpoundmentNoticeDate
        End Get
        Set(ByVal value As DateTime)
            ' DateTime equality compares ticks only and ignores Kind, so assigning the same
            ' instant with a different Kind counts as no change.
            If _ImpoundmentNoticeDate <> value Then
                ValueChanged("ImpoundmentNoticeDate", _ImpoundmentNoticeDate, value)
                _ImpoundmentNoticeDate = value
                If _bSuppressDirty = False Then RaiseEvent ImpoundmentNoticeDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limited to 50 characters and trimmed like the other text fields, so a plate entered as "
    ''' ABC123 " is stored as "ABC123".
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, ColumnName:="ImpoundmentPlateNumber", OBTS:=False, MaxLength:=50, NativeType:="varchar", Description:="Plat Number of the vehicle impounded", PrimaryKey:=False, DefaultValue:="")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Plat Number of the vehicle impounded")> _
    Public Overridable Property ImpoundmentPlateNumber() As String
        Get
            Return _ImpoundmentPlateNumber
        End Get
        Set(ByVal value As String)
            ' A plate differing only in case from the stored one is reported as a change under
            ' default binary string comparison.
            If _ImpoundmentPlateNumber <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("ImpoundmentPlateNumber", _ImpoundmentPlateNumber, value)
                _ImpoundmentPlateNumber = value.Trim
                If _bSuppressDirty = False Then RaiseEvent ImpoundmentPlateNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The year is not range-checked; 0, 99 or a future year are all stored as given.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, ColumnName:="ImpoundmentVehicleYear", OBTS:=False, MaxLength:=4, NativeType:="int", Description:="Year of the vehicle impounded", PrimaryKey:=False, DefaultValue:="")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Year of the vehicle impounded")> _
    Public Overridable Property ImpoundmentVehicleYear() As Integer
        Get
            Return _ImpoundmentVehicleYear
        End Get
        Set(ByVal value As Integer)
            ' Only a different year triggers the notification sequence.
            If _ImpoundmentVehicleYear <> value Then
                ValueChanged("ImpoundmentVehicleYear", _ImpoundmentVehicleYear, value)
                _ImpoundmentVehicleYear = value
                If _bSuppressDirty = False Then RaiseEvent ImpoundmentVehicleYearChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Make text uses the standard 50-character limit with trimming.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, ColumnName:="ImpoundmentVehicleMake", OBTS:=False, MaxLength:=50, NativeType:="varchar", Description:="Make of the vehicle impounded", PrimaryKey:=False, DefaultValue:="")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Make of the vehicle impounded")> _
    Public Overridable Property ImpoundmentVehicleMake() As String
        Get
            Return _ImpoundmentVehicleMake
        End Get
        Set(ByVal value As String)
            ' Nothing or empty input clears a stored make to an empty string; it never leaves
            ' Nothing in the field.
            If _ImpoundmentVehicleMake <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("ImpoundmentVehicleMake", _ImpoundmentVehicleMake, value)
                _ImpoundmentVehicleMake = value.Trim
                If _bSuppressDirty = False Then RaiseEvent ImpoundmentVehicleMakeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Model allows 100 characters, so both this attribute and the literal 100 in the setter must
    ''' be changed together.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, ColumnName:="ImpoundmentVehicleModel", OBTS:=False, MaxLength:=100, NativeType:="varchar", Description:="Model of the vehicle impounded", PrimaryKey:=False, DefaultValue:="")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Model of the vehicle impounded")> _
    Public Overridable Property ImpoundmentVehicleModel() As String
        Get
            Return _ImpoundmentVehicleModel
        End Get
        Set(ByVal value As String)
            If _ImpoundmentVehicleModel <> value Then
                If value Is Nothing Then value = String.Empty
                ' The length check uses the untrimmed text, so trailing spaces count toward the
                ' 100-character limit.
                If value.Length > 100 Then
                    Throw New MaxLengthExceededException(value, 100, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("ImpoundmentVehicleModel", _ImpoundmentVehicleModel, value)
                _ImpoundmentVehicleModel = value.Trim
                If _bSuppressDirty = False Then RaiseEvent ImpoundmentVehicleModelChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Color text follows the 50-character rule with trimming.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, ColumnName:="ImpoundmentVehicleColor", OBTS:=False, MaxLength:=50, NativeType:="varchar", Description:="Color of the vehicle impounded", PrimaryKey:=False, DefaultValue:="")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Color of the vehicle impounded")> _
    Public Overridable Property ImpoundmentVehicleColor() As String
        Get
            Return _ImpoundmentVehicleColor
        End Get
        Set(ByVal value As String)
            ' Assigning the same color again is a no-op; a color differing only in surrounding
            ' spaces is reported, then stored trimmed.
            If _ImpoundmentVehicleColor <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("ImpoundmentVehicleColor", _ImpoundmentVehicleColor, value)
                _ImpoundmentVehicleColor = value.Trim
                If _bSuppressDirty = False Then RaiseEvent ImpoundmentVehicleColorChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The day count is an Integer with no range check; negative values are stored as given.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, ColumnName:="ImpoundmentDays", OBTS:=False, MaxLength:=4, NativeType:="int", Description:="Number of days the vehicle is impounded for", PrimaryKey:=False, DefaultValue:="")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Number of days the vehicle is impounded for")> _
    Public Overridable Property ImpoundmentDays() As Integer
        Get
            Return _ImpoundmentDays
        End Get
        Set(ByVal value As Integer)
            ' The last column follows the shared pattern: compare, report through ValueChanged,
            ' store, then raise ImpoundmentDaysChanged unless suppressed.
            If _ImpoundmentDays <> value Then
                ValueChanged("ImpoundmentDays", _ImpoundmentDays, value)
                _ImpoundmentDays = value
                If _bSuppressDirty = False Then RaiseEvent ImpoundmentDaysChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

End Class
