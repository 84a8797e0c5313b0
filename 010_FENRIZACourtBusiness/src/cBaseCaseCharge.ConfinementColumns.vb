Imports System
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports ElvaRo

Partial Public MustInherit Class cBaseCaseCharge
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Properties"
    ''' <summary>
    ''' Gets or sets the Sentence Count for the Sentence Status.
    ''' </summary>
    ''' <value>As Integer value</value>
    ''' <returns>As Integer value</returns>
    ''' <remarks>This field is not an OBTS Data Element.</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Charge count for the sentence status (For in court)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="SentenceStatusChargeCount")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Charge count for the sentence status (For in court)")> _
    Public Overridable Property SentenceStatusChargeCount() As Integer
        Get
            Return _SentenceStatusChargeCount
        End Get
        Set(ByVal Value As Integer)
            ' The count is an Integer with no range check, so zero and negative values are
            ' accepted. Assigning the current count reports nothing.
            If _SentenceStatusChargeCount <> Value Then
                ValueChanged("SentenceStatusChargeCount", _SentenceStatusChargeCount, Value)
                _SentenceStatusChargeCount = Value
                If _bSuppressDirty = False Then
                    ' Raised after the new count is stored. It is skipped while _bSuppressDirty is
                    ' True, although ValueChanged above has already run.
                    RaiseEvent SentenceStatusChargeCountChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the Special notes about the sentense.
    ''' </summary>
    ''' <value>As String value with a Max Length  of -1.</value>
    ''' <returns>As String value with a Max Length  of -1.</returns>
    ''' <remarks>This field is not an OBTS Data Element.</remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Allows for special notes and conditions to be added to any sentence.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceNotes")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Allows for special notes and conditions to be added to any sentence.")> _
    Public Overridable Property SentenceNotes() As String
        Get
            Return _SentenceNotes
        End Get
        Set(ByVal Value As String)
            ' There is no length check here because this column's MaxLength is -1 rather than a
            ' fixed size. Nothing over stored notes that are not empty is stored as an empty
            ' string.
            If _SentenceNotes <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ValueChanged("SentenceNotes", _SentenceNotes, Value)
                ' Notes are stored trimmed, so leading and trailing blank lines or spaces typed
                ' into the notes are dropped.
                _SentenceNotes = Value.Trim
                If _bSuppressDirty = False Then
                    RaiseEvent SentenceNotesChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the official OBTS Data Element for the Court Docket Number when it is convicted stand alone.
    ''' </summary>
    ''' <value>As String value with a Max Length  of 50.</value>
    ''' <returns>As String value with a Max Length  of 50.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Court Docket Number (pg 110)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="CourtDocketNumber")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("OBTS Data Element:  Court Docket Number (pg 110)")> _
    Public Overridable Property CourtDocketNumber() As String
        Get
            Return _CourtDocketNumber
        End Get
        Set(ByVal Value As String)
            ' VB string inequality treats Nothing and an empty string as equal, so assigning
            ' Nothing over an empty docket number counts as no change. Any other Nothing is stored
            ' as an empty string.
            If _CourtDocketNumber <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' The 50-character limit is checked on the value as passed, before it is trimmed,
                ' so surrounding spaces count toward it. For example, 48 characters plus 3
                ' trailing spaces is 51 and throws, even though only 48 would be stored. The throw
                ' comes before ValueChanged, so a rejected value leaves both the field and change
                ' tracking as they were. Inside this setter GetCurrentMethod.Name reports the
                ' accessor name, set_CourtDocketNumber, not the property name.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("CourtDocketNumber", _CourtDocketNumber, Value)
                ' ValueChanged above received Value exactly as passed, but only the trimmed form
                ' is kept. For example, " 12-CR-7 " is reported as given and stored as "12-CR-7".
                _CourtDocketNumber = Value.Trim
                If _bSuppressDirty = False Then
                    RaiseEvent CourtDocketNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the official OBTS Data Element for the Minimum  Length of Confinement.
    ''' </summary>
    ''' <value>As String value with a Max Length  of 50.</value>
    ''' <returns>As String value with a Max Length  of 50.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code for Minimum Confinement (If applicable)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="MinConfinementCode")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Code for Minimum Confinement (If applicable)")> _
    Public Overridable Property MinConfinementCode() As String
        Get
            Return _MinConfinementCode
        End Get
        Set(ByVal Value As String)
            If _MinConfinementCode <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' As with the other 50-character codes, the length is measured before trimming. A
                ' rejected value throws before ValueChanged, leaving the old code in place.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("MinConfinementCode", _MinConfinementCode, Value)
                ' The trimmed form is what is stored and later compared, so assigning the same
                ' code again with extra spaces still counts as a change and is reported.
                _MinConfinementCode = Value.Trim
                If _bSuppressDirty = False Then
                    RaiseEvent MinConfinementCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the official OBTS Data Element for the Maximum Length of Confinement.
    ''' </summary>
    ''' <value>As String value with a Max Length  of 50.</value>
    ''' <returns>As String value with a Max Length  of 50.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code for Maximum Confinement (If applicable)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="MaxConfinementCode")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Code for Maximum Confinement (If applicable)")> _
    Public Overridable Property MaxConfinementCode() As String
        Get
            Return _MaxConfinementCode
        End Get
        Set(ByVal Value As String)
            If _MaxConfinementCode <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' The limit applies to the untrimmed value. For example, a 50-character code with
                ' one leading space is 51 characters long and is rejected.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("MaxConfinementCode", _MaxConfinementCode, Value)
                ' MaxConfinementCode is stored independently of the MaxConfinement Years, Months
                ' and Days values. Setting one does not clear or adjust the others.
                _MaxConfinementCode = Value.Trim
                If _bSuppressDirty = False Then
                    RaiseEvent MaxConfinementCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the official OBTS Data Element for the Minimum Length of Confinement in Year(s).
    ''' </summary>
    ''' <value>As Decimal value with a Max Length  of 9.</value>
    ''' <returns>As Decimal value with a Max Length  of 9.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Minimum Length of Confinement (pg 112) in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="MinConfinementYears")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("OBTS Data Element: Minimum Length of Confinement (pg 112) in Years")> _
    Public Overridable Property MinConfinementYears() As Decimal
        Get
            Return _MinConfinementYears
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal equality ignores trailing zeros, so assigning 2.50 when 2.5 is stored is
            ' treated as no change. In that case there is no ValueChanged call and no event, and
            ' the stored value keeps its original scale of 2.5.
            If _MinConfinementYears <> Value Then
                ' ValueChanged runs while the field still holds the old value and is passed both
                ' old and new explicitly. It is called whether or not _bSuppressDirty is set.
                ValueChanged("MinConfinementYears", _MinConfinementYears, Value)
                ' There is no range or sign check. Negative and fractional values are stored as
                ' given, and the MaxLength of 9 in the attribute is not enforced here.
                _MinConfinementYears = Value
                ' With _bSuppressDirty set, the field still changes and ValueChanged still runs.
                ' Only this per-property event is skipped.
                If _bSuppressDirty = False Then
                    ' The event is raised only after the assignment, so a handler that reads
                    ' MinConfinementYears back sees the new value.
                    RaiseEvent MinConfinementYearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the official OBTS Data Element for the Minimum  Length of Confinement in Month(s).
    ''' </summary>
    ''' <value>As Decimal value with a Max Length  of 9.</value>
    ''' <returns>As Decimal value with a Max Length  of 9.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Minimum  Length of Confinement (pg 112) in Month", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="MinConfinementMonths")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("OBTS Data Element:  Minimum  Length of Confinement (pg 112) in Month")> _
    Public Overridable Property MinConfinementMonths() As Decimal
        Get
            Return _MinConfinementMonths
        End Get
        Set(ByVal Value As Decimal)
            ' The years, months and days parts are separate fields with no carry between them. For
            ' example, 14 months is kept as 14 and is not turned into 1 year and 2 months.
            If _MinConfinementMonths <> Value Then
                ValueChanged("MinConfinementMonths", _MinConfinementMonths, Value)
                _MinConfinementMonths = Value
                If _bSuppressDirty = False Then
                    RaiseEvent MinConfinementMonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the official OBTS Data Element for the Minimum  Length of Confinement in Day(s).
    ''' </summary>
    ''' <value>As Decimal value with a Max Length  of 9.</value>
    ''' <returns>As Decimal value with a Max Length  of 9.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Minimum  Length of Confinement (pg 112) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="MinConfinementDays")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("OBTS Data Element: Minimum  Length of Confinement (pg 112) in Days")> _
    Public Overridable Property MinConfinementDays() As Decimal
        Get
            Return _MinConfinementDays
        End Get
        Set(ByVal Value As Decimal)
            ' Day values are not bounded by month length; any Decimal is accepted.
            If _MinConfinementDays <> Value Then
                ValueChanged("MinConfinementDays", _MinConfinementDays, Value)
                _MinConfinementDays = Value
                If _bSuppressDirty = False Then
                    RaiseEvent MinConfinementDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the official OBTS Data Element for the Maximum Length of Confinement in Year(s).
    ''' </summary>
    ''' <value>As Decimal value with a Max Length  of 9.</value>
    ''' <returns>As Decimal value with a Max Length  of 9.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Maximum Length of Confinement (pg 112) in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="MaxConfinementYears")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("OBTS Data Element:  Maximum Length of Confinement (pg 112) in Years")> _
    Public Overridable Property MaxConfinementYears() As Decimal
        Get
            Return _MaxConfinementYears
        End Get
        Set(ByVal Value As Decimal)
            ' Nothing here checks the maximum against the matching minimum. A maximum smaller than
            ' the minimum is stored as given.
            If _MaxConfinementYears <> Value Then
                ValueChanged("MaxConfinementYears", _MaxConfinementYears, Value)
                _MaxConfinementYears = Value
                If _bSuppressDirty = False Then
                    RaiseEvent MaxConfinementYearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the official OBTS Data Element for the Maximum Length of Confinement in Month(s).
    ''' </summary>
    ''' <value>As Decimal value with a Max Length  of 9.</value>
    ''' <returns>As Decimal value with a Max Length  of 9.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Maximum Length of Confinement (pg 112) in Months", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="MaxConfinementMonths")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("OBTS Data Element:  Maximum Length of Confinement (pg 112) in Months")> _
    Public Overridable Property MaxConfinementMonths() As Decimal
        Get
            Return _MaxConfinementMonths
        End Get
        Set(ByVal Value As Decimal)
            ' As with the other Decimal parts, 6 and 6.0 compare equal, so re-entering the same
            ' month count with a different scale raises no event.
            If _MaxConfinementMonths <> Value Then
                ValueChanged("MaxConfinementMonths", _MaxConfinementMonths, Value)
                _MaxConfinementMonths = Value
                If _bSuppressDirty = False Then
                    RaiseEvent MaxConfinementMonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the official OBTS Data Element for the Maximum Length of Confinement in Day(s).
    ''' </summary>
    ''' <value>As Decimal value with a Max Length  of 9.</value>
    ''' <returns>As Decimal value with a Max Length  of 9.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Maximum Length of Confinement (pg 112) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="MaxConfinementDays")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("OBTS Data Element:  Maximum Length of Confinement (pg 112) in Days")> _
    Public Overridable Property MaxConfinementDays() As Decimal
        Get
            Return _MaxConfinementDays
        End Get
        Set(ByVal Value As Decimal)
            ' No carry to months or years. For example, 45 days stays 45.
            If _MaxConfinementDays <> Value Then
                ValueChanged("MaxConfinementDays", _MaxConfinementDays, Value)
                _MaxConfinementDays = Value
                If _bSuppressDirty = False Then
                    RaiseEvent MaxConfinementDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the OBTS Data Format for the official OBTS Data Element for Minimum Length of Confinement (Year).
    ''' </summary>
    ''' <value>As Integer value with a Max Length  of 4.</value>
    ''' <returns>As Integer value with a Max Length  of 4.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Minimum  Length of Confinement (pg 112) in Years", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSMinConfinementYears")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("OBTS Data Format of OBTS Data Element: Minimum  Length of Confinement (pg 112) in Years")> _
    Public Overridable Property OBTSMinConfinementYears() As Integer
        Get
            Return _OBTSMinConfinementYears
        End Get
        Set(ByVal Value As Integer)
            ' Setting the value already held is a no-op: nothing is reported and no event is
            ' raised.
            If _OBTSMinConfinementYears <> Value Then
                ValueChanged("OBTSMinConfinementYears", _OBTSMinConfinementYears, Value)
                ' This setter does not touch MinConfinementYears, and that setter does not touch
                ' this one. The integer OBTS form and the decimal form are assigned independently,
                ' so one can disagree with the other.
                _OBTSMinConfinementYears = Value
                If _bSuppressDirty = False Then
                    RaiseEvent OBTSMinConfinementYearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the OBTS Data Format for the official OBTS Data Element for Minimum Length of Confinement (Month).
    ''' </summary>
    ''' <value>As Integer value with a Max Length  of 4.</value>
    ''' <returns>As Integer value with a Max Length  of 4.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Minimum  Length of Confinement (pg 112) in Months", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSMinConfinementMonths")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("OBTS Data Format of OBTS Data Element: Minimum  Length of Confinement (pg 112) in Months")> _
    Public Overridable Property OBTSMinConfinementMonths() As Integer
        Get
            Return _OBTSMinConfinementMonths
        End Get
        Set(ByVal Value As Integer)
            ' The integer OBTS month value is independent of MinConfinementMonths. A fractional
            ' decimal month such as 1.5 has no counterpart written here.
            If _OBTSMinConfinementMonths <> Value Then
                ValueChanged("OBTSMinConfinementMonths", _OBTSMinConfinementMonths, Value)
                _OBTSMinConfinementMonths = Value
                If _bSuppressDirty = False Then
                    RaiseEvent OBTSMinConfinementMonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the OBTS Data Format for the official OBTS Data Element for Minimum Length of Confinement (Days).
    ''' </summary>
    ''' <value>As Integer value with a Max Length  of 4.</value>
    ''' <returns>As Integer value with a Max Length  of 4.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element:  Minimum Length of Confinement (pg 112) in Days", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSMinConfinementDays")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("OBTS Data Format of OBTS Data Element:  Minimum Length of Confinement (pg 112) in Days")> _
    Public Overridable Property OBTSMinConfinementDays() As Integer
        Get
            Return _OBTSMinConfinementDays
        End Get
        Set(ByVal Value As Integer)
            ' Integer with no range check. Zero is a valid assignment and only counts as a change
            ' if a non-zero value is held.
            If _OBTSMinConfinementDays <> Value Then
                ValueChanged("OBTSMinConfinementDays", _OBTSMinConfinementDays, Value)
                _OBTSMinConfinementDays = Value
                If _bSuppressDirty = False Then
                    RaiseEvent OBTSMinConfinementDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the OBTS Data Format for the official OBTS Data Element for Maximum Length of Confinement (Year).
    ''' </summary>
    ''' <value>As Integer value with a Max Length  of 4.</value>
    ''' <returns>As Integer value with a Max Length  of 4.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element:  Maximum Length of Confinement (pg 112) in Years", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSMaxConfinementYears")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("OBTS Data Format of OBTS Data Element:  Maximum Length of Confinement (pg 112) in Years")> _
    Public Overridable Property OBTSMaxConfinementYears() As Integer
        Get
            Return _OBTSMaxConfinementYears
        End Get
        Set(ByVal Value As Integer)
            ' Assigned independently of MaxConfinementYears. Neither setter copies into the other.
            If _OBTSMaxConfinementYears <> Value Then
                ValueChanged("OBTSMaxConfinementYears", _OBTSMaxConfinementYears, Value)
                _OBTSMaxConfinementYears = Value
                If _bSuppressDirty = False Then
                    RaiseEvent OBTSMaxConfinementYearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the OBTS Data Format for the official OBTS Data Element for Maximum Length of Confinement (Month).
    ''' </summary>
    ''' <value>As Integer value with a Max Length  of 4.</value>
    ''' <returns>As Integer value with a Max Length  of 4.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element:  Maximum Length of Confinement (pg 112) In Months", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSMaxConfinementMonths")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("OBTS Data Format of OBTS Data Element:  Maximum Length of Confinement (pg 112) In Months")> _
    Public Overridable Property OBTSMaxConfinementMonths() As Integer
        Get
            Return _OBTSMaxConfinementMonths
        End Get
        Set(ByVal Value As Integer)
            ' Same independence from MaxConfinementMonths. Callers that change one must set the
            ' other themselves.
            If _OBTSMaxConfinementMonths <> Value Then
                ValueChanged("OBTSMaxConfinementMonths", _OBTSMaxConfinementMonths, Value)
                _OBTSMaxConfinementMonths = Value
                If _bSuppressDirty = False Then
                    RaiseEvent OBTSMaxConfinementMonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the OBTS Data Format for the official OBTS Data Element for Maximum Length of Confinement (Days).
    ''' </summary>
    ''' <value>As Integer value with a Max Length  of 4.</value>
    ''' <returns>As Integer value with a Max Length  of 4.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element:  Maximum Length of Confinement (pg 112) in Days", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSMaxConfinementDays")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("OBTS Data Format of OBTS Data Element:  Maximum Length of Confinement (pg 112) in Days")> _
    Public Overridable Property OBTSMaxConfinementDays() As Integer
        Get
            Return _OBTSMaxConfinementDays
        End Get
        Set(ByVal Value As Integer)
            ' Same independence from MaxConfinementDays. No event is raised when the value is
            ' unchanged.
            If _OBTSMaxConfinementDays <> Value Then
                ValueChanged("OBTSMaxConfinementDays", _OBTSMaxConfinementDays, Value)
                _OBTSMaxConfinementDays = Value
                If _bSuppressDirty = False Then
                    RaiseEvent OBTSMaxConfinementDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the offical OBTS Data Element for the COnfinement Type Code.
    ''' </summary>
    ''' <value>As String value with a Max Length  of 50.</value>
    ''' <returns>As String value with a Max Length  of 50.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Type Confinement (pg 114) C - County Jail, P - State Prison Facility, H - Confined to hospital facility, J - Confined to juvenile facility, O - Confined to other diversionary facility, N - Not applicable", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="ConfinementTypeCode")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("OBTS Data Element: Type Confinement (pg 114) C - County Jail, P - State Prison Facility, H - Confined to hospital facility, J - Confined to juvenile facility, O - Confined to other diversionary facility, N - Not applicable")> _
    Public Overridable Property ConfinementTypeCode() As String
        Get
            Return _ConfinementTypeCode
        End Get
        Set(ByVal Value As String)
            ' Nothing compares equal to an empty string here, so it is only a change when a code
            ' is already stored. In that case it is stored as an empty string.
            If _ConfinementTypeCode <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' Any string up to 50 characters is accepted. It is not checked against the C, P,
                ' H, J, O, N codes listed in the description, and letter case is kept as given.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("ConfinementTypeCode", _ConfinementTypeCode, Value)
                ' Only the trimmed code is stored, so " P " is kept as "P" while ValueChanged saw
                ' " P ".
                _ConfinementTypeCode = Value.Trim
                If _bSuppressDirty = False Then
                    RaiseEvent ConfinementTypeCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the length of confinement suspended in year(s).
    ''' </summary>
    ''' <value>As Decimal value with a Max Length  of 9.</value>
    ''' <returns>As Decimal value with a Max Length  of 9.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Length of Confinement Suspended (pg 115) in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="SuspendConfinementYears")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("OBTS Data Element:  Length of Confinement Suspended (pg 115) in Years")> _
    Public Overridable Property SuspendConfinementYears() As Decimal
        Get
            Return _SuspendConfinementYears
        End Get
        Set(ByVal Value As Decimal)
            ' Suspended time is not compared with the maximum confinement. A suspended length
            ' larger than the maximum is stored as given.
            If _SuspendConfinementYears <> Value Then
                ValueChanged("SuspendConfinementYears", _SuspendConfinementYears, Value)
                _SuspendConfinementYears = Value
                If _bSuppressDirty = False Then
                    RaiseEvent SuspendConfinementYearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the length of confinement suspended in month(s).
    ''' </summary>
    ''' <value>As Decimal value with a Max Length  of 9.</value>
    ''' <returns>As Decimal value with a Max Length  of 9.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Length of Confinement Suspended (pg 115) in Months", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="SuspendConfinementMonths")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("OBTS Data Element:  Length of Confinement Suspended (pg 115) in Months")> _
    Public Overridable Property SuspendConfinementMonths() As Decimal
        Get
            Return _SuspendConfinementMonths
        End Get
        Set(ByVal Value As Decimal)
            ' Months are kept apart from years, with no carry applied. For example, 18 suspended
            ' months stays 18.
            If _SuspendConfinementMonths <> Value Then
                ValueChanged("SuspendConfinementMonths", _SuspendConfinementMonths, Value)
                _SuspendConfinementMonths = Value
                If _bSuppressDirty = False Then
                    RaiseEvent SuspendConfinementMonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the length of confinement suspended in day(s).
    ''' </summary>
    ''' <value>As Decimal value with a Max Length  of 9.</value>
    ''' <returns>As Decimal value with a Max Length  of 9.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Length of Confinement Suspended (pg 115) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="SuspendConfinementDays")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("OBTS Data Element:  Length of Confinement Suspended (pg 115) in Days")> _
    Public Overridable Property SuspendConfinementDays() As Decimal
        Get
            Return _SuspendConfinementDays
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal with no range check. Negative values are accepted.
            If _SuspendConfinementDays <> Value Then
                ValueChanged("SuspendConfinementDays", _SuspendConfinementDays, Value)
                _SuspendConfinementDays = Value
                If _bSuppressDirty = False Then
                    RaiseEvent SuspendConfinementDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the OBTS Data Format for the offical OBTS Data Element for Length of Confinement Suspended (Year(s)). 
    ''' </summary>
    ''' <value>As Integer value with a Max Length  of 4.</value>
    ''' <returns>As Integer value with a Max Length  of 4.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element:  Length of Confinement Suspended (pg 115) in Years", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSSuspendConfinementYears")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("OBTS Data Format of OBTS Data Element:  Length of Confinement Suspended (pg 115) in Years")> _
    Public Overridable Property OBTSSuspendConfinementYears() As Integer
        Get
            Return _OBTSSuspendConfinementYears
        End Get
        Set(ByVal Value As Integer)
            ' This is the integer OBTS form of the suspended years, set separately from
            ' SuspendConfinementYears.
            If _OBTSSuspendConfinementYears <> Value Then
                ValueChanged("OBTSSuspendConfinementYears", _OBTSSuspendConfinementYears, Value)
                _OBTSSuspendConfinementYears = Value
                If _bSuppressDirty = False Then
                    RaiseEvent OBTSSuspendConfinementYearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the OBTS Data Format for the offical OBTS Data Element for Length of Confinement Suspended (Month(s)). 
    ''' </summary>
    ''' <value>As Integer value with a Max Length  of 4.</value>
    ''' <returns>As Integer value with a Max Length  of 4.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element:  Length of Confinement Suspended (pg 115) in Months", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSSuspendConfinementMonths")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("OBTS Data Format of OBTS Data Element:  Length of Confinement Suspended (pg 115) in Months")> _
    Public Overridable Property OBTSSuspendConfinementMonths() As Integer
        Get
            Return _OBTSSuspendConfinementMonths
        End Get
        Set(ByVal Value As Integer)
            ' Set separately from SuspendConfinementMonths. The two forms can differ.
            If _OBTSSuspendConfinementMonths <> Value Then
                ValueChanged("OBTSSuspendConfinementMonths", _OBTSSuspendConfinementMonths, Value)
                _OBTSSuspendConfinementMonths = Value
                If _bSuppressDirty = False Then
                    RaiseEvent OBTSSuspendConfinementMonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the OBTS Data Format for the offical OBTS Data Element for Length of Confinement Suspended (Day(s)).
    ''' </summary>
    ''' <value>As Integer value with a Max Length  of 4.</value>
    ''' <returns>As Integer value with a Max Length  of 4.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element:  Length of Confinement Suspended (pg 115) in Days", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSSuspendConfinementDays")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("OBTS Data Format of OBTS Data Element:  Length of Confinement Suspended (pg 115) in Days")> _
    Public Overridable Property OBTSSuspendConfinementDays() As Integer
        Get
            Return _OBTSSuspendConfinementDays
        End Get
        Set(ByVal Value As Integer)
            ' Set separately from SuspendConfinementDays. The event fires only on an actual change
            ' and only while _bSuppressDirty is False.
            If _OBTSSuspendConfinementDays <> Value Then
                ValueChanged("OBTSSuspendConfinementDays", _OBTSSuspendConfinementDays, Value)
                _OBTSSuspendConfinementDays = Value
                If _bSuppressDirty = False Then
                    RaiseEvent OBTSSuspendConfinementDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the offical OBTS Data Element for Credit Time Code on this conviction.
    ''' </summary>
    ''' <value>As String value with a Max Length  of 50.</value>
    ''' <returns>As String value with a Max Length  of 50.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code for Credit Time Served (If applicable)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="CreditTimeServedCode")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Code for Credit Time Served (If applicable)")> _
    Public Overridable Property CreditTimeServedCode() As String
        Get
            Return _CreditTimeServedCode
        End Get
        Set(ByVal Value As String)
            ' Nothing compares equal to an empty string. Over a stored code it is stored as an empty
            ' string.
            If _CreditTimeServedCode <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' The length is measured before trimming. A rejected value throws before
                ' ValueChanged, leaving the stored code unchanged.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("CreditTimeServedCode", _CreditTimeServedCode, Value)
                ' Only the trimmed code is stored, and it is not checked against any code list.
                _CreditTimeServedCode = Value.Trim
                If _bSuppressDirty = False Then
                    RaiseEvent CreditTimeServedCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the total credit for time served on this charge in year(s).
    ''' </summary>
    ''' <value>As Decimal value with a Max Length  of 9.</value>
    ''' <returns>As Decimal value with a Max Length  of 9.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Credit for Timed Served in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="CreditTimeServedYears")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Credit for Timed Served in Years")> _
    Public Overridable Property CreditTimeServedYears() As Decimal
        Get
            Return _CreditTimeServedYears
        End Get
        Set(ByVal Value As Decimal)
            ' Credit is not checked against the confinement lengths. A credit larger than the
            ' sentence is stored as given.
            If _CreditTimeServedYears <> Value Then
                ValueChanged("CreditTimeServedYears", _CreditTimeServedYears, Value)
                _CreditTimeServedYears = Value
                If _bSuppressDirty = False Then
                    RaiseEvent CreditTimeServedYearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the total credit for time served on this charge in month(s).
    ''' </summary>
    ''' <value>As Decimal value with a Max Length  of 9.</value>
    ''' <returns>As Decimal value with a Max Length  of 9.</returns>
    ''' <remarks>OBTS = True for this field.</remarks>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Credit for Timed Served in Months", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="CreditTimeServedMonths")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Credit for Timed Served in Months")> _
    Public Overridable Property CreditTimeServedMonths() As Decimal
        Get
            Return _CreditTimeServedMonths
        End Get
        Set(ByVal Value As Decimal)
            ' Months are not carried into CreditTimeServedYears. For example, 13 months stays 13.
            If _CreditTimeServedMonths <> Value Then
                ValueChanged("CreditTimeServedMonths", _CreditTimeServedMonths, Value)
                _CreditTimeServedMonths = Value
                If _bSuppressDirty = False Then
                    ' Raised after the assignment, so handlers read the new credit months. It is
                    ' skipped while _bSuppressDirty is True.
                    RaiseEvent CreditTimeServedMonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

End Class
