' Holds the sentence columns of one case charge recommendation row: sentence status with its
' related case and count, notes, confinement, suspension and credit lengths split into year, month
' and day parts, probation codes and lengths, and community control years. Each setter returns at
' once when the new value equals the stored one. String setters then turn Nothing into an empty
' string and, except for the notes, reject text over a fixed limit. ValueChanged gets the property
' name and the old and new values before the field is overwritten, strings are stored trimmed, and
' the Changed event fires unless _bSuppressDirty is set.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports ElvaRo

#Region "Base ItemClass"
''' <summary>
''' Individual Row Class for the tblCaseChargeRecommendation Table
''' </summary>
''' <remarks></remarks>
Partial Public MustInherit Class cBaseCaseChargeRecommendation
    Inherits FENRIZABaseClassItem
#Region "Properties"
    ''' <summary>Offense activitiy for court phase.</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("Offense activitiy for court phase."), _
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Offense activitiy for court phase.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtOffenseActivity")> _
    Public Overridable Property CourtOffenseActivity() As String
        Get
            ' Returns the trimmed text stored by the setter, so reading back right after assigning
            ' " AB " gives "AB".
            Return _CourtOffenseActivity
        End Get
        Set(ByVal Value As String)
            ' The test compares against the stored text, which is already trimmed, so assigning
            ' "AB " when "AB" is stored counts as a change: ValueChanged is called and the event
            ' fires, even though the field ends up "AB" again. VB treats Nothing and an empty
            ' string as equal here, so assigning Nothing to an empty field does nothing at all.
            If _CourtOffenseActivity <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' The limit is tested before trimming. A 50-character code with one leading space
                ' (51 characters) is rejected even though it would store as 50. The method name
                ' passed to the exception is the setter's name, "set_CourtOffenseActivity". A
                ' Nothing value that differs from the current text reaches Value.Length as an empty
                ' string. When this line throws, the field, the change
                ' record and the event are all left as they were.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ' ValueChanged receives the field before it is overwritten and the untrimmed
                ' Value, so the recorded new value can differ from what is stored. For " X" over
                ' "Y" it sees "Y" and " X", while the field becomes "X". Moving this call after
                ' the assignment would hand it the new value as the old one.
                ValueChanged("CourtOffenseActivity", _CourtOffenseActivity, Value)
                _CourtOffenseActivity = Value.Trim
                ' _bSuppressDirty stops only the event; the change still reaches ValueChanged and
                ' the field is still updated. The event is raised after the assignment, so a
                ' handler, which gets only Me and EventArgs.Empty, must read the property to see
                ' the new text.
                If Not _bSuppressDirty Then RaiseEvent CourtOffenseActivityChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>OBTS Data Element:  Sentence Status (pg 109) 1 - Consecutive, 2 - Concurrent, 3 - Coterminous/Concurrent, 4 - Included, 8 - N/A</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("OBTS Data Element:  Sentence Status (pg 109) 1 - Consecutive, 2 - Concurrent, 3 - Coterminous/Concurrent, 4 - Included, 8 - N/A"), _
     DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Element:  Sentence Status (pg 109) 1 - Consecutive, 2 - Concurrent, 3 - Coterminous/Concurrent, 4 - Included, 8 - N/A", MaxLength:=4, DefaultValue:="((8))", NativeType:="int", OBTS:=False, ColumnName:="SentenceStatus")> _
    Public Overridable Property SentenceStatus() As Integer
        Get
            ' Returns the stored code as an Integer; the DBColumn default of 8 is column metadata,
            ' not something this getter supplies.
            Return _SentenceStatus
        End Get
        Set(ByVal Value As Integer)
            ' Any Integer passes. The setter does not limit the value to the codes 1, 2, 3, 4 and
            ' 8 listed in the summary, so 5 or -1 is stored and reported like any other change.
            ' Assigning the stored value again skips ValueChanged and the event.
            If _SentenceStatus <> Value Then
                ValueChanged("SentenceStatus", _SentenceStatus, Value)
                ' Integer values are stored as given, with no normalizing step between
                ' ValueChanged and the assignment, so the recorded and stored values are
                ' identical.
                _SentenceStatus = Value
                If Not _bSuppressDirty Then RaiseEvent SentenceStatusChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>For concurrent Charges, the case number that it is related to (For in court)</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("For concurrent Charges, the case number that it is related to (For in court)"), _
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="For concurrent Charges, the case number that it is related to (For in court)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceStatusCaseNumber")> _
    Public Overridable Property SentenceStatusCaseNumber() As String
        Get
            ' Returns the trimmed case number; an assigned Nothing reads back as an empty string.
            Return _SentenceStatusCaseNumber
        End Get
        Set(ByVal Value As String)
            If _SentenceStatusCaseNumber <> Value Then
                ' Turning Nothing into an empty string here means ValueChanged and the field never
                ' receive Nothing from this setter.
                If Value Is Nothing Then Value = String.Empty
                ' The limit of 50 is written into the setter and matches the DBColumn MaxLength
                ' only because it is typed in both places; if the column size changes, both must
                ' be edited. A rejected value throws MaxLengthExceededException carrying the full
                ' text, the limit, the table name from GetTableName and the setter name
                ' "set_SentenceStatusCaseNumber".
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("SentenceStatusCaseNumber", _SentenceStatusCaseNumber, Value)
                ' Trim strips white space only at the two ends, so inner spaces survive: "  A 1  "
                ' is stored as "A 1", and text made only of spaces is stored as an empty string.
                _SentenceStatusCaseNumber = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent SentenceStatusCaseNumberChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>Charge count for the sentence status (For in court)</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("Charge count for the sentence status (For in court)"), _
     DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Charge count for the sentence status (For in court)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="SentenceStatusChargeCount")> _
    Public Overridable Property SentenceStatusChargeCount() As Integer
        Get
            Return _SentenceStatusChargeCount
        End Get
        Set(ByVal Value As Integer)
            ' The count is not checked for zero or negative numbers, and no link to SentenceStatus
            ' or SentenceStatusCaseNumber is enforced; each of the three is set on its own.
            If _SentenceStatusChargeCount <> Value Then
                ValueChanged("SentenceStatusChargeCount", _SentenceStatusChargeCount, Value)
                _SentenceStatusChargeCount = Value
                If Not _bSuppressDirty Then RaiseEvent SentenceStatusChargeCountChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>Allows for special notes and conditions to be added to any sentence.</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("Allows for special notes and conditions to be added to any sentence."), _
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Allows for special notes and conditions to be added to any sentence.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceNotes")> _
    Public Overridable Property SentenceNotes() As String
        Get
            ' Returns the trimmed notes. Line breaks inside the text are kept, since Trim removes
            ' white space only at the two ends.
            Return _SentenceNotes
        End Get
        Set(ByVal Value As String)
            ' The comparison is made against the trimmed stored notes, so re-saving notes that
            ' only gained a trailing newline counts as a change and is reported, even though the
            ' stored text ends up the same.
            If _SentenceNotes <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' No length test precedes this call, which matches the MaxLength of -1 in the
                ' DBColumn attribute; text of any length is recorded and stored.
                ValueChanged("SentenceNotes", _SentenceNotes, Value)
                ' A Nothing value over non-empty notes arrives here as an empty string, so
                ' ValueChanged records the change, the notes are cleared and the event is
                ' raised.
                _SentenceNotes = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent SentenceNotesChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>Code for Minimum Confinement (If applicable)</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("Code for Minimum Confinement (If applicable)"), _
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code for Minimum Confinement (If applicable)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MinConfinementCode")> _
    Public Overridable Property MinConfinementCode() As String
        Get
            Return _MinConfinementCode
        End Get
        Set(ByVal Value As String)
            ' MinConfinementCode and MaxConfinementCode are independent. Setting one neither reads
            ' nor clears the other, and neither setter checks the numeric Min/Max confinement
            ' fields.
            If _MinConfinementCode <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' A throw here affects only this property; values already assigned to other
                ' properties of the same object keep their changes and their ValueChanged records.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("MinConfinementCode", _MinConfinementCode, Value)
                ' Trimming happens after the length test, so the stored code can be shorter than
                ' the text that passed the check but is never longer than 50 characters.
                _MinConfinementCode = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent MinConfinementCodeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>Code for Maximum Confinement (If applicable)</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("Code for Maximum Confinement (If applicable)"), _
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code for Maximum Confinement (If applicable)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MaxConfinementCode")> _
    Public Overridable Property MaxConfinementCode() As String
        Get
            Return _MaxConfinementCode
        End Get
        Set(ByVal Value As String)
            ' The code is stored as free text of up to 50 characters and is not checked against
            ' any list of codes here.
            If _MaxConfinementCode <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("MaxConfinementCode", _MaxConfinementCode, Value)
                _MaxConfinementCode = Value.Trim
                ' MaxConfinementCodeChanged is raised only for this field; listeners that care
                ' about both codes must handle MinConfinementCodeChanged as well.
                If Not _bSuppressDirty Then RaiseEvent MaxConfinementCodeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>OBTS Data Element: Minimum Length of Confinement (pg 112) in Years</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("OBTS Data Element: Minimum Length of Confinement (pg 112) in Years"), _
     DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Minimum Length of Confinement (pg 112) in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="MinConfinementYears")> _
    Public Overridable Property MinConfinementYears() As Decimal
        Get
            Return _MinConfinementYears
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal equality ignores trailing zeros, so assigning 1.00 when 1.0 is stored counts
            ' as no change: nothing is recorded, no event fires, and the field keeps 1.0 with its
            ' original scale.
            If _MinConfinementYears <> Value Then
                ValueChanged("MinConfinementYears", _MinConfinementYears, Value)
                ' The value is stored as given. Negatives and fractions are accepted, and nothing
                ' rounds the value to the column's decimal scale or checks the MaxLength of 9 from
                ' the attribute.
                _MinConfinementYears = Value
                If Not _bSuppressDirty Then RaiseEvent MinConfinementYearsChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>OBTS Data Element:  Minimum  Length of Confinement (pg 112) in Month</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("OBTS Data Element:  Minimum  Length of Confinement (pg 112) in Month"), _
     DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Minimum  Length of Confinement (pg 112) in Month", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="MinConfinementMonths")> _
    Public Overridable Property MinConfinementMonths() As Decimal
        Get
            Return _MinConfinementMonths
        End Get
        Set(ByVal Value As Decimal)
            ' Years, months and days are three separate fields with no carrying between them.
            ' Assigning 18 months leaves MinConfinementYears untouched and stores 18, not 1 year
            ' and 6 months.
            If _MinConfinementMonths <> Value Then
                ValueChanged("MinConfinementMonths", _MinConfinementMonths, Value)
                _MinConfinementMonths = Value
                ' The event is raised only when the months value actually changed and
                ' _bSuppressDirty is false. A suppressed change raises no event at all, even
                ' though ValueChanged has already seen it.
                If Not _bSuppressDirty Then RaiseEvent MinConfinementMonthsChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>OBTS Data Element: Minimum  Length of Confinement (pg 112) in Days</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("OBTS Data Element: Minimum  Length of Confinement (pg 112) in Days"), _
     DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Minimum  Length of Confinement (pg 112) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="MinConfinementDays")> _
    Public Overridable Property MinConfinementDays() As Decimal
        Get
            Return _MinConfinementDays
        End Get
        Set(ByVal Value As Decimal)
            ' Days follow the same rules as years and months: any Decimal, including 0.5 or -3, is
            ' stored and reported, and no total length is computed here.
            If _MinConfinementDays <> Value Then
                ValueChanged("MinConfinementDays", _MinConfinementDays, Value)
                _MinConfinementDays = Value
                If Not _bSuppressDirty Then RaiseEvent MinConfinementDaysChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>OBTS Data Element:  Maximum Length of Confinement (pg 112) in Years</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("OBTS Data Element:  Maximum Length of Confinement (pg 112) in Years"), _
     DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Maximum Length of Confinement (pg 112) in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="MaxConfinementYears")> _
    Public Overridable Property MaxConfinementYears() As Decimal
        Get
            Return _MaxConfinementYears
        End Get
        Set(ByVal Value As Decimal)
            ' Nothing compares the maximum parts with the minimum parts, so a maximum of 1 year
            ' beside a minimum of 5 years is stored without complaint.
            If _MaxConfinementYears <> Value Then
                ValueChanged("MaxConfinementYears", _MaxConfinementYears, Value)
                _MaxConfinementYears = Value
                If Not _bSuppressDirty Then RaiseEvent MaxConfinementYearsChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>OBTS Data Element:  Maximum Length of Confinement (pg 112) in Months</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("OBTS Data Element:  Maximum Length of Confinement (pg 112) in Months"), _
     DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Maximum Length of Confinement (pg 112) in Months", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="MaxConfinementMonths")> _
    Public Overridable Property MaxConfinementMonths() As Decimal
        Get
            Return _MaxConfinementMonths
        End Get
        Set(ByVal Value As Decimal)
            ' Each of the three maximum parts raises its own event, so changing years and then
            ' months produces two ValueChanged calls and two events, one per property.
            If _MaxConfinementMonths <> Value Then
                ValueChanged("MaxConfinementMonths", _MaxConfinementMonths, Value)
                _MaxConfinementMonths = Value
                If Not _bSuppressDirty Then RaiseEvent MaxConfinementMonthsChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>OBTS Data Element:  Maximum Length of Confinement (pg 112) in Days</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("OBTS Data Element:  Maximum Length of Confinement (pg 112) in Days"), _
     DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Maximum Length of Confinement (pg 112) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="MaxConfinementDays")> _
    Public Overridable Property MaxConfinementDays() As Decimal
        Get
            Return _MaxConfinementDays
        End Get
        Set(ByVal Value As Decimal)
            ' The setter gives zero no special meaning; a day count of 0 is compared, recorded and
            ' stored like any other value.
            If _MaxConfinementDays <> Value Then
                ValueChanged("MaxConfinementDays", _MaxConfinementDays, Value)
                _MaxConfinementDays = Value
                If Not _bSuppressDirty Then RaiseEvent MaxConfinementDaysChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>OBTS Data Element: Type Confinement (pg 114) C - County Jail, P - State Prison Facility, H - Confined to hospital facility, J - Confined to juvenile facility, O - Confined to other diversionary facility, N - Not applicable</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("OBTS Data Element: Type Confinement (pg 114) C - County Jail, P - State Prison Facility, H - Confined to hospital facility, J - Confined to juvenile facility, O - Confined to other diversionary facility, N - Not applicable"), _
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Type Confinement (pg 114) C - County Jail, P - State Prison Facility, H - Confined to hospital facility, J - Confined to juvenile facility, O - Confined to other diversionary facility, N - Not applicable", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ConfinementTypeCode")> _
    Public Overridable Property ConfinementTypeCode() As String
        Get
            Return _ConfinementTypeCode
        End Get
        Set(ByVal Value As String)
            ' The summary lists one-letter codes, but the setter accepts any text of up to 50
            ' characters. " C " is stored as "C", while "County" is stored unchanged.
            If _ConfinementTypeCode <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("ConfinementTypeCode", _ConfinementTypeCode, Value)
                _ConfinementTypeCode = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ConfinementTypeCodeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>OBTS Data Element:  Length of Confinement Suspended (pg 115) in Years</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("OBTS Data Element:  Length of Confinement Suspended (pg 115) in Years"), _
     DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Length of Confinement Suspended (pg 115) in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="SuspendConfinementYears")> _
    Public Overridable Property SuspendConfinementYears() As Decimal
        Get
            ' Returns the suspended years exactly as last accepted, with the scale of that
            ' assignment.
            Return _SuspendConfinementYears
        End Get
        Set(ByVal Value As Decimal)
            ' The suspended parts are not checked against the confinement lengths, so a suspension
            ' longer than the maximum confinement is stored as given.
            If _SuspendConfinementYears <> Value Then
                ValueChanged("SuspendConfinementYears", _SuspendConfinementYears, Value)
                _SuspendConfinementYears = Value
                If Not _bSuppressDirty Then RaiseEvent SuspendConfinementYearsChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>OBTS Data Element:  Length of Confinement Suspended (pg 115) in Months</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("OBTS Data Element:  Length of Confinement Suspended (pg 115) in Months"), _
     DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Length of Confinement Suspended (pg 115) in Months", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="SuspendConfinementMonths")> _
    Public Overridable Property SuspendConfinementMonths() As Decimal
        Get
            Return _SuspendConfinementMonths
        End Get
        Set(ByVal Value As Decimal)
            If _SuspendConfinementMonths <> Value Then
                ValueChanged("SuspendConfinementMonths", _SuspendConfinementMonths, Value)
                _SuspendConfinementMonths = Value
                If Not _bSuppressDirty Then RaiseEvent SuspendConfinementMonthsChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>OBTS Data Element:  Length of Confinement Suspended (pg 115) in Days</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("OBTS Data Element:  Length of Confinement Suspended (pg 115) in Days"), _
     DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Length of Confinement Suspended (pg 115) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="SuspendConfinementDays")> _
    Public Overridable Property SuspendConfinementDays() As Decimal
        Get
            Return _SuspendConfinementDays
        End Get
        Set(ByVal Value As Decimal)
            ' Setting the same day count twice in a row triggers ValueChanged and the event only
            ' on the first assignment; the second finds the values equal and returns.
            If _SuspendConfinementDays <> Value Then
                ValueChanged("SuspendConfinementDays", _SuspendConfinementDays, Value)
                _SuspendConfinementDays = Value
                If Not _bSuppressDirty Then RaiseEvent SuspendConfinementDaysChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>Code for Credit Time Served (If applicable)</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("Code for Credit Time Served (If applicable)"), _
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code for Credit Time Served (If applicable)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CreditTimeServedCode")> _
    Public Overridable Property CreditTimeServedCode() As String
        Get
            Return _CreditTimeServedCode
        End Get
        Set(ByVal Value As String)
            ' Like the other code setters, this one compares, limits the text to 50 characters and
            ' trims it. The code is not tied to the three CreditTimeServed numeric parts, which
            ' can be set while the code is empty.
            If _CreditTimeServedCode <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("CreditTimeServedCode", _CreditTimeServedCode, Value)
                _CreditTimeServedCode = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CreditTimeServedCodeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>Credit for Timed Served in Years</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("Credit for Timed Served in Years"), _
     DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Credit for Timed Served in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="CreditTimeServedYears")> _
    Public Overridable Property CreditTimeServedYears() As Decimal
        Get
            Return _CreditTimeServedYears
        End Get
        Set(ByVal Value As Decimal)
            ' Credit parts are kept like the confinement parts: each is stored as given, with no
            ' carrying between years, months and days and no comparison with the confinement
            ' lengths.
            If _CreditTimeServedYears <> Value Then
                ValueChanged("CreditTimeServedYears", _CreditTimeServedYears, Value)
                _CreditTimeServedYears = Value
                If Not _bSuppressDirty Then RaiseEvent CreditTimeServedYearsChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>Credit for Timed Served in Months</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("Credit for Timed Served in Months"), _
     DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Credit for Timed Served in Months", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="CreditTimeServedMonths")> _
    Public Overridable Property CreditTimeServedMonths() As Decimal
        Get
            Return _CreditTimeServedMonths
        End Get
        Set(ByVal Value As Decimal)
            If _CreditTimeServedMonths <> Value Then
                ValueChanged("CreditTimeServedMonths", _CreditTimeServedMonths, Value)
                ' A fractional month such as 1.5 is stored as 1.5; nothing converts it into days.
                _CreditTimeServedMonths = Value
                If Not _bSuppressDirty Then RaiseEvent CreditTimeServedMonthsChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>Credit for Timed Served in Days</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("Credit for Timed Served in Days"), _
     DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Credit for Timed Served in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="CreditTimeServedDays")> _
    Public Overridable Property CreditTimeServedDays() As Decimal
        Get
            Return _CreditTimeServedDays
        End Get
        Set(ByVal Value As Decimal)
            If _CreditTimeServedDays <> Value Then
                ValueChanged("CreditTimeServedDays", _CreditTimeServedDays, Value)
                _CreditTimeServedDays = Value
                If Not _bSuppressDirty Then RaiseEvent CreditTimeServedDaysChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>Probation Type Code (See tblLookup->Probation Type) Ie. C - COURTS, D - DRUG OFFENDER, N - NONREPORTING, R - REPORTING</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("Probation Type Code (See tblLookup->Probation Type) Ie. C - COURTS, D - DRUG OFFENDER, N - NONREPORTING, R - REPORTING"), _
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Probation Type Code (See tblLookup->Probation Type) Ie. C - COURTS, D - DRUG OFFENDER, N - NONREPORTING, R - REPORTING", MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProbationTypeCode")> _
    Public Overridable Property ProbationTypeCode() As String
        Get
            Return _ProbationTypeCode
        End Get
        Set(ByVal Value As String)
            If _ProbationTypeCode <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' The limit here is 20, matching this column's DBColumn MaxLength of 20, rather
                ' than the 50 used by the other codes. A 21-character value is rejected, and the
                ' exception reports 20 as the limit and "set_ProbationTypeCode" as the method.
                If Value.Length > 20 Then Throw New MaxLengthExceededException(Value, 20, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("ProbationTypeCode", _ProbationTypeCode, Value)
                ' The summary's one-letter codes are not enforced; any trimmed text of up to 20
                ' characters is stored.
                _ProbationTypeCode = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ProbationTypeCodeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>Special Cases Code for Probation (If applicable)</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("Special Cases Code for Probation (If applicable)"), _
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Special Cases Code for Probation (If applicable)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProbationLengthCode")> _
    Public Overridable Property ProbationLengthCode() As String
        Get
            Return _ProbationLengthCode
        End Get
        Set(ByVal Value As String)
            ' This property holds text, not a number. It is separate from the numeric
            ' ProbationLength parts and is limited to 50 characters.
            If _ProbationLengthCode <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("ProbationLengthCode", _ProbationLengthCode, Value)
                _ProbationLengthCode = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ProbationLengthCodeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>OBTS Data Element: Length of Probation (pg 117) in Years</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("OBTS Data Element: Length of Probation (pg 117) in Years"), _
     DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Probation (pg 117) in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="ProbationLengthYears")> _
    Public Overridable Property ProbationLengthYears() As Decimal
        Get
            Return _ProbationLengthYears
        End Get
        Set(ByVal Value As Decimal)
            ' Probation parts follow the Decimal rules of the confinement parts: equal values,
            ' such as 2 and 2.0, count as no change, and anything else is stored unrounded.
            If _ProbationLengthYears <> Value Then
                ValueChanged("ProbationLengthYears", _ProbationLengthYears, Value)
                _ProbationLengthYears = Value
                If Not _bSuppressDirty Then RaiseEvent ProbationLengthYearsChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>OBTS Data Element: Length of Probation (pg 117) in Months</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("OBTS Data Element: Length of Probation (pg 117) in Months"), _
     DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Probation (pg 117) in Months", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="ProbationLengthMonths")> _
    Public Overridable Property ProbationLengthMonths() As Decimal
        Get
            Return _ProbationLengthMonths
        End Get
        Set(ByVal Value As Decimal)
            If _ProbationLengthMonths <> Value Then
                ValueChanged("ProbationLengthMonths", _ProbationLengthMonths, Value)
                _ProbationLengthMonths = Value
                If Not _bSuppressDirty Then RaiseEvent ProbationLengthMonthsChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>OBTS Data Element: Length of Probation (pg 117) in Days</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("OBTS Data Element: Length of Probation (pg 117) in Days"), _
     DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Probation (pg 117) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="ProbationLengthDays")> _
    Public Overridable Property ProbationLengthDays() As Decimal
        Get
            Return _ProbationLengthDays
        End Get
        Set(ByVal Value As Decimal)
            ' No total probation length is derived here; a caller that needs one must combine
            ' ProbationLengthYears, ProbationLengthMonths and ProbationLengthDays.
            If _ProbationLengthDays <> Value Then
                ValueChanged("ProbationLengthDays", _ProbationLengthDays, Value)
                _ProbationLengthDays = Value
                If Not _bSuppressDirty Then RaiseEvent ProbationLengthDaysChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>OBTS Data Element: Length of Community Control (pg 118) in Years</summary>
    ''' <remarks></remarks>
    <Category("Database Fields"), _
     Description("OBTS Data Element: Length of Community Control (pg 118) in Years"), _
     DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Community Control (pg 118) in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="CommunityControlYears")> _
    Public Overridable Property CommunityControlYears() As Decimal
        Get
            ' Returns the stored years as given, including any fraction such as 0.5.
            Return _CommunityControlYears
        End Get
        Set(ByVal Value As Decimal)
            ' Assigning 0 when 0 is stored does nothing. Assigning 0 over 2.5 records the change
            ' from 2.5 to 0 and raises CommunityControlYearsChanged unless _bSuppressDirty is set.
            If _CommunityControlYears <> Value Then
                ValueChanged("CommunityControlYears", _CommunityControlYears, Value)
                _CommunityControlYears = Value
                If Not _bSuppressDirty Then RaiseEvent CommunityControlYearsChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
#End Region
End Class
#End Region
