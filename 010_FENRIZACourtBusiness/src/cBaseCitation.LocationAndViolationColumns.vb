' Part of the citation base class that maps location, speed, road type, violation-flag,
' alcohol-level and comment columns onto typed properties. Every setter runs the same steps: it
' ignores a value equal to the stored one, reports the old and new value through ValueChanged,
' stores the value, and then raises that property's own changed event unless _bSuppressDirty is
' set. The DBColumn attributes give each column's database type, size and default, and the
' Category and Description attributes group and label the properties for designers and property
' grids. No setter formats values for export, so the padding rules in the descriptions are not
' applied here.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBaseCitation
    Inherits FENRIZABaseClassItem

#Region "Class Fields, Enums, Events Handlers and Constructors"

#End Region ' Class Fields, Enums, Events Handlers and Constructors

#Region "Properties for DB Fields"

#Region "cBaseTable Inherits Property (2, 3, 4, 5)"

    ''' <summary>
    ''' MaxLength 4 matches the storage size of an int column, not a digit count. The five-digit
    ''' padded export in the description means a distance of 12 would be written as 00012, but the
    ''' property itself only holds the raw integer.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Distance in miles from nearest town.  Export numbers only right justified, pad with zeroes (5 digits)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DistanceMiles")>
    <Category("Database Fields")>
    <Description("Distance in miles from nearest town.  Export numbers only right justified, pad with zeroes (5 digits)")>
    Overridable Property DistanceMiles() As Integer
        Get
            ' Returns the backing field as it is, so an unset distance reads as the Integer
            ' default of 0.
            Return _DistanceMiles
        End Get
        Set(ByVal value As Integer)
            ' An assignment equal to the current value does nothing at all: it makes no
            ' ValueChanged call and raises no event. Writing 7 twice therefore reports only the
            ' first change.
            If _DistanceMiles <> value Then
                ' ValueChanged runs before the field is overwritten so that it still gets the old
                ' value. Going from 0 to 12 passes 0 as the old value and 12 as the new one;
                ' swapping this line with the next would report 12 as both.
                ValueChanged("DistanceMiles", _DistanceMiles, value)
                _DistanceMiles = value
                ' _bSuppressDirty only gates the per-property event. The value is still stored and
                ' ValueChanged still runs, so tracking through ValueChanged happens even when
                ' listeners are kept quiet.
                If Not _bSuppressDirty Then RaiseEvent DistanceMilesChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The four direction flags are separate bit columns that default to false. Nothing in these
    ''' setters makes them mutually exclusive, so any mix of N, S, E and W can be true at once, and
    ''' each true flag has its own letter in the export.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Violation location, export 'N' if true, blank if false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DirectionN")>
    <Category("Database Fields")>
    <Description("Violation location, export 'N' if true, blank if false.")>
    Overridable Property DirectionN() As Boolean
        Get
            ' Reads the stored flag directly, with no combination with the other three directions.
            Return _DirectionN
        End Get
        Set(ByVal value As Boolean)
            ' Setting false on a flag that is already false changes nothing and raises no
            ' DirectionNChanged.
            If _DirectionN <> value Then
                ValueChanged("DirectionN", _DirectionN, value)
                _DirectionN = value
                If Not _bSuppressDirty Then RaiseEvent DirectionNChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Southern component of the violation location; it is stored separately from DirectionN, so
    ''' setting one never clears the other.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Violation location, export 'S' if true, blank if false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DirectionS")>
    <Category("Database Fields")>
    <Description("Violation location, export 'S' if true, blank if false.")>
    Overridable Property DirectionS() As Boolean
        Get
            Return _DirectionS
        End Get
        Set(ByVal value As Boolean)
            ' Same equality guard as the other directions, so only a real true/false flip is
            ' reported.
            If _DirectionS <> value Then
                ValueChanged("DirectionS", _DirectionS, value)
                _DirectionS = value
                If Not _bSuppressDirty Then RaiseEvent DirectionSChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Eastern component of the location, with the same false default ("((0))") as the other
    ''' direction bits.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Violation location, export 'E' if true, blank if false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DirectionE")>
    <Category("Database Fields")>
    <Description("Violation location, export 'E' if true, blank if false.")>
    Overridable Property DirectionE() As Boolean
        Get
            Return _DirectionE
        End Get
        Set(ByVal value As Boolean)
            ' ValueChanged receives the old and new boolean before the field changes, matching the
            ' order used by every other setter here.
            If _DirectionE <> value Then
                ValueChanged("DirectionE", _DirectionE, value)
                _DirectionE = value
                If Not _bSuppressDirty Then RaiseEvent DirectionEChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Western component of the location; as with the other three, a blank export means this flag
    ''' is false.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Violation location, export 'W' if true, blank if false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DirectionW")>
    <Category("Database Fields")>
    <Description("Violation location, export 'W' if true, blank if false.")>
    Overridable Property DirectionW() As Boolean
        Get
            Return _DirectionW
        End Get
        Set(ByVal value As Boolean)
            ' A flip from true to false is reported just like a flip from false to true.
            If _DirectionW <> value Then
                ValueChanged("DirectionW", _DirectionW, value)
                _DirectionW = value
                If Not _bSuppressDirty Then RaiseEvent DirectionWChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The export pads this to ten digits. An Integer holds at most 2,147,483,647, which is ten
    ''' digits, so any non-negative value fits the width. For example 345 becomes 0000000345.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Identification of node, required on UTC by some counties.  Export only numbers right justified, pad with zeroes (10 digits).", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OfNode")>
    <Category("Database Fields")>
    <Description("Identification of node, required on UTC by some counties.  Export only numbers right justified, pad with zeroes (10 digits).")>
    Overridable Property OfNode() As Integer
        Get
            Return _OfNode
        End Get
        Set(ByVal value As Integer)
            ' The setter has no range check, so negative node numbers are stored as given.
            If _OfNode <> value Then
                ValueChanged("OfNode", _OfNode, value)
                _OfNode = value
                If Not _bSuppressDirty Then RaiseEvent OfNodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Actual speed exports as three padded digits, so 65 becomes 065. The setter does not bound
    ''' the value to three digits.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Required for speeding violations, export all numbers, right justify, pad with zeroes (3 digits).", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ActualSpeed")>
    <Category("Database Fields")>
    <Description("Required for speeding violations, export all numbers, right justify, pad with zeroes (3 digits).")>
    Overridable Property ActualSpeed() As Integer
        Get
            Return _ActualSpeed
        End Get
        Set(ByVal value As Integer)
            ' Same guard-then-notify pattern. Changing 0 to 72 reports old 0 and new 72 before
            ' storing.
            If _ActualSpeed <> value Then
                ValueChanged("ActualSpeed", _ActualSpeed, value)
                _ActualSpeed = value
                If Not _bSuppressDirty Then RaiseEvent ActualSpeedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Posted speed exports as two padded digits, so 45 stays 45 and 5 becomes 05. As with
    ''' ActualSpeed, nothing here enforces the width, and neither setter compares the two speeds.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Required for speeding violations, export all numbers, right justify, pad with zeroes (2 digits).", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="PostedSpeed")>
    <Category("Database Fields")>
    <Description("Required for speeding violations, export all numbers, right justify, pad with zeroes (2 digits).")>
    Overridable Property PostedSpeed() As Integer
        Get
            Return _PostedSpeed
        End Get
        Set(ByVal value As Integer)
            ' Only a real change in the posted limit reaches ValueChanged and PostedSpeedChanged.
            If _PostedSpeed <> value Then
                ValueChanged("PostedSpeed", _PostedSpeed, value)
                _PostedSpeed = value
                If Not _bSuppressDirty Then RaiseEvent PostedSpeedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Free-text road type of up to 50 characters; the description says the export maps it to
    ''' either the four-lane or the interstate flag. The column default is an empty string rather
    ''' than the "((0))" used by the numeric and bit columns.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Type of road violation occurred on.  Can export to either Hwy 4 Lane (Y or blank) or Hwy Interstate (Y or blank).", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RoadType")>
    <Category("Database Fields")>
    <Description("Type of road violation occurred on.  Can export to either Hwy 4 Lane (Y or blank) or Hwy Interstate (Y or blank).")>
    Overridable Property RoadType() As String
        Get
            ' Returns the trimmed text kept by the setter.
            Return _RoadType
        End Get
        Set(ByVal value As String)
            ' Visual Basic string <> treats Nothing and an empty string as equal, so assigning ""
            ' when the field is still Nothing counts as no change and skips every following step.
            If _RoadType <> value Then
                ' The 50-character limit is checked on the value as passed in, before trimming. A
                ' 52-character value with surrounding spaces is rejected even though its trimmed
                ' form would fit. The exception carries the value, the limit, the table name and
                ' the name of the current method.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ' ValueChanged gets the untrimmed incoming value, while the next line stores the
                ' trimmed one, so the reported new value can differ from what the property then
                ' returns.
                ValueChanged("RoadType", _RoadType, value)
                ' The stored text has leading and trailing whitespace removed. Setting "
                ' Interstate " stores "Interstate". Setting the same padded text again still
                ' compares unequal to the trimmed field, so the notification repeats.
                _RoadType = value.Trim()
                If Not _bSuppressDirty Then RaiseEvent RoadTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' First of the per-violation bit flags. Each one defaults to false and is exported as Y or
    ''' blank. The flags are independent, and nothing here stops several violations being marked on
    ''' one citation.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a careless driving violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationCarelessDriving")>
    <Category("Database Fields")>
    <Description("Indicates if this was a careless driving violation (Export Y for true, blank for false).")>
    Overridable Property ViolationCarelessDriving() As Boolean
        Get
            Return _ViolationCarelessDriving
        End Get
        Set(ByVal value As Boolean)
            ' The guard means toggling to the current state produces no change record.
            If _ViolationCarelessDriving <> value Then
                ValueChanged("ViolationCarelessDriving", _ViolationCarelessDriving, value)
                _ViolationCarelessDriving = value
                If Not _bSuppressDirty Then RaiseEvent ViolationCarelessDrivingChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Traffic device violation flag, following the same store-and-notify pattern as the careless
    ''' driving flag.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a traffic device violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationDevice")>
    <Category("Database Fields")>
    <Description("Indicates if this was a traffic device violation (Export Y for true, blank for false).")>
    Overridable Property ViolationDevice() As Boolean
        Get
            Return _ViolationDevice
        End Get
        Set(ByVal value As Boolean)
            ' Old value is captured before assignment for the ValueChanged call.
            If _ViolationDevice <> value Then
                ValueChanged("ViolationDevice", _ViolationDevice, value)
                _ViolationDevice = value
                If Not _bSuppressDirty Then RaiseEvent ViolationDeviceChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Flag stored in the ViolationROW column and exported as Y or blank like its neighbours.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a ROW? violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationROW")>
    <Category("Database Fields")>
    <Description("Indicates if this was a ROW? violation (Export Y for true, blank for false).")>
    Overridable Property ViolationROW() As Boolean
        Get
            Return _ViolationROW
        End Get
        Set(ByVal value As Boolean)
            ' Only a flip of the flag is tracked and raised.
            If _ViolationROW <> value Then
                ValueChanged("ViolationROW", _ViolationROW, value)
                _ViolationROW = value
                If Not _bSuppressDirty Then RaiseEvent ViolationROWChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Lane violation flag; it is independent of ViolationPassing even though both concern lane
    ''' use.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a lane violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationLane")>
    <Category("Database Fields")>
    <Description("Indicates if this was a lane violation (Export Y for true, blank for false).")>
    Overridable Property ViolationLane() As Boolean
        Get
            Return _ViolationLane
        End Get
        Set(ByVal value As Boolean)
            ' The event follows the assignment, so handlers reading ViolationLane see the new
            ' value.
            If _ViolationLane <> value Then
                ValueChanged("ViolationLane", _ViolationLane, value)
                _ViolationLane = value
                If Not _bSuppressDirty Then RaiseEvent ViolationLaneChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Passing violation flag, with the same default and export rule as the other violation bits.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a passing violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationPassing")>
    <Category("Database Fields")>
    <Description("Indicates if this was a passing violation (Export Y for true, blank for false).")>
    Overridable Property ViolationPassing() As Boolean
        Get
            Return _ViolationPassing
        End Get
        Set(ByVal value As Boolean)
            ' Equal assignments are ignored.
            If _ViolationPassing <> value Then
                ValueChanged("ViolationPassing", _ViolationPassing, value)
                _ViolationPassing = value
                If Not _bSuppressDirty Then RaiseEvent ViolationPassingChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Child restraint violation flag, stored separately from ViolationSeatbelt.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a child restraint violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationChildRestraint")>
    <Category("Database Fields")>
    <Description("Indicates if this was a child restraint violation (Export Y for true, blank for false).")>
    Overridable Property ViolationChildRestraint() As Boolean
        Get
            Return _ViolationChildRestraint
        End Get
        Set(ByVal value As Boolean)
            ' Same ordering: compare, report, store, then notify unless suppressed.
            If _ViolationChildRestraint <> value Then
                ValueChanged("ViolationChildRestraint", _ViolationChildRestraint, value)
                _ViolationChildRestraint = value
                If Not _bSuppressDirty Then RaiseEvent ViolationChildRestraintChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DUI flag. It is not tied to AlcoholLevel, so it can be true with a zero level or false with
    ''' a recorded level.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a DUI (Driving Under the Influence of Alchohol) violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationDUI")>
    <Category("Database Fields")>
    <Description("Indicates if this was a DUI (Driving Under the Influence of Alchohol) violation (Export Y for true, blank for false).")>
    Overridable Property ViolationDUI() As Boolean
        Get
            Return _ViolationDUI
        End Get
        Set(ByVal value As Boolean)
            ' Only a real change of the DUI flag is reported.
            If _ViolationDUI <> value Then
                ValueChanged("ViolationDUI", _ViolationDUI, value)
                _ViolationDUI = value
                If Not _bSuppressDirty Then RaiseEvent ViolationDUIChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal column whose default is an empty string rather than zero. Per the description, a
    ''' reading of .08 may be exported as 0080 or as 080 followed by a space. The property holds the
    ''' decimal itself, and no scaling is done here.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Blood alcohol level, export all numeric, i.e. .08 can be exported ""0080"" or ""080 "".", MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="AlcoholLevel")>
    <Category("Database Fields")>
    <Description("Blood alcohol level, export all numeric, i.e. .08 can be exported ""0080"" or ""080 "".")>
    Overridable Property AlcoholLevel() As Decimal
        Get
            Return _AlcoholLevel
        End Get
        Set(ByVal value As Decimal)
            ' Decimal comparison is by numeric value, so assigning 0.080 when 0.08 is stored
            ' counts as equal and is ignored, even though the two values carry different scales.
            If _AlcoholLevel <> value Then
                ValueChanged("AlcoholLevel", _AlcoholLevel, value)
                _AlcoholLevel = value
                If Not _bSuppressDirty Then RaiseEvent AlcoholLevelChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A second, later alcohol reading that is kept apart from AlcoholLevel. It is marked as
    ''' outside the TCATS set, so it has no export format of its own. Nothing here links or orders
    ''' the two readings.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Blood alcohol level.  Additional reading at a later time.  This is NOT a TCATS field.", MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="AdditionalAlcoholLevel")>
    <Category("Database Fields")>
    <Description("Blood alcohol level.  Additional reading at a later time.  This is NOT a TCATS field.")>
    Overridable Property AdditionalAlcoholLevel() As Decimal
        Get
            Return _AdditionalAlcoholLevel
        End Get
        Set(ByVal value As Decimal)
            ' Same value-based decimal guard as AlcoholLevel.
            If _AdditionalAlcoholLevel <> value Then
                ValueChanged("AdditionalAlcoholLevel", _AdditionalAlcoholLevel, value)
                _AdditionalAlcoholLevel = value
                If Not _bSuppressDirty Then RaiseEvent AdditionalAlcoholLevelChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Seatbelt violation flag, exported as Y or blank.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a seatbelt violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationSeatbelt")>
    <Category("Database Fields")>
    <Description("Indicates if this was a seatbelt violation (Export Y for true, blank for false).")>
    Overridable Property ViolationSeatbelt() As Boolean
        Get
            Return _ViolationSeatbelt
        End Get
        Set(ByVal value As Boolean)
            ' Equal assignments do not reach ValueChanged.
            If _ViolationSeatbelt <> value Then
                ValueChanged("ViolationSeatbelt", _ViolationSeatbelt, value)
                _ViolationSeatbelt = value
                If Not _bSuppressDirty Then RaiseEvent ViolationSeatbeltChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Equipment violation flag with the standard false default.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was an equipment violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationEquipment")>
    <Category("Database Fields")>
    <Description("Indicates if this was an equipment violation (Export Y for true, blank for false).")>
    Overridable Property ViolationEquipment() As Boolean
        Get
            Return _ViolationEquipment
        End Get
        Set(ByVal value As Boolean)
            ' The old value is reported before the field takes the new one.
            If _ViolationEquipment <> value Then
                ValueChanged("ViolationEquipment", _ViolationEquipment, value)
                _ViolationEquipment = value
                If Not _bSuppressDirty Then RaiseEvent ViolationEquipmentChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' General expired-tag flag. It sits beside the less-than and more-than six-month flags below,
    ''' and the three are set independently with no rule keeping them consistent.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a tag expired violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationTagExpired")>
    <Category("Database Fields")>
    <Description("Indicates if this was a tag expired violation (Export Y for true, blank for false).")>
    Overridable Property ViolationTagExpired() As Boolean
        Get
            Return _ViolationTagExpired
        End Get
        Set(ByVal value As Boolean)
            ' Only a real flip is tracked.
            If _ViolationTagExpired <> value Then
                ValueChanged("ViolationTagExpired", _ViolationTagExpired, value)
                _ViolationTagExpired = value
                If Not _bSuppressDirty Then RaiseEvent ViolationTagExpiredChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Tag expired for less than six months; the setter does not clear ViolationTagExpiredMore when
    ''' this becomes true.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a tag expired less than 6 months violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationTagExpiredLess")>
    <Category("Database Fields")>
    <Description("Indicates if this was a tag expired less than 6 months violation (Export Y for true, blank for false).")>
    Overridable Property ViolationTagExpiredLess() As Boolean
        Get
            Return _ViolationTagExpiredLess
        End Get
        Set(ByVal value As Boolean)
            ' Same guard, report, store and notify steps as the other flags.
            If _ViolationTagExpiredLess <> value Then
                ValueChanged("ViolationTagExpiredLess", _ViolationTagExpiredLess, value)
                _ViolationTagExpiredLess = value
                If Not _bSuppressDirty Then RaiseEvent ViolationTagExpiredLessChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Tag expired for more than six months; like its sibling, it can be true alongside either of
    ''' the other tag flags.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a tag expired more than 6 months violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationTagExpiredMore")>
    <Category("Database Fields")>
    <Description("Indicates if this was a tag expired more than 6 months violation (Export Y for true, blank for false).")>
    Overridable Property ViolationTagExpiredMore() As Boolean
        Get
            Return _ViolationTagExpiredMore
        End Get
        Set(ByVal value As Boolean)
            ' The change event is skipped only when _bSuppressDirty is set; the value is stored
            ' either way.
            If _ViolationTagExpiredMore <> value Then
                ValueChanged("ViolationTagExpiredMore", _ViolationTagExpiredMore, value)
                _ViolationTagExpiredMore = value
                If Not _bSuppressDirty Then RaiseEvent ViolationTagExpiredMoreChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' No-proof-of-insurance violation flag.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a no proof of insurance violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationInsurance")>
    <Category("Database Fields")>
    <Description("Indicates if this was a no proof of insurance violation (Export Y for true, blank for false).")>
    Overridable Property ViolationInsurance() As Boolean
        Get
            Return _ViolationInsurance
        End Get
        Set(ByVal value As Boolean)
            ' Repeated assignments of the same state are ignored.
            If _ViolationInsurance <> value Then
                ValueChanged("ViolationInsurance", _ViolationInsurance, value)
                _ViolationInsurance = value
                If Not _bSuppressDirty Then RaiseEvent ViolationInsuranceChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' General expired-license flag. It pairs with the less-than and more-than four-month flags
    ''' below, and all three are independent booleans.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was an expired drivers license violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationDLExpired")>
    <Category("Database Fields")>
    <Description("Indicates if this was an expired drivers license violation (Export Y for true, blank for false).")>
    Overridable Property ViolationDLExpired() As Boolean
        Get
            Return _ViolationDLExpired
        End Get
        Set(ByVal value As Boolean)
            ' The old value is captured before it is overwritten.
            If _ViolationDLExpired <> value Then
                ValueChanged("ViolationDLExpired", _ViolationDLExpired, value)
                _ViolationDLExpired = value
                If Not _bSuppressDirty Then RaiseEvent ViolationDLExpiredChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' License expired for less than four months; nothing here stops ViolationDLExpiredMore from
    ''' also being true.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a drivers license expired less than 4 months violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationDLExpiredLess")>
    <Category("Database Fields")>
    <Description("Indicates if this was a drivers license expired less than 4 months violation (Export Y for true, blank for false).")>
    Overridable Property ViolationDLExpiredLess() As Boolean
        Get
            Return _ViolationDLExpiredLess
        End Get
        Set(ByVal value As Boolean)
            ' Only a real change raises ViolationDLExpiredLessChanged.
            If _ViolationDLExpiredLess <> value Then
                ValueChanged("ViolationDLExpiredLess", _ViolationDLExpiredLess, value)
                _ViolationDLExpiredLess = value
                If Not _bSuppressDirty Then RaiseEvent ViolationDLExpiredLessChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' License expired for more than four months, set and exported independently of the other
    ''' license-expiry flags.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a drivers license expired more than 4 months violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationDLExpiredMore")>
    <Category("Database Fields")>
    <Description("Indicates if this was a drivers license expired more than 4 months violation (Export Y for true, blank for false).")>
    Overridable Property ViolationDLExpiredMore() As Boolean
        Get
            Return _ViolationDLExpiredMore
        End Get
        Set(ByVal value As Boolean)
            ' Standard guard before any tracking.
            If _ViolationDLExpiredMore <> value Then
                ValueChanged("ViolationDLExpiredMore", _ViolationDLExpiredMore, value)
                _ViolationDLExpiredMore = value
                If Not _bSuppressDirty Then RaiseEvent ViolationDLExpiredMoreChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' No valid license flag, stored separately from the expired and suspended license flags.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a no valid drivers license violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationNoDL")>
    <Category("Database Fields")>
    <Description("Indicates if this was a no valid drivers license violation (Export Y for true, blank for false).")>
    Overridable Property ViolationNoDL() As Boolean
        Get
            Return _ViolationNoDL
        End Get
        Set(ByVal value As Boolean)
            ' Equal assignments are ignored.
            If _ViolationNoDL <> value Then
                ValueChanged("ViolationNoDL", _ViolationNoDL, value)
                _ViolationNoDL = value
                If Not _bSuppressDirty Then RaiseEvent ViolationNoDLChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Suspended license flag; it has no link to ViolationNoDL or the expiry flags.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a suspended drivers license violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationSuspendedDL")>
    <Category("Database Fields")>
    <Description("Indicates if this was a suspended drivers license violation (Export Y for true, blank for false).")>
    Overridable Property ViolationSuspendedDL() As Boolean
        Get
            Return _ViolationSuspendedDL
        End Get
        Set(ByVal value As Boolean)
            ' Reports the change before storing it, as every setter here does.
            If _ViolationSuspendedDL <> value Then
                ValueChanged("ViolationSuspendedDL", _ViolationSuspendedDL, value)
                _ViolationSuspendedDL = value
                If Not _bSuppressDirty Then RaiseEvent ViolationSuspendedDLChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' MaxLength -1 with no length check in the setter means text of any length is stored. The
    ''' 90-character export limit in the description is not applied by this property.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Other comments (export up to 90 characters).", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OtherComments")>
    <Category("Database Fields")>
    <Description("Other comments (export up to 90 characters).")>
    Overridable Property OtherComments() As String
        Get
            ' Returns the trimmed text kept by the setter.
            Return _OtherComments
        End Get
        Set(ByVal value As String)
            ' Nothing and "" compare as equal here, as with RoadType, so clearing an unset comment
            ' does nothing.
            If _OtherComments <> value Then
                ValueChanged("OtherComments", _OtherComments, value)
                ' Leading and trailing whitespace is stripped on store, but ValueChanged above has
                ' already received the untrimmed text. A padded value set twice is reported both
                ' times, because it never equals the trimmed stored text.
                _OtherComments = value.Trim()
                If Not _bSuppressDirty Then RaiseEvent OtherCommentsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region '1

#End Region 'Properties for DB Fields

End Class ' cBaseCitation
