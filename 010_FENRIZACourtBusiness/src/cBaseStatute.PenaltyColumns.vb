Imports System.Reflection
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

Partial Public MustInherit Class cBaseStatute
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Properties"

    ''' <summary>
    ''' Maximum court cost allowed for the statute.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Maximum court cost allowed for the statute.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="MaxCourtCost")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Maximum court cost allowed for the statute.")> _
    Public Overridable Property MaxCourtCost() As Decimal
        Get
            MaxCourtCost = _MaxCourtCost
        End Get

        Set(ByVal Value As Decimal)

            ' Make sure the value being set is different
            If Not (_MaxCourtCost = Value) Then

                ' ValueChanged receives the old value first and the new value second, so it
                ' must run before the assignment below, or the old value is lost. It runs even
                ' when _bSuppressDirty is set; only the event is gated by that flag.
                ValueChanged("MaxCourtCost", _MaxCourtCost, Value)

                ' No problems so set the data member
                _MaxCourtCost = Value

                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    ' The event is raised after the field is assigned, so a handler that reads
                    ' MaxCourtCost sees the new amount.
                    RaiseEvent MaxCourtCostChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' Mandatory service fee amount to be assessed for this charge.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Mandatory service fee amount to be assessed for this charge.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="ServiceFee")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Mandatory service fee amount to be assessed for this charge.")> _
    Public Overridable Property ServiceFee() As Decimal
        Get
            ServiceFee = _ServiceFee
        End Get

        Set(ByVal Value As Decimal)

            ' Make sure the value being set is different
            If Not (_ServiceFee = Value) Then

                ' Any Decimal is accepted, negative amounts included. The only filter in this
                ' setter is the unchanged-value check.
                ValueChanged("ServiceFee", _ServiceFee, Value)

                ' No problems so set the data member
                _ServiceFee = Value
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent ServiceFeeChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' Field the prorated fine is based on, i.e. {{CaseCharge.SpeedLimitOverage}}
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Field the prorated fine is based on, i.e. {{CaseCharge.SpeedLimitOverage}}", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProratedFineBasedOn")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Field the prorated fine is based on, i.e. {{CaseCharge.SpeedLimitOverage}}")> _
    Public Overridable Property ProratedFineBasedOn() As String
        Get
            ProratedFineBasedOn = _ProratedFineBasedOn
        End Get

        Set(ByVal Value As String)

            ' Make sure the value being set is different
            If Not (_ProratedFineBasedOn = Value) Then

                ' Check the Length of the incoming string
                If Value.Length > 255 Then

                    ' The length is checked before trimming, so padding counts. For example,
                    ' 252 characters plus 4 trailing spaces is 256 and throws, even though the
                    ' trimmed 252 would fit. The throw comes before ValueChanged, so the
                    ' field, the change log and the event are all left untouched. Inside a
                    ' setter, GetCurrentMethod().Name yields "set_ProratedFineBasedOn", not
                    ' the bare property name.
                    Throw New MaxLengthExceededException(Value, 255, GetTableName, MethodBase.GetCurrentMethod().Name)

                End If

                ' ValueChanged is given the untrimmed Value, while the field below stores the
                ' trimmed one. The two can differ by surrounding whitespace.
                ValueChanged("ProratedFineBasedOn", _ProratedFineBasedOn, Value)

                ' No problems so set the data member
                _ProratedFineBasedOn = Value.Trim
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent ProratedFineBasedOnChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' Prorated fine amounts, i.e. 0-5;0|6-9;25|10-14;100|15-19;125|20-29;150|30-999;250
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Prorated fine amounts, i.e. 0-5;0|6-9;25|10-14;100|15-19;125|20-29;150|30-999;250", MaxLength:=1000, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProratedFineString")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Prorated fine amounts, i.e. 0-5;0|6-9;25|10-14;100|15-19;125|20-29;150|30-999;250")> _
    Public Overridable Property ProratedFineString() As String
        Get
            ' This can return Nothing until a non-empty value has been assigned.
            ProratedFineString = _ProratedFineString
        End Get

        Set(ByVal Value As String)

            ' Make sure the value being set is different
            If Not (_ProratedFineString = Value) Then

                ' Check the Length of the incoming string
                If Value.Length > 1000 Then

                    ' This limit matches the column's MaxLength of 1000; change both together.
                    ' The six-band example in the description is 53 characters long.
                    Throw New MaxLengthExceededException(Value, 1000, GetTableName, MethodBase.GetCurrentMethod().Name)

                End If

                ' Per the column description, each band is "low-high;amount" and bands are
                ' separated by "|". With the example string, an overage of 12 falls in 10-14
                ' and gives 100. This setter only checks length and trims; it does not check
                ' the band format, gaps or overlaps.
                ValueChanged("ProratedFineString", _ProratedFineString, Value)

                ' No problems so set the data member
                _ProratedFineString = Value.Trim
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent ProratedFineStringChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' Enumeration describing the fine requirement type.  0 = NotSet, 1 = Mandatory, 2 = Discretionary.
    ''' </summary>
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Enumeration describing the fine requirement type.  0 = NotSet, 1 = Mandatory, 2 = Discretionary.", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="FineRequirementType")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Enumeration describing the fine requirement type.  0 = NotSet, 1 = Mandatory, 2 = Discretionary.")> _
    Public Overridable Property FineRequirementType() As Int16
        Get
            FineRequirementType = _FineRequirementType
        End Get

        Set(ByVal Value As Int16)

            ' Make sure the value being set is different
            If Not (_FineRequirementType = Value) Then

                ' Any Int16 is accepted here, although the description defines only 0
                ' (NotSet), 1 (Mandatory) and 2 (Discretionary).
                ValueChanged("FineRequirementType", _FineRequirementType, Value)

                ' No problems so set the data member
                _FineRequirementType = Value
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent FineRequirementTypeChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' Flag to indicate whether or not the defendant may elect to attend traffic school in order to reduce the fine amount on the statute or reduce the number of points attributed to his/her license.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the defendant may elect to attend traffic school in order to reduce the fine amount on the statute or reduce the number of points attributed to his/her license.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AllowSchool")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Flag to indicate whether or not the defendant may elect to attend traffic school in order to reduce the fine amount on the statute or reduce the number of points attributed to his/her license.")> _
    Public Overridable Property AllowSchool() As Boolean
        Get
            AllowSchool = _AllowSchool
        End Get

        Set(ByVal Value As Boolean)

            ' Make sure the value being set is different
            If Not (_AllowSchool = Value) Then

                ' For a Boolean, the inequality check means every call that reaches this line
                ' is a toggle.
                ValueChanged("AllowSchool", _AllowSchool, Value)

                ' No problems so set the data member
                _AllowSchool = Value
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent AllowSchoolChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' The percentage amount (in decimal form) that the fine amount on the cascharge should be reduced if traffic school is elected.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="The percentage amount (in decimal form) that the fine amount on the cascharge should be reduced if traffic school is elected.", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="SchoolFineDiscount")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The percentage amount (in decimal form) that the fine amount on the cascharge should be reduced if traffic school is elected.")> _
    Public Overridable Property SchoolFineDiscount() As Decimal
        Get
            SchoolFineDiscount = _SchoolFineDiscount
        End Get

        Set(ByVal Value As Decimal)

            ' Make sure the value being set is different
            If Not (_SchoolFineDiscount = Value) Then

                ' The discount is a fraction, not a whole percentage. For example, 0.25 on a
                ' 200 fine reduces it by 50 to 150. The setter accepts values outside 0 to 1
                ' as well.
                ValueChanged("SchoolFineDiscount", _SchoolFineDiscount, Value)

                ' No problems so set the data member
                _SchoolFineDiscount = Value
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent SchoolFineDiscountChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' Fee ID Associated with any court costs that this statues may require (If applicable) links to tblFee
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Fee ID Associated with any court costs that this statues may require (If applicable) links to tblFee", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CourtCostFeeID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Fee ID Associated with any court costs that this statues may require (If applicable) links to tblFee")> _
    Public Overridable Property CourtCostFeeID() As Int32
        Get
            CourtCostFeeID = _CourtCostFeeID
        End Get

        Set(ByVal Value As Int32)

            ' Make sure the value being set is different
            If Not (_CourtCostFeeID = Value) Then

                ' 0 is the column default. The setter does not check that the ID exists in
                ' tblFee.
                ValueChanged("CourtCostFeeID", _CourtCostFeeID, Value)

                ' No problems so set the data member
                _CourtCostFeeID = Value
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent CourtCostFeeIDChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' A value > 0 indicates that a case event is required for this statute.  0 = no event required, 1 = CaseEvent required but do not prompt to schedule an event in case creation, 2 = case evnt is required and DO prompt to schedule an event in case creation, 3 = require event (court appearance not required) and 4 = require event (court appearance required).
    ''' </summary>
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="A value > 0 indicates that a case event is required for this statute.  0 = no event required, 1 = CaseEvent required but do not prompt to schedule an event in case creation, 2 = case evnt is required and DO prompt to schedule an event in case creation, 3 = require event (court appearance not required) and 4 = require event (court appearance required).", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="CaseEventRequired")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("A value > 0 indicates that a case event is required for this statute.  0 = no event required, 1 = CaseEvent required but do not prompt to schedule an event in case creation, 2 = case evnt is required and DO prompt to schedule an event in case creation, 3 = require event (court appearance not required) and 4 = require event (court appearance required).")> _
    Public Overridable Property CaseEventRequired() As Int16
        Get
            CaseEventRequired = _CaseEventRequired
        End Get

        Set(ByVal Value As Int16)

            ' Make sure the value being set is different
            If Not (_CaseEventRequired = Value) Then

                ' The description defines codes 0 through 4, and any value above 0 means an
                ' event is required. Any Int16 is accepted here.
                ValueChanged("CaseEventRequired", _CaseEventRequired, Value)

                ' No problems so set the data member
                _CaseEventRequired = Value
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent CaseEventRequiredChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' Flag if statute will be reported to TCATS.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag if statute will be reported to TCATS.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="SendToTCATS")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Flag if statute will be reported to TCATS.")> _
    Public Overridable Property SendToTCATS() As Boolean
        Get
            SendToTCATS = _SendToTCATS
        End Get

        Set(ByVal Value As Boolean)

            ' Make sure the value being set is different
            If Not (_SendToTCATS = Value) Then

                ' This only records the flag; nothing in this setter sends anything.
                ValueChanged("SendToTCATS", _SendToTCATS, Value)

                ' No problems so set the data member
                _SendToTCATS = Value
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent SendToTCATSChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' Indicates what type of violation this is, i.e. M - MOVING, N - NON-MOVING, C - CRIMINAL, etc.  Uses lookup group ViolationGroup from tblLookup to populate.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Indicates what type of violation this is, i.e. M - MOVING, N - NON-MOVING, C - CRIMINAL, etc.  Uses lookup group ViolationGroup from tblLookup to populate.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationGroup")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Indicates what type of violation this is, i.e. M - MOVING, N - NON-MOVING, C - CRIMINAL, etc.  Uses lookup group ViolationGroup from tblLookup to populate.")> _
    Public Overridable Property ViolationGroup() As String
        Get
            ViolationGroup = _ViolationGroup
        End Get

        Set(ByVal Value As String)

            ' Make sure the value being set is different
            If Not (_ViolationGroup = Value) Then

                ' Check the Length of the incoming string
                If Value.Length > 50 Then

                    ' The stored code is trimmed, but the equality check above uses the
                    ' untrimmed value. Assigning "M " over a stored "M" counts as a change: it
                    ' is logged and the event fires, yet the stored value stays "M".
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod().Name)

                End If

                ValueChanged("ViolationGroup", _ViolationGroup, Value)

                ' No problems so set the data member
                _ViolationGroup = Value.Trim
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent ViolationGroupChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' Complaint text to use when generating a complaint form.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Complaint text to use when generating a complaint form.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ComplaintVerbiage")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Complaint text to use when generating a complaint form.")> _
    Public Overridable Property ComplaintVerbiage() As String
        Get
            ComplaintVerbiage = _ComplaintVerbiage
        End Get

        Set(ByVal Value As String)

            ' Make sure the value being set is different
            If Not (_ComplaintVerbiage = Value) Then

                ' There is no length check here because the column MaxLength is -1, an
                ' unbounded varchar. Trim removes only leading and trailing whitespace, so
                ' line breaks inside the text are kept.
                ValueChanged("ComplaintVerbiage", _ComplaintVerbiage, Value)

                ' No problems so set the data member
                _ComplaintVerbiage = Value.Trim
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent ComplaintVerbiageChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' Comma delimited list of tblLookup.Code where LookupGroup = 'OffenseActivity'  that are allowed for this statute.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Comma delimited list of tblLookup.Code where LookupGroup = 'OffenseActivity'  that are allowed for this statute.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AllowedOffenseActivity")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Comma delimited list of tblLookup.Code where LookupGroup = 'OffenseActivity'  that are allowed for this statute.")> _
    Public Overridable Property AllowedOffenseActivity() As String
        Get
            AllowedOffenseActivity = _AllowedOffenseActivity
        End Get

        Set(ByVal Value As String)

            ' Make sure the value being set is different
            If Not (_AllowedOffenseActivity = Value) Then

                ' Check the Length of the incoming string
                If Value.Length > 100 Then

                    ' The 100-character limit covers the whole list, commas and spaces
                    ' included.
                    Throw New MaxLengthExceededException(Value, 100, GetTableName, MethodBase.GetCurrentMethod().Name)

                End If

                ' The list is not split or checked against tblLookup here. Trim touches only
                ' the outer ends, so "A, B " is stored as "A, B" with its inner space kept.
                ValueChanged("AllowedOffenseActivity", _AllowedOffenseActivity, Value)

                ' No problems so set the data member
                _AllowedOffenseActivity = Value.Trim
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent AllowedOffenseActivityChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' Comma delimited list of tblLookup.Code where LookupGroup = 'DrugType'  that are allowed for this statute.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Comma delimited list of tblLookup.Code where LookupGroup = 'DrugType'  that are allowed for this statute.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AllowedDrugType")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Comma delimited list of tblLookup.Code where LookupGroup = 'DrugType'  that are allowed for this statute.")> _
    Public Overridable Property AllowedDrugType() As String
        Get
            AllowedDrugType = _AllowedDrugType
        End Get

        Set(ByVal Value As String)

            ' Make sure the value being set is different
            If Not (_AllowedDrugType = Value) Then

                ' Check the Length of the incoming string
                If Value.Length > 100 Then

                    ' As with AllowedOffenseActivity, the 100-character limit applies to the
                    ' whole comma-delimited list.
                    Throw New MaxLengthExceededException(Value, 100, GetTableName, MethodBase.GetCurrentMethod().Name)

                End If

                ' The entries are not checked against the DrugType lookup group here.
                ValueChanged("AllowedDrugType", _AllowedDrugType, Value)

                ' No problems so set the data member
                _AllowedDrugType = Value.Trim
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent AllowedDrugTypeChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' Minimum Age required for someone to be charged with this offense.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Minimum Age required for someone to be charged with this offense.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MinAgeRequired")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Minimum Age required for someone to be charged with this offense.")> _
    Public Overridable Property MinAgeRequired() As Int32
        Get
            MinAgeRequired = _MinAgeRequired
        End Get

        Set(ByVal Value As Int32)

            ' Make sure the value being set is different
            If Not (_MinAgeRequired = Value) Then

                ' Any Int32 is accepted, including 0 and negative values.
                ValueChanged("MinAgeRequired", _MinAgeRequired, Value)

                ' No problems so set the data member
                _MinAgeRequired = Value
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent MinAgeRequiredChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' Minimum Bond Amount that should be charged for this statute.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Minimum Bond Amount that should be charged for this statute.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="MinBondAmount")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Minimum Bond Amount that should be charged for this statute.")> _
    Public Overridable Property MinBondAmount() As Decimal
        Get
            MinBondAmount = _MinBondAmount
        End Get

        Set(ByVal Value As Decimal)

            ' Make sure the value being set is different
            If Not (_MinBondAmount = Value) Then

                ' The column has no default, but the field still starts at 0 until it is
                ' assigned.
                ValueChanged("MinBondAmount", _MinBondAmount, Value)

                ' No problems so set the data member
                _MinBondAmount = Value
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent MinBondAmountChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' Default Bond Release Options for this Statute.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Default Bond Release Options for this Statute.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefaultBondReleaseOptions")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Default Bond Release Options for this Statute.")> _
    Public Overridable Property DefaultBondReleaseOptions() As String
        Get
            DefaultBondReleaseOptions = _DefaultBondReleaseOptions
        End Get

        Set(ByVal Value As String)

            ' Make sure the value being set is different
            If Not (_DefaultBondReleaseOptions = Value) Then

                ' Check the Length of the incoming string
                If Value.Length > 50 Then

                    ' The limit is 50 characters, counted before trimming.
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod().Name)

                End If

                ValueChanged("DefaultBondReleaseOptions", _DefaultBondReleaseOptions, Value)

                ' No problems so set the data member
                _DefaultBondReleaseOptions = Value.Trim
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent DefaultBondReleaseOptionsChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' FDLE code.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="FDLE code.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FDLECode")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("FDLE code.")> _
    Public Overridable Property FDLECode() As String
        Get
            FDLECode = _FDLECode
        End Get

        Set(ByVal Value As String)

            ' Make sure the value being set is different
            If Not (_FDLECode = Value) Then

                ' Check the Length of the incoming string
                If Value.Length > 50 Then

                    ' The limit is 50 characters, counted before trimming.
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod().Name)

                End If

                ValueChanged("FDLECode", _FDLECode, Value)

                ' No problems so set the data member
                _FDLECode = Value.Trim
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent FDLECodeChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' Text description of minimum confinement length (i.e. 10 DAYS)
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Text description of minimum confinement length (i.e. 10 DAYS)", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MinConfinementLength")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Text description of minimum confinement length (i.e. 10 DAYS)")> _
    Public Overridable Property MinConfinementLength() As String
        Get
            MinConfinementLength = _MinConfinementLength
        End Get

        Set(ByVal Value As String)

            ' Make sure the value being set is different
            If Not (_MinConfinementLength = Value) Then

                ' Check the Length of the incoming string
                If Value.Length > 100 Then

                    ' The limit is 100 characters, counted before trimming.
                    Throw New MaxLengthExceededException(Value, 100, GetTableName, MethodBase.GetCurrentMethod().Name)

                End If

                ' This is free text such as "10 DAYS". Nothing here parses it or compares it
                ' with MaxConfinementLength.
                ValueChanged("MinConfinementLength", _MinConfinementLength, Value)

                ' No problems so set the data member
                _MinConfinementLength = Value.Trim
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent MinConfinementLengthChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' Text description of maximum confinement length (i.e. 180 DAYS)
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Text description of maximum confinement length (i.e. 180 DAYS)", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MaxConfinementLength")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Text description of maximum confinement length (i.e. 180 DAYS)")> _
    Public Overridable Property MaxConfinementLength() As String
        Get
            MaxConfinementLength = _MaxConfinementLength
        End Get

        Set(ByVal Value As String)

            ' Make sure the value being set is different
            If Not (_MaxConfinementLength = Value) Then

                ' Check the Length of the incoming string
                If Value.Length > 100 Then

                    Throw New MaxLengthExceededException(Value, 100, GetTableName, MethodBase.GetCurrentMethod().Name)

                End If

                ' This is free text such as "180 DAYS". Nothing here checks that it is at
                ' least MinConfinementLength.
                ValueChanged("MaxConfinementLength", _MaxConfinementLength, Value)

                ' No problems so set the data member
                _MaxConfinementLength = Value.Trim
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent MaxConfinementLengthChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            CreateByUserID = _CreateByUserID
        End Get

        Set(ByVal Value As Int32)

            ' Make sure the value being set is different
            If Not (_CreateByUserID = Value) Then

                ' Audit fields go through the same change logging and events as data fields.
                ' Nothing in this class stamps ModifyByUserID or ModifyDate when another
                ' property changes.
                ValueChanged("CreateByUserID", _CreateByUserID, Value)

                ' No problems so set the data member
                _CreateByUserID = Value
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As System.DateTime
        Get
            CreateDate = _CreateDate
        End Get

        Set(ByVal Value As System.DateTime)

            ' Make sure the value being set is different
            If Not (_CreateDate = Value) Then

                ' DateTime equality compares ticks only and ignores Kind. A value that differs
                ' only in Kind (Local, Utc, Unspecified) is not a change and is not logged.
                ValueChanged("CreateDate", _CreateDate, Value)

                ' No problems so set the data member
                _CreateDate = Value
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property
    ''' <summary>
    ''' Starts as DateTime.MinValue. The column's getdate() default is not applied to this
    ''' field.
    ''' </summary>
    Private _CreateDate As System.DateTime

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            ModifyByUserID = _ModifyByUserID
        End Get

        Set(ByVal Value As Int32)

            ' Make sure the value being set is different
            If Not (_ModifyByUserID = Value) Then

                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)

                ' No problems so set the data member
                _ModifyByUserID = Value
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As System.DateTime
        Get
            ModifyDate = _ModifyDate
        End Get

        Set(ByVal Value As System.DateTime)

            ' Make sure the value being set is different
            If Not (_ModifyDate = Value) Then

                ' The same tick-only comparison applies here: changing only Kind is not
                ' recorded.
                ValueChanged("ModifyDate", _ModifyDate, Value)

                ' No problems so set the data member
                _ModifyDate = Value
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property
    ''' <summary>
    ''' Starts as DateTime.MinValue until it is assigned.
    ''' </summary>
    Private _ModifyDate As System.DateTime

    ''' <summary>
    ''' If the user tries to change the Drug value and this flag is not set, then we want to give them a prompt.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="If the user tries to change the Drug value and this flag is not set, then we want to give them a prompt.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DrugRelated")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("If the user tries to change the Drug value and this flag is not set, then we want to give them a prompt.")> _
    Public Overridable Property DrugRelated() As Boolean
        Get
            DrugRelated = _DrugRelated
        End Get

        Set(ByVal Value As Boolean)

            ' Make sure the value being set is different
            If Not (_DrugRelated = Value) Then

                ' Per the description, a False value means a prompt is expected when the drug
                ' value changes. This setter only stores the flag and does not prompt.
                ValueChanged("DrugRelated", _DrugRelated, Value)

                ' No problems so set the data member
                _DrugRelated = Value
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent DrugRelatedChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' If the user tries to change the Weapon value and this flag is not set, then we want to give them a prompt.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="If the user tries to change the Weapon value and this flag is not set, then we want to give them a prompt.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="WeaponsRelated")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("If the user tries to change the Weapon value and this flag is not set, then we want to give them a prompt.")> _
    Public Overridable Property WeaponsRelated() As Boolean
        Get
            WeaponsRelated = _WeaponsRelated
        End Get

        Set(ByVal Value As Boolean)

            ' Make sure the value being set is different
            If Not (_WeaponsRelated = Value) Then

                ' Per the description, a False value means a prompt is expected when the
                ' weapon value changes. This setter only stores the flag.
                ValueChanged("WeaponsRelated", _WeaponsRelated, Value)

                ' No problems so set the data member
                _WeaponsRelated = Value
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent WeaponsRelatedChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' Allows for FTA statutes are based on statute as well as court type.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Allows for FTA statutes are based on statute as well as court type.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FTAStatuteID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Allows for FTA statutes are based on statute as well as court type.")> _
    Public Overridable Property FTAStatuteID() As Int32
        Get
            FTAStatuteID = _FTAStatuteID
        End Get

        Set(ByVal Value As Int32)

            ' Make sure the value being set is different
            If Not (_FTAStatuteID = Value) Then

                ' This is expected to hold the ID of another statute record. The setter does
                ' not check that the ID exists; 0 is the starting value.
                ValueChanged("FTAStatuteID", _FTAStatuteID, Value)

                ' No problems so set the data member
                _FTAStatuteID = Value
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent FTAStatuteIDChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

    ''' <summary>
    ''' Bond amount to be used for a failure to appear on this statute.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Bond amount to be used for a failure to appear on this statute.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="FTABondAmount")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Bond amount to be used for a failure to appear on this statute.")> _
    Public Overridable Property FTABondAmount() As Decimal
        Get
            FTABondAmount = _FTABondAmount
        End Get

        Set(ByVal Value As Decimal)

            ' Make sure the value being set is different
            If Not (_FTABondAmount = Value) Then

                ' Like the other money fields, this accepts any Decimal, and a change of scale
                ' alone is not a change.
                ValueChanged("FTABondAmount", _FTABondAmount, Value)

                ' No problems so set the data member
                _FTABondAmount = Value
                ' Now set the property as changed -
                If Not _bSuppressDirty Then

                    RaiseEvent FTABondAmountChanged(Me, EventArgs.Empty)

                End If

            End If

        End Set

    End Property

#End Region ' Properties

End Class
