Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes

'**************************************************************************************
'* Statute item business object.
'* Stores statute information including state statutes and municipal ordinances.
'**************************************************************************************
Partial Public MustInherit Class cBaseStatute
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

    ''' <summary>
    ''' Event fired when the value in the "CourtID" property changes.
    ''' </summary>
    ''' <param name="sender">The object firing the event.</param>
    ''' <remarks>
    ''' For the sender to be of the proper type, it must be cast.
    ''' </remarks>
    <Description("Event fired when the value in the ""CourtID"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CourtIDChanged As System.EventHandler

    ''' <summary>
    ''' Primary key/identity field for tblStatute.
    ''' </summary>
    ''' <value>a value of type int</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(False, System.Data.DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblStatute.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StatuteID")> _
    <Category("Database Fields")> _
    <Description("Primary key/identity field for tblStatute.")> _
    Public Overridable Property StatuteID() As Int32
        Get
            Return _StatuteID
        End Get
        Set(ByVal Value As Int32)
            ' Every setter in this class keeps the same order: compare, validate, record with
            ' ValueChanged, store, then raise the event. Assigning the value already held does
            ' nothing, so ValueChanged and the event run only when the value differs. No range
            ' check is made on the key; 0 and negative numbers are accepted.
            If _StatuteID <> Value Then
                ' ValueChanged runs before the field is assigned, so _StatuteID still holds the
                ' old value here. Moving this call below the assignment would pass the new value
                ' as both the old and the new value.
                ValueChanged("StatuteID", _StatuteID, Value)
                _StatuteID = Value
                ' _bSuppressDirty gates only the event. ValueChanged above has already run either
                ' way. The event is raised after the assignment, so a handler reading StatuteID
                ' sees the new key.
                If Not _bSuppressDirty Then RaiseEvent StatuteIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'StatuteID

    ''' <summary>
    ''' User defined code to identify the statute.
    ''' </summary>
    ''' <value>a string, 50 characters or less</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="User defined code to identify the statute.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UserDefinedCode")> _
    <Category("Database Fields")> _
    <Description("User defined code to identify the statute.")> _
    Public Overridable Property UserDefinedCode() As String
        Get
            ' Holds the trimmed form made by the setter, so it can differ from the text a caller
            ' last assigned.
            Return _UserDefinedCode
        End Get
        Set(ByVal Value As String)
            ' VB's <> on strings treats Nothing and "" as equal, so assigning "" over Nothing, or
            ' Nothing over "", is a no-op. The comparison uses the untrimmed input. With "ABC"
            ' stored, assigning "ABC " counts as a change and runs ValueChanged and the event, yet
            ' the field stays "ABC".
            If _UserDefinedCode <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' Length is checked before trimming, against the same 50 as MaxLength in the
                ' DBColumn attribute, so keep the two in step. A value of 48 characters plus 3
                ' trailing spaces is 51 long and throws here, even though it would be stored as
                ' 48. Inside a setter, GetCurrentMethod.Name returns "set_UserDefinedCode".
                ' Because the throw comes first, the field and the change record are left as they
                ' were.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' The new value recorded is the one passed in, before Trim, so it can carry spaces
                ' that the stored field does not.
                ValueChanged("UserDefinedCode", _UserDefinedCode, Value)
                ' Leading and trailing whitespace is removed, so "  12A " is stored as "12A".
                ' Inner spaces are kept.
                _UserDefinedCode = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent UserDefinedCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'UserDefinedCode

    ''' <summary>
    ''' Statute number combining chapter, section, and subsection.  This value will be used for display purposes.
    ''' </summary>
    ''' <value>a string, 255 characters or less</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Statute number combining chapter, section, and subsection.  This value will be used for display purposes.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StatuteNumber")> _
    <Category("Database Fields")> _
    <Description("Statute number combining chapter, section, and subsection.  This value will be used for display purposes.")> _
    Public Overridable Property StatuteNumber() As String
        Get
            Return _StatuteNumber
        End Get
        Set(ByVal Value As String)
            ' Same rules as UserDefinedCode. The comparison is against the untrimmed input, and
            ' Nothing matches "".
            If _StatuteNumber <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' The limit of 255 matches MaxLength in the attribute. It is measured before
                ' trimming, so trailing spaces count against it.
                If Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("StatuteNumber", _StatuteNumber, Value)
                _StatuteNumber = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent StatuteNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'StatuteNumber

    ''' <summary>
    ''' OBTS Data Element:  Charge Description (pg 58, 76, 97)  Export should truncate to 46 characters.
    ''' </summary>
    ''' <value>a string, 255 characters or less</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Charge Description (pg 58, 76, 97)  Export should truncate to 46 characters.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="StatuteShortDescription")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Element:  Charge Description (pg 58, 76, 97)  Export should truncate to 46 characters.")> _
    Public Overridable Property StatuteShortDescription() As String
        Get
            Return _StatuteShortDescription
        End Get
        Set(ByVal Value As String)
            ' Same compare-then-check order as the other text setters. Nothing and "" are treated
            ' as equal.
            If _StatuteShortDescription <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' The 255 limit is the column size, not the 46-character export length named in
                ' the description. Nothing in this setter cuts the text to 46 characters.
                If Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("StatuteShortDescription", _StatuteShortDescription, Value)
                _StatuteShortDescription = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent StatuteShortDescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'StatuteShortDescription

    ''' <summary>
    ''' Long description of the statute.
    ''' </summary>
    ''' <value>a string of unlimited length</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Long description of the statute.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StatuteLongDescription")> _
    <Category("Database Fields")> _
    <Description("Long description of the statute.")> _
    Public Overridable Property StatuteLongDescription() As String
        Get
            Return _StatuteLongDescription
        End Get
        Set(ByVal Value As String)
            ' This text setter has no length check because MaxLength is -1 for this column.
            If _StatuteLongDescription <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ValueChanged("StatuteLongDescription", _StatuteLongDescription, Value)
                _StatuteLongDescription = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent StatuteLongDescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'StatuteLongDescription

    ''' <summary>
    ''' Indicates if statute is active.
    ''' </summary>
    ''' <value>a value of type bit</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Indicates if statute is active.", MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="Active")> _
    <Category("Database Fields")> _
    <Description("Indicates if statute is active.")> _
    Public Overridable Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal Value As Boolean)
            ' Only a flip between True and False counts as a change. The column default of 1 comes
            ' from the attribute and is not applied by this setter.
            If _Active <> Value Then
                ValueChanged("Active", _Active, Value)
                _Active = Value
                If Not _bSuppressDirty Then RaiseEvent ActiveChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'Active

    ''' <summary>
    ''' OBTS Data Element:  Level of the Charge (pg 44, 62, 83)  F = Felony, M = Misdemeanor, I = Infraction, C = County, L = Municipal (local)
    ''' </summary>
    ''' <value>a string, 50 characters or less</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Level of the Charge (pg 44, 62, 83)  F = Felony, M = Misdemeanor, I = Infraction, C = County, L = Municipal (local)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="ChargeLevel")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Element:  Level of the Charge (pg 44, 62, 83)  F = Felony, M = Misdemeanor, I = Infraction, C = County, L = Municipal (local)")> _
    Public Overridable Property ChargeLevel() As String
        Get
            Return _ChargeLevel
        End Get
        Set(ByVal Value As String)
            ' The value is not checked against the letter codes in the description. Any text up to
            ' 50 characters is accepted, and its case is kept as given.
            If _ChargeLevel <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("ChargeLevel", _ChargeLevel, Value)
                ' Trimming means a code entered as " F" is stored as "F", while ValueChanged above
                ' received " F".
                _ChargeLevel = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ChargeLevelChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'ChargeLevel

    ''' <summary>
    ''' OBTS Data Element:  Degree of the Charge (pg 45,63, 84)  C = Capital, L = Life, P = First Degree, punishable by life, F = First Degree, S = Second Degree, T = Third Degree, N = N/A
    ''' </summary>
    ''' <value>a string, 50 characters or less</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Degree of the Charge (pg 45,63, 84)  C = Capital, L = Life, P = First Degree, punishable by life, F = First Degree, S = Second Degree, T = Third Degree, N = N/A", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="ChargeDegree")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Element:  Degree of the Charge (pg 45,63, 84)  C = Capital, L = Life, P = First Degree, punishable by life, F = First Degree, S = Second Degree, T = Third Degree, N = N/A")> _
    Public Overridable Property ChargeDegree() As String
        Get
            Return _ChargeDegree
        End Get
        Set(ByVal Value As String)
            ' As with ChargeLevel, the letter codes are not enforced here. Only length is checked,
            ' and it is checked before trimming.
            If _ChargeDegree <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("ChargeDegree", _ChargeDegree, Value)
                _ChargeDegree = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ChargeDegreeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'ChargeDegree

    ''' <summary>
    ''' OBTS Data Element:  General Offense Character (pg 46,64, 85)  L - Conspiracy to Attempt, M - Accessory to Attempt, Q - Principal to Attempt, A - Attempt, B - Assault, C - Conspiracy, F - Facilitate, P - Principal, S - Solicitation, T - Threat, X - Aid and Abet, Y - Accessory Before the Fact, Z - Accessory After the Fact, Z - N/A
    ''' </summary>
    ''' <value>a string, 50 characters or less</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  General Offense Character (pg 46,64, 85)  L - Conspiracy to Attempt, M - Accessory to Attempt, Q - Principal to Attempt, A - Attempt, B - Assault, C - Conspiracy, F - Facilitate, P - Principal, S - Solicitation, T - Threat, X - Aid and Abet, Y - Accessory Before the Fact, Z - Accessory After the Fact, Z - N/A", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="GeneralOffenseCharacter")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Element:  General Offense Character (pg 46,64, 85)  L - Conspiracy to Attempt, M - Accessory to Attempt, Q - Principal to Attempt, A - Attempt, B - Assault, C - Conspiracy, F - Facilitate, P - Principal, S - Solicitation, T - Threat, X - Aid and Abet, Y - Accessory Before the Fact, Z - Accessory After the Fact, Z - N/A")> _
    Public Overridable Property GeneralOffenseCharacter() As String
        Get
            Return _GeneralOffenseCharacter
        End Get
        Set(ByVal Value As String)
            ' Any text up to 50 characters is accepted, whatever letters the description lists.
            If _GeneralOffenseCharacter <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("GeneralOffenseCharacter", _GeneralOffenseCharacter, Value)
                _GeneralOffenseCharacter = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent GeneralOffenseCharacterChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'GeneralOffenseCharacter

    ''' <summary>
    ''' OBTS Data Element:  Florida Statute Violation Number (pg 48, 66, 87)
    ''' </summary>
    ''' <value>a string, 50 characters or less</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Florida Statute Violation Number (pg 48, 66, 87)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="Chapter")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Element:  Florida Statute Violation Number (pg 48, 66, 87)")> _
    Public Overridable Property Chapter() As String
        Get
            Return _Chapter
        End Get
        Set(ByVal Value As String)
            ' Chapter, Section and Subsection are set on their own. StatuteNumber is not rebuilt
            ' from them here, so changing one leaves StatuteNumber as it was.
            If _Chapter <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' The limit of 50 applies to the untrimmed input, the same as for the other text
                ' fields.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Chapter", _Chapter, Value)
                _Chapter = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ChapterChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'Chapter

    ''' <summary>
    ''' OBTS Data Element:  Florida Statute Violation Number (pg 48, 66, 87)
    ''' </summary>
    ''' <value>a string, 50 characters or less</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Florida Statute Violation Number (pg 48, 66, 87)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="Section")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Element:  Florida Statute Violation Number (pg 48, 66, 87)")> _
    Public Overridable Property Section() As String
        Get
            Return _Section
        End Get
        Set(ByVal Value As String)
            ' Independent of Chapter and Subsection. No combined value is updated when this
            ' changes.
            If _Section <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Section", _Section, Value)
                _Section = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent SectionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'Section

    ''' <summary>
    ''' OBTS Data Element:  Florida Statute Violation Number (pg 48, 66, 87)
    ''' </summary>
    ''' <value>a string, 50 characters or less</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Florida Statute Violation Number (pg 48, 66, 87)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="Subsection")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Element:  Florida Statute Violation Number (pg 48, 66, 87)")> _
    Public Overridable Property Subsection() As String
        Get
            Return _Subsection
        End Get
        Set(ByVal Value As String)
            ' Independent of Chapter and Section. No combined value is updated when this changes.
            If _Subsection <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Subsection", _Subsection, Value)
                _Subsection = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent SubsectionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'Subsection

    ''' <summary>
    ''' Local ordinance number associated with the statute record.
    ''' </summary>
    ''' <value>a string, 50 characters or less</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Local ordinance number associated with the statute record.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OrdinanceNumber")> _
    <Category("Database Fields")> _
    <Description("Local ordinance number associated with the statute record.")> _
    Public Overridable Property OrdinanceNumber() As String
        Get
            Return _OrdinanceNumber
        End Get
        Set(ByVal Value As String)
            ' No check ties this to StateStatute. An ordinance number can be set whichever way
            ' that flag is.
            If _OrdinanceNumber <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("OrdinanceNumber", _OrdinanceNumber, Value)
                _OrdinanceNumber = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent OrdinanceNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'OrdinanceNumber

    ''' <summary>
    ''' State code associated with the statute.
    ''' </summary>
    ''' <value>a string, 50 characters or less</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="State code associated with the statute.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StateCode")> _
    <Category("Database Fields")> _
    <Description("State code associated with the statute.")> _
    Public Overridable Property StateCode() As String
        Get
            Return _StateCode
        End Get
        Set(ByVal Value As String)
            ' Any text up to 50 characters is accepted. No lookup against a list of states is made
            ' here.
            If _StateCode <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("StateCode", _StateCode, Value)
                _StateCode = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent StateCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'StateCode

    ''' <summary>
    ''' OBTS Data Element:  Offense Activity (pg 49,67, 88)  V = Domestic Violence, G - = Gang Related, F = Forgery, O = Counterfeit, A = Fraud, Z = Embezzlement, X = Stolen Property, T = Traffic, R = Smuggle, P = Possess, S = Selling Controlled Substance, B = Buying Controlled Substance, D = Deliver, E = Using a Controlled Substance, K = Dispense/Distribute, M = Manufacture/Produce/Cultivate, N = N/A
    ''' </summary>
    ''' <value>a string, 50 characters or less</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Offense Activity (pg 49,67, 88)  V = Domestic Violence, G - = Gang Related, F = Forgery, O = Counterfeit, A = Fraud, Z = Embezzlement, X = Stolen Property, T = Traffic, R = Smuggle, P = Possess, S = Selling Controlled Substance, B = Buying Controlled Substance, D = Deliver, E = Using a Controlled Substance, K = Dispense/Distribute, M = Manufacture/Produce/Cultivate, N = N/A", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="OffenseActivity")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Element:  Offense Activity (pg 49,67, 88)  V = Domestic Violence, G - = Gang Related, F = Forgery, O = Counterfeit, A = Fraud, Z = Embezzlement, X = Stolen Property, T = Traffic, R = Smuggle, P = Possess, S = Selling Controlled Substance, B = Buying Controlled Substance, D = Deliver, E = Using a Controlled Substance, K = Dispense/Distribute, M = Manufacture/Produce/Cultivate, N = N/A")> _
    Public Overridable Property OffenseActivity() As String
        Get
            Return _OffenseActivity
        End Get
        Set(ByVal Value As String)
            ' The letter codes in the description are not enforced. Length is the only check.
            If _OffenseActivity <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("OffenseActivity", _OffenseActivity, Value)
                _OffenseActivity = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent OffenseActivityChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'OffenseActivity

    ''' <summary>
    ''' OBTS Data Element:  Charge Code (pg 53,71, 92)
    ''' </summary>
    ''' <value>a string, 50 characters or less</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Charge Code (pg 53,71, 92)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="ChargeCode")> _
    <Category("Database Fields")> _
    <Description("OBTS Data Element:  Charge Code (pg 53,71, 92)")> _
    Public Overridable Property ChargeCode() As String
        Get
            Return _ChargeCode
        End Get
        Set(ByVal Value As String)
            ' Same rules as the other text setters: the length check comes before trimming, and
            ' Nothing is treated as equal to "".
            If _ChargeCode <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("ChargeCode", _ChargeCode, Value)
                _ChargeCode = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ChargeCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'ChargeCode

    ''' <summary>
    ''' Violation code required by TCATs export.  3 digits.  Comes from DHSMV's Appendix C.
    ''' </summary>
    ''' <value>a string, 50 characters or less</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Violation code required by TCATs export.  3 digits.  Comes from DHSMV's Appendix C.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationCode")> _
    <Category("Database Fields")> _
    <Description("Violation code required by TCATs export.  3 digits.  Comes from DHSMV's Appendix C.")> _
    Public Overridable Property ViolationCode() As String
        Get
            Return _ViolationCode
        End Get
        Set(ByVal Value As String)
            ' The description calls for 3 digits, but this setter accepts any text up to 50
            ' characters, including non-digits. "7" and "0007" are both stored as given, apart
            ' from trimming.
            If _ViolationCode <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("ViolationCode", _ViolationCode, Value)
                _ViolationCode = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ViolationCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'ViolationCode

    ''' <summary>
    ''' Indicates if this is a state statute.
    ''' </summary>
    ''' <value>a value of type bit</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this is a state statute.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="StateStatute")> _
    <Category("Database Fields")> _
    <Description("Indicates if this is a state statute.")> _
    Public Overridable Property StateStatute() As Boolean
        Get
            Return _StateStatute
        End Get
        Set(ByVal Value As Boolean)
            ' Only a flip counts as a change. The column default of 0 comes from the attribute,
            ' not from this setter.
            If _StateStatute <> Value Then
                ValueChanged("StateStatute", _StateStatute, Value)
                _StateStatute = Value
                If Not _bSuppressDirty Then RaiseEvent StateStatuteChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'StateStatute

    ''' <summary>
    ''' Indicates that a Citation is required for this Statute in the Charge
    ''' </summary>
    ''' <value>a value of type bit</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Indicates that a Citation is required for this Statute in the Charge", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="CitationRequired")> _
    <Category("Database Fields")> _
    <Description("Indicates that a Citation is required for this Statute in the Charge")> _
    Public Overridable Property CitationRequired() As Boolean
        Get
            Return _CitationRequired
        End Get
        Set(ByVal Value As Boolean)
            ' This setter leaves TemplateID as it is when the flag changes. Setting this to False
            ' does not reset TemplateID to 0.
            If _CitationRequired <> Value Then
                ValueChanged("CitationRequired", _CitationRequired, Value)
                _CitationRequired = Value
                If Not _bSuppressDirty Then RaiseEvent CitationRequiredChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'CitationRequired

    ''' <summary>
    ''' ID from tblTemplate.  The template to use for this citation statute.  0 if no citation required.
    ''' </summary>
    ''' <value>a value of type int</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="ID from tblTemplate.  The template to use for this citation statute.  0 if no citation required.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="TemplateID")> _
    <Category("Database Fields")> _
    <Description("ID from tblTemplate.  The template to use for this citation statute.  0 if no citation required.")> _
    Public Overridable Property TemplateID() As Int32
        Get
            Return _TemplateID
        End Get
        Set(ByVal Value As Int32)
            ' Per the description, 0 means no template. Any Int32 is accepted, and no lookup
            ' against tblTemplate is made here.
            If _TemplateID <> Value Then
                ValueChanged("TemplateID", _TemplateID, Value)
                _TemplateID = Value
                If Not _bSuppressDirty Then RaiseEvent TemplateIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'TemplateID

    ''' <summary>
    ''' Default Court Type for this Charge
    ''' </summary>
    ''' <value>a value of type int</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Default Court Type for this Charge", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DefaultCourtTypeID")> _
    <Category("Database Fields")> _
    <Description("Default Court Type for this Charge")> _
    Public Overridable Property DefaultCourtTypeID() As Int32
        Get
            Return _DefaultCourtTypeID
        End Get
        Set(ByVal Value As Int32)
            ' Any Int32 is accepted. 0 matches the column default in the attribute.
            If _DefaultCourtTypeID <> Value Then
                ValueChanged("DefaultCourtTypeID", _DefaultCourtTypeID, Value)
                _DefaultCourtTypeID = Value
                If Not _bSuppressDirty Then RaiseEvent DefaultCourtTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'DefaultCourtTypeID

    ''' <summary>
    ''' Default Case Type for this Charge
    ''' </summary>
    ''' <value>a value of type int</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Default Case Type for this Charge", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DefaultCaseTypeID")> _
    <Category("Database Fields")> _
    <Description("Default Case Type for this Charge")> _
    Public Overridable Property DefaultCaseTypeID() As Int32
        Get
            Return _DefaultCaseTypeID
        End Get
        Set(ByVal Value As Int32)
            ' Any Int32 is accepted. 0 matches the column default in the attribute. This setter
            ' does not relate the value to DefaultCourtTypeID.
            If _DefaultCaseTypeID <> Value Then
                ValueChanged("DefaultCaseTypeID", _DefaultCaseTypeID, Value)
                _DefaultCaseTypeID = Value
                If Not _bSuppressDirty Then RaiseEvent DefaultCaseTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'DefaultCaseTypeID

    ''' <summary>
    ''' Minimum fine amount allowed for the statute.
    ''' </summary>
    ''' <value>a value of type money</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.Currency, PrimaryKey:=False, Description:="Minimum fine amount allowed for the statute.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="MinFineAmount")> _
    <Category("Database Fields")> _
    <Description("Minimum fine amount allowed for the statute.")> _
    Public Overridable Property MinFineAmount() As Decimal
        Get
            Return _MinFineAmount
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal <> compares value, not scale. With 50 stored, assigning 50.00 is not a
            ' change, so the field keeps its old scale and no event fires. No rounding is applied
            ' here, so 10.12345 is stored as given. This setter does not compare against
            ' MaxFineAmount, and negative amounts are accepted.
            If _MinFineAmount <> Value Then
                ValueChanged("MinFineAmount", _MinFineAmount, Value)
                _MinFineAmount = Value
                If Not _bSuppressDirty Then RaiseEvent MinFineAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'MinFineAmount

    ''' <summary>
    ''' Maximum fine amount allowed for the statute.
    ''' </summary>
    ''' <value>a value of type money</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.Currency, PrimaryKey:=False, Description:="Maximum fine amount allowed for the statute.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="MaxFineAmount")> _
    <Category("Database Fields")> _
    <Description("Maximum fine amount allowed for the statute.")> _
    Public Overridable Property MaxFineAmount() As Decimal
        Get
            Return _MaxFineAmount
        End Get
        Set(ByVal Value As Decimal)
            ' This setter does not compare against MinFineAmount, so a maximum below the minimum
            ' is accepted here. Equal values with a different scale, such as 100 and 100.00, count
            ' as no change.
            If _MaxFineAmount <> Value Then
                ValueChanged("MaxFineAmount", _MaxFineAmount, Value)
                _MaxFineAmount = Value
                If Not _bSuppressDirty Then RaiseEvent MaxFineAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'MaxFineAmount

    ''' <summary>
    ''' Possible discretionary fine amount that can be assessed for this charge.
    ''' </summary>
    ''' <value>a value of type money</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.Currency, PrimaryKey:=False, Description:="Possible discretionary fine amount that can be assessed for this charge.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="DiscretionaryFineAmount")> _
    <Category("Database Fields")> _
    <Description("Possible discretionary fine amount that can be assessed for this charge.")> _
    Public Overridable Property DiscretionaryFineAmount() As Decimal
        Get
            Return _DiscretionaryFineAmount
        End Get
        Set(ByVal Value As Decimal)
            ' Any Decimal is accepted, including 0 and negative amounts. No relation to the
            ' minimum or maximum fine is checked.
            If _DiscretionaryFineAmount <> Value Then
                ValueChanged("DiscretionaryFineAmount", _DiscretionaryFineAmount, Value)
                _DiscretionaryFineAmount = Value
                If Not _bSuppressDirty Then RaiseEvent DiscretionaryFineAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'DiscretionaryFineAmount

    ''' <summary>
    ''' Minimum court cost allowed for the statute.
    ''' </summary>
    ''' <value>a value of type money</value>
    ''' <remarks>Event will fire when the property value is set to a new value.</remarks>
    <DBColumn(True, System.Data.DbType.Currency, PrimaryKey:=False, Description:="Minimum court cost allowed for the statute.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="MinCourtCost")> _
    <Category("Database Fields")> _
    <Description("Minimum court cost allowed for the statute.")> _
    Public Overridable Property MinCourtCost() As Decimal
        Get
            Return _MinCourtCost
        End Get
        Set(ByVal Value As Decimal)
            ' Any Decimal is accepted, including negative amounts. 0 matches the column default in
            ' the attribute. A value equal to the stored one with a different scale, such as 25
            ' and 25.0, does not count as a change.
            If _MinCourtCost <> Value Then
                ValueChanged("MinCourtCost", _MinCourtCost, Value)
                _MinCourtCost = Value
                If Not _bSuppressDirty Then RaiseEvent MinCourtCostChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property 'MinCourtCost

End Class 'cBaseStatute
