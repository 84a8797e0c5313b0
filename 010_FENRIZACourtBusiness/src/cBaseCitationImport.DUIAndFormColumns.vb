' Holds the citation import record's column-mapped properties: DUI license surrender and temporary
' permit details, aggressive-driver and criminal flags, fine amount, issuing agency codes, court
' location, highway and statute flags, form and laser data, officer comments and import error
' text. Every setter first compares the incoming value with its backing field and does nothing
' when they are equal. Otherwise it reports the old and new values to ValueChanged, stores the
' value, and raises that property's Changed event unless _bSuppressDirty is set. Before that,
' string setters turn Nothing into an empty string and, where the column has a limit, check the
' length; stored strings are trimmed. The DBColumn attributes carry each column's name, database
' type, length and default, and the ComponentModel attributes group every property under "Database
' Fields".
#Region "Option Statements"
Option Explicit On
Option Strict On
#End Region

Imports System.Data.Common
Imports System.Data.SqlClient
Imports BMDLInterface.BMBaseDataLayer
Imports FENRIZA.SharedRemoting
Imports CourtConstants

Partial Public MustInherit Class cBaseCitationImport
    Inherits FENRIZABaseClassItem

#Region "Properties"

    ''' <summary>
    ''' The DBColumn attribute declares a 50-character varchar column, and the setter below repeats
    ''' 50 as a literal. The two numbers must be changed together, or the setter will accept text
    ''' the column cannot hold, or reject text it can.
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="TroopersUnit", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TrooperUnit")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("TroopersUnit")>
    Public Overridable Property TrooperUnit As String
        Get
            ' Returns the value as the setter stored it, already trimmed, so a caller that
            ' assigned "K9 " reads back "K9".
            Return _TrooperUnit
        End Get
        Set(value As String)
            ' VB's <> on strings treats Nothing and "" as equal, so assigning Nothing over a
            ' stored "" changes nothing. The compare runs before trimming, so assigning "A " over
            ' a stored "A" counts as a change: it calls ValueChanged and raises the event, yet the
            ' stored text stays "A".
            If _TrooperUnit <> value Then
                ' Nothing must become an empty string before the Length check on the next line,
                ' which would otherwise fail on a null reference instead of reaching the limit
                ' test.
                If value Is Nothing Then value = String.Empty
                ' The limit is checked on the untrimmed text. With a limit of 50, a 52-character
                ' value ending in three spaces throws here, even though its trimmed 49 characters
                ' would fit.
                If value.Length > 50 Then
                    ' Throwing here leaves the field, ValueChanged and the event untouched. The
                    ' exception carries the rejected value, the limit, the table name from
                    ' GetTableName and the name of the running setter, so the caller can tell
                    ' which column refused the input.
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If


                ' ValueChanged runs before the field is overwritten, so it still sees the previous
                ' value. It is passed the untrimmed value, which can differ from what the next
                ' line stores.
                Me.ValueChanged("TrooperUnit", _TrooperUnit, value)
                ' Trimming happens only after the length check and the ValueChanged call, so
                ' leading and trailing whitespace never reaches the stored field.
                _TrooperUnit = value.Trim

                ' _bSuppressDirty gates only the Changed event. While it is set, the field is
                ' still updated and ValueChanged is still called; only listeners to the event go
                ' unnotified.
                If Not _bSuppressDirty Then
                    RaiseEvent TrooperUnitChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The bit column's default "((0))" is recorded in the attribute only; the setter neither
    ''' applies nor reads it.
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if driver surrendered drivers license.  Export Y for true, blank for false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DUILicenseSurrendered")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("Indicates if driver surrendered drivers license.  Export Y for true, blank for false.")>
    Public Overridable Property DUILicenseSurrendered As Boolean
        Get
            Return _DUILicenseSurrendered
        End Get
        Set(value As Boolean)
            ' Boolean setters need no null or length handling: they compare, report through
            ' ValueChanged, store and notify. This flag is not tied to
            ' DUILicenseNotSurrenderedReason, so setting it True leaves any stored reason in
            ' place.
            If _DUILicenseSurrendered <> value Then
                Me.ValueChanged("DUILicenseSurrendered", _DUILicenseSurrendered, value)
                _DUILicenseSurrendered = value

                If Not _bSuppressDirty Then
                    RaiseEvent DUILicenseSurrenderedChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' This reason column allows 255 characters, five times the 50 used by most text columns in
    ''' this class.
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Reason given for not surrendering drivers license.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DUILicenseNotSurrenderedReason")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("Reason given for not surrendering drivers license.")>
    Public Overridable Property DUILicenseNotSurrenderedReason As String
        Get
            Return _DUILicenseNotSurrenderedReason
        End Get
        Set(value As String)
            If _DUILicenseNotSurrenderedReason <> value Then
                If value Is Nothing Then value = String.Empty
                ' A 256-character reason throws before any state changes, so the old reason
                ' remains and no event is raised.
                If value.Length > 255 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If


                Me.ValueChanged("DUILicenseNotSurrenderedReason", _DUILicenseNotSurrenderedReason, value)
                ' A reason made only of spaces passes the length check and is stored as an empty
                ' string.
                _DUILicenseNotSurrenderedReason = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent DUILicenseNotSurrenderedReasonChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like the surrender flag, this Boolean is stored exactly as given; the export rule in its
    ''' description is not applied by this setter.
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if driver is eligible for a temporary permit.  Export Y if true, blank if false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DUITemporaryPermitEligible")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("Indicates if driver is eligible for a temporary permit.  Export Y if true, blank if false.")>
    Public Overridable Property DUITemporaryPermitEligible As Boolean
        Get
            Return _DUITemporaryPermitEligible
        End Get
        Set(value As Boolean)
            ' The setter does not check or clear DUITemporaryPermitNotEligibleReason, so the flag
            ' and the reason stay consistent only if callers keep them so.
            If _DUITemporaryPermitEligible <> value Then
                Me.ValueChanged("DUITemporaryPermitEligible", _DUITemporaryPermitEligible, value)
                _DUITemporaryPermitEligible = value

                If Not _bSuppressDirty Then
                    RaiseEvent DUITemporaryPermitEligibleChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Reason driver is NOT eligible for a temporary permit.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DUITemporaryPermitNotEligibleReason")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("Reason driver is NOT eligible for a temporary permit.")>
    Public Overridable Property DUITemporaryPermitNotEligibleReason As String
        Get
            Return _DUITemporaryPermitNotEligibleReason
        End Get
        Set(value As String)
            If _DUITemporaryPermitNotEligibleReason <> value Then
                If value Is Nothing Then value = String.Empty
                ' This limit is also 255. Because the check uses untrimmed text, 250 characters
                ' followed by ten spaces (260 in all) throws here.
                If value.Length > 255 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If


                Me.ValueChanged("DUITemporaryPermitNotEligibleReason", _DUITemporaryPermitNotEligibleReason, value)
                _DUITemporaryPermitNotEligibleReason = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent DUITemporaryPermitNotEligibleReasonChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Location of the Administrative Review office.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DUIBAROffice")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("Location of the Administrative Review office.")>
    Public Overridable Property DUIBAROffice As String
        Get
            Return _DUIBAROffice
        End Get
        Set(value As String)
            ' Assigning the same office name with different letter case passes this compare only
            ' if string comparison is case-sensitive for this code. Otherwise the stored casing is
            ' kept and no event fires.
            If _DUIBAROffice <> value Then
                If value Is Nothing Then value = String.Empty
                ' Fifty characters, the same limit as TrooperUnit.
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If


                Me.ValueChanged("DUIBAROffice", _DUIBAROffice, value)
                _DUIBAROffice = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent DUIBAROfficeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this is an aggressive driver citation.  Export Y if true, N if false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AggressiveDriver")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("Indicates if this is an aggressive driver citation.  Export Y if true, N if false.")>
    Public Overridable Property AggressiveDriver As Boolean
        Get
            Return _AggressiveDriver
        End Get
        Set(value As Boolean)
            ' The aggressive-driver flag has no link to CriminalIndicator or FineAmount in this
            ' setter; each can be set alone.
            If _AggressiveDriver <> value Then
                Me.ValueChanged("AggressiveDriver", _AggressiveDriver, value)
                _AggressiveDriver = value

                If Not _bSuppressDirty Then
                    RaiseEvent AggressiveDriverChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this is a criminal violation.  Export Y if true, N if false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="CriminalIndicator")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("Indicates if this is a criminal violation.  Export Y if true, N if false.")>
    Public Overridable Property CriminalIndicator As Boolean
        Get
            Return _CriminalIndicator
        End Get
        Set(value As Boolean)
            ' Setting CriminalIndicator to True does not zero FineAmount. Any amount already
            ' stored stays, whatever the column description says about export.
            If _CriminalIndicator <> value Then
                Me.ValueChanged("CriminalIndicator", _CriminalIndicator, value)
                _CriminalIndicator = value

                If Not _bSuppressDirty Then
                    RaiseEvent CriminalIndicatorChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The money column is mapped to DbType.Currency, and the property holds it as a Decimal.
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Fine amount for civil infractions.  Export 2 digit decimal amount, export 0 if unknown or criminal citation.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="FineAmount")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("Fine amount for civil infractions.  Export 2 digit decimal amount, export 0 if unknown or criminal citation.")>
    Public Overridable Property FineAmount As Decimal
        Get
            Return _FineAmount
        End Get
        Set(value As Decimal)
            ' Decimal equality ignores trailing zeros, so assigning 25.50 when 25.5 is stored
            ' counts as no change and raises no event.
            If _FineAmount <> value Then
                Me.ValueChanged("FineAmount", _FineAmount, value)
                ' The amount is stored as given. No rounding to two places and no check for
                ' negatives happens here, so 12.345 is kept as 12.345.
                _FineAmount = value

                If Not _bSuppressDirty Then
                    RaiseEvent FineAmountChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' MaxLength -1 marks an unbounded varchar column, which is why this setter, unlike the other
    ''' text setters, has no length check.
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Import Errors", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ImportErrors")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("Import Errors")>
    Public Overridable Property ImportErrors As String
        Get
            Return _ImportErrors
        End Get
        Set(value As String)
            If _ImportErrors <> value Then
                ' With no limit to test, Nothing is only turned into an empty string before
                ' reporting and storing.
                If value Is Nothing Then value = String.Empty
                Me.ValueChanged("ImportErrors", _ImportErrors, value)
                ' Trimming drops any trailing space or line break after the last error message, so
                ' text appended later starts directly after the final visible character.
                _ImportErrors = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent ImportErrorsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="IssueAgencyType", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="IssueAgencyType")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("IssueAgencyType")>
    Public Overridable Property IssueAgencyType As String
        Get
            Return _IssueAgencyType
        End Get
        Set(value As String)
            If _IssueAgencyType <> value Then
                If value Is Nothing Then value = String.Empty
                ' Only one character fits. "S " has length 2 and throws here, even though trimming
                ' would have left "S".
                If value.Length > 1 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 1, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If


                Me.ValueChanged("IssueAgencyType", _IssueAgencyType, value)
                _IssueAgencyType = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent IssueAgencyTypeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="IssueAgencyCode", MaxLength:=2, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="IssueAgencyCode")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("IssueAgencyCode")>
    Public Overridable Property IssueAgencyCode As String
        Get
            Return _IssueAgencyCode
        End Get
        Set(value As String)
            If _IssueAgencyCode <> value Then
                If value Is Nothing Then value = String.Empty
                ' Two characters fit. "AB" passes, "ABC" throws, and " A" passes and is stored as
                ' "A".
                If value.Length > 2 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 2, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If


                Me.ValueChanged("IssueAgencyCode", _IssueAgencyCode, value)
                _IssueAgencyCode = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent IssueAgencyCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Inside this class, the bare name DayOfWeek refers to this String property, so code here that
    ''' needs the System.DayOfWeek enumeration must qualify it.
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="DayOfWeek", MaxLength:=4, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DayOfWeek")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("DayOfWeek")>
    Public Overridable Property DayOfWeek As String
        Get
            Return _DayOfWeek
        End Get
        Set(value As String)
            If _DayOfWeek <> value Then
                If value Is Nothing Then value = String.Empty
                ' At most four characters fit, so a full name such as "Monday" (six characters)
                ' throws, while a four-letter or shorter form is accepted.
                If value.Length > 4 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 4, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If


                Me.ValueChanged("DayOfWeek", _DayOfWeek, value)
                _DayOfWeek = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent DayOfWeekChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the DUI, aggressive-driver and criminal flags, this bit column's DBColumn default is
    ''' an empty string rather than "((0))".
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="AddressDiffThanDL", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AddressDiffThanDL")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("AddressDiffThanDL")>
    Public Overridable Property AddressDiffThanDL As Boolean
        Get
            Return _AddressDiffThanDL
        End Get
        Set(value As Boolean)
            ' The flag is independent of the address and telephone text; setting it does not
            ' require or change any other property.
            If _AddressDiffThanDL <> value Then
                Me.ValueChanged("AddressDiffThanDL", _AddressDiffThanDL, value)
                _AddressDiffThanDL = value

                If Not _bSuppressDirty Then
                    RaiseEvent AddressDiffThanDLChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Telephone", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Telephone")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("Telephone")>
    Public Overridable Property Telephone As String
        Get
            Return _Telephone
        End Get
        Set(value As String)
            If _Telephone <> value Then
                If value Is Nothing Then value = String.Empty
                ' Only the length is checked. Digits, punctuation and format are not validated, so
                ' any text up to 50 characters is stored as typed, minus outer spaces.
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If


                Me.ValueChanged("Telephone", _Telephone, value)
                _Telephone = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent TelephoneChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The attribute says MaxLength 4, but that figure is not enforced for this Integer column.
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="DLExpiredYear", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DLExpiredYear")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("DLExpiredYear")>
    Public Overridable Property DLExpiredYear As Integer
        Get
            Return _DLExpiredYear
        End Get
        Set(value As Integer)
            ' The setter accepts any Integer, including 0, negatives and values with more than
            ' four digits, and it compares by value only.
            If _DLExpiredYear <> value Then
                Me.ValueChanged("DLExpiredYear", _DLExpiredYear, value)
                _DLExpiredYear = value

                If Not _bSuppressDirty Then
                    RaiseEvent DLExpiredYearChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Hwy4Lane", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Hwy4Lane")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("Hwy4Lane")>
    Public Overridable Property Hwy4Lane As Boolean
        Get
            Return _Hwy4Lane
        End Get
        Set(value As Boolean)
            ' Hwy4Lane and HwyInterstate are separate flags; setting one never clears or sets the
            ' other.
            If _Hwy4Lane <> value Then
                Me.ValueChanged("Hwy4Lane", _Hwy4Lane, value)
                _Hwy4Lane = value

                If Not _bSuppressDirty Then
                    RaiseEvent Hwy4LaneChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="HwyInterstate", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="HwyInterstate")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("HwyInterstate")>
    Public Overridable Property HwyInterstate As Boolean
        Get
            Return _HwyInterstate
        End Get
        Set(value As Boolean)
            ' As with Hwy4Lane, the value is stored with no check against the other highway flag.
            If _HwyInterstate <> value Then
                Me.ValueChanged("HwyInterstate", _HwyInterstate, value)
                _HwyInterstate = value

                If Not _bSuppressDirty Then
                    RaiseEvent HwyInterstateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Filler", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Filler")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("Filler")>
    Public Overridable Property Filler As String
        Get
            Return _Filler
        End Get
        Set(value As String)
            If _Filler <> value Then
                If value Is Nothing Then value = String.Empty
                ' Filler is held to 50 characters like the other short text columns, and its
                ' content is not inspected.
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If


                Me.ValueChanged("Filler", _Filler, value)
                _Filler = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent FillerChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="StateStatuteInd", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="StateStatuteInd")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("StateStatuteInd")>
    Public Overridable Property StateStatuteInd As Boolean
        Get
            Return _StateStatuteInd
        End Get
        Set(value As Boolean)
            ' The statute indicator is a plain bit; nothing here ties it to the court or citation
            ' fields.
            If _StateStatuteInd <> value Then
                Me.ValueChanged("StateStatuteInd", _StateStatuteInd, value)
                _StateStatuteInd = value

                If Not _bSuppressDirty Then
                    RaiseEvent StateStatuteIndChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="CourtCity", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtCity")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("CourtCity")>
    Public Overridable Property CourtCity As String
        Get
            Return _CourtCity
        End Get
        Set(value As String)
            If _CourtCity <> value Then
                If value Is Nothing Then value = String.Empty
                ' CourtCity, CourtState and CourtZip each allow 50 characters, and no state-code
                ' or postal-code format is checked, so any text within the limit is accepted.
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If


                Me.ValueChanged("CourtCity", _CourtCity, value)
                _CourtCity = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent CourtCityChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="CourtState", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtState")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("CourtState")>
    Public Overridable Property CourtState As String
        Get
            Return _CourtState
        End Get
        Set(value As String)
            If _CourtState <> value Then
                If value Is Nothing Then value = String.Empty
                ' A two-letter state code or a full state name both fit in this 50-character
                ' limit.
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If


                Me.ValueChanged("CourtState", _CourtState, value)
                _CourtState = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent CourtStateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="CourtZip", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtZip")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("CourtZip")>
    Public Overridable Property CourtZip As String
        Get
            Return _CourtZip
        End Get
        Set(value As String)
            If _CourtZip <> value Then
                If value Is Nothing Then value = String.Empty
                ' The postal code is kept as text, so leading zeros survive, and spaces at either
                ' end are trimmed off.
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If


                Me.ValueChanged("CourtZip", _CourtZip, value)
                _CourtZip = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent CourtZipChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="BAL08OrAbove", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="BAL08OrAbove")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("BAL08OrAbove")>
    Public Overridable Property BAL08OrAbove As Boolean
        Get
            Return _BAL08OrAbove
        End Get
        Set(value As Boolean)
            ' Only the Boolean is stored; this class holds no numeric reading that the flag is
            ' derived from or compared against.
            If _BAL08OrAbove <> value Then
                Me.ValueChanged("BAL08OrAbove", _BAL08OrAbove, value)
                _BAL08OrAbove = value

                If Not _bSuppressDirty Then
                    RaiseEvent BAL08OrAboveChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Status", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Status")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("Status")>
    Public Overridable Property Status As String
        Get
            Return _Status
        End Get
        Set(value As String)
            If _Status <> value Then
                If value Is Nothing Then value = String.Empty
                ' Status is free text up to 50 characters. The setter does not restrict it to a
                ' fixed set of values.
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If


                Me.ValueChanged("Status", _Status, value)
                _Status = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent StatusChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="FormVersion", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FormVersion")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("FormVersion")>
    Public Overridable Property FormVersion As String
        Get
            Return _FormVersion
        End Get
        Set(value As String)
            If _FormVersion <> value Then
                If value Is Nothing Then value = String.Empty
                ' FormVersion is stored as text, so "10" and "10.0" are different values and
                ' switching between them raises a Changed event.
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If


                Me.ValueChanged("FormVersion", _FormVersion, value)
                _FormVersion = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent FormVersionChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="LaserInfo1", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LaserInfo1")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("LaserInfo1")>
    Public Overridable Property LaserInfo1 As String
        Get
            Return _LaserInfo1
        End Get
        Set(value As String)
            If _LaserInfo1 <> value Then
                If value Is Nothing Then value = String.Empty
                ' LaserInfo1 and LaserInfo2 allow 100 characters each, twice the limit of most
                ' text columns here.
                If value.Length > 100 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If


                Me.ValueChanged("LaserInfo1", _LaserInfo1, value)
                _LaserInfo1 = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent LaserInfo1Changed(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="LaserInfo2", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LaserInfo2")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("LaserInfo2")>
    Public Overridable Property LaserInfo2 As String
        Get
            Return _LaserInfo2
        End Get
        Set(value As String)
            If _LaserInfo2 <> value Then
                If value Is Nothing Then value = String.Empty
                ' The same 100-character limit and untrimmed-length rule apply as for LaserInfo1.
                If value.Length > 100 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If


                Me.ValueChanged("LaserInfo2", _LaserInfo2, value)
                _LaserInfo2 = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent LaserInfo2Changed(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is an unbounded varchar, like ImportErrors.
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OfficerComments", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OfficerComments")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("OfficerComments")>
    Public Overridable Property OfficerComments As String
        Get
            Return _OfficerComments
        End Get
        Set(value As String)
            If _OfficerComments <> value Then
                ' The setter has no length check, so comments of any size are accepted. Only
                ' Nothing-to-empty conversion and trimming change the text before it is stored.
                If value Is Nothing Then value = String.Empty
                Me.ValueChanged("OfficerComments", _OfficerComments, value)
                _OfficerComments = value.Trim

                If Not _bSuppressDirty Then
                    ' This is the last column event in this set and follows the same suppression
                    ' rule as the others.
                    RaiseEvent OfficerCommentsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

End Class
