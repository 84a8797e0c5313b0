' Declares the database-mapped properties of the charge class for credit for time served,
' probation, community control, driver license action and suspension, and the fine and court cost
' amounts. Every property uses the same setter pattern. A setter acts only when the new value
' differs from the backing field. It calls ValueChanged with the column name and the old and new
' values, stores the value, and raises the matching Changed event unless _bSuppressDirty is set.
' String setters also turn Nothing into an empty string, enforce a length limit and trim before
' storing. Lengths appear as decimal years, months and days and again as integer OBTS-prefixed
' columns, and no setter here copies or converts between the two forms.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports ElvaRo
Imports ElvaRo.Utility

Partial Public MustInherit Class cBaseCaseCharge
    Inherits FENRIZABaseClassItem

#Region " Constructors "

#End Region ' " Constructors "

#Region " Public Properties "

#Region " Table Columns "
#Region " Class Properties "
    ''' <summary>
    ''' The DBColumn attribute holds the mapping data for this column: database type, column name,
    ''' length, default expression and OBTS flag. Category and Description give the same text to
    ''' property-browsing tools through System.ComponentModel. This value is decimal days, while the
    ''' OBTS credit column below holds integer hours, and nothing in this class converts one into
    ''' the other.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Credit for Timed Served in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="CreditTimeServedDays")> _
    <Category("Database Fields")> _
    <Description("Credit for Timed Served in Days")> _
    Public Overridable Property CreditTimeServedDays() As Decimal
        Get
            Return _CreditTimeServedDays
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality compares numeric value and ignores scale. So if the field holds 1.0
            ' and 1.00 is assigned, the test fails, ValueChanged is not called, no event is raised
            ' and the stored value keeps its old scale of 1.0.
            If _CreditTimeServedDays <> value Then
                ' ValueChanged runs before the assignment, so the field still holds the old value
                ' while it executes. The name passed is a string literal that matches the property
                ' and ColumnName, so a rename has to update it by hand.
                ValueChanged("CreditTimeServedDays", _CreditTimeServedDays, value)
                _CreditTimeServedDays = value
                ' _bSuppressDirty gates only the Changed event. ValueChanged has already been
                ' called and the field has already been updated, so a suppressed assignment still
                ' goes through ValueChanged and still changes the stored value.
                If Not _bSuppressDirty Then
                    RaiseEvent CreditTimeServedDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int32 with MaxLength 4 matches the four-byte width of the int column. The setter has no
    ''' range check, so any Integer, negative or not, is stored as given.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Format Credit for Timed Served in Hours", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSCreditTimeServedHours")> _
    <Category("Database Fields")> _
    <Description("OBTS Format Credit for Timed Served in Hours")> _
    Public Overridable Property OBTSCreditTimeServedHours() As Integer
        Get
            Return _OBTSCreditTimeServedHours
        End Get
        Set(ByVal value As Integer)
            ' The integer hours are compared exactly, so assigning the current value again is a
            ' no-op with no ValueChanged call and no event.
            If _OBTSCreditTimeServedHours <> value Then
                ValueChanged("OBTSCreditTimeServedHours", _OBTSCreditTimeServedHours, value)
                _OBTSCreditTimeServedHours = value
                If Not _bSuppressDirty Then
                    RaiseEvent OBTSCreditTimeServedHoursChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a varchar column limited to 20 characters with an empty-string default. The setter
    ''' enforces the same limit of 20 that MaxLength declares. The setter does not check the value
    ''' against the lookup codes listed in the description, so any string within the limit is
    ''' accepted.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Probation Type Code (See tblLookup->Probation Type) Ie. C - COURTS, D - DRUG OFFENDER, N - NONREPORTING, R - REPORTING", MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="ProbationTypeCode")> _
    <Category("Database Fields")> _
    <Description("Probation Type Code (See tblLookup->Probation Type) Ie. C - COURTS, D - DRUG OFFENDER, N - NONREPORTING, R - REPORTING")> _
    Public Overridable Property ProbationTypeCode() As String
        Get
            Return _ProbationTypeCode
        End Get
        Set(ByVal value As String)
            ' VB string comparison treats Nothing and an empty string as equal, so assigning
            ' Nothing to an empty field does nothing. Assigning Nothing to a non-empty field
            ' passes this test and clears the field to an empty string.
            If _ProbationTypeCode <> value Then
                ' Nothing is turned into an empty string at this point, after the inequality test,
                ' so that the Length check and Trim below never run on a null reference.
                If value Is Nothing Then value = String.Empty
                ' The limit is checked on the untrimmed value. For example, "R" followed by 20
                ' spaces is 21 characters and throws, even though the trimmed "R" would fit. The
                ' throw happens before ValueChanged and before the assignment, so a rejected value
                ' leaves the field unchanged and raises no event. GetCurrentMethod().Name here
                ' gives the accessor name set_ProbationTypeCode.
                If value.Length > 20 Then Throw New MaxLengthExceededException(value, 20, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ' ValueChanged receives the value before trimming, while the field gets the
                ' trimmed form. Assigning " R " reports " R " as the new value but stores "R".
                ValueChanged("ProbationTypeCode", _ProbationTypeCode, value)
                ' Because stored values are trimmed, a later input can differ from the stored
                ' value only by whitespace. With "R" stored, assigning " R" passes the inequality
                ' test, calls ValueChanged and raises the event, and the stored value stays "R". A
                ' value made only of spaces, such as "   ", is stored as an empty string.
                _ProbationTypeCode = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProbationTypeCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column allows 50 characters, and the setter checks 50. The setter follows the same
    ''' null, length and trim steps as ProbationTypeCode.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Special Cases Code for Probation (If applicable)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="ProbationLengthCode")> _
    <Category("Database Fields")> _
    <Description("Special Cases Code for Probation (If applicable)")> _
    Public Overridable Property ProbationLengthCode() As String
        Get
            Return _ProbationLengthCode
        End Get
        Set(ByVal value As String)
            If _ProbationLengthCode <> value Then
                If value Is Nothing Then value = String.Empty
                ' A value of 51 characters or more throws MaxLengthExceededException. The
                ' exception carries the value, the limit of 50, the table name from GetTableName
                ' and the accessor name set_ProbationLengthCode.
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("ProbationLengthCode", _ProbationLengthCode, value)
                ' Trimming takes place after the length check, so a 50-character input with
                ' leading spaces is accepted and stored shorter.
                _ProbationLengthCode = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProbationLengthCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Probation length is held as three separate decimal parts. The setters do no carrying or
    ''' normalising: setting months to 14 stores 14 and leaves years unchanged. Any total has to be
    ''' built by the caller from all three parts.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Probation (pg 117) in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="ProbationLengthYears")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Element: Length of Probation (pg 117) in Years")> _
    Public Overridable Property ProbationLengthYears() As Decimal
        Get
            Return _ProbationLengthYears
        End Get
        Set(ByVal value As Decimal)
            If _ProbationLengthYears <> value Then
                ValueChanged("ProbationLengthYears", _ProbationLengthYears, value)
                _ProbationLengthYears = value
                If Not _bSuppressDirty Then
                    RaiseEvent ProbationLengthYearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The months part of probation length is independent of the years and days parts. No setter
    ''' here checks that the three parts agree or updates one when another changes.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Probation (pg 117) in Months", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="ProbationLengthMonths")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Element: Length of Probation (pg 117) in Months")> _
    Public Overridable Property ProbationLengthMonths() As Decimal
        Get
            Return _ProbationLengthMonths
        End Get
        Set(ByVal value As Decimal)
            If _ProbationLengthMonths <> value Then
                ValueChanged("ProbationLengthMonths", _ProbationLengthMonths, value)
                _ProbationLengthMonths = value
                If Not _bSuppressDirty Then
                    RaiseEvent ProbationLengthMonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The days part completes the decimal probation length. Each part raises its own Changed
    ''' event, so a handler that needs the whole length must listen to all three.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Probation (pg 117) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="ProbationLengthDays")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Element: Length of Probation (pg 117) in Days")> _
    Public Overridable Property ProbationLengthDays() As Decimal
        Get
            Return _ProbationLengthDays
        End Get
        Set(ByVal value As Decimal)
            If _ProbationLengthDays <> value Then
                ValueChanged("ProbationLengthDays", _ProbationLengthDays, value)
                _ProbationLengthDays = value
                If Not _bSuppressDirty Then
                    RaiseEvent ProbationLengthDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the integer OBTS counterpart of ProbationLengthYears. Assigning ProbationLengthYears
    ''' leaves this value untouched, so the two can hold different numbers until something else
    ''' updates them.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of  OBTS Data Element: Length of Probation (pg 117) in Years", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSProbationLengthYears")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Format of  OBTS Data Element: Length of Probation (pg 117) in Years")> _
    Public Overridable Property OBTSProbationLengthYears() As Integer
        Get
            Return _OBTSProbationLengthYears
        End Get
        Set(ByVal value As Integer)
            If _OBTSProbationLengthYears <> value Then
                ValueChanged("OBTSProbationLengthYears", _OBTSProbationLengthYears, value)
                _OBTSProbationLengthYears = value
                If Not _bSuppressDirty Then
                    RaiseEvent OBTSProbationLengthYearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The integer OBTS months are stored as given. Being Integer, this property cannot hold the
    ''' fractions that ProbationLengthMonths can.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of  OBTS Data Element: Length of Probation (pg 117) in Months", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSProbationLengthMonths")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Format of  OBTS Data Element: Length of Probation (pg 117) in Months")> _
    Public Overridable Property OBTSProbationLengthMonths() As Integer
        Get
            Return _OBTSProbationLengthMonths
        End Get
        Set(ByVal value As Integer)
            If _OBTSProbationLengthMonths <> value Then
                ValueChanged("OBTSProbationLengthMonths", _OBTSProbationLengthMonths, value)
                _OBTSProbationLengthMonths = value
                If Not _bSuppressDirty Then
                    RaiseEvent OBTSProbationLengthMonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' These are integer OBTS days. Like the other OBTS columns, the setter has no range check and
    ''' does not consult the decimal days value.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of  OBTS Data Element: Length of Probation (pg 117) in Days", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSProbationLengthDays")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Format of  OBTS Data Element: Length of Probation (pg 117) in Days")> _
    Public Overridable Property OBTSProbationLengthDays() As Integer
        Get
            Return _OBTSProbationLengthDays
        End Get
        Set(ByVal value As Integer)
            If _OBTSProbationLengthDays <> value Then
                ValueChanged("OBTSProbationLengthDays", _OBTSProbationLengthDays, value)
                _OBTSProbationLengthDays = value
                If Not _bSuppressDirty Then
                    RaiseEvent OBTSProbationLengthDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Community control length uses the same three-part decimal layout as probation length, and
    ''' has the same lack of carrying between years, months and days.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Community Control (pg 118) in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="CommunityControlYears")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Element: Length of Community Control (pg 118) in Years")> _
    Public Overridable Property CommunityControlYears() As Decimal
        Get
            Return _CommunityControlYears
        End Get
        Set(ByVal value As Decimal)
            If _CommunityControlYears <> value Then
                ValueChanged("CommunityControlYears", _CommunityControlYears, value)
                _CommunityControlYears = value
                If Not _bSuppressDirty Then
                    RaiseEvent CommunityControlYearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The months of community control are held independently of the years and days and of the OBTS
    ''' integer months.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Community Control (pg 118) in Months", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="CommunityControlMonths")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Element: Length of Community Control (pg 118) in Months")> _
    Public Overridable Property CommunityControlMonths() As Decimal
        Get
            Return _CommunityControlMonths
        End Get
        Set(ByVal value As Decimal)
            If _CommunityControlMonths <> value Then
                ValueChanged("CommunityControlMonths", _CommunityControlMonths, value)
                _CommunityControlMonths = value
                If Not _bSuppressDirty Then
                    RaiseEvent CommunityControlMonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The days of community control follow the same rules as the other decimal length parts.
    ''' Setting a part to zero is stored as zero, and nothing clears or resets the sibling parts.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Community Control (pg 118) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="CommunityControlDays")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Element: Length of Community Control (pg 118) in Days")> _
    Public Overridable Property CommunityControlDays() As Decimal
        Get
            Return _CommunityControlDays
        End Get
        Set(ByVal value As Decimal)
            If _CommunityControlDays <> value Then
                ValueChanged("CommunityControlDays", _CommunityControlDays, value)
                _CommunityControlDays = value
                If Not _bSuppressDirty Then
                    RaiseEvent CommunityControlDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' This integer OBTS column parallels CommunityControlYears, but the two are separate fields
    ''' with separate events.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Length of Community Control (pg 118) in Years", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSCommunityControlYears")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Format of OBTS Data Element: Length of Community Control (pg 118) in Years")> _
    Public Overridable Property OBTSCommunityControlYears() As Integer
        Get
            Return _OBTSCommunityControlYears
        End Get
        Set(ByVal value As Integer)
            If _OBTSCommunityControlYears <> value Then
                ValueChanged("OBTSCommunityControlYears", _OBTSCommunityControlYears, value)
                _OBTSCommunityControlYears = value
                If Not _bSuppressDirty Then
                    RaiseEvent OBTSCommunityControlYearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The integer OBTS community control months are stored exactly as assigned.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Length of Community Control (pg 118) in Months", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSCommunityControlMonths")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Format of OBTS Data Element: Length of Community Control (pg 118) in Months")> _
    Public Overridable Property OBTSCommunityControlMonths() As Integer
        Get
            Return _OBTSCommunityControlMonths
        End Get
        Set(ByVal value As Integer)
            If _OBTSCommunityControlMonths <> value Then
                ValueChanged("OBTSCommunityControlMonths", _OBTSCommunityControlMonths, value)
                _OBTSCommunityControlMonths = value
                If Not _bSuppressDirty Then
                    RaiseEvent OBTSCommunityControlMonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The integer OBTS community control days: equal values are ignored, and changed values go
    ''' through ValueChanged and then the event.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Length of Community Control (pg 118) in Days", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSCommunityControlDays")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Format of OBTS Data Element: Length of Community Control (pg 118) in Days")> _
    Public Overridable Property OBTSCommunityControlDays() As Integer
        Get
            Return _OBTSCommunityControlDays
        End Get
        Set(ByVal value As Integer)
            If _OBTSCommunityControlDays <> value Then
                ValueChanged("OBTSCommunityControlDays", _OBTSCommunityControlDays, value)
                _OBTSCommunityControlDays = value
                If Not _bSuppressDirty Then
                    RaiseEvent OBTSCommunityControlDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a 50-character varchar code. The codes in the description include both "0" and "N",
    ''' but the setter does not validate against any lookup, so any string within the limit is
    ''' stored after trimming.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Drivers Licensce Action Code: (See tblLookup->DLAction) Ie. 0 - NO ACTION, 1 - SUSPENSION, 2 - REVOCATION, N - NO ACTION, 3 - REV - MAND, 4 - REVOKE MAT, ", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="DLActionCode")> _
    <Category("Database Fields")> _
    <Description("Drivers Licensce Action Code: (See tblLookup->DLAction) Ie. 0 - NO ACTION, 1 - SUSPENSION, 2 - REVOCATION, N - NO ACTION, 3 - REV - MAND, 4 - REVOKE MAT, ")> _
    Public Overridable Property DLActionCode() As String
        Get
            Return _DLActionCode
        End Get
        Set(ByVal value As String)
            If _DLActionCode <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("DLActionCode", _DLActionCode, value)
                _DLActionCode = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent DLActionCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a 50-character code column with the same null-to-empty, length-check and trim
    ''' behaviour as the other string properties.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code for LicenseSuspended Code (If applicable)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="LicenseSuspendedCode")> _
    <Category("Database Fields")> _
    <Description("Code for LicenseSuspended Code (If applicable)")> _
    Public Overridable Property LicenseSuspendedCode() As String
        Get
            Return _LicenseSuspendedCode
        End Get
        Set(ByVal value As String)
            If _LicenseSuspendedCode <> value Then
                If value Is Nothing Then value = String.Empty
                ' The limit is 50 and applies to the untrimmed input. A code padded to 51
                ' characters is rejected even if its trimmed text is short.
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("LicenseSuspendedCode", _LicenseSuspendedCode, value)
                ' The stored code is trimmed, so a comparison against this property after "  S  "
                ' was assigned sees "S".
                _LicenseSuspendedCode = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent LicenseSuspendedCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Suspension length uses separate decimal years, months and days. The setter accepts
    ''' fractional and negative values without checking them.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="LicenseSuspendedYears")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Years")> _
    Public Overridable Property LicenseSuspendedYears() As Decimal
        Get
            Return _LicenseSuspendedYears
        End Get
        Set(ByVal value As Decimal)
            If _LicenseSuspendedYears <> value Then
                ValueChanged("LicenseSuspendedYears", _LicenseSuspendedYears, value)
                _LicenseSuspendedYears = value
                If Not _bSuppressDirty Then
                    RaiseEvent LicenseSuspendedYearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The months of license suspension are independent of the years and days parts, with no
    ''' carrying between them.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Months", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="LicenseSuspendedMonths")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Months")> _
    Public Overridable Property LicenseSuspendedMonths() As Decimal
        Get
            Return _LicenseSuspendedMonths
        End Get
        Set(ByVal value As Decimal)
            If _LicenseSuspendedMonths <> value Then
                ValueChanged("LicenseSuspendedMonths", _LicenseSuspendedMonths, value)
                _LicenseSuspendedMonths = value
                If Not _bSuppressDirty Then
                    RaiseEvent LicenseSuspendedMonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The days of license suspension are stored as given and raise only their own Changed event.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=True, ColumnName:="LicenseSuspendedDays")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Days")> _
    Public Overridable Property LicenseSuspendedDays() As Decimal
        Get
            Return _LicenseSuspendedDays
        End Get
        Set(ByVal value As Decimal)
            If _LicenseSuspendedDays <> value Then
                ValueChanged("LicenseSuspendedDays", _LicenseSuspendedDays, value)
                _LicenseSuspendedDays = value
                If Not _bSuppressDirty Then
                    RaiseEvent LicenseSuspendedDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the one column in this group whose DBColumn flag has OBTS set to False. It maps to a
    ''' bit column, and unlike the numeric columns its DefaultValue is an empty string rather than a
    ''' zero expression.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the DL was collected in court.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="LicenseReceivedByCourt")> _
    <Category("Database Fields")> _
    <Description("Flag to indicate whether or not the DL was collected in court.")> _
    Public Overridable Property LicenseReceivedByCourt() As Boolean
        Get
            Return _LicenseReceivedByCourt
        End Get
        Set(ByVal value As Boolean)
            ' The Boolean guard makes repeated assignments of the same flag into no-ops. Only an
            ' actual toggle calls ValueChanged and, unless suppressed, raises
            ' LicenseReceivedByCourtChanged.
            If _LicenseReceivedByCourt <> value Then
                ValueChanged("LicenseReceivedByCourt", _LicenseReceivedByCourt, value)
                _LicenseReceivedByCourt = value
                If Not _bSuppressDirty Then
                    RaiseEvent LicenseReceivedByCourtChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' This integer OBTS column parallels LicenseSuspendedYears. Changing either one leaves the
    ''' other as it was.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Years", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSLicenseSuspendedYears")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Format of OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Years")> _
    Public Overridable Property OBTSLicenseSuspendedYears() As Integer
        Get
            Return _OBTSLicenseSuspendedYears
        End Get
        Set(ByVal value As Integer)
            If _OBTSLicenseSuspendedYears <> value Then
                ValueChanged("OBTSLicenseSuspendedYears", _OBTSLicenseSuspendedYears, value)
                _OBTSLicenseSuspendedYears = value
                If Not _bSuppressDirty Then
                    RaiseEvent OBTSLicenseSuspendedYearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The integer OBTS license-suspension months are stored without reference to the decimal
    ''' months.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Months", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSLicenseSuspendedMonths")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Format of OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Months")> _
    Public Overridable Property OBTSLicenseSuspendedMonths() As Integer
        Get
            Return _OBTSLicenseSuspendedMonths
        End Get
        Set(ByVal value As Integer)
            If _OBTSLicenseSuspendedMonths <> value Then
                ValueChanged("OBTSLicenseSuspendedMonths", _OBTSLicenseSuspendedMonths, value)
                _OBTSLicenseSuspendedMonths = value
                If Not _bSuppressDirty Then
                    RaiseEvent OBTSLicenseSuspendedMonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The integer OBTS license-suspension days are the last of the paired length columns. The same
    ''' independence from the decimal form applies.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Days", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSLicenseSuspendedDays")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Format of OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Days")> _
    Public Overridable Property OBTSLicenseSuspendedDays() As Integer
        Get
            Return _OBTSLicenseSuspendedDays
        End Get
        Set(ByVal value As Integer)
            If _OBTSLicenseSuspendedDays <> value Then
                ValueChanged("OBTSLicenseSuspendedDays", _OBTSLicenseSuspendedDays, value)
                _OBTSLicenseSuspendedDays = value
                If Not _bSuppressDirty Then
                    RaiseEvent OBTSLicenseSuspendedDaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mapped as DbType.Currency to a money column of eight bytes, which holds four decimal places.
    ''' The setter does no rounding and no sign check, so 10.12345 or a negative amount is stored in
    ''' the field as given.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.[Currency], PrimaryKey:=False, Description:="OBTS Data Element: Fine (pg 120)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=True, ColumnName:="FineAmount")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Element: Fine (pg 120)")> _
    Public Overridable Property FineAmount() As Decimal
        Get
            Return _FineAmount
        End Get
        Set(ByVal value As Decimal)
            ' As with the other decimals, 5.0 and 5.00 compare equal, so reassigning a fine with a
            ' different scale changes nothing and raises no event.
            If _FineAmount <> value Then
                ValueChanged("FineAmount", _FineAmount, value)
                _FineAmount = value
                If Not _bSuppressDirty Then
                    RaiseEvent FineAmountChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The court cost is a money column with the same mapping as FineAmount. The two amounts are
    ''' separate fields, and no total is computed here.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.[Currency], PrimaryKey:=False, Description:="OBTS Data Element: Court Cost (pg 121)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=True, ColumnName:="CourtCostAmount")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Element: Court Cost (pg 121)")> _
    Public Overridable Property CourtCostAmount() As Decimal
        Get
            Return _CourtCostAmount
        End Get
        Set(ByVal value As Decimal)
            ' The court cost setter follows the shared pattern: it compares, calls ValueChanged
            ' with the old and new amounts, stores the amount, and raises CourtCostAmountChanged
            ' unless _bSuppressDirty is set.
            If _CourtCostAmount <> value Then
                ValueChanged("CourtCostAmount", _CourtCostAmount, value)
                _CourtCostAmount = value
                If Not _bSuppressDirty Then
                    RaiseEvent CourtCostAmountChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region ' " Class Properties "
#End Region ' " Table Columns "
#End Region ' " Public Properties "

#Region " Public Method "

#End Region ' " Public Method "

End Class ' cBaseCaseCharge
