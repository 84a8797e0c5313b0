' Supplies one property per column of the violation record on cBaseJALVEVIA. Each property carries
' DBColumn metadata (column name, DbType, native type, max length) and is grouped under "Database
' Fields" for property grids. Every setter follows the same sequence: it returns early when the
' value is unchanged, rejects an oversized string with MaxLengthExceededException, and passes the
' property name with the old and new values to ValueChanged. It then stores the value and raises
' that property's own Changed event unless _bSuppressDirty is set. String columns are stored
' trimmed, while Integer columns are stored as given with no range check.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

Partial Public MustInherit Class cBaseJALVEVIA
    Inherits FENRIZABaseClassItem

#Region "cBaseJALVEVIA Properties"

    ''' <summary>
    ''' A two-character varchar column. The setter does not read this attribute: it checks against
    ''' the literal 2. The MaxLength here and the number in the setter must therefore be changed
    ''' together.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="dtate of vehicle tag number", MaxLength:=2, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VehicleState")> _
    <Category("Database Fields")> _
    <Description("dtate of vehicle tag number")> _
    Public Overridable Property VehicleState() As String
        Get
            ' Returns the backing field as it is, with no defaulting or trimming on read. The
            ' trimming is done once, in the setter.
            Return _VehicleState
        End Get
        Set(ByVal Value As String)
            ' Uses VB string equality, under which Nothing equals an empty string, so assigning
            ' Nothing to an empty field exits here. If the field holds text, a Nothing value goes
            ' on to Value.Length and throws NullReferenceException.
            If _VehicleState = Value Then Exit Property
            ' Length is measured before trimming. For example, " AB" is 3 characters and throws,
            ' even though its trimmed form "AB" would fit the 2-character column.
            If Value.Length > 2 Then
                ' Thrown before ValueChanged and before the store, so an oversized value leaves
                ' both the field and change tracking untouched. Inside this setter,
                ' GetCurrentMethod.Name yields the accessor name set_VehicleState rather than the
                ' bare property name.
                Throw New MaxLengthExceededException(Value, 2, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            ' Called while _VehicleState still holds the old value, which is what lets
            ' ValueChanged receive both old and new. It receives the untrimmed Value, not the
            ' trimmed text stored on the next line.
            Me.ValueChanged("VehicleState", _VehicleState, Value)
            ' Trimming happens after the equality test. Assigning "AB " when the field already
            ' holds "AB" is therefore not treated as unchanged: ValueChanged and the event both
            ' fire, although the stored value stays "AB".
            _VehicleState = Value.Trim
            ' _bSuppressDirty gates only this event; ValueChanged above runs whether or not the
            ' flag is set. The event is raised after the store, so handlers reading the property
            ' see the new value.
            If _bSuppressDirty = False Then RaiseEvent VehicleStateChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' The year is held as text of up to four characters, not as a number. The setter does no
    ''' numeric or range validation, so any string that fits is accepted.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="tag expire year", MaxLength:=4, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VehicleTagExpirationYear")> _
    <Category("Database Fields")> _
    <Description("tag expire year")> _
    Public Overridable Property VehicleTagExpirationYear() As String
        Get
            Return _VehicleTagExpirationYear
        End Get
        Set(ByVal Value As String)
            If _VehicleTagExpirationYear = Value Then Exit Property
            ' The check uses the untrimmed length, so "1234 " (5 characters) throws even though
            ' "1234" alone would fit.
            If Value.Length > 4 Then
                Throw New MaxLengthExceededException(Value, 4, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            ' Same old-then-new order as every setter here: ValueChanged must run before the
            ' assignment below, or it would see the new value in both positions.
            Me.ValueChanged("VehicleTagExpirationYear", _VehicleTagExpirationYear, Value)
            _VehicleTagExpirationYear = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent VehicleTagExpirationYearChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' A one-character flag column. The setter accepts any single character, or an empty string,
    ''' and does not restrict the flag to particular values.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="flag to indicate that this citation has a companion", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CompanionCitation")> _
    <Category("Database Fields")> _
    <Description("flag to indicate that this citation has a companion")> _
    Public Overridable Property CompanionCitation() As String
        Get
            Return _CompanionCitation
        End Get
        Set(ByVal Value As String)
            If _CompanionCitation = Value Then Exit Property
            ' An empty string has length 0 and passes, which is how the flag is cleared. A lone
            ' space " " also passes and is stored as empty after Trim.
            If Value.Length > 1 Then
                Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("CompanionCitation", _CompanionCitation, Value)
            ' Because storage is trimmed, a whitespace-only flag and an empty flag end up
            ' identical in the field.
            _CompanionCitation = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent CompanionCitationChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Location text of up to 35 characters. Leading and trailing spaces count toward the limit, so
    ''' padded input can be rejected even when its trimmed text would fit.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="locale", MaxLength:=35, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationLocation")> _
    <Category("Database Fields")> _
    <Description("locale")> _
    Public Overridable Property ViolationLocation() As String
        Get
            Return _ViolationLocation
        End Get
        Set(ByVal Value As String)
            If _ViolationLocation = Value Then Exit Property
            ' With Value of 36 characters this throws; with 35 characters plus nothing else it is
            ' stored after Trim, possibly shorter.
            If Value.Length > 35 Then
                Throw New MaxLengthExceededException(Value, 35, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("ViolationLocation", _ViolationLocation, Value)
            ' The stored value may be shorter than what was assigned, so reading the property back
            ' can differ from the value just set.
            _ViolationLocation = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent ViolationLocationChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' An Int32 column. Unlike the string setters, there is no length check and no trimming, so any
    ''' Integer, including zero and negatives, is stored as given.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="feet", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DistanceFeet")> _
    <Category("Database Fields")> _
    <Description("feet")> _
    Public Overridable Property DistanceFeet() As Integer
        Get
            Return _DistanceFeet
        End Get
        Set(ByVal Value As Integer)
            ' Integer equality is exact. Assigning the current number fires neither ValueChanged
            ' nor the event, and no padding case can slip past this test as it can with trimmed
            ' strings.
            If _DistanceFeet = Value Then Exit Property
            Me.ValueChanged("DistanceFeet", _DistanceFeet, Value)
            ' Stored without conversion. The old value was already handed to ValueChanged on the
            ' line above.
            _DistanceFeet = Value
            If _bSuppressDirty = False Then RaiseEvent DistanceFeetChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' A separate column from DistanceFeet. Nothing in either setter converts between feet and
    ''' miles or keeps the two consistent, so each one is set on its own.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="miles", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DistanceMiles")> _
    <Category("Database Fields")> _
    <Description("miles")> _
    Public Overridable Property DistanceMiles() As Integer
        Get
            Return _DistanceMiles
        End Get
        Set(ByVal Value As Integer)
            If _DistanceMiles = Value Then Exit Property
            Me.ValueChanged("DistanceMiles", _DistanceMiles, Value)
            ' The assignment comes after ValueChanged, matching the order in DistanceFeet, so both
            ' columns report changes the same way.
            _DistanceMiles = Value
            If _bSuppressDirty = False Then RaiseEvent DistanceMilesChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' DirectionN, DirectionS, DirectionE and DirectionW are four independent one-character
    ''' columns. No setter here clears the others, so more than one can hold a value at the same
    ''' time.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="direction north", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DirectionN")> _
    <Category("Database Fields")> _
    <Description("direction north")> _
    Public Overridable Property DirectionN() As String
        Get
            Return _DirectionN
        End Get
        Set(ByVal Value As String)
            If _DirectionN = Value Then Exit Property
            ' The limit is 1, so two-character input such as "NE" throws
            ' MaxLengthExceededException instead of being split across the direction columns.
            If Value.Length > 1 Then
                Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("DirectionN", _DirectionN, Value)
            ' A single space passes the length check and is stored as an empty string.
            _DirectionN = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent DirectionNChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Same pattern as DirectionN, with its own backing field and its own DirectionSChanged event.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="direction south", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DirectionS")> _
    <Category("Database Fields")> _
    <Description("direction south")> _
    Public Overridable Property DirectionS() As String
        Get
            Return _DirectionS
        End Get
        Set(ByVal Value As String)
            If _DirectionS = Value Then Exit Property
            If Value.Length > 1 Then
                Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("DirectionS", _DirectionS, Value)
            _DirectionS = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent DirectionSChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Same pattern as DirectionN; its changes are announced through DirectionEChanged only.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="direction east", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DirectionE")> _
    <Category("Database Fields")> _
    <Description("direction east")> _
    Public Overridable Property DirectionE() As String
        Get
            Return _DirectionE
        End Get
        Set(ByVal Value As String)
            If _DirectionE = Value Then Exit Property
            If Value.Length > 1 Then
                Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("DirectionE", _DirectionE, Value)
            _DirectionE = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent DirectionEChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Same pattern as DirectionN; its changes are announced through DirectionWChanged only.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="direction west", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DirectionW")> _
    <Category("Database Fields")> _
    <Description("direction west")> _
    Public Overridable Property DirectionW() As String
        Get
            Return _DirectionW
        End Get
        Set(ByVal Value As String)
            If _DirectionW = Value Then Exit Property
            If Value.Length > 1 Then
                Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("DirectionW", _DirectionW, Value)
            _DirectionW = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent DirectionWChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' An Integer column with the same unchecked setter as DistanceFeet: no range test, and zero or
    ''' negative values are stored as given.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="??", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="OfNode")> _
    <Category("Database Fields")> _
    <Description("??")> _
    Public Overridable Property OfNode() As Integer
        Get
            Return _OfNode
        End Get
        Set(ByVal Value As Integer)
            If _OfNode = Value Then Exit Property
            Me.ValueChanged("OfNode", _OfNode, Value)
            _OfNode = Value
            ' Suppression affects only OfNodeChanged; the value is already stored and reported to
            ' ValueChanged by this point.
            If _bSuppressDirty = False Then RaiseEvent OfNodeChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' No relationship to PostedSpeed is enforced here. Either may be set first, and ActualSpeed
    ''' may be lower than, equal to or higher than PostedSpeed.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="actual speed", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ActualSpeed")> _
    <Category("Database Fields")> _
    <Description("actual speed")> _
    Public Overridable Property ActualSpeed() As Integer
        Get
            Return _ActualSpeed
        End Get
        Set(ByVal Value As Integer)
            If _ActualSpeed = Value Then Exit Property
            ' The old speed passes to ValueChanged before being overwritten, exactly as in the
            ' other Integer setters.
            Me.ValueChanged("ActualSpeed", _ActualSpeed, Value)
            _ActualSpeed = Value
            If _bSuppressDirty = False Then RaiseEvent ActualSpeedChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Zero is an ordinary stored value. Because the equality test runs first, assigning 0 when the
    ''' field is already 0 does nothing.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="speed that was posted at locale of infraction", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PostedSpeed")> _
    <Category("Database Fields")> _
    <Description("speed that was posted at locale of infraction")> _
    Public Overridable Property PostedSpeed() As Integer
        Get
            Return _PostedSpeed
        End Get
        Set(ByVal Value As Integer)
            If _PostedSpeed = Value Then Exit Property
            Me.ValueChanged("PostedSpeed", _PostedSpeed, Value)
            _PostedSpeed = Value
            If _bSuppressDirty = False Then RaiseEvent PostedSpeedChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Although described as a bit, this is stored as one-character varchar text, so the setter
    ''' accepts any single character rather than only two values.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="bit to indicate 4 lane hwy", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Hwy4Lane")> _
    <Category("Database Fields")> _
    <Description("bit to indicate 4 lane hwy")> _
    Public Overridable Property Hwy4Lane() As String
        Get
            Return _Hwy4Lane
        End Get
        Set(ByVal Value As String)
            If _Hwy4Lane = Value Then Exit Property
            ' Input such as "10" is 2 characters and throws; only empty or one-character strings
            ' reach the store.
            If Value.Length > 1 Then
                Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("Hwy4Lane", _Hwy4Lane, Value)
            _Hwy4Lane = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent Hwy4LaneChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Stored as one-character text like Hwy4Lane. Neither setter refers to the other, so both
    ''' flags can be set together.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="bit to indicate interstate", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="HwyInterstate")> _
    <Category("Database Fields")> _
    <Description("bit to indicate interstate")> _
    Public Overridable Property HwyInterstate() As String
        Get
            Return _HwyInterstate
        End Get
        Set(ByVal Value As String)
            If _HwyInterstate = Value Then Exit Property
            If Value.Length > 1 Then
                Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("HwyInterstate", _HwyInterstate, Value)
            _HwyInterstate = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent HwyInterstateChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' From here to ViolationInsurance, every column except AlcoholLevel is a one-character varchar
    ''' flag built on the identical setter pattern. Each flag raises only its own Changed event.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationCareless")> _
    <Category("Database Fields")> _
    <Description("placeholder")> _
    Public Overridable Property ViolationCareless() As String
        Get
            Return _ViolationCareless
        End Get
        Set(ByVal Value As String)
            If _ViolationCareless = Value Then Exit Property
            ' Reject anything longer than 1 character before any state or tracking changes.
            If Value.Length > 1 Then
                Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("ViolationCareless", _ViolationCareless, Value)
            ' Stored trimmed, so " " and "" both leave the flag empty.
            _ViolationCareless = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent ViolationCarelessChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' One-character flag. Its event is ViolationDeviceChanged, which handlers must subscribe to
    ''' separately from the other flags.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationDevice")> _
    <Category("Database Fields")> _
    <Description("placeholder")> _
    Public Overridable Property ViolationDevice() As String
        Get
            Return _ViolationDevice
        End Get
        Set(ByVal Value As String)
            If _ViolationDevice = Value Then Exit Property
            If Value.Length > 1 Then
                Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("ViolationDevice", _ViolationDevice, Value)
            ' As in every string setter, the trimmed value is stored, while ValueChanged above was
            ' given the raw input.
            _ViolationDevice = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent ViolationDeviceChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' One-character flag using the same early-exit, length, ValueChanged, store and event order.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationRow")> _
    <Category("Database Fields")> _
    <Description("placeholder")> _
    Public Overridable Property ViolationRow() As String
        Get
            Return _ViolationRow
        End Get
        Set(ByVal Value As String)
            If _ViolationRow = Value Then Exit Property
            If Value.Length > 1 Then
                Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("ViolationRow", _ViolationRow, Value)
            _ViolationRow = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent ViolationRowChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' One-character flag. Like its neighbours, it is not validated against any fixed set of
    ''' letters.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationLane")> _
    <Category("Database Fields")> _
    <Description("placeholder")> _
    Public Overridable Property ViolationLane() As String
        Get
            Return _ViolationLane
        End Get
        Set(ByVal Value As String)
            If _ViolationLane = Value Then Exit Property
            If Value.Length > 1 Then
                Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("ViolationLane", _ViolationLane, Value)
            _ViolationLane = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent ViolationLaneChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' One-character flag. Its setter is independent of ViolationLane and the other flags.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationPassing")> _
    <Category("Database Fields")> _
    <Description("placeholder")> _
    Public Overridable Property ViolationPassing() As String
        Get
            Return _ViolationPassing
        End Get
        Set(ByVal Value As String)
            If _ViolationPassing = Value Then Exit Property
            If Value.Length > 1 Then
                Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("ViolationPassing", _ViolationPassing, Value)
            _ViolationPassing = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent ViolationPassingChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' One-character flag. An empty string clears it, with the usual ValueChanged call and event.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationChild")> _
    <Category("Database Fields")> _
    <Description("placeholder")> _
    Public Overridable Property ViolationChild() As String
        Get
            Return _ViolationChild
        End Get
        Set(ByVal Value As String)
            If _ViolationChild = Value Then Exit Property
            If Value.Length > 1 Then
                Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("ViolationChild", _ViolationChild, Value)
            _ViolationChild = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent ViolationChildChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' One-character flag. It has no link to AlcoholLevel in this code; setting one does not touch
    ''' the other.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationDUI")> _
    <Category("Database Fields")> _
    <Description("placeholder")> _
    Public Overridable Property ViolationDUI() As String
        Get
            Return _ViolationDUI
        End Get
        Set(ByVal Value As String)
            If _ViolationDUI = Value Then Exit Property
            If Value.Length > 1 Then
                Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("ViolationDUI", _ViolationDUI, Value)
            _ViolationDUI = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent ViolationDUIChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' The only placeholder column wider than one character. It holds up to four characters of text
    ''' rather than a number, so a value such as "0.08" fits exactly, while "0.080" throws.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=4, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AlcoholLevel")> _
    <Category("Database Fields")> _
    <Description("placeholder")> _
    Public Overridable Property AlcoholLevel() As String
        Get
            Return _AlcoholLevel
        End Get
        Set(ByVal Value As String)
            If _AlcoholLevel = Value Then Exit Property
            ' The check is on untrimmed length and does no numeric parsing, so any four
            ' characters, digits or not, are accepted.
            If Value.Length > 4 Then
                Throw New MaxLengthExceededException(Value, 4, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("AlcoholLevel", _AlcoholLevel, Value)
            ' Because the value is trimmed, " 0.1" is 4 characters, passes the check and is stored
            ' as "0.1".
            _AlcoholLevel = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent AlcoholLevelChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' One-character flag with the standard setter sequence.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationSeatbelt")> _
    <Category("Database Fields")> _
    <Description("placeholder")> _
    Public Overridable Property ViolationSeatbelt() As String
        Get
            Return _ViolationSeatbelt
        End Get
        Set(ByVal Value As String)
            If _ViolationSeatbelt = Value Then Exit Property
            If Value.Length > 1 Then
                Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("ViolationSeatbelt", _ViolationSeatbelt, Value)
            _ViolationSeatbelt = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent ViolationSeatbeltChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' One-character flag. Oversized input throws before ValueChanged, leaving the flag unchanged.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationEquipment")> _
    <Category("Database Fields")> _
    <Description("placeholder")> _
    Public Overridable Property ViolationEquipment() As String
        Get
            Return _ViolationEquipment
        End Get
        Set(ByVal Value As String)
            If _ViolationEquipment = Value Then Exit Property
            If Value.Length > 1 Then
                Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("ViolationEquipment", _ViolationEquipment, Value)
            _ViolationEquipment = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent ViolationEquipmentChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' One-character flag. It is independent of VehicleTagExpirationYear; nothing here derives one
    ''' from the other.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationTagExpired")> _
    <Category("Database Fields")> _
    <Description("placeholder")> _
    Public Overridable Property ViolationTagExpired() As String
        Get
            Return _ViolationTagExpired
        End Get
        Set(ByVal Value As String)
            If _ViolationTagExpired = Value Then Exit Property
            If Value.Length > 1 Then
                Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("ViolationTagExpired", _ViolationTagExpired, Value)
            _ViolationTagExpired = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent ViolationTagExpiredChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' One-character flag. ViolationTagLess and ViolationTagMore are separate columns, and both may
    ''' be set at once.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationTagLess")> _
    <Category("Database Fields")> _
    <Description("placeholder")> _
    Public Overridable Property ViolationTagLess() As String
        Get
            Return _ViolationTagLess
        End Get
        Set(ByVal Value As String)
            If _ViolationTagLess = Value Then Exit Property
            If Value.Length > 1 Then
                Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("ViolationTagLess", _ViolationTagLess, Value)
            _ViolationTagLess = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent ViolationTagLessChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' One-character flag, behaving exactly like ViolationTagLess.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationTagMore")> _
    <Category("Database Fields")> _
    <Description("placeholder")> _
    Public Overridable Property ViolationTagMore() As String
        Get
            Return _ViolationTagMore
        End Get
        Set(ByVal Value As String)
            If _ViolationTagMore = Value Then Exit Property
            If Value.Length > 1 Then
                Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("ViolationTagMore", _ViolationTagMore, Value)
            _ViolationTagMore = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent ViolationTagMoreChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' The last column in this set: a one-character flag using the same sequence.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationInsurance")> _
    <Category("Database Fields")> _
    <Description("placeholder")> _
    Public Overridable Property ViolationInsurance() As String
        Get
            Return _ViolationInsurance
        End Get
        Set(ByVal Value As String)
            If _ViolationInsurance = Value Then Exit Property
            If Value.Length > 1 Then
                Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If
            Me.ValueChanged("ViolationInsurance", _ViolationInsurance, Value)
            _ViolationInsurance = Value.Trim
            ' As with every property here, when _bSuppressDirty is True the value is still stored
            ' and reported to ValueChanged; only the ViolationInsuranceChanged event is skipped.
            If _bSuppressDirty = False Then RaiseEvent ViolationInsuranceChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region ' JALVEVIA Properties

End Class
