' Maps one row of the tblJALVEVIA table onto typed properties of an abstract business object. A
' DBColumn attribute on each property gives the column's database type, length and name. Every
' setter follows the same path: it ignores a value equal to the stored one, rejects strings longer
' than the column's maximum, passes the old and incoming values to ValueChanged, then stores the
' value and raises that field's Changed event. The instance flag _bSuppressDirty is read by every
' setter and silences only the events, not ValueChanged or the assignment. ValueChanged must run
' before the backing field is overwritten so that it still sees the old value.
Imports ElvaRo
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Partial Public MustInherit Class cBaseJALVEVIA
    Inherits FENRIZABaseClassItem

#Region "Properties"

#Region "Primary Key properties"

#End Region

#Region "Database Column Properties"

#Region "Event Declarations"

    ''' <summary>
    ''' The Category and Description attributes from System.ComponentModel let a property grid or
    ''' designer list these events together under "Field Change Events" with a readable caption.
    ''' Each is a plain EventHandler, and the setters below raise their events with EventArgs.Empty,
    ''' so a handler learns only which object changed and must read the property to get the new
    ''' value.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""DUIeligibleY"" property changes.")> _
    Public Event DUIeligibleYChanged As EventHandler

    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""DUIeligibleN"" property changes.")> _
    Public Event DUIeligibleNChanged As EventHandler

    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""DUIeligibleRSN"" property changes.")> _
    Public Event DUIeligibleRSNChanged As EventHandler

    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""DUIBARoff"" property changes.")> _
    Public Event DUIBARoffChanged As EventHandler

    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""Status"" property changes.")> _
    Public Event StatusChanged As EventHandler

    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""AggressiveDriverFlag"" property changes.")> _
    Public Event AggressiveDriverFlagChanged As EventHandler

    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""Criminalindicator"" property changes.")> _
    Public Event CriminalindicatorChanged As EventHandler

    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""FineAmount"" property changes.")> _
    Public Event FineAmountChanged As EventHandler

    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""FormVersion"" property changes.")> _
    Public Event FormVersionChanged As EventHandler

    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""IssueDate"" property changes.")> _
    Public Event IssueDateChanged As EventHandler

    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""Completed"" property changes.")> _
    Public Event CompletedChanged As EventHandler

    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler

    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler

    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler

    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler

#End Region

