Imports System.Reflection
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports ElvaRo

Partial Public MustInherit Class cBaseCaseChargeRecommendation
    Inherits FENRIZABaseClassItem

#Region " Custom Fields defined in the Data Table."

#Region " Party ID that last modified this record.:ModifyByUserID Property "

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = ModifyByUserID
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, MaxLength:=4, DefaultValue:="((0))", ColumnName:="ModifyByUserID", NativeType:="int", OBTS:=False, Description:="Party ID that last modified this record.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(value As Integer)
            ' The early exit keeps an unchanged assignment from reaching ValueChanged or
            ' raising ModifyByUserIDChanged, so loading the same ID again passes nothing on.
            ' There is no range check: zero and negative IDs are stored as given.
            If _ModifyByUserID = value Then Exit Property
            ' ValueChanged runs while the field still holds the old value and is given both
            ' values. Moving it below the assignment would still pass the right arguments, but
            ' any code it reaches that reads the property would see the new value instead of
            ' the old.
            ValueChanged("ModifyByUserID", _ModifyByUserID, value)
            ' Integers are stored as passed; unlike the string fields nothing is trimmed or
            ' length-checked.
            _ModifyByUserID = value
            ' _bSuppressDirty only silences the event. ValueChanged has already run and the
            ' field is already set, so a suppressed assignment is still passed to
            ' ValueChanged.
            If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " The last date/time this record was modified.:ModifyDate Property "

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = ModifyDate
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, MaxLength:=8, DefaultValue:="(getdate())", ColumnName:="ModifyDate", NativeType:="datetime", OBTS:=False, Description:="The last date/time this record was modified.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(value As Date)
            ' Date equality compares ticks only, so the same moment with a different
            ' DateTimeKind counts as unchanged and exits here. A Date cannot hold Nothing;
            ' assigning Nothing stores Date.MinValue, which is compared and kept like any
            ' other date.
            If _ModifyDate = value Then Exit Property
            ' Called before the assignment, so a thrown exception from ValueChanged leaves
            ' ModifyDate at its old value and raises no event.
            ValueChanged("ModifyDate", _ModifyDate, value)
            _ModifyDate = value
            ' Listeners run after the new date is stored, so a handler reading ModifyDate sees
            ' the new value.
            If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " comma delimited list of probation codes from the appropriate lookupgroup:ProbationConditions Property "

    ''' <summary>
    ''' comma delimited list of probation codes from the appropriate lookupgroup
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = ProbationConditions
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=500, DefaultValue:="", ColumnName:="ProbationConditions", NativeType:="varchar", OBTS:=False, Description:="comma delimited list of probation codes from the appropriate lookupgroup")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("comma delimited list of probation codes from the appropriate lookupgroup")> _
    Public Overridable Property ProbationConditions() As String
        Get
            Return _ProbationConditions
        End Get
        Set(value As String)
            ' VB string equality treats Nothing and an empty string as equal, so assigning
            ' Nothing over an empty value exits here. Nothing over non-empty text passes this
            ' check and is stored as an empty string. The
            ' untrimmed value is compared with the stored, trimmed one: "A,B " over a stored
            ' "A,B" counts as a change.
            If _ProbationConditions = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' The limit applies to the untrimmed length and is checked before ValueChanged, so
            ' a rejected value leaves the field as it was and is never passed to ValueChanged.
            ' Example: 495 characters plus 10 trailing spaces is 505 and throws, although the
            ' trimmed text would fit. In a setter, MethodBase.GetCurrentMethod().Name yields
            ' "set_ProbationConditions", not the bare property name.
            If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
            ' ValueChanged receives the raw value while the field keeps the trimmed one, so
            ' for "A,B " it is given text the property will never return.
            ValueChanged("ProbationConditions", _ProbationConditions, value)
            ' An all-space value is stored as an empty string. The list is kept as one string;
            ' codes are not split, deduplicated or checked against the lookup group here. The
            ' 500 in the check and the MaxLength in the attribute have to stay equal to the
            ' column width.
            _ProbationConditions = value.Trim
            ' Raised only after the trimmed value is stored, so handlers read the stored form.
            If Not _bSuppressDirty Then RaiseEvent ProbationConditionsChanged(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Plea:CourtFinalPlea Property "

    ''' <summary>
    ''' Plea
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = CourtFinalPlea
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, DefaultValue:="", ColumnName:="CourtFinalPlea", NativeType:="varchar", OBTS:=False, Description:="Plea")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Plea")> _
    Public Overridable Property CourtFinalPlea() As String
        Get
            Return _CourtFinalPlea
        End Get
        Set(value As String)
            ' Same Nothing rule as the other string setters: Nothing equals an empty plea and
            ' exits, while Nothing over a set plea clears it to an empty string.
            If _CourtFinalPlea = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' The 50 mirrors MaxLength in the DBColumn attribute. Spaces count: 48 characters
            ' wrapped in two spaces on each side is 52 and throws.
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
            ValueChanged("CourtFinalPlea", _CourtFinalPlea, value)
            ' Stored trimmed, so "  X " reads back as "X".
            _CourtFinalPlea = value.Trim
            If Not _bSuppressDirty Then RaiseEvent CourtFinalPleaChanged(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Confinement start date:ConfinementStartDate Property "

    ''' <summary>
    ''' Confinement start date
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = ConfinementStartDate
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, MaxLength:=8, DefaultValue:="", ColumnName:="ConfinementStartDate", NativeType:="datetime", OBTS:=False, Description:="Confinement start date")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Confinement start date")> _
    Public Overridable Property ConfinementStartDate() As Date
        Get
            Return _ConfinementStartDate
        End Get
        Set(value As Date)
            ' No check ties this date to MandateDate or the probation dates; any Date,
            ' including Date.MinValue, is accepted.
            If _ConfinementStartDate = value Then Exit Property
            ' Old value is passed before the field changes, as in every setter of this class.
            ValueChanged("ConfinementStartDate", _ConfinementStartDate, value)
            _ConfinementStartDate = value
            ' Raised after the store, so a handler comparing dates sees the new start date.
            If Not _bSuppressDirty Then RaiseEvent ConfinementStartDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " mandate date:MandateDate Property "

    ''' <summary>
    ''' mandate date
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = MandateDate
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, MaxLength:=8, DefaultValue:="", ColumnName:="MandateDate", NativeType:="datetime", OBTS:=False, Description:="mandate date")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("mandate date")> _
    Public Overridable Property MandateDate() As Date
        Get
            Return _MandateDate
        End Get
        Set(value As Date)
            ' Same tick-based comparison as the other date setters; only a different instant
            ' counts as a change.
            If _MandateDate = value Then Exit Property
            ValueChanged("MandateDate", _MandateDate, value)
            ' Nothing here checks the datetime column range, which starts in 1753; an earlier
            ' Date such as Date.MinValue is stored on the object unchanged.
            _MandateDate = value
            If Not _bSuppressDirty Then RaiseEvent MandateDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " The probation start date for this charge recommendation.:ProbationStartDate Property "

    ''' <summary>
    ''' The probation start date for this charge recommendation.
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = ProbationStartDate
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, MaxLength:=8, DefaultValue:="", ColumnName:="ProbationStartDate", NativeType:="datetime", OBTS:=False, Description:="The probation start date for this charge recommendation.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The probation start date for this charge recommendation.")> _
    Public Overridable Property ProbationStartDate() As Date
        Get
            Return _ProbationStartDate
        End Get
        Set(value As Date)
            ' No check keeps ProbationStartDate before ProbationEndDate. Each setter compares
            ' only its own field, so the two may be set in either order and may cross.
            If _ProbationStartDate = value Then Exit Property
            ValueChanged("ProbationStartDate", _ProbationStartDate, value)
            ' The start date does not move or clear ProbationEndDate or ProbationConditions.
            _ProbationStartDate = value
            If Not _bSuppressDirty Then RaiseEvent ProbationStartDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " The probation end date for this charge recommendation.:ProbationEndDate Property "

    ''' <summary>
    ''' The probation end date for this charge recommendation.
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = ProbationEndDate
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, MaxLength:=8, DefaultValue:="", ColumnName:="ProbationEndDate", NativeType:="datetime", OBTS:=False, Description:="The probation end date for this charge recommendation.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The probation end date for this charge recommendation.")> _
    Public Overridable Property ProbationEndDate() As Date
        Get
            Return _ProbationEndDate
        End Get
        Set(value As Date)
            ' An end date earlier than ProbationStartDate is accepted; neither setter reads
            ' the other.
            If _ProbationEndDate = value Then Exit Property
            ValueChanged("ProbationEndDate", _ProbationEndDate, value)
            _ProbationEndDate = value
            ' Handlers that check the probation span must read both dates themselves; only
            ' this field has changed when the event fires.
            If Not _bSuppressDirty Then RaiseEvent ProbationEndDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " The date of the deferment:ProsecutorDefermentDate Property "

    ''' <summary>
    ''' The date of the deferment
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = ProsecutorDefermentDate
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, MaxLength:=8, DefaultValue:="", ColumnName:="ProsecutorDefermentDate", NativeType:="datetime", OBTS:=False, Description:="The date of the deferment")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The date of the deferment")> _
    Public Overridable Property ProsecutorDefermentDate() As Date
        Get
            Return _ProsecutorDefermentDate
        End Get
        Set(value As Date)
            ' ProsecutorDefermentDate and ProsecutorDefermentEndDate are independent: an end
            ' date before the deferment date is accepted.
            If _ProsecutorDefermentDate = value Then Exit Property
            ValueChanged("ProsecutorDefermentDate", _ProsecutorDefermentDate, value)
            _ProsecutorDefermentDate = value
            ' Suppressed assignments still change the date but raise no event, so listeners
            ' can miss a change made while _bSuppressDirty is set.
            If Not _bSuppressDirty Then RaiseEvent ProsecutorDefermentDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Date the defendant completed the prosecutor deferment program.:ProsecutorDefermentEndDate Property "

    ''' <summary>
    ''' Date the defendant completed the prosecutor deferment program.
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = ProsecutorDefermentEndDate
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, MaxLength:=8, DefaultValue:="", ColumnName:="ProsecutorDefermentEndDate", NativeType:="datetime", OBTS:=False, Description:="Date the defendant completed the prosecutor deferment program.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Date the defendant completed the prosecutor deferment program.")> _
    Public Overridable Property ProsecutorDefermentEndDate() As Date
        Get
            Return _ProsecutorDefermentEndDate
        End Get
        Set(value As Date)
            ' Setting the end date does not change ProsecutorDefermentStatus; the two are kept
            ' in step by callers, not here.
            If _ProsecutorDefermentEndDate = value Then Exit Property
            ValueChanged("ProsecutorDefermentEndDate", _ProsecutorDefermentEndDate, value)
            _ProsecutorDefermentEndDate = value
            If Not _bSuppressDirty Then RaiseEvent ProsecutorDefermentEndDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " The code for the deferment type from tblLookup.LookupGroup = 'DefermentType':ProsecutorDefermentType Property "

    ''' <summary>
    ''' The code for the deferment type from tblLookup.LookupGroup = 'DefermentType'
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = ProsecutorDefermentType
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, DefaultValue:="", ColumnName:="ProsecutorDefermentType", NativeType:="varchar", OBTS:=False, Description:="The code for the deferment type from tblLookup.LookupGroup = 'DefermentType'")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The code for the deferment type from tblLookup.LookupGroup = 'DefermentType'")> _
    Public Overridable Property ProsecutorDefermentType() As String
        Get
            Return _ProsecutorDefermentType
        End Get
        Set(value As String)
            ' Nothing over a set type clears it to an empty string; Nothing over an
            ' empty type exits.
            If _ProsecutorDefermentType = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' Any text up to 50 characters passes; the code is not checked against the
            ' DefermentType lookup group here.
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
            ValueChanged("ProsecutorDefermentType", _ProsecutorDefermentType, value)
            ' Codes are stored trimmed, so " X" and "X" end up equal in the field although the
            ' first still counts as a change above.
            _ProsecutorDefermentType = value.Trim
            If Not _bSuppressDirty Then RaiseEvent ProsecutorDefermentTypeChanged(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Defendant's status in the prosecutor deferment program.:ProsecutorDefermentStatus Property "

    ''' <summary>
    ''' Defendant's status in the prosecutor deferment program.
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = ProsecutorDefermentStatus
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, DefaultValue:="", ColumnName:="ProsecutorDefermentStatus", NativeType:="varchar", OBTS:=False, Description:="Defendant's status in the prosecutor deferment program.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Defendant's status in the prosecutor deferment program.")> _
    Public Overridable Property ProsecutorDefermentStatus() As String
        Get
            Return _ProsecutorDefermentStatus
        End Get
        Set(value As String)
            ' The untrimmed value is compared, so re-assigning a status with trailing spaces
            ' is seen as a change even though the stored value stays the same.
            If _ProsecutorDefermentStatus = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' 50 characters, counted before trimming, the same as the other status and code
            ' fields.
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
            ValueChanged("ProsecutorDefermentStatus", _ProsecutorDefermentStatus, value)
            ' Stored trimmed; the status is free text as far as this setter is concerned.
            _ProsecutorDefermentStatus = value.Trim
            If Not _bSuppressDirty Then RaiseEvent ProsecutorDefermentStatusChanged(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Accept Recommended TextField #1 Max Limit of 500:TextField1 Property "

    ''' <summary>
    ''' Accept Recommended TextField #1 Max Limit of 500
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = TextField1
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=500, DefaultValue:="", ColumnName:="TextField1", NativeType:="varchar", OBTS:=False, Description:="Accept Recommended TextField #1 Max Limit of 500")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Accept Recommended TextField #1 Max Limit of 500")> _
    Public Overridable Property TextField1() As String
        Get
            Return _TextField1
        End Get
        Set(value As String)
            ' TextField1 through TextField16 share one pattern: Nothing equals an empty field,
            ' the untrimmed value is compared with the trimmed field, and Nothing over
            ' non-empty text clears it to an empty string.
            If _TextField1 = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' 500 counted before trimming: 500 characters with one trailing space is 501 and
            ' throws.
            If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
            ' Given the raw value, so ValueChanged can receive text longer than what is
            ' stored.
            ValueChanged("TextField1", _TextField1, value)
            ' Leading and trailing spaces and line breaks are removed; inner spacing is kept.
            _TextField1 = value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField1Changed(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Accept Recommended TextField #2 Max Limit of 500:TextField2 Property "

    ''' <summary>
    ''' Accept Recommended TextField #2 Max Limit of 500
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = TextField2
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=500, DefaultValue:="", ColumnName:="TextField2", NativeType:="varchar", OBTS:=False, Description:="Accept Recommended TextField #2 Max Limit of 500")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Accept Recommended TextField #2 Max Limit of 500")> _
    Public Overridable Property TextField2() As String
        Get
            Return _TextField2
        End Get
        Set(value As String)
            ' Same comparison rule as TextField1.
            If _TextField2 = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' 500 must match MaxLength in the attribute above.
            If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
            ValueChanged("TextField2", _TextField2, value)
            _TextField2 = value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField2Changed(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Accept Recommended TextField #3 Max Limit of 500:TextField3 Property "

    ''' <summary>
    ''' Accept Recommended TextField #3 Max Limit of 500
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = TextField3
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=500, DefaultValue:="", ColumnName:="TextField3", NativeType:="varchar", OBTS:=False, Description:="Accept Recommended TextField #3 Max Limit of 500")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Accept Recommended TextField #3 Max Limit of 500")> _
    Public Overridable Property TextField3() As String
        Get
            Return _TextField3
        End Get
        Set(value As String)
            ' Same comparison rule as TextField1.
            If _TextField3 = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' Length is checked before ValueChanged runs, so a rejected value changes nothing.
            If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
            ValueChanged("TextField3", _TextField3, value)
            _TextField3 = value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField3Changed(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Accept Recommended TextField #4 Max Limit of 500:TextField4 Property "

    ''' <summary>
    ''' Accept Recommended TextField #4 Max Limit of 500
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = TextField4
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=500, DefaultValue:="", ColumnName:="TextField4", NativeType:="varchar", OBTS:=False, Description:="Accept Recommended TextField #4 Max Limit of 500")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Accept Recommended TextField #4 Max Limit of 500")> _
    Public Overridable Property TextField4() As String
        Get
            Return _TextField4
        End Get
        Set(value As String)
            ' Same comparison rule as TextField1.
            If _TextField4 = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' A value of exactly 500 characters is accepted.
            If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
            ValueChanged("TextField4", _TextField4, value)
            _TextField4 = value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField4Changed(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Accept Recommended TextField #5 Max Limit of 500:TextField5 Property "

    ''' <summary>
    ''' Accept Recommended TextField #5 Max Limit of 500
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = TextField5
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=500, DefaultValue:="", ColumnName:="TextField5", NativeType:="varchar", OBTS:=False, Description:="Accept Recommended TextField #5 Max Limit of 500")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Accept Recommended TextField #5 Max Limit of 500")> _
    Public Overridable Property TextField5() As String
        Get
            Return _TextField5
        End Get
        Set(value As String)
            ' Same comparison rule as TextField1.
            If _TextField5 = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' 500, counted before trimming.
            If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
            ValueChanged("TextField5", _TextField5, value)
            _TextField5 = value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField5Changed(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Accept Recommended TextField #6 Max Limit of 500:TextField6 Property "

    ''' <summary>
    ''' Accept Recommended TextField #6 Max Limit of 500
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = TextField6
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=500, DefaultValue:="", ColumnName:="TextField6", NativeType:="varchar", OBTS:=False, Description:="Accept Recommended TextField #6 Max Limit of 500")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Accept Recommended TextField #6 Max Limit of 500")> _
    Public Overridable Property TextField6() As String
        Get
            Return _TextField6
        End Get
        Set(value As String)
            ' Same comparison rule as TextField1.
            If _TextField6 = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' 500, counted before trimming.
            If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
            ValueChanged("TextField6", _TextField6, value)
            _TextField6 = value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField6Changed(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Accept Recommended TextField #7 Max Limit of 500:TextField7 Property "

    ''' <summary>
    ''' Accept Recommended TextField #7 Max Limit of 500
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = TextField7
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=500, DefaultValue:="", ColumnName:="TextField7", NativeType:="varchar", OBTS:=False, Description:="Accept Recommended TextField #7 Max Limit of 500")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Accept Recommended TextField #7 Max Limit of 500")> _
    Public Overridable Property TextField7() As String
        Get
            Return _TextField7
        End Get
        Set(value As String)
            ' Same comparison rule as TextField1.
            If _TextField7 = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' 500, counted before trimming.
            If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
            ValueChanged("TextField7", _TextField7, value)
            _TextField7 = value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField7Changed(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Accept Recommended TextField #8 Max Limit of 500:TextField8 Property "

    ''' <summary>
    ''' Accept Recommended TextField #8 Max Limit of 500
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = TextField8
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=500, DefaultValue:="", ColumnName:="TextField8", NativeType:="varchar", OBTS:=False, Description:="Accept Recommended TextField #8 Max Limit of 500")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Accept Recommended TextField #8 Max Limit of 500")> _
    Public Overridable Property TextField8() As String
        Get
            Return _TextField8
        End Get
        Set(value As String)
            ' Same comparison rule as TextField1.
            If _TextField8 = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' 500, counted before trimming.
            If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
            ValueChanged("TextField8", _TextField8, value)
            _TextField8 = value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField8Changed(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Accept Recommended TextField #9 Max Limit of 500:TextField9 Property "

    ''' <summary>
    ''' Accept Recommended TextField #9 Max Limit of 500
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = TextField9
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=500, DefaultValue:="", ColumnName:="TextField9", NativeType:="varchar", OBTS:=False, Description:="Accept Recommended TextField #9 Max Limit of 500")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Accept Recommended TextField #9 Max Limit of 500")> _
    Public Overridable Property TextField9() As String
        Get
            Return _TextField9
        End Get
        Set(value As String)
            ' Same comparison rule as TextField1.
            If _TextField9 = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' 500, counted before trimming.
            If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
            ValueChanged("TextField9", _TextField9, value)
            _TextField9 = value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField9Changed(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Accept Recommended TextField #10 Max Limit of 500:TextField10 Property "

    ''' <summary>
    ''' Accept Recommended TextField #10 Max Limit of 500
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = TextField10
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=500, DefaultValue:="", ColumnName:="TextField10", NativeType:="varchar", OBTS:=False, Description:="Accept Recommended TextField #10 Max Limit of 500")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Accept Recommended TextField #10 Max Limit of 500")> _
    Public Overridable Property TextField10() As String
        Get
            Return _TextField10
        End Get
        Set(value As String)
            ' Same comparison rule as TextField1.
            If _TextField10 = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' In this setter the exception reports "set_TextField10" as the member name.
            If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
            ValueChanged("TextField10", _TextField10, value)
            _TextField10 = value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField10Changed(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Accept Recommended TextField #11 Max Limit of 500:TextField11 Property "

    ''' <summary>
    ''' Accept Recommended TextField #11 Max Limit of 500
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = TextField11
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=500, DefaultValue:="", ColumnName:="TextField11", NativeType:="varchar", OBTS:=False, Description:="Accept Recommended TextField #11 Max Limit of 500")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Accept Recommended TextField #11 Max Limit of 500")> _
    Public Overridable Property TextField11() As String
        Get
            Return _TextField11
        End Get
        Set(value As String)
            ' Same comparison rule as TextField1.
            If _TextField11 = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' 500, counted before trimming.
            If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
            ValueChanged("TextField11", _TextField11, value)
            _TextField11 = value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField11Changed(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Accept Recommended TextField #12 Max Limit of 500:TextField12 Property "

    ''' <summary>
    ''' Accept Recommended TextField #12 Max Limit of 500
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = TextField12
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=500, DefaultValue:="", ColumnName:="TextField12", NativeType:="varchar", OBTS:=False, Description:="Accept Recommended TextField #12 Max Limit of 500")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Accept Recommended TextField #12 Max Limit of 500")> _
    Public Overridable Property TextField12() As String
        Get
            Return _TextField12
        End Get
        Set(value As String)
            ' Same comparison rule as TextField1.
            If _TextField12 = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' 500, counted before trimming.
            If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
            ValueChanged("TextField12", _TextField12, value)
            _TextField12 = value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField12Changed(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Accept Recommended TextField #13 Max Limit of 500:TextField13 Property "

    ''' <summary>
    ''' Accept Recommended TextField #13 Max Limit of 500
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = TextField13
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=500, DefaultValue:="", ColumnName:="TextField13", NativeType:="varchar", OBTS:=False, Description:="Accept Recommended TextField #13 Max Limit of 500")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Accept Recommended TextField #13 Max Limit of 500")> _
    Public Overridable Property TextField13() As String
        Get
            Return _TextField13
        End Get
        Set(value As String)
            ' Same comparison rule as TextField1.
            If _TextField13 = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' 500, counted before trimming.
            If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
            ValueChanged("TextField13", _TextField13, value)
            _TextField13 = value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField13Changed(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Accept Recommended TextField #14 Max Limit of 500:TextField14 Property "

    ''' <summary>
    ''' Accept Recommended TextField #14 Max Limit of 500
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = TextField14
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=500, DefaultValue:="", ColumnName:="TextField14", NativeType:="varchar", OBTS:=False, Description:="Accept Recommended TextField #14 Max Limit of 500")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Accept Recommended TextField #14 Max Limit of 500")> _
    Public Overridable Property TextField14() As String
        Get
            Return _TextField14
        End Get
        Set(value As String)
            ' Same comparison rule as TextField1.
            If _TextField14 = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' 500, counted before trimming.
            If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
            ValueChanged("TextField14", _TextField14, value)
            _TextField14 = value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField14Changed(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Accept Recommended TextField #15 Max Limit of 500:TextField15 Property "

    ''' <summary>
    ''' Accept Recommended TextField #15 Max Limit of 500
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = TextField15
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=500, DefaultValue:="", ColumnName:="TextField15", NativeType:="varchar", OBTS:=False, Description:="Accept Recommended TextField #15 Max Limit of 500")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Accept Recommended TextField #15 Max Limit of 500")> _
    Public Overridable Property TextField15() As String
        Get
            Return _TextField15
        End Get
        Set(value As String)
            ' Same comparison rule as TextField1.
            If _TextField15 = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' 500, counted before trimming.
            If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
            ValueChanged("TextField15", _TextField15, value)
            _TextField15 = value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField15Changed(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Accept Recommended TextField #16 Max Limit of 500:TextField16 Property "

    ''' <summary>
    ''' Accept Recommended TextField #16 Max Limit of 500
    ''' **GENERATED CODE MAY NOT CHANGE OR OVERWRITE**
    ''' This code is regenerated each time the table is changed.
    ''' Table Name = tblCaseChargeRecommendation
    '''         ColumnName = TextField16
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=500, DefaultValue:="", ColumnName:="TextField16", NativeType:="varchar", OBTS:=False, Description:="Accept Recommended TextField #16 Max Limit of 500")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Accept Recommended TextField #16 Max Limit of 500")> _
    Public Overridable Property TextField16() As String
        Get
            Return _TextField16
        End Get
        Set(value As String)
            ' Same comparison rule as TextField1.
            If _TextField16 = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' 500, counted before trimming.
            If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
            ValueChanged("TextField16", _TextField16, value)
            ' An all-space value is stored as an empty string, which later compares equal to
            ' Nothing.
            _TextField16 = value.Trim
            If Not _bSuppressDirty Then RaiseEvent TextField16Changed(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#End Region

End Class
