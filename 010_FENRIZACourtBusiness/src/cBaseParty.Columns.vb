Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Column properties of tblParty whose fields (_X) and change events (XChanged) the other
''' cBaseParty pieces declare. Every setter follows the order of the other pieces: skip when equal,
''' check the length of text columns, report through ValueChanged, store, then raise the
''' column's own event unless _bSuppressDirty is set.
''' </summary>
Partial Public MustInherit Class cBaseParty

    <DBColumn(False, System.Data.DbType.Int32, PrimaryKey:=True, Description:="PartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyID")> _
    <System.ComponentModel.Description("PartyID")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property PartyID() As Integer
        Get
            Return _PartyID
        End Get
        Set(ByVal Value As Integer)
            If Not _PartyID = Value Then
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                If Not Me._bSuppressDirty Then RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The MaxLength:=255 in this attribute is the same limit that the setter checks by hand. If
    ''' one is changed without the other, the attribute and the limit reported in the exception no
    ''' longer agree.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="PartyCode", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PartyCode")> _
    <System.ComponentModel.Description("PartyCode")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property PartyCode() As String
        Get
            Return _PartyCode
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing and an empty string as equal, so setting "" while
            ' the field is Nothing (or the reverse) is skipped and the field keeps its old form.
            ' The comparison is against the stored, trimmed value, so after "ABC" is stored,
            ' assigning "ABC " is not equal and the rest of the setter runs even though the field
            ' ends up "ABC" again.
            If Not _PartyCode = Value Then
                ' The length check runs on the untrimmed value and before ValueChanged, so an
                ' over-long value throws with nothing reported or stored. For example, 254
                ' characters plus two trailing spaces has Length 256 and throws, although trimming
                ' would leave 254. Inside a property setter, GetCurrentMethod.Name gives the
                ' accessor name set_PartyCode.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' ValueChanged receives the untrimmed Value, while the trimmed form is stored on
                ' the next line. For " X1 ", ValueChanged is told the new value is " X1 ", but the
                ' field ends up "X1".
                Me.ValueChanged("PartyCode", _PartyCode, Value)
                ' Nothing is stored as Nothing instead of being trimmed, because calling Trim on
                ' Nothing would throw. Any other string loses its leading and trailing white
                ' space.
                _PartyCode = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent PartyCodeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="PrimaryPartyType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PrimaryPartyType")> _
    <System.ComponentModel.Description("PrimaryPartyType")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property PrimaryPartyType() As String
        Get
            Return _PrimaryPartyType
        End Get
        Set(ByVal Value As String)
            ' A value of only spaces, such as "   ", is not equal to "" or Nothing, so it passes
            ' this test. It is then reported to ValueChanged as given and stored trimmed to an
            ' empty string.
            If Not _PrimaryPartyType = Value Then
                ' Value.Length counts .NET characters, including any spaces that the trim below
                ' will remove.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("PrimaryPartyType", _PrimaryPartyType, Value)
                _PrimaryPartyType = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent PrimaryPartyTypeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="PrimaryPartySubType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PrimaryPartySubType")> _
    <System.ComponentModel.Description("PrimaryPartySubType")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property PrimaryPartySubType() As String
        Get
            Return _PrimaryPartySubType
        End Get
        Set(ByVal Value As String)
            If Not _PrimaryPartySubType = Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("PrimaryPartySubType", _PrimaryPartySubType, Value)
                ' Because the value is trimmed, the getter can return a shorter string than the
                ' one assigned. Code that compares the getter result with its own input must allow
                ' for this.
                _PrimaryPartySubType = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent PrimaryPartySubTypeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Employer", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Employer")> _
    <System.ComponentModel.Description("Employer")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property Employer() As String
        Get
            Return _Employer
        End Get
        Set(ByVal Value As String)
            If Not _Employer = Value Then
                ' The test is Length > 255, so a value of exactly 255 characters passes and 256 is
                ' the first length that throws.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Employer", _Employer, Value)
                _Employer = If(Value Is Nothing, Value, Value.Trim)
                ' EyeColorChanged and the other column events are raised after the field is
                ' written. So reading Employer inside an EmployerChanged handler returns the new,
                ' trimmed value.
                If Not Me._bSuppressDirty Then RaiseEvent EmployerChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer columns have no length check and no trimming. The MaxLength:=4 here matches the
    ''' 4-byte size of int rather than a digit count, and the setter checks nothing against it, so
    ''' 123456 is accepted.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="AgencyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AgencyID")> _
    <System.ComponentModel.Description("AgencyID")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property AgencyID() As Integer
        Get
            Return _AgencyID
        End Get
        Set(ByVal Value As Integer)
            ' There is no range check, so negative values and zero are stored like any other.
            If Not _AgencyID = Value Then
                Me.ValueChanged("AgencyID", _AgencyID, Value)
                _AgencyID = Value
                If Not Me._bSuppressDirty Then RaiseEvent AgencyIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="DivisionID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DivisionID")> _
    <System.ComponentModel.Description("DivisionID")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property DivisionID() As Integer
        Get
            Return _DivisionID
        End Get
        Set(ByVal Value As Integer)
            ' Until it is assigned, the field holds 0. The first non-zero assignment is therefore
            ' reported to ValueChanged with 0 as the old value, and assigning 0 to a fresh object
            ' does nothing.
            If Not _DivisionID = Value Then
                Me.ValueChanged("DivisionID", _DivisionID, Value)
                _DivisionID = Value
                If Not Me._bSuppressDirty Then RaiseEvent DivisionIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="DepartmentID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DepartmentID")> _
    <System.ComponentModel.Description("DepartmentID")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property DepartmentID() As Integer
        Get
            Return _DepartmentID
        End Get
        Set(ByVal Value As Integer)
            If Not _DepartmentID = Value Then
                Me.ValueChanged("DepartmentID", _DepartmentID, Value)
                _DepartmentID = Value
                ' When _bSuppressDirty is True, the field still changes and ValueChanged has
                ' already run. Only DepartmentIDChanged is withheld by this setter.
                If Not Me._bSuppressDirty Then RaiseEvent DepartmentIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Active", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Active")> _
    <System.ComponentModel.Description("Active")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal Value As Boolean)
            ' A Boolean has two states, so any assignment that passes this test flips the value.
            ' The field starts as False, so setting False on a fresh object is silent.
            If Not _Active = Value Then
                Me.ValueChanged("Active", _Active, Value)
                _Active = Value
                If Not Me._bSuppressDirty Then RaiseEvent ActiveChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="DOB", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DOB")> _
    <System.ComponentModel.Description("DOB")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property DOB() As Date
        Get
            Return _DOB
        End Get
        Set(ByVal Value As Date)
            ' Date equality compares the full date and time, so the same day with a different time
            ' of day counts as a change. The field starts at Date.MinValue, and that is the old
            ' value reported on the first assignment.
            If Not _DOB = Value Then
                Me.ValueChanged("DOB", _DOB, Value)
                ' No range check is made, so any Date, including Date.MinValue, is stored here.
                _DOB = Value
                If Not Me._bSuppressDirty Then RaiseEvent DOBChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="DOD", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DOD")> _
    <System.ComponentModel.Description("DOD")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property DOD() As Date
        Get
            Return _DOD
        End Get
        Set(ByVal Value As Date)
            ' This uses the same Date comparison as DOB. Nothing in this setter relates DOD to
            ' DOB, so the two can be set in either order and to any values.
            If Not _DOD = Value Then
                Me.ValueChanged("DOD", _DOD, Value)
                _DOD = Value
                If Not Me._bSuppressDirty Then RaiseEvent DODChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Gender", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Gender")> _
    <System.ComponentModel.Description("Gender")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property Gender() As String
        Get
            Return _Gender
        End Get
        Set(ByVal Value As String)
            If Not _Gender = Value Then
                ' The limit here is 25, not 255. A 26-character value throws
                ' MaxLengthExceededException with 25 as the reported limit.
                If Value IsNot Nothing AndAlso Value.Length > 25 Then Throw New ElvaRo.MaxLengthExceededException(Value, 25, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Gender", _Gender, Value)
                ' The trim happens only after the length check has passed, so a value that is
                ' short after trimming but long before it still throws.
                _Gender = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent GenderChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="HairColor", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="HairColor")> _
    <System.ComponentModel.Description("HairColor")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property HairColor() As String
        Get
            Return _HairColor
        End Get
        Set(ByVal Value As String)
            If Not _HairColor = Value Then
                ' The table name given to the exception comes from Me.GetTableName when the setter
                ' runs, not from a literal in this setter.
                If Value IsNot Nothing AndAlso Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("HairColor", _HairColor, Value)
                _HairColor = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent HairColorChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="EyeColor", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EyeColor")> _
    <System.ComponentModel.Description("EyeColor")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property EyeColor() As String
        Get
            Return _EyeColor
        End Get
        Set(ByVal Value As String)
            If Not _EyeColor = Value Then
                If Value IsNot Nothing AndAlso Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("EyeColor", _EyeColor, Value)
                ' Because the trim follows the length check, a 50-character value with one leading
                ' space passes and is stored as 49 characters.
                _EyeColor = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent EyeColorChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="SSN", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SSN")> _
    <System.ComponentModel.Description("SSN")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property SSN() As String
        Get
            Return _SSN
        End Get
        Set(ByVal Value As String)
            If Not _SSN = Value Then
                ' The limit of 25 is counted on the raw input, so any separator characters typed
                ' into the value count toward the 25.
                If Value IsNot Nothing AndAlso Value.Length > 25 Then Throw New ElvaRo.MaxLengthExceededException(Value, 25, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("SSN", _SSN, Value)
                ' Only leading and trailing white space is removed. Spaces or separators inside
                ' the value are stored as given.
                _SSN = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent SSNChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Classification", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Classification")> _
    <System.ComponentModel.Description("Classification")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property Classification() As String
        Get
            Return _Classification
        End Get
        Set(ByVal Value As String)
            If Not _Classification = Value Then
                ' This check and the trim below follow the same pattern as PartyCode, so an
                ' over-long value here leaves Classification unchanged and raises no
                ' ClassificationChanged.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Classification", _Classification, Value)
                _Classification = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent ClassificationChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="DriversLicenseNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriversLicenseNumber")> _
    <System.ComponentModel.Description("DriversLicenseNumber")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property DriversLicenseNumber() As String
        Get
            Return _DriversLicenseNumber
        End Get
        Set(ByVal Value As String)
            If Not _DriversLicenseNumber = Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("DriversLicenseNumber", _DriversLicenseNumber, Value)
                ' The number is stored as text, so leading zeros are kept. For example, "0012"
                ' stays "0012" and is not equal to "12" in the check above.
                _DriversLicenseNumber = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent DriversLicenseNumberChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="DriversLicenseState", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriversLicenseState")> _
    <System.ComponentModel.Description("DriversLicenseState")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property DriversLicenseState() As String
        Get
            Return _DriversLicenseState
        End Get
        Set(ByVal Value As String)
            If Not _DriversLicenseState = Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("DriversLicenseState", _DriversLicenseState, Value)
                ' The limit is 255 like the other text columns. No list of allowed values is
                ' checked, so any string up to that length is stored.
                _DriversLicenseState = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent DriversLicenseStateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="DriversLicenseClass", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriversLicenseClass")> _
    <System.ComponentModel.Description("DriversLicenseClass")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property DriversLicenseClass() As String
        Get
            Return _DriversLicenseClass
        End Get
        Set(ByVal Value As String)
            If Not _DriversLicenseClass = Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("DriversLicenseClass", _DriversLicenseClass, Value)
                ' Trimming can make two assignments store the same value. Assigning " C" after "C"
                ' still runs ValueChanged and raises DriversLicenseClassChanged, because " C"
                ' differs from the stored "C".
                _DriversLicenseClass = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent DriversLicenseClassChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="DriversLicenseExpirationYear", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DriversLicenseExpirationYear")> _
    <System.ComponentModel.Description("DriversLicenseExpirationYear")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property DriversLicenseExpirationYear() As Integer
        Get
            Return _DriversLicenseExpirationYear
        End Get
        Set(ByVal Value As Integer)
            ' The year is a plain Integer with no range check. Because the field starts at 0, a
            ' year of 0 looks the same as a field that was never assigned.
            If Not _DriversLicenseExpirationYear = Value Then
                Me.ValueChanged("DriversLicenseExpirationYear", _DriversLicenseExpirationYear, Value)
                _DriversLicenseExpirationYear = Value
                If Not Me._bSuppressDirty Then RaiseEvent DriversLicenseExpirationYearChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="DLOverride", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DLOverride")> _
    <System.ComponentModel.Description("DLOverride")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property DLOverride() As Boolean
        Get
            Return _DLOverride
        End Get
        Set(ByVal Value As Boolean)
            If Not _DLOverride = Value Then
                Me.ValueChanged("DLOverride", _DLOverride, Value)
                _DLOverride = Value
                ' Like Active, this event is raised only on a real flip from True to False or
                ' back, and only while _bSuppressDirty is False.
                If Not Me._bSuppressDirty Then RaiseEvent DLOverrideChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Height", MaxLength:=10, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Height")> _
    <System.ComponentModel.Description("Height")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property Height() As String
        Get
            Return _Height
        End Get
        Set(ByVal Value As String)
            If Not _Height = Value Then
                ' Height is text with a limit of 10. Nothing here parses it or checks units, so
                ' any string of up to 10 characters before trimming is accepted.
                If Value IsNot Nothing AndAlso Value.Length > 10 Then Throw New ElvaRo.MaxLengthExceededException(Value, 10, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Height", _Height, Value)
                _Height = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent HeightChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Weight", MaxLength:=10, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Weight")> _
    <System.ComponentModel.Description("Weight")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property Weight() As String
        Get
            Return _Weight
        End Get
        Set(ByVal Value As String)
            If Not _Weight = Value Then
                ' Weight has the same 10-character limit as Height. For example, "1234567890 " is
                ' 11 characters and throws, even though it would trim to 10.
                If Value IsNot Nothing AndAlso Value.Length > 10 Then Throw New ElvaRo.MaxLengthExceededException(Value, 10, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Weight", _Weight, Value)
                _Weight = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent WeightChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' MaxLength:=-1 marks the one text column without a fixed limit. Its setter has no length
    ''' check, so values of any length go straight to ValueChanged and the field.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="IdentifyingCharacteristics", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="IdentifyingCharacteristics")> _
    <System.ComponentModel.Description("IdentifyingCharacteristics")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property IdentifyingCharacteristics() As String
        Get
            Return _IdentifyingCharacteristics
        End Get
        Set(ByVal Value As String)
            ' With no length check, this setter only compares, reports, trims and stores. A very
            ' long string that differs only in trailing spaces from the stored value is reported
            ' and stored again.
            If Not _IdentifyingCharacteristics = Value Then
                Me.ValueChanged("IdentifyingCharacteristics", _IdentifyingCharacteristics, Value)
                _IdentifyingCharacteristics = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent IdentifyingCharacteristicsChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Race", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Race")> _
    <System.ComponentModel.Description("Race")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property Race() As String
        Get
            Return _Race
        End Get
        Set(ByVal Value As String)
            If Not _Race = Value Then
                ' The limit is 25, checked on the raw value as in Gender and SSN.
                If Value IsNot Nothing AndAlso Value.Length > 25 Then Throw New ElvaRo.MaxLengthExceededException(Value, 25, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Race", _Race, Value)
                _Race = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent RaceChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="CountryOfBirth", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CountryOfBirth")> _
    <System.ComponentModel.Description("CountryOfBirth")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CountryOfBirth() As String
        Get
            Return _CountryOfBirth
        End Get
        Set(ByVal Value As String)
            If Not _CountryOfBirth = Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("CountryOfBirth", _CountryOfBirth, Value)
                ' Trimming happens here, after ValueChanged has seen the raw value. Any listener
                ' that records the new value from ValueChanged may hold a different string from
                ' the one CountryOfBirth returns.
                _CountryOfBirth = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent CountryOfBirthChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="CountryOfCitizenship", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CountryOfCitizenship")> _
    <System.ComponentModel.Description("CountryOfCitizenship")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CountryOfCitizenship() As String
        Get
            Return _CountryOfCitizenship
        End Get
        Set(ByVal Value As String)
            If Not _CountryOfCitizenship = Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("CountryOfCitizenship", _CountryOfCitizenship, Value)
                ' The trimmed value is stored, so two assignments differing only in outer spaces
                ' leave the same value in the field.
                _CountryOfCitizenship = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent CountryOfCitizenshipChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="USCitizen", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="USCitizen")> _
    <System.ComponentModel.Description("USCitizen")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property USCitizen() As String
        Get
            Return _USCitizen
        End Get
        Set(ByVal Value As String)
            ' USCitizen is a 255-character text column, not a Boolean like Active. Any string is
            ' accepted, and "Y", "Yes" and "True" are stored as different values.
            If Not _USCitizen = Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("USCitizen", _USCitizen, Value)
                _USCitizen = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent USCitizenChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="NeedsInterpreterLanguage", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="NeedsInterpreterLanguage")> _
    <System.ComponentModel.Description("NeedsInterpreterLanguage")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property NeedsInterpreterLanguage() As String
        Get
            Return _NeedsInterpreterLanguage
        End Get
        Set(ByVal Value As String)
            If Not _NeedsInterpreterLanguage = Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("NeedsInterpreterLanguage", _NeedsInterpreterLanguage, Value)
                ' An empty string is stored as "" and Nothing as Nothing. Moving between the two
                ' is skipped by the equality test, so whichever form is stored first stays.
                _NeedsInterpreterLanguage = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent NeedsInterpreterLanguageChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="StateIDNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StateIDNumber")> _
    <System.ComponentModel.Description("StateIDNumber")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property StateIDNumber() As String
        Get
            Return _StateIDNumber
        End Get
        Set(ByVal Value As String)
            If Not _StateIDNumber = Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("StateIDNumber", _StateIDNumber, Value)
                ' Internal spaces are kept. For example, " 12 34 " is stored as "12 34".
                _StateIDNumber = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent StateIDNumberChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="DOCNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DOCNumber")> _
    <System.ComponentModel.Description("DOCNumber")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property DOCNumber() As String
        Get
            Return _DOCNumber
        End Get
        Set(ByVal Value As String)
            If Not _DOCNumber = Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("DOCNumber", _DOCNumber, Value)
                ' The order is the same as in the other text columns: length check, ValueChanged
                ' with the raw value, then the trimmed store. Moving the trim above the check
                ' would change which values throw.
                _DOCNumber = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent DOCNumberChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="FBINumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FBINumber")> _
    <System.ComponentModel.Description("FBINumber")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property FBINumber() As String
        Get
            Return _FBINumber
        End Get
        Set(ByVal Value As String)
            If Not _FBINumber = Value Then
                ' FBINumber uses the same 255-character raw-length limit. An over-long value
                ' throws before ValueChanged, so nothing is reported and the stored value is
                ' unchanged.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("FBINumber", _FBINumber, Value)
                _FBINumber = If(Value Is Nothing, Value, Value.Trim)
                ' FBINumberChanged is raised only when _bSuppressDirty is False, after the new
                ' trimmed value has been stored.
                If Not Me._bSuppressDirty Then RaiseEvent FBINumberChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

End Class