#Region "Database Column Properties"

    ''' <summary>
    ''' FHPID is the only column here marked PrimaryKey:=True. As an Int32 it gets no length check,
    ''' unlike the string columns that follow.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblJALVEVIA", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FHPID")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Primary key for tblJALVEVIA")> _
    Public Overridable Property FHPID() As Integer
        Get
            Return _FHPID
        End Get
        Set(ByVal Value As Integer)
            ' An equal value returns at once. Assigning 42 over a stored 42 neither calls
            ' ValueChanged nor raises FHPIDChanged, so change tracking only runs on a real change.
            If _FHPID <> Value Then
                ' ValueChanged is called while _FHPID still holds the previous value and before
                ' any event is raised, so it gets the old and new values in that order. Moving it
                ' below the assignment would pass the new value twice.
                ValueChanged("FHPID", _FHPID, Value)
                _FHPID = Value
                ' _bSuppressDirty gates only the event. When it is set, the value is still stored
                ' and ValueChanged has still run, so code that sets the flag can fill the object
                ' without notifying listeners.
                If Not _bSuppressDirty Then
                    RaiseEvent FHPIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
	End Property

    ''' <summary>
    ''' This single-character column is limited to 1 both in the attribute's MaxLength and in the
    ''' setter's own check. The two are separate literals, so both must change together if the
    ''' column width changes.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Type of update", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UpdateType")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Type of update")> _
    Public Overridable Property UpdateType() As String
        Get
            Return _UpdateType
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and "" as equal, so swapping one for the other
            ' is no change. A Nothing that differs from a non-empty stored value skips the length
            ' check and is stored as an empty string.
            If _UpdateType <> Value Then
                ' Length is measured before trimming, so padding counts against the limit. For
                ' example, "A " is two characters and throws here, although trimming would leave
                ' "A".
                If Value IsNot Nothing AndAlso Value.Length > 1 Then
                    ' Inside a property setter, GetCurrentMethod.Name yields the accessor name,
                    ' here "set_UpdateType". The exception therefore carries the rejected value,
                    ' its limit, the table from GetTableName and the property that refused it.
                    Throw New MaxLengthExceededException(Value, 1, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' ValueChanged receives the untrimmed value. For this one-character column only a
                ' lone space can differ from what is kept: " " passes the length check, is
                ' reported as " ", and is stored as an empty string.
                ValueChanged("UpdateType", _UpdateType, Value)
                ' If(Value, String.Empty) turns Nothing into an empty string before Trim runs, so
                ' Trim is never called on Nothing and this field holds a string after any set that
                ' gets this far.
                _UpdateType = If(Value, String.Empty).Trim
                If Not _bSuppressDirty Then
                    RaiseEvent UpdateTypeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
	End Property

    ''' <summary>
    ''' An eight-character value such as "12345678" throws MaxLengthExceededException before
    ''' anything else happens. The old number stays in place, and neither ValueChanged nor
    ''' CitationNumberChanged runs.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Citation Number from the Traffic Citation", MaxLength:=7, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CitationNumber")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Citation Number from the Traffic Citation")> _
    Public Overridable Property CitationNumber() As String
        Get
            Return _CitationNumber
        End Get
        Set(ByVal Value As String)
            If _CitationNumber <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 7 Then
                    Throw New MaxLengthExceededException(Value, 7, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("CitationNumber", _CitationNumber, Value)
                ' The comparison above used the untrimmed value, so assigning "123 " over a stored
                ' "123" counts as a change. ValueChanged runs and CitationNumberChanged fires, yet
                ' the stored text stays "123".
                _CitationNumber = If(Value, String.Empty).Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CitationNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
	End Property

    ''' <summary>
    ''' As with UpdateType, both Nothing and an empty string end up stored as an empty string. After
    ''' a set has run, callers reading this back should test for an empty string rather than
    ''' Nothing.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Check Digit for the Citation Number", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CheckDigit")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Check Digit for the Citation Number")> _
    Public Overridable Property CheckDigit() As String
        Get
            Return _CheckDigit
        End Get
        Set(ByVal Value As String)
            If _CheckDigit <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("CheckDigit", _CheckDigit, Value)
                _CheckDigit = If(Value, String.Empty).Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CheckDigitChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
	End Property

    ''' <summary>
    ''' Integer columns get no length or range check in the setter. Any Int32, including zero and
    ''' negatives, is accepted and stored as given, with no trimming or conversion.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="County OBTS code", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CountyNumber")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("County OBTS code")> _
    Public Overridable Property CountyNumber() As Integer
        Get
            Return _CountyNumber
        End Get
        Set(ByVal Value As Integer)
            If _CountyNumber <> Value Then
                ValueChanged("CountyNumber", _CountyNumber, Value)
                _CountyNumber = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CountyNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
	End Property

    ''' <summary>
    ''' JurisdictionNumber follows the same integer pattern as CountyNumber. Only inequality with
    ''' the stored value decides whether ValueChanged and JurisdictionNumberChanged run.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Jurisdiction code ?", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="JurisdictionNumber")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Jurisdiction code ?")> _
    Public Overridable Property JurisdictionNumber() As Integer
        Get
            Return _JurisdictionNumber
        End Get
        Set(ByVal Value As Integer)
            If _JurisdictionNumber <> Value Then
                ValueChanged("JurisdictionNumber", _JurisdictionNumber, Value)
                _JurisdictionNumber = Value
                If Not _bSuppressDirty Then
                    RaiseEvent JurisdictionNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
	End Property

    ''' <summary>
    ''' CityName allows twenty characters, counted on the raw value.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="City name", MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CityName")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("City name")> _
    Public Overridable Property CityName() As String
        Get
            Return _CityName
        End Get
        Set(ByVal Value As String)
            If _CityName <> Value Then
                ' A 19-letter name with two trailing spaces is 21 characters and throws here, even
                ' though trimming would leave 19.
                If Value IsNot Nothing AndAlso Value.Length > 20 Then
                    Throw New MaxLengthExceededException(Value, 20, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("CityName", _CityName, Value)
                ' Trim removes both leading and trailing whitespace, so setting " AB " leaves the
                ' getter returning "AB".
                _CityName = If(Value, String.Empty).Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CityNameChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
	End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Type of agency that issued the citation", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="IssueAgencyType")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Type of agency that issued the citation")> _
    Public Overridable Property IssueAgencyType() As String
        Get
            Return _IssueAgencyType
        End Get
        Set(ByVal Value As String)
            If _IssueAgencyType <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("IssueAgencyType", _IssueAgencyType, Value)
                _IssueAgencyType = If(Value, String.Empty).Trim
                If Not _bSuppressDirty Then
                    RaiseEvent IssueAgencyTypeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
	End Property

    ''' <summary>
    ''' The MaxLength of 4 in this attribute is not checked by the setter, so a code such as 123456
    ''' is stored unchanged.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Code for said agency", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="IssueAgencyCode")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Code for said agency")> _
    Public Overridable Property IssueAgencyCode() As Integer
        Get
            Return _IssueAgencyCode
        End Get
        Set(ByVal Value As Integer)
            If _IssueAgencyCode <> Value Then
                ValueChanged("IssueAgencyCode", _IssueAgencyCode, Value)
                _IssueAgencyCode = Value
                If Not _bSuppressDirty Then
                    RaiseEvent IssueAgencyCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
	End Property

    ''' <summary>
    ''' IssueAgencyName shares CityName's 20-character limit. The limit in the Throw line and the
    ''' MaxLength in the attribute are separate literals, and both need changing together.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="name of agency", MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="IssueAgencyName")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("name of agency")> _
    Public Overridable Property IssueAgencyName() As String
        Get
            Return _IssueAgencyName
        End Get
        Set(ByVal Value As String)
            If _IssueAgencyName <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 20 Then
                    Throw New MaxLengthExceededException(Value, 20, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("IssueAgencyName", _IssueAgencyName, Value)
                _IssueAgencyName = If(Value, String.Empty).Trim
                If Not _bSuppressDirty Then
                    RaiseEvent IssueAgencyNameChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
	End Property

    ''' <summary>
    ''' DayofWeek is stored as free text of up to four characters. Nothing here compares it with
    ''' OffenseDate or with a list of names, so any text of four characters or fewer is accepted.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="day of week", MaxLength:=4, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DayofWeek")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("day of week")> _
    Public Overridable Property DayofWeek() As String
        Get
            Return _DayofWeek
        End Get
        Set(ByVal Value As String)
            If _DayofWeek <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 4 Then
                    Throw New MaxLengthExceededException(Value, 4, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("DayofWeek", _DayofWeek, Value)
                _DayofWeek = If(Value, String.Empty).Trim
                If Not _bSuppressDirty Then
                    RaiseEvent DayofWeekChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
	End Property

    ''' <summary>
    ''' OffenseDate is kept as varchar text rather than a date type, so the setter checks only
    ''' length, not format. Any text of ten characters or fewer passes, whether or not it reads as a
    ''' date.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="date of the offense", MaxLength:=10, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OffenseDate")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("date of the offense")> _
    Public Overridable Property OffenseDate() As String
        Get
            Return _OffenseDate
        End Get
        Set(ByVal Value As String)
            If _OffenseDate <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 10 Then
                    Throw New MaxLengthExceededException(Value, 10, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("OffenseDate", _OffenseDate, Value)
                _OffenseDate = If(Value, String.Empty).Trim
                If Not _bSuppressDirty Then
                    RaiseEvent OffenseDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
	End Property

    ''' <summary>
    ''' OffenseTime allows five characters, which fits an hours:minutes form such as "14:30". No
    ''' parsing is done, so a sixth character makes the setter throw, while a malformed
    ''' five-character value is stored.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="time of the offense", MaxLength:=5, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OffenseTime")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("time of the offense")> _
    Public Overridable Property OffenseTime() As String
        Get
            Return _OffenseTime
        End Get
        Set(ByVal Value As String)
            If _OffenseTime <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 5 Then
                    Throw New MaxLengthExceededException(Value, 5, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("OffenseTime", _OffenseTime, Value)
                ' The trim step applies here too. " 9:15" is five characters, so it passes the
                ' check and is stored as "9:15", while an all-space value becomes an empty string.
                _OffenseTime = If(Value, String.Empty).Trim
                If Not _bSuppressDirty Then
                    RaiseEvent OffenseTimeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
	End Property

#End Region

#End Region

#End Region

End Class
