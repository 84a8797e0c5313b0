' Exposes the violation, injury, arrest and trooper columns of a citation import record as
' overridable properties, each bound to a database column through attributes. Every setter follows
' the same path: compare the incoming value with its backing field, pass the property name, old
' value and new value to ValueChanged, store the value, then raise the matching Changed event
' unless _bSuppressDirty is set. The string setters add two steps first: they turn Nothing into an
' empty string, and they throw MaxLengthExceededException when the length exceeds the column size.
' They then store the trimmed text. _bSuppressDirty and GetTableName are shared by every setter,
' so changing either affects all of these properties at once.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

Partial Public MustInherit Class cBaseCitationImport
    Inherits FENRIZABaseClassItem

#Region "Base Class Wrappers"

    ''' <summary>
    ''' DBColumn ties the property to the ViolationROW bit column, and DefaultValue keeps SQL
    ''' Server's parenthesised default-expression form, so ((0)) means a new row starts as False.
    ''' Category and Description come from System.ComponentModel and group and label the property
    ''' when it appears in a property grid.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a ROW? violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationROW")>
    <Category("Database Fields"), Description("Indicates if this was a ROW? violation (Export Y for true, blank for false).")>
    Public Overridable Property ViolationROW() As Boolean
        Get
            ' The getter reads the field directly and never calls ValueChanged or raises an event,
            ' so reading any of these properties has no side effects.
            Return _ViolationROW
        End Get
        Set(ByVal Value As Boolean)
            ' This guard makes assigning the current value a no-op: setting True when the field
            ' already holds True neither reaches ValueChanged nor raises ViolationROWChanged.
            If Me._ViolationROW <> Value Then
                ' ValueChanged runs before the field is overwritten, because only then are both
                ' the old value, still in _ViolationROW, and the new one available. Moving it
                ' below the assignment would pass the new value twice.
                ValueChanged("ViolationROW", Me._ViolationROW, Value)
                ' The field is written whether or not _bSuppressDirty is set, so a suppressed
                ' assignment still changes what the getter returns.
                Me._ViolationROW = Value
                ' _bSuppressDirty gates only the event; ValueChanged above has already run for
                ' this assignment either way.
                If Me._bSuppressDirty = False Then
                    ' The event is raised after the assignment, so a handler that reads
                    ' ViolationROW from the sender sees the new value. EventArgs.Empty carries no
                    ' data, so handlers must read the property themselves.
                    RaiseEvent ViolationROWChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same compare, notify, store and raise sequence as ViolationROW. This flag is independent of
    ''' every other violation flag, and nothing here stops several of them from being True together.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a lane violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationLane")>
    <Category("Database Fields"), Description("Indicates if this was a lane violation (Export Y for true, blank for false).")>
    Public Overridable Property ViolationLane() As Boolean
        Get
            Return _ViolationLane
        End Get
        Set(ByVal Value As Boolean)
            If Me._ViolationLane <> Value Then
                ValueChanged("ViolationLane", Me._ViolationLane, Value)
                Me._ViolationLane = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent ViolationLaneChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a passing violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationPassing")>
    <Category("Database Fields"), Description("Indicates if this was a passing violation (Export Y for true, blank for false).")>
    Public Overridable Property ViolationPassing() As Boolean
        Get
            Return _ViolationPassing
        End Get
        Set(ByVal Value As Boolean)
            If Me._ViolationPassing <> Value Then
                ValueChanged("ViolationPassing", Me._ViolationPassing, Value)
                Me._ViolationPassing = Value
                If Me._bSuppressDirty = False Then
                    ' A suppressed assignment still reaches ValueChanged with the old and new
                    ' values but fires no ViolationPassingChanged, so listeners on the event can
                    ' miss changes made while _bSuppressDirty is True.
                    RaiseEvent ViolationPassingChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a child restraint violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationChildRestraint")>
    <Category("Database Fields"), Description("Indicates if this was a child restraint violation (Export Y for true, blank for false).")>
    Public Overridable Property ViolationChildRestraint() As Boolean
        Get
            Return _ViolationChildRestraint
        End Get
        Set(ByVal Value As Boolean)
            ' For a Boolean the guard has two outcomes: a toggle from False to True, or from True
            ' to False, proceeds, and the same value returns at once. Each real toggle therefore
            ' reaches ValueChanged exactly once.
            If Me._ViolationChildRestraint <> Value Then
                ValueChanged("ViolationChildRestraint", Me._ViolationChildRestraint, Value)
                Me._ViolationChildRestraint = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent ViolationChildRestraintChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a DUI (Driving Under the Influence of Alchohol) violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationDUI")>
    <Category("Database Fields"), Description("Indicates if this was a DUI (Driving Under the Influence of Alchohol) violation (Export Y for true, blank for false).")>
    Public Overridable Property ViolationDUI() As Boolean
        Get
            Return _ViolationDUI
        End Get
        Set(ByVal Value As Boolean)
            If Me._ViolationDUI <> Value Then
                ' ValueChanged identifies the property only by this string literal, so renaming
                ' the property also requires changing the literal to keep the reported name in
                ' step.
                ValueChanged("ViolationDUI", Me._ViolationDUI, Value)
                Me._ViolationDUI = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent ViolationDUIChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a seatbelt violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationSeatbelt")>
    <Category("Database Fields"), Description("Indicates if this was a seatbelt violation (Export Y for true, blank for false).")>
    Public Overridable Property ViolationSeatbelt() As Boolean
        Get
            Return _ViolationSeatbelt
        End Get
        Set(ByVal Value As Boolean)
            If Me._ViolationSeatbelt <> Value Then
                ' The old value passed here is read from _ViolationSeatbelt before the assignment
                ' on the next line; swapping these two lines would report True to True or False to
                ' False.
                ValueChanged("ViolationSeatbelt", Me._ViolationSeatbelt, Value)
                Me._ViolationSeatbelt = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent ViolationSeatbeltChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was an equipment violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationEquipment")>
    <Category("Database Fields"), Description("Indicates if this was an equipment violation (Export Y for true, blank for false).")>
    Public Overridable Property ViolationEquipment() As Boolean
        Get
            Return _ViolationEquipment
        End Get
        Set(ByVal Value As Boolean)
            If Me._ViolationEquipment <> Value Then
                ValueChanged("ViolationEquipment", Me._ViolationEquipment, Value)
                Me._ViolationEquipment = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent ViolationEquipmentChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' ViolationTagExpired, ViolationTagExpiredLess and ViolationTagExpiredMore are three separate
    ''' bit columns. Setting the Less or More flag neither sets nor clears ViolationTagExpired, so
    ''' any consistency between the three is up to the caller.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a tag expired violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationTagExpired")>
    <Category("Database Fields"), Description("Indicates if this was a tag expired violation (Export Y for true, blank for false).")>
    Public Overridable Property ViolationTagExpired() As Boolean
        Get
            Return _ViolationTagExpired
        End Get
        Set(ByVal Value As Boolean)
            If Me._ViolationTagExpired <> Value Then
                ValueChanged("ViolationTagExpired", Me._ViolationTagExpired, Value)
                Me._ViolationTagExpired = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent ViolationTagExpiredChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a tag expired less than 6 months violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationTagExpiredLess")>
    <Category("Database Fields"), Description("Indicates if this was a tag expired less than 6 months violation (Export Y for true, blank for false).")>
    Public Overridable Property ViolationTagExpiredLess() As Boolean
        Get
            Return _ViolationTagExpiredLess
        End Get
        Set(ByVal Value As Boolean)
            ' This setter touches only its own field. Setting ViolationTagExpiredLess to True
            ' while ViolationTagExpiredMore is already True leaves both True.
            If Me._ViolationTagExpiredLess <> Value Then
                ValueChanged("ViolationTagExpiredLess", Me._ViolationTagExpiredLess, Value)
                Me._ViolationTagExpiredLess = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent ViolationTagExpiredLessChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a tag expired more than 6 months violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationTagExpiredMore")>
    <Category("Database Fields"), Description("Indicates if this was a tag expired more than 6 months violation (Export Y for true, blank for false).")>
    Public Overridable Property ViolationTagExpiredMore() As Boolean
        Get
            Return _ViolationTagExpiredMore
        End Get
        Set(ByVal Value As Boolean)
            ' Clearing ViolationTagExpiredMore does not touch ViolationTagExpired or
            ' ViolationTagExpiredLess; each of the three keeps the last value assigned to it.
            If Me._ViolationTagExpiredMore <> Value Then
                ValueChanged("ViolationTagExpiredMore", Me._ViolationTagExpiredMore, Value)
                Me._ViolationTagExpiredMore = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent ViolationTagExpiredMoreChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a no proof of insurance violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationInsurance")>
    <Category("Database Fields"), Description("Indicates if this was a no proof of insurance violation (Export Y for true, blank for false).")>
    Public Overridable Property ViolationInsurance() As Boolean
        Get
            Return _ViolationInsurance
        End Get
        Set(ByVal Value As Boolean)
            ' The insurance flag follows the same sequence; no other property reads or changes
            ' _ViolationInsurance in these setters.
            If Me._ViolationInsurance <> Value Then
                ValueChanged("ViolationInsurance", Me._ViolationInsurance, Value)
                Me._ViolationInsurance = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent ViolationInsuranceChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' ViolationDLExpired, ViolationDLExpiredLess and ViolationDLExpiredMore are stored
    ''' independently, just like the tag flags. Setting one of the Less or More flags does not
    ''' change ViolationDLExpired.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was an expired drivers license violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationDLExpired")>
    <Category("Database Fields"), Description("Indicates if this was an expired drivers license violation (Export Y for true, blank for false).")>
    Public Overridable Property ViolationDLExpired() As Boolean
        Get
            Return _ViolationDLExpired
        End Get
        Set(ByVal Value As Boolean)
            If Me._ViolationDLExpired <> Value Then
                ValueChanged("ViolationDLExpired", Me._ViolationDLExpired, Value)
                Me._ViolationDLExpired = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent ViolationDLExpiredChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a drivers license expired less than 4 months violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationDLExpiredLess")>
    <Category("Database Fields"), Description("Indicates if this was a drivers license expired less than 4 months violation (Export Y for true, blank for false).")>
    Public Overridable Property ViolationDLExpiredLess() As Boolean
        Get
            Return _ViolationDLExpiredLess
        End Get
        Set(ByVal Value As Boolean)
            ' Setting ViolationDLExpiredLess to True does not clear ViolationDLExpiredMore, so
            ' both can be True at the same time.
            If Me._ViolationDLExpiredLess <> Value Then
                ValueChanged("ViolationDLExpiredLess", Me._ViolationDLExpiredLess, Value)
                Me._ViolationDLExpiredLess = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent ViolationDLExpiredLessChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a drivers license expired more than 4 months violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationDLExpiredMore")>
    <Category("Database Fields"), Description("Indicates if this was a drivers license expired more than 4 months violation (Export Y for true, blank for false).")>
    Public Overridable Property ViolationDLExpiredMore() As Boolean
        Get
            Return _ViolationDLExpiredMore
        End Get
        Set(ByVal Value As Boolean)
            ' The event raised here reports only ViolationDLExpiredMore; handlers interested in
            ' the whole drivers license group need to subscribe to each of the three Changed
            ' events.
            If Me._ViolationDLExpiredMore <> Value Then
                ValueChanged("ViolationDLExpiredMore", Me._ViolationDLExpiredMore, Value)
                Me._ViolationDLExpiredMore = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent ViolationDLExpiredMoreChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a no valid drivers license violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationNoDL")>
    <Category("Database Fields"), Description("Indicates if this was a no valid drivers license violation (Export Y for true, blank for false).")>
    Public Overridable Property ViolationNoDL() As Boolean
        Get
            Return _ViolationNoDL
        End Get
        Set(ByVal Value As Boolean)
            ' ViolationNoDL is not linked to the expired or suspended flags, so a record may hold
            ' True for ViolationNoDL and ViolationSuspendedDL together.
            If Me._ViolationNoDL <> Value Then
                ValueChanged("ViolationNoDL", Me._ViolationNoDL, Value)
                Me._ViolationNoDL = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent ViolationNoDLChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a suspended drivers license violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationSuspendedDL")>
    <Category("Database Fields"), Description("Indicates if this was a suspended drivers license violation (Export Y for true, blank for false).")>
    Public Overridable Property ViolationSuspendedDL() As Boolean
        Get
            Return _ViolationSuspendedDL
        End Get
        Set(ByVal Value As Boolean)
            ' The suspended flag follows the same guard, so re-applying the stored value during an
            ' import pass produces no notification.
            If Me._ViolationSuspendedDL <> Value Then
                ValueChanged("ViolationSuspendedDL", Me._ViolationSuspendedDL, Value)
                Me._ViolationSuspendedDL = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent ViolationSuspendedDLChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Other comments (export up to 90 characters).", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OtherComments")>
    <Category("Database Fields"), Description("Other comments (export up to 90 characters).")>
    Public Overridable Property OtherComments() As String
        Get
            Return _OtherComments
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and an empty string as equal. Assigning Nothing
            ' when the field is empty, or an empty string when it is Nothing, therefore returns
            ' here without any notification.
            If Me._OtherComments <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' The limit is tested on the untrimmed value, so 250 characters plus 10
                ' trailing spaces throws even though the trimmed text would fit. A Nothing
                ' Value has become an empty string by the time Length is read here.
                If Value.Length > 255 Then
                    ' The throw comes before ValueChanged and the assignment, so an oversized
                    ' value leaves the field and the event untouched. GetCurrentMethod.Name inside
                    ' a property setter yields set_OtherComments, which the exception receives as
                    ' the member name.
                    Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' ValueChanged gets the untrimmed Value, while the field receives the trimmed one.
                ' For " late " it sees " late " as the new value, but the property afterwards
                ' returns "late".
                ValueChanged("OtherComments", Me._OtherComments, Value)
                ' The guard compares the untrimmed input with the trimmed field. Assigning "late "
                ' when the field holds "late" therefore passes the guard, calls ValueChanged and
                ' raises the event, yet the stored text stays "late". The setter allows up to 255
                ' characters, and nothing here shortens it to the 90 mentioned for export.
                Me._OtherComments = Value.Trim
                If Me._bSuppressDirty = False Then
                    RaiseEvent OtherCommentsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if there was property damage.  Export Y for true, blank for false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="PropertyDamage")>
    <Category("Database Fields"), Description("Indicates if there was property damage.  Export Y for true, blank for false.")>
    Public Overridable Property PropertyDamage() As Boolean
        Get
            Return _PropertyDamage
        End Get
        Set(ByVal Value As Boolean)
            ' PropertyDamage and PropertyDamageAmount are set independently. Clearing this flag
            ' leaves any stored amount in place, and setting an amount does not set the flag.
            If Me._PropertyDamage <> Value Then
                ValueChanged("PropertyDamage", Me._PropertyDamage, Value)
                Me._PropertyDamage = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent PropertyDamageChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Amount of property damage.  Export  whole dollar amounts with no decimals, all zeroes if NA.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="PropertyDamageAmount")>
    <Category("Database Fields"), Description("Amount of property damage.  Export  whole dollar amounts with no decimals, all zeroes if NA.")>
    Public Overridable Property PropertyDamageAmount() As Decimal
        Get
            Return _PropertyDamageAmount
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal comparison ignores scale: assigning 250.00 when the field holds 250 counts
            ' as no change and returns without notification.
            If Me._PropertyDamageAmount <> Value Then
                ValueChanged("PropertyDamageAmount", Me._PropertyDamageAmount, Value)
                ' The value is stored as given, fractions included, so 125.75 stays 125.75. This
                ' setter neither rounds to whole dollars nor checks the range, so a negative
                ' amount is accepted too.
                Me._PropertyDamageAmount = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent PropertyDamageAmountChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if there was an injury.  Export Y for true, blank for false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Injury")>
    <Category("Database Fields"), Description("Indicates if there was an injury.  Export Y for true, blank for false.")>
    Public Overridable Property Injury() As Boolean
        Get
            Return _Injury
        End Get
        Set(ByVal Value As Boolean)
            ' Injury, SeriousInjury and FatalInjury are three independent flags. Setting
            ' SeriousInjury or FatalInjury to True does not set Injury.
            If Me._Injury <> Value Then
                ValueChanged("Injury", Me._Injury, Value)
                Me._Injury = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent InjuryChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if there was a serious injury.  Export Y for true, blank for false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="SeriousInjury")>
    <Category("Database Fields"), Description("Indicates if there was a serious injury.  Export Y for true, blank for false.")>
    Public Overridable Property SeriousInjury() As Boolean
        Get
            Return _SeriousInjury
        End Get
        Set(ByVal Value As Boolean)
            ' Like the other Boolean setters, this one raises SeriousInjuryChanged only when the
            ' value actually flips and _bSuppressDirty is False.
            If Me._SeriousInjury <> Value Then
                ValueChanged("SeriousInjury", Me._SeriousInjury, Value)
                Me._SeriousInjury = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent SeriousInjuryChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if there was a fatality.  Export Y for true, blank for false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="FatalInjury")>
    <Category("Database Fields"), Description("Indicates if there was a fatality.  Export Y for true, blank for false.")>
    Public Overridable Property FatalInjury() As Boolean
        Get
            Return _FatalInjury
        End Get
        Set(ByVal Value As Boolean)
            ' FatalInjury carries no dependency on the injury or property damage flags; each is
            ' compared and stored on its own.
            If Me._FatalInjury <> Value Then
                ValueChanged("FatalInjury", Me._FatalInjury, Value)
                Me._FatalInjury = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent FatalInjuryChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Indicates what method used to determine violation occurredL  1 - Visual, 3 - Radar, 4 - Aircraft, 5 - Laser, default to 1 if not specified or unknown.", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="MethodOfArrest")>
    <Category("Database Fields"), Description("Indicates what method used to determine violation occurredL  1 - Visual, 3 - Radar, 4 - Aircraft, 5 - Laser, default to 1 if not specified or unknown.")>
    Public Overridable Property MethodOfArrest() As Short
        Get
            Return _MethodOfArrest
        End Get
        Set(ByVal Value As Short)
            ' Any Short is accepted. The setter does not check against the codes 1, 3, 4 and 5
            ' listed in the description, nor does it substitute 1 for an unknown value, so 0, the
            ' column default, or 2 is stored exactly as given.
            If Me._MethodOfArrest <> Value Then
                ValueChanged("MethodOfArrest", Me._MethodOfArrest, Value)
                Me._MethodOfArrest = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent MethodOfArrestChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this is a criminal violation which requires a court appearance.  Export Y for true, blank for false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="CriminalCourtAppearanceRequired")>
    <Category("Database Fields"), Description("Indicates if this is a criminal violation which requires a court appearance.  Export Y for true, blank for false.")>
    Public Overridable Property CriminalCourtAppearanceRequired() As Boolean
        Get
            Return _CriminalCourtAppearanceRequired
        End Get
        Set(ByVal Value As Boolean)
            ' The criminal and infraction appearance flags are separate columns. Nothing here
            ' prevents both from being True or both from being False.
            If Me._CriminalCourtAppearanceRequired <> Value Then
                ValueChanged("CriminalCourtAppearanceRequired", Me._CriminalCourtAppearanceRequired, Value)
                Me._CriminalCourtAppearanceRequired = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent CriminalCourtAppearanceRequiredChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this is an infraction that requires a court appearance.  Export Y for true, blank for false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="InfractionCourtAppearanceRequired")>
    <Category("Database Fields"), Description("Indicates if this is an infraction that requires a court appearance.  Export Y for true, blank for false.")>
    Public Overridable Property InfractionCourtAppearanceRequired() As Boolean
        Get
            Return _InfractionCourtAppearanceRequired
        End Get
        Set(ByVal Value As Boolean)
            ' Same sequence as CriminalCourtAppearanceRequired; changing one of the two flags
            ' never raises the other's Changed event.
            If Me._InfractionCourtAppearanceRequired <> Value Then
                ValueChanged("InfractionCourtAppearanceRequired", Me._InfractionCourtAppearanceRequired, Value)
                Me._InfractionCourtAppearanceRequired = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent InfractionCourtAppearanceRequiredChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Place arrested person taken to.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ArrestDeliveredTo")>
    <Category("Database Fields"), Description("Place arrested person taken to.")>
    Public Overridable Property ArrestDeliveredTo() As String
        Get
            Return _ArrestDeliveredTo
        End Get
        Set(ByVal Value As String)
            If Me._ArrestDeliveredTo <> Value Then
                ' Nothing becomes an empty string so that Length can be read. Given how the VB
                ' comparison above treats Nothing, a Nothing that gets this far means the field
                ' held non-empty text, and the field ends up empty.
                If Value Is Nothing Then Value = String.Empty
                ' The 50-character limit matches the varchar column size and is tested before
                ' trimming: 50 characters pass and 51 throw, even when the 51st is a space.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("ArrestDeliveredTo", Me._ArrestDeliveredTo, Value)
                ' Trim removes leading and trailing white space but keeps inner spaces, so "
                ' County Jail " is stored as "County Jail".
                Me._ArrestDeliveredTo = Value.Trim
                If Me._bSuppressDirty = False Then
                    RaiseEvent ArrestDeliveredToChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date arrested person was delivered.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ArrestDeliveredDate")>
    <Category("Database Fields"), Description("Date arrested person was delivered.")>
    Public Overridable Property ArrestDeliveredDate() As Date
        Get
            Return _ArrestDeliveredDate
        End Get
        Set(ByVal Value As Date)
            ' Date inequality compares ticks only, so two values for the same instant that differ
            ' only in Kind count as equal and cause no notification. Unlike the string setters,
            ' there is no Nothing or range handling here.
            If Me._ArrestDeliveredDate <> Value Then
                ValueChanged("ArrestDeliveredDate", Me._ArrestDeliveredDate, Value)
                Me._ArrestDeliveredDate = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent ArrestDeliveredDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Troopers Rank", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TrooperRank")>
    <Category("Database Fields"), Description("Troopers Rank")>
    Public Overridable Property TrooperRank() As String
        Get
            Return _TrooperRank
        End Get
        Set(ByVal Value As String)
            If Me._TrooperRank <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' TrooperRank shares the 50-character rule of ArrestDeliveredTo, so a 60-character
                ' rank throws MaxLengthExceededException and leaves the previous rank in place.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("TrooperRank", Me._TrooperRank, Value)
                Me._TrooperRank = Value.Trim
                If Me._bSuppressDirty = False Then
                    RaiseEvent TrooperRankChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Troopers ID", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TrooperID")>
    <Category("Database Fields"), Description("Troopers ID")>
    Public Overridable Property TrooperID() As String
        Get
            Return _TrooperID
        End Get
        Set(ByVal Value As String)
            If Me._TrooperID <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' The length test runs on the raw input, so an ID padded with spaces beyond 50
                ' characters throws even if its trimmed form is short.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("TrooperID", Me._TrooperID, Value)
                ' The stored ID is trimmed, so " 1234 " becomes "1234". Later reads and
                ' comparisons of TrooperID see the trimmed form, not the text that was assigned.
                Me._TrooperID = Value.Trim
                If Me._bSuppressDirty = False Then
                    RaiseEvent TrooperIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

End Class
