' Holds the confinement, suspended-confinement, credit-for-time-served and probation columns of a
' sentence row as properties, each backed by an underscore field and tagged with a DBColumn
' attribute that gives its column name, database type, length and default. Every setter follows
' the same path: compare the new value with the stored one, and only on a difference call
' ValueChanged with the column name, old value and new value, store the value, then raise that
' column's own Changed event unless _bSuppressDirty is set. Several lengths appear twice, as
' decimal properties and as OBTS Int32 properties split into years, months and days, and no setter
' here copies or converts between the two forms. The four string code columns also turn Nothing
' into an empty string, enforce a length limit and store the trimmed text.
Imports System
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports FENRIZA.Common
Imports FENRIZA.Common.GeneralEnums
Imports ElvaRo

Partial Public MustInherit Class cBaseCaseChargeSentence
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "   Database Fields"
    '********************************************************************************************************************************************************
    'Class is a remote aware class.  This means that remote objects will inherit the properties below and its represented data
    'Must be updated here so it is available to the database

    '********************************************************************************************************************************************************

    'Components BEGIN Section - Protected
    'Do not add any code here except Private and Protected Variables
    'Components END Section

    'Property Declarations BEGIN Section

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Maximum Length of Confinement (pg 112) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="MaxConfinementDays")> _
    <Description("OBTS Data Element:  Maximum Length of Confinement (pg 112) in Days"), _
    Category("Database Fields")> _
    Public Overridable Property MaxConfinementDays() As decimal
        Get
            ' Assigning to the property name sets the Get's return value, so a read hands back the
            ' backing field with no conversion, rounding or default applied.
            MaxConfinementDays = _MaxConfinementDays
        End Get
        Set(ByVal value As decimal)
            ' Equality guard: assigning the value already held does nothing, with no ValueChanged
            ' call and no event. Decimal equality ignores scale, so writing 2.50 over a stored 2.5
            ' is skipped and the field keeps 2.5.
            If _MaxConfinementDays <> value Then
                ' ValueChanged has to come before the store because its old-value argument is read
                ' from _MaxConfinementDays; swapping this line with the next would pass the new
                ' value as both old and new. The first argument is the same text as the
                ' attribute's ColumnName.
                ValueChanged("MaxConfinementDays", _MaxConfinementDays, value)
                ' Stored exactly as given: the setter has no range check, so negative or very
                ' large values are kept, and nothing here compares the value with MaxLength:=9
                ' from the attribute.
                _MaxConfinementDays = value
                ' _bSuppressDirty only gates the event below. When it is True, the field still
                ' changes and ValueChanged has already been called, so suppression does not hide
                ' the change from ValueChanged.
                If Not _bSuppressDirty Then
                    ' Raised after the store, so a handler that reads MaxConfinementDays sees the
                    ' new value. EventArgs.Empty carries no data, so a handler cannot learn the
                    ' previous value from the event.
                    RaiseEvent MaxConfinementDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Minimum  Length of Confinement (pg 112) in Years", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSMinConfinementYears")> _
    <Description("OBTS Data Format of OBTS Data Element: Minimum  Length of Confinement (pg 112) in Years"), _
    Category("Database Fields")> _
    Public Overridable Property OBTSMinConfinementYears() As Int32
        Get
            ' Returns the Int32 backing field, matching NativeType int in the attribute, while the
            ' decimal length columns in this region can hold fractions.
            OBTSMinConfinementYears = _OBTSMinConfinementYears
        End Get
        Set(ByVal value As Int32)
            ' Years, months and days are separate properties with separate guards and events.
            ' Setting a minimum of 1 year 6 months takes two assignments and gives two
            ' ValueChanged calls and two events, and a handler of the first still sees the old
            ' months.
            If _OBTSMinConfinementYears <> value Then
                ValueChanged("OBTSMinConfinementYears", _OBTSMinConfinementYears, value)
                ' Stored as given, with no range check; a negative value such as -1 is kept and
                ' returned by the getter.
                _OBTSMinConfinementYears = value
                If Not _bSuppressDirty Then
                    RaiseEvent OBTSMinConfinementYearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Minimum  Length of Confinement (pg 112) in Months", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSMinConfinementMonths")> _
    <Description("OBTS Data Format of OBTS Data Element: Minimum  Length of Confinement (pg 112) in Months"), _
    Category("Database Fields")> _
    Public Overridable Property OBTSMinConfinementMonths() As Int32
        Get
            OBTSMinConfinementMonths = _OBTSMinConfinementMonths
        End Get
        Set(ByVal value As Int32)
            If _OBTSMinConfinementMonths <> value Then
                ValueChanged("OBTSMinConfinementMonths", _OBTSMinConfinementMonths, value)
                ' No carry between parts is applied: 18 months stays 18 and is not turned into 1
                ' year 6 months, and OBTSMinConfinementYears is left as it was.
                _OBTSMinConfinementMonths = value
                If Not _bSuppressDirty Then
                    ' Each part raises only its own event, so a listener that must react to any
                    ' change of the minimum length has to subscribe to the Years, Months and Days
                    ' events separately.
                    RaiseEvent OBTSMinConfinementMonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element:  Minimum Length of Confinement (pg 112) in Days", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSMinConfinementDays")> _
    <Description("OBTS Data Format of OBTS Data Element:  Minimum Length of Confinement (pg 112) in Days"), _
    Category("Database Fields")> _
    Public Overridable Property OBTSMinConfinementDays() As Int32
        Get
            OBTSMinConfinementDays = _OBTSMinConfinementDays
        End Get
        Set(ByVal value As Int32)
            ' With _bSuppressDirty False, changing Days from 0 to 10 calls
            ' ValueChanged("OBTSMinConfinementDays", 0, 10), stores 10 and raises one event.
            ' Assigning 10 again then does none of these.
            If _OBTSMinConfinementDays <> value Then
                ValueChanged("OBTSMinConfinementDays", _OBTSMinConfinementDays, value)
                _OBTSMinConfinementDays = value
                If Not _bSuppressDirty Then
                    RaiseEvent OBTSMinConfinementDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element:  Maximum Length of Confinement (pg 112) in Years", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSMaxConfinementYears")> _
    <Description("OBTS Data Format of OBTS Data Element:  Maximum Length of Confinement (pg 112) in Years"), _
    Category("Database Fields")> _
    Public Overridable Property OBTSMaxConfinementYears() As Int32
        Get
            OBTSMaxConfinementYears = _OBTSMaxConfinementYears
        End Get
        Set(ByVal value As Int32)
            ' The maximum parts use the same pattern as the minimum parts and never consult them,
            ' so a maximum of 1 year alongside a minimum of 3 years is accepted without error.
            If _OBTSMaxConfinementYears <> value Then
                ValueChanged("OBTSMaxConfinementYears", _OBTSMaxConfinementYears, value)
                _OBTSMaxConfinementYears = value
                If Not _bSuppressDirty Then
                    ' A change to the OBTS maximum years raises only this event; neither
                    ' OBTSMinConfinementYearsChanged nor MaxConfinementDaysChanged is raised by
                    ' it.
                    RaiseEvent OBTSMaxConfinementYearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element:  Maximum Length of Confinement (pg 112) In Months", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSMaxConfinementMonths")> _
    <Description("OBTS Data Format of OBTS Data Element:  Maximum Length of Confinement (pg 112) In Months"), _
    Category("Database Fields")> _
    Public Overridable Property OBTSMaxConfinementMonths() As Int32
        Get
            OBTSMaxConfinementMonths = _OBTSMaxConfinementMonths
        End Get
        Set(ByVal value As Int32)
            If _OBTSMaxConfinementMonths <> value Then
                ValueChanged("OBTSMaxConfinementMonths", _OBTSMaxConfinementMonths, value)
                _OBTSMaxConfinementMonths = value
                If Not _bSuppressDirty Then
                    RaiseEvent OBTSMaxConfinementMonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element:  Maximum Length of Confinement (pg 112) in Days", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSMaxConfinementDays")> _
    <Description("OBTS Data Format of OBTS Data Element:  Maximum Length of Confinement (pg 112) in Days"), _
    Category("Database Fields")> _
    Public Overridable Property OBTSMaxConfinementDays() As Int32
        Get
            OBTSMaxConfinementDays = _OBTSMaxConfinementDays
        End Get
        Set(ByVal value As Int32)
            ' This Int32 column sits beside the decimal MaxConfinementDays. Setting either one
            ' leaves the other unchanged, so keeping them in agreement is up to callers.
            If _OBTSMaxConfinementDays <> value Then
                ValueChanged("OBTSMaxConfinementDays", _OBTSMaxConfinementDays, value)
                _OBTSMaxConfinementDays = value
                If Not _bSuppressDirty Then
                    ' Raised only for a real change: assigning 0 to a field that holds 0 raises
                    ' nothing, so handlers cannot rely on an event to learn the initial value.
                    RaiseEvent OBTSMaxConfinementDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Type Confinement (pg 114) C - County Jail, P - State Prison Facility, H - Confined to hospital facility, J - Confined to juvenile facility, O - Confined to other diversionary facility, N - Not applicable", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ConfinementTypeCode")> _
    <Description("OBTS Data Element: Type Confinement (pg 114) C - County Jail, P - State Prison Facility, H - Confined to hospital facility, J - Confined to juvenile facility, O - Confined to other diversionary facility, N - Not applicable"), _
    Category("Database Fields")> _
    Public Overridable Property ConfinementTypeCode() As String
        Get
            ConfinementTypeCode = _ConfinementTypeCode
        End Get
        Set(ByVal value As String)
            ' The guard compares the stored, already trimmed text with the untrimmed new value.
            ' With "C" stored, assigning "C " passes the guard, calls ValueChanged with "C" and "C
            ' ", and raises the event, yet the field still ends as "C".
            If _ConfinementTypeCode <> value Then
                If value Is Nothing Then value = String.Empty
                ' Rejects anything over 50 characters, matching MaxLength:=50 in the DBColumn
                ' attribute above, so the two must change together. The check runs on the
                ' untrimmed text: 48 characters plus 3 trailing spaces is 51 and throws, even
                ' though 48 would be stored. Because it comes before ValueChanged, a rejected
                ' value leaves no record and no event. GetCurrentMethod().Name here is the
                ' accessor name, "set_ConfinementTypeCode", not the bare property name. If the
                ' field is empty and value is Nothing, VB string comparison treats Nothing as
                ' equal to "", so the guard above skips everything. If the field holds text,
                ' Nothing is measured and stored as an empty string.
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ' ValueChanged receives the untrimmed value, so the new value it sees can carry
                ' spaces that the field will not hold.
                ValueChanged("ConfinementTypeCode", _ConfinementTypeCode, value)
                ' Trim removes leading and trailing whitespace, so " P " is stored as "P". The
                ' letter codes named in the attribute are not checked and case is not changed, so
                ' any text within the length limit, such as "p" or "X", is stored as written.
                _ConfinementTypeCode = value.Trim
                If Not _bSuppressDirty Then
                    ' Raised after the trimmed value is in place, so handlers read the stored form
                    ' rather than what the caller passed.
                    RaiseEvent ConfinementTypeCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Length of Confinement Suspended (pg 115) in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="SuspendConfinementYears")> _
    <Description("OBTS Data Element:  Length of Confinement Suspended (pg 115) in Years"), _
    Category("Database Fields")> _
    Public Overridable Property SuspendConfinementYears() As decimal
        Get
            SuspendConfinementYears = _SuspendConfinementYears
        End Get
        Set(ByVal value As decimal)
            ' Decimal lets this hold fractional years such as 1.5, which the Int32
            ' OBTSSuspendConfinementYears cannot. The two are set independently, and neither
            ' setter updates the other.
            If _SuspendConfinementYears <> value Then
                ValueChanged("SuspendConfinementYears", _SuspendConfinementYears, value)
                _SuspendConfinementYears = value
                If Not _bSuppressDirty Then
                    ' Raised only when the guard saw a difference and _bSuppressDirty is False; an
                    ' assignment made while suppression is on leaves listeners of this event
                    ' unnotified.
                    RaiseEvent SuspendConfinementYearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Length of Confinement Suspended (pg 115) in Months", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="SuspendConfinementMonths")> _
    <Description("OBTS Data Element:  Length of Confinement Suspended (pg 115) in Months"), _
    Category("Database Fields")> _
    Public Overridable Property SuspendConfinementMonths() As decimal
        Get
            SuspendConfinementMonths = _SuspendConfinementMonths
        End Get
        Set(ByVal value As decimal)
            ' A suspension of 2 years 3 months is held as SuspendConfinementYears 2 and this
            ' property 3. The setter does not combine the parts or check them against the
            ' confinement columns, so a suspension longer than the maximum is accepted.
            If _SuspendConfinementMonths <> value Then
                ValueChanged("SuspendConfinementMonths", _SuspendConfinementMonths, value)
                _SuspendConfinementMonths = value
                If Not _bSuppressDirty Then
                    ' Raised after only the months value is stored; the years and days of the
                    ' suspension are untouched, so a handler sees the new months mixed with the
                    ' existing other parts.
                    RaiseEvent SuspendConfinementMonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Length of Confinement Suspended (pg 115) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="SuspendConfinementDays")> _
    <Description("OBTS Data Element:  Length of Confinement Suspended (pg 115) in Days"), _
    Category("Database Fields")> _
    Public Overridable Property SuspendConfinementDays() As decimal
        Get
            SuspendConfinementDays = _SuspendConfinementDays
        End Get
        Set(ByVal value As decimal)
            ' Decimal comparison treats 10 and 10.0 as equal, so rewriting the same number of days
            ' with a different scale never reaches ValueChanged.
            If _SuspendConfinementDays <> value Then
                ValueChanged("SuspendConfinementDays", _SuspendConfinementDays, value)
                _SuspendConfinementDays = value
                If Not _bSuppressDirty Then
                    RaiseEvent SuspendConfinementDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element:  Length of Confinement Suspended (pg 115) in Years", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSSuspendConfinementYears")> _
    <Description("OBTS Data Format of OBTS Data Element:  Length of Confinement Suspended (pg 115) in Years"), _
    Category("Database Fields")> _
    Public Overridable Property OBTSSuspendConfinementYears() As Int32
        Get
            OBTSSuspendConfinementYears = _OBTSSuspendConfinementYears
        End Get
        Set(ByVal value As Int32)
            ' This OBTS Int32 part is set on its own and does not read SuspendConfinementYears, so
            ' if the decimal holds 1.5, this property keeps whatever integer was last assigned.
            If _OBTSSuspendConfinementYears <> value Then
                ValueChanged("OBTSSuspendConfinementYears", _OBTSSuspendConfinementYears, value)
                _OBTSSuspendConfinementYears = value
                If Not _bSuppressDirty Then
                    RaiseEvent OBTSSuspendConfinementYearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element:  Length of Confinement Suspended (pg 115) in Months", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSSuspendConfinementMonths")> _
    <Description("OBTS Data Format of OBTS Data Element:  Length of Confinement Suspended (pg 115) in Months"), _
    Category("Database Fields")> _
    Public Overridable Property OBTSSuspendConfinementMonths() As Int32
        Get
            OBTSSuspendConfinementMonths = _OBTSSuspendConfinementMonths
        End Get
        Set(ByVal value As Int32)
            If _OBTSSuspendConfinementMonths <> value Then
                ValueChanged("OBTSSuspendConfinementMonths", _OBTSSuspendConfinementMonths, value)
                _OBTSSuspendConfinementMonths = value
                If Not _bSuppressDirty Then
                    ' The order inside every setter here is fixed: compare, ValueChanged, store,
                    ' then event. A handler therefore never runs for an assignment that the guard
                    ' turned away.
                    RaiseEvent OBTSSuspendConfinementMonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element:  Length of Confinement Suspended (pg 115) in Days", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSSuspendConfinementDays")> _
    <Description("OBTS Data Format of OBTS Data Element:  Length of Confinement Suspended (pg 115) in Days"), _
    Category("Database Fields")> _
    Public Overridable Property OBTSSuspendConfinementDays() As Int32
        Get
            OBTSSuspendConfinementDays = _OBTSSuspendConfinementDays
        End Get
        Set(ByVal value As Int32)
            ' Each OBTS suspended part is its own column with its own event, so changing all three
            ' parts gives three ValueChanged calls and three events, in the order the caller
            ' assigns them.
            If _OBTSSuspendConfinementDays <> value Then
                ValueChanged("OBTSSuspendConfinementDays", _OBTSSuspendConfinementDays, value)
                _OBTSSuspendConfinementDays = value
                If Not _bSuppressDirty Then
                    RaiseEvent OBTSSuspendConfinementDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code for Credit Time Served (If applicable)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CreditTimeServedCode")> _
    <Description("Code for Credit Time Served (If applicable)"), _
    Category("Database Fields")> _
    Public Overridable Property CreditTimeServedCode() As String
        Get
            CreditTimeServedCode = _CreditTimeServedCode
        End Get
        Set(ByVal value As String)
            ' As with ConfinementTypeCode, the guard compares trimmed stored text with the
            ' untrimmed input: assigning " 12" over a stored "12" passes, records and raises the
            ' event, while the stored text stays "12".
            If _CreditTimeServedCode <> value Then
                If value Is Nothing Then value = String.Empty
                ' Same 50-character rule as ConfinementTypeCode, checked before trimming and kept
                ' in step with MaxLength:=50 in the attribute. A Nothing value clears the
                ' field to an empty string.
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("CreditTimeServedCode", _CreditTimeServedCode, value)
                ' The trimmed text is what later reads return and what handlers of the Changed
                ' event see.
                _CreditTimeServedCode = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CreditTimeServedCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Credit for Timed Served in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="CreditTimeServedYears")> _
    <Description("Credit for Timed Served in Years"), _
    Category("Database Fields")> _
    Public Overridable Property CreditTimeServedYears() As decimal
        Get
            CreditTimeServedYears = _CreditTimeServedYears
        End Get
        Set(ByVal value As decimal)
            ' Credit is held in three decimal parts that are independent of each other and of the
            ' confinement columns, so credit larger than the sentence is not rejected here.
            If _CreditTimeServedYears <> value Then
                ValueChanged("CreditTimeServedYears", _CreditTimeServedYears, value)
                _CreditTimeServedYears = value
                If Not _bSuppressDirty Then
                    ' Handlers of this event see CreditTimeServedYears updated but see
                    ' CreditTimeServedMonths and Days as they were, if the caller assigns years
                    ' first.
                    RaiseEvent CreditTimeServedYearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Credit for Timed Served in Months", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="CreditTimeServedMonths")> _
    <Description("Credit for Timed Served in Months"), _
    Category("Database Fields")> _
    Public Overridable Property CreditTimeServedMonths() As decimal
        Get
            CreditTimeServedMonths = _CreditTimeServedMonths
        End Get
        Set(ByVal value As decimal)
            If _CreditTimeServedMonths <> value Then
                ValueChanged("CreditTimeServedMonths", _CreditTimeServedMonths, value)
                _CreditTimeServedMonths = value
                If Not _bSuppressDirty Then
                    RaiseEvent CreditTimeServedMonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Credit for Timed Served in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="CreditTimeServedDays")> _
    <Description("Credit for Timed Served in Days"), _
    Category("Database Fields")> _
    Public Overridable Property CreditTimeServedDays() As decimal
        Get
            CreditTimeServedDays = _CreditTimeServedDays
        End Get
        Set(ByVal value As decimal)
            ' Fractional days such as 0.5 are compared and kept exactly, since decimal holds the
            ' value without binary rounding.
            If _CreditTimeServedDays <> value Then
                ValueChanged("CreditTimeServedDays", _CreditTimeServedDays, value)
                _CreditTimeServedDays = value
                If Not _bSuppressDirty Then
                    RaiseEvent CreditTimeServedDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Format Credit for Timed Served in Hours", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSCreditTimeServedHours")> _
    <Description("OBTS Format Credit for Timed Served in Hours"), _
    Category("Database Fields")> _
    Public Overridable Property OBTSCreditTimeServedHours() As Int32
        Get
            OBTSCreditTimeServedHours = _OBTSCreditTimeServedHours
        End Get
        Set(ByVal value As Int32)
            ' Credit time served has only an hours column in OBTS form, while the decimal credit
            ' columns hold years, months and days. Nothing here converts, so recording 2 days of
            ' credit leaves this at its previous value rather than 48.
            If _OBTSCreditTimeServedHours <> value Then
                ValueChanged("OBTSCreditTimeServedHours", _OBTSCreditTimeServedHours, value)
                _OBTSCreditTimeServedHours = value
                If Not _bSuppressDirty Then
                    ' Raised only on a real change in hours. The decimal credit columns raise
                    ' their own events, so changing credit in days raises nothing here.
                    RaiseEvent OBTSCreditTimeServedHoursChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Probation Type Code (See tblLookup->Probation Type) Ie. C - COURTS, D - DRUG OFFENDER, N - NONREPORTING, R - REPORTING", MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProbationTypeCode")> _
    <Description("Probation Type Code (See tblLookup->Probation Type) Ie. C - COURTS, D - DRUG OFFENDER, N - NONREPORTING, R - REPORTING"), _
    Category("Database Fields")> _
    Public Overridable Property ProbationTypeCode() As String
        Get
            ProbationTypeCode = _ProbationTypeCode
        End Get
        Set(ByVal value As String)
            If _ProbationTypeCode <> value Then
                If value Is Nothing Then value = String.Empty
                ' The limit here is 20, matching MaxLength:=20 in this column's attribute rather
                ' than the 50 of the other code columns. It is tested on the untrimmed text, so 19
                ' characters with two trailing spaces (21) throws even though only 19 would be
                ' stored.
                If value.Length > 20 Then Throw New MaxLengthExceededException(value, 20, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("ProbationTypeCode", _ProbationTypeCode, value)
                ' Codes listed in the attribute, such as "R" or "N", are not checked against any
                ' lookup here, and case is kept, so "r" is stored as "r".
                _ProbationTypeCode = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProbationTypeCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Special Cases Code for Probation (If applicable)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProbationLengthCode")> _
    <Description("Special Cases Code for Probation (If applicable)"), _
    Category("Database Fields")> _
    Public Overridable Property ProbationLengthCode() As String
        Get
            ProbationLengthCode = _ProbationLengthCode
        End Get
        Set(ByVal value As String)
            ' A difference caused only by surrounding spaces still passes this guard, records and
            ' raises, as for the other code columns.
            If _ProbationLengthCode <> value Then
                If value Is Nothing Then value = String.Empty
                ' Same 50-character limit as the attribute, tested before trimming. A Nothing
                ' value clears the field to an empty string.
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("ProbationLengthCode", _ProbationLengthCode, value)
                ' Trimming happens after both the length check and ValueChanged, so the stored
                ' text can be shorter than both the checked value and the recorded value.
                _ProbationLengthCode = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProbationLengthCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Probation (pg 117) in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="ProbationLengthYears")> _
    <Description("OBTS Data Element: Length of Probation (pg 117) in Years"), _
    Category("Database Fields")> _
    Public Overridable Property ProbationLengthYears() As decimal
        Get
            ProbationLengthYears = _ProbationLengthYears
        End Get
        Set(ByVal value As decimal)
            ' Holds probation in decimal years, such as 1.5; setting it leaves
            ' OBTSProbationLengthYears unchanged.
            If _ProbationLengthYears <> value Then
                ValueChanged("ProbationLengthYears", _ProbationLengthYears, value)
                _ProbationLengthYears = value
                If Not _bSuppressDirty Then
                    RaiseEvent ProbationLengthYearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Probation (pg 117) in Months", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="ProbationLengthMonths")> _
    <Description("OBTS Data Element: Length of Probation (pg 117) in Months"), _
    Category("Database Fields")> _
    Public Overridable Property ProbationLengthMonths() As decimal
        Get
            ProbationLengthMonths = _ProbationLengthMonths
        End Get
        Set(ByVal value As decimal)
            ' Parts are not normalised: probation of 18 months may be held as 0 years 18 months or
            ' as 1 year 6 months, and these setters treat both alike, comparing each part only
            ' with its own stored value.
            If _ProbationLengthMonths <> value Then
                ValueChanged("ProbationLengthMonths", _ProbationLengthMonths, value)
                _ProbationLengthMonths = value
                If Not _bSuppressDirty Then
                    RaiseEvent ProbationLengthMonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Probation (pg 117) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="ProbationLengthDays")> _
    <Description("OBTS Data Element: Length of Probation (pg 117) in Days"), _
    Category("Database Fields")> _
    Public Overridable Property ProbationLengthDays() As decimal
        Get
            ProbationLengthDays = _ProbationLengthDays
        End Get
        Set(ByVal value As decimal)
            If _ProbationLengthDays <> value Then
                ValueChanged("ProbationLengthDays", _ProbationLengthDays, value)
                _ProbationLengthDays = value
                If Not _bSuppressDirty Then
                    RaiseEvent ProbationLengthDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of  OBTS Data Element: Length of Probation (pg 117) in Years", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSProbationLengthYears")> _
    <Description("OBTS Data Format of  OBTS Data Element: Length of Probation (pg 117) in Years"), _
    Category("Database Fields")> _
    Public Overridable Property OBTSProbationLengthYears() As Int32
        Get
            OBTSProbationLengthYears = _OBTSProbationLengthYears
        End Get
        Set(ByVal value As Int32)
            ' The Int32 OBTS years are set on their own, so a decimal ProbationLengthYears of 2.5
            ' does not become 2 or 3 here.
            If _OBTSProbationLengthYears <> value Then
                ValueChanged("OBTSProbationLengthYears", _OBTSProbationLengthYears, value)
                _OBTSProbationLengthYears = value
                If Not _bSuppressDirty Then
                    RaiseEvent OBTSProbationLengthYearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of  OBTS Data Element: Length of Probation (pg 117) in Months", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSProbationLengthMonths")> _
    <Description("OBTS Data Format of  OBTS Data Element: Length of Probation (pg 117) in Months"), _
    Category("Database Fields")> _
    Public Overridable Property OBTSProbationLengthMonths() As Int32
        Get
            OBTSProbationLengthMonths = _OBTSProbationLengthMonths
        End Get
        Set(ByVal value As Int32)
            If _OBTSProbationLengthMonths <> value Then
                ValueChanged("OBTSProbationLengthMonths", _OBTSProbationLengthMonths, value)
                _OBTSProbationLengthMonths = value
                If Not _bSuppressDirty Then
                    ' Each OBTS probation part fires separately, so assigning years, months and
                    ' days of 1, 2 and 3 yields three events in that order.
                    RaiseEvent OBTSProbationLengthMonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '#MarkerField# - Do not add code in or around this line - Code Generated
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of  OBTS Data Element: Length of Probation (pg 117) in Days", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSProbationLengthDays")> _
    <Description("OBTS Data Format of  OBTS Data Element: Length of Probation (pg 117) in Days"), _
    Category("Database Fields")> _
    Public Overridable Property OBTSProbationLengthDays() As Int32
        Get
            OBTSProbationLengthDays = _OBTSProbationLengthDays
        End Get
        Set(ByVal value As Int32)
            ' As with every column in this region, an equal value returns early, so repeating the
            ' same OBTS probation days never calls ValueChanged or raises
            ' OBTSProbationLengthDaysChanged.
            If _OBTSProbationLengthDays <> value Then
                ValueChanged("OBTSProbationLengthDays", _OBTSProbationLengthDays, value)
                _OBTSProbationLengthDays = value
                If Not _bSuppressDirty Then
                    ' Like every event in this region, this one is skipped when _bSuppressDirty is
                    ' True, even though the value above has already been stored.
                    RaiseEvent OBTSProbationLengthDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

End Class
