' Defines the abstract row object for tblJailBookingCharge. Each column has one protected backing
' field and an overridable property over it. Each column setter works the same way: it checks
' whether the value changed, passes the old and new values to the base class's ValueChanged,
' stores the value and then raises the matching XChanged event. String setters throw
' MaxLengthExceededException when the input is over the column length, and they store the value
' trimmed; Comments alone has no length check. The base class's _bSuppressDirty flag silences the
' change events. The cGlobal reference falls back to CourtDataLayer.GlobalsShared whenever the row
' holds none of its own. Construction stores the references before calling the overridable Init,
' and Dispose releases the local cGlobal after the base has disposed.
Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' The table attribute ties this class to tblJailBookingCharge and names cJailBookingCharge and
''' cJailBookingCharges as its item and collection classes. Because the class is MustInherit, rows
''' are created only through a derived class.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblJailBookingCharge", "Table holds the intial charge(s) information for the jail bookings in tblJailBooking", _
    FENRIZATableInfo.eClassType.Item, FENRIZATableInfo.eCollectionOrItem.Item, _
    ExcludeAudit:=False, ExcludeModify:=False, _
    SingleClassName:="cJailBookingCharge", CollectionClassName:="cJailBookingCharges", IsAdminClass:=False, _
    HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Table holds the intial charge(s) information for the jail bookings in tblJailBooking - Individual Row Class for the tblJailBookingCharge Table")> _
Public MustInherit Class cBaseJailBookingCharge
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Holds a cGlobal only when the constructor received one other than
    ''' CourtDataLayer.GlobalsShared. Nothing here means the row follows the shared instance, and
    ''' Dispose sets it back to Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Resolved on every read rather than cached. With _GlobalClass Nothing, a row built
            ' before CourtDataLayer.GlobalsShared is replaced returns the replacement, not the
            ' instance that existed when the row was constructed.
            Return If(_GlobalClass IsNot Nothing, _GlobalClass, CourtDataLayer.GlobalsShared)
        End Get
    End Property

    ''' <summary>
    ''' Builds a row for a given database and cGlobal. For pGlobal, Nothing and the shared instance
    ''' behave the same: nothing is stored locally, and GlobalClass reads the shared instance.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor gets pDB exactly as passed, including Nothing or the shared
        ' database, before either check below runs.
        MyBase.New(pDB) 'send the db to the base class

        ' Skipping the shared instance keeps _GlobalClass at Nothing, so GlobalClass keeps
        ' tracking whatever CourtDataLayer.GlobalsShared holds at the time of each read. Passing
        ' Nothing has the same result.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' _DB_ is written here only for a database that is neither Nothing nor
        ' CourtDataLayer.DataBaseShared. For those two inputs this constructor leaves _DB_
        ' untouched.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB 'save it here also
        End If

        ' Init runs last, so an override can already read GlobalClass and the stored database.
        ' Since Init is overridable, a derived class's override runs here, before that class's own
        ' constructor body and field initializers have run.
        Call Init()
    End Sub


    ''' <summary>
    ''' Parameterless form: only the base parameterless constructor and Init run. No cGlobal or
    ''' database is stored, so GlobalClass resolves to CourtDataLayer.GlobalsShared.
    ''' </summary>
    Public Sub New()
        Call Init()
    End Sub


    ''' <summary>
    ''' Called by both constructors. It is public, so code outside construction can also call it on
    ''' an existing row.
    ''' </summary>
    Public Overrides Sub Init()
        ' The base step comes first, so the _HasChildTable value assigned below replaces anything
        ' the base step may have set.
        MyBase.Init() 'call base always

        ' Is there any child table information?
        _HasChildTable = False
    End Sub

    ''' <summary>
    ''' The binding and browsable attributes keep this member out of data binding, list binding and
    ''' property grids, so bound views see the column properties and not the parent link.
    ''' </summary>
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentJailBookingCharges() As cJailBookingCharges
        Get
            ' Reads the base ParentCollection on every call, so it reflects that field's value at
            ' the time of the call rather than at construction.
            Return ParentCollection
        End Get
    End Property


    ''' <summary>
    ''' One backing field serves both ID and JailBookingChargeID, so a write through either property
    ''' is visible through the other. It is 0 until a value is assigned.
    ''' </summary>
    Protected _JailBookingChargeID As Integer = 0
    ''' <summary>
    ''' Returns/sets the id for this table
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' Returns the same value the JailBookingChargeID property returns.
            Return _JailBookingChargeID
        End Get
        Set(ByVal value As Integer)
            ' Writes the field directly. Unlike the JailBookingChargeID setter, it skips the
            ' equality check, ValueChanged and JailBookingChargeIDChanged, so a key assigned
            ' through ID produces no change report from this class.
            _JailBookingChargeID = value
        End Set
    End Property


    ''' <summary>
    ''' Each XChanged event below is raised only from its own property setter, after the backing
    ''' field holds the new value, and carries EventArgs.Empty, so handlers read the property to
    ''' learn the value. No event fires when the value is unchanged or while _bSuppressDirty is
    ''' True, and this one also stays silent when the key is set through ID.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""JailBookingChargeID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event JailBookingChargeIDChanged As EventHandler

    ''' <summary>
    ''' Raised by the JailBookingID setter. Assigning the same foreign key twice in a row raises it
    ''' only once.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""JailBookingID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event JailBookingIDChanged As EventHandler

    ''' <summary>
    ''' String setters compare the untrimmed input with the stored value. Assigning "ABC " over a
    ''' stored "ABC" raises this event even though the stored text stays "ABC".
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""AgencyCaseNumber"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event AgencyCaseNumberChanged As EventHandler

    ''' <summary>
    ''' Date events fire on any change of the stored Date, including a move to or from Nothing,
    ''' which VB holds as Date.MinValue.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ArrestDate"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ArrestDateChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ArrestingAgency"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ArrestingAgencyChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ArrestingOfficer"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ArrestingOfficerChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""OffenseDescription"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event OffenseDescriptionChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""Statute"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event StatuteChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""Weapons"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event WeaponsChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""Drugs"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event DrugsChanged As EventHandler

    ''' <summary>
    ''' Because the setter compares Decimals by value, replacing 10.00 with 10 raises nothing, while
    ''' replacing it with 10.001 raises this event.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""BondAmount"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event BondAmountChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""Obts"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ObtsChanged As EventHandler

    ''' <summary>
    ''' Of all the string setters, only the Comments setter has no length check, so this event can
    ''' follow an assignment of any length.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""Comments"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CommentsChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ArrestingOfficerBadge"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ArrestingOfficerBadgeChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""AssistingOfficer"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event AssistingOfficerChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""AssistingOfficerBadge"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event AssistingOfficerBadgeChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""FinalChargeStatuteNumber"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event FinalChargeStatuteNumberChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""FinalChargeStatuteDescription"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event FinalChargeStatuteDescriptionChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ArraignmentDate"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ArraignmentDateChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""PreliminaryDate"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event PreliminaryDateChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CourtDate"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CourtDateChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""HearingType"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event HearingTypeChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""Disposition"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event DispositionChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""DispositionDate"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event DispositionDateChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CourtSentence"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CourtSentenceChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CourtSentenceDate"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CourtSentenceDateChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CourtSentenceJudge"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CourtSentenceJudgeChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""YouthfulOffenderDOB"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event YouthfulOffenderDOBChanged As EventHandler

    ''' <summary>
    ''' Boolean events like this one fire only on a real flip between False and True.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""Concurrent"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ConcurrentChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""JailTime"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event JailTimeChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""Probation"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ProbationChanged As EventHandler

    ''' <summary>
    ''' The three SentenceLength events are separate. Changing all three columns raises three
    ''' events, one per setter, in the order the setters are called.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""SentenceLengthY"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event SentenceLengthYChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""SentenceLengthM"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event SentenceLengthMChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""SentenceLengthD"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event SentenceLengthDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""DaysHeldToDate"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event DaysHeldToDateChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""StartedServing"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event StartedServingChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CreditDays"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CreditDaysChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ScheduledRelease"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ScheduledReleaseChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""SentenceDescription"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event SentenceDescriptionChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""SendBackStatus"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event SendBackStatusChanged As EventHandler

    ''' <summary>
    ''' The create and modify audit events fire only when code assigns those properties; nothing in
    ''' this class sets them as a side effect of other changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""WarrantNumber"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event WarrantNumberChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""AgencyORINumber"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event AgencyORINumberChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseIDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CaseNumber"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseNumberChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CaseChargeID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseChargeIDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""UpdateType"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event UpdateTypeChanged As EventHandler

    ''' <summary>
    ''' Fires for any integer change, including values outside the codes listed on the
    ''' ReadyToProcess property.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ReadyToProcess"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ReadyToProcessChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""UnableToProcessReason"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event UnableToProcessReasonChanged As EventHandler

    ''' <summary>
    ''' Last of the field events. A new column that follows the same pattern needs its own event
    ''' here and a matching RaiseEvent in its setter.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""RefNumber"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event RefNumberChanged As EventHandler


    ''' <summary>
    ''' Primary Key
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="JailBookingChargeID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Primary Key")> _
    Public Overridable Property JailBookingChargeID() As Integer
        Get
            ' Reads the same field that ID returns.
            Return _JailBookingChargeID
        End Get
        Set(ByVal Value As Integer)
            ' Equal values leave early, so neither ValueChanged nor the event runs. Assigning 5 to
            ' a row that already holds 5 has no side effects.
            If _JailBookingChargeID = Value Then
                Exit Property
            End If
            ' ValueChanged gets the property name, the old value still in the field and the new
            ' value. Calling it before the assignment is what lets it see the old value.
            ValueChanged("JailBookingChargeID", _JailBookingChargeID, Value)
            _JailBookingChargeID = Value
            ' _bSuppressDirty gates only the event: by the time it is tested, ValueChanged has
            ' already run and the field has already been updated.
            If Not _bSuppressDirty Then
                RaiseEvent JailBookingChargeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Foreign key field, 0 until assigned. The setter does no lookup or existence check against
    ''' tblJailBooking.
    ''' </summary>
    Protected _JailBookingID As Integer = 0
    ''' <summary>
    ''' Foreign Key to tblJailBooking
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="Foreign Key to tblJailBooking", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="JailBookingID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Foreign Key to tblJailBooking")> _
    Public Overridable Property JailBookingID() As Integer
        Get
            Return _JailBookingID
        End Get
        Set(ByVal Value As Integer)
            ' Integer setters exit early on equal values instead of wrapping the body in an If;
            ' the result is the same as in the string and date setters.
            If _JailBookingID = Value Then
                Exit Property
            End If
            ' Same order as the primary key: the old value is reported, then the field is stored,
            ' then the event is raised.
            ValueChanged("JailBookingID", _JailBookingID, Value)
            _JailBookingID = Value
            If Not _bSuppressDirty Then
                RaiseEvent JailBookingIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Starts as String.Empty, so on a new row assigning String.Empty or Nothing is seen as no
    ''' change and the setter does nothing.
    ''' </summary>
    Protected _AgencyCaseNumber As String = String.Empty
    ''' <summary>
    ''' Agency Case Number
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Agency Case Number", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AgencyCaseNumber")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Agency Case Number")> _
    Public Overridable Property AgencyCaseNumber() As String
        Get
            Return _AgencyCaseNumber
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing as equal to String.Empty. Assigning Nothing
            ' while the field is empty is a no-op, but assigning Nothing while it holds text
            ' passes this test and then throws NullReferenceException at Value.Length.
            If _AgencyCaseNumber <> Value Then
                ' The limit of 50 matches the attribute's MaxLength and is checked on the
                ' untrimmed input. A 52-character value made of 48 characters and 4 trailing
                ' spaces is rejected, even though only 48 characters would be stored.
                If Value.Length > 50 Then
                    ' The throw happens before ValueChanged and the assignment, so a rejected
                    ' value leaves the field unchanged and nothing is reported. Inside a property
                    ' setter, GetCurrentMethod yields the accessor name, for example
                    ' set_AgencyCaseNumber.
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ' ValueChanged receives the raw input while the field keeps the trimmed form. For
                ' input " A1 ", ValueChanged sees " A1 " and the property then returns "A1".
                ValueChanged("AgencyCaseNumber", _AgencyCaseNumber, Value)
                ' Trim removes leading and trailing white space. After assigning "  123 " the
                ' property returns "123", and a later assignment of "123" is then seen as no
                ' change.
                _AgencyCaseNumber = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent AgencyCaseNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing for a Date is Date.MinValue, so an arrest date that was never set reads as that
    ''' minimum value, not as a null.
    ''' </summary>
    Protected _ArrestDate As Date = Nothing
    ''' <summary>
    ''' Arrest Date
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Arrest Date", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ArrestDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Arrest Date")> _
    Public Overridable Property ArrestDate() As Date
        Get
            Return _ArrestDate
        End Get
        Set(ByVal Value As Date)
            ' Dates are compared including the time of day, so changing only the time still counts
            ' as a change.
            If _ArrestDate <> Value Then

                ValueChanged("ArrestDate", _ArrestDate, Value)
                ' The value is stored as given; there is no range check and the time part is kept.
                _ArrestDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ArrestDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limit of 50, the same as the attribute's MaxLength. Both must change together if the column
    ''' width changes.
    ''' </summary>
    Protected _ArrestingAgency As String = String.Empty
    ''' <summary>
    ''' Arresting Agency
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Arresting Agency", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ArrestingAgency")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Arresting Agency")> _
    Public Overridable Property ArrestingAgency() As String
        Get
            Return _ArrestingAgency
        End Get
        Set(ByVal Value As String)
            If _ArrestingAgency <> Value Then
                If Value.Length > 50 Then
                    ' Rejected input leaves the previous agency in place and raises no event.
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("ArrestingAgency", _ArrestingAgency, Value)
                _ArrestingAgency = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ArrestingAgencyChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limit of 255, the same as the attribute's MaxLength.
    ''' </summary>
    Protected _ArrestingOfficer As String = String.Empty
    ''' <summary>
    ''' Arresting Officer
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Arresting Officer", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ArrestingOfficer")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Arresting Officer")> _
    Public Overridable Property ArrestingOfficer() As String
        Get
            Return _ArrestingOfficer
        End Get
        Set(ByVal Value As String)
            If _ArrestingOfficer <> Value Then
                ' A value of exactly 255 characters passes; 256 throws, even when the extra
                ' character is a space that Trim would remove.
                If Value.Length > 255 Then
                    Throw New MaxLengthExceededException(Value, 255, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("ArrestingOfficer", _ArrestingOfficer, Value)
                _ArrestingOfficer = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ArrestingOfficerChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limit of 255. Stored trimmed, like every string column here.
    ''' </summary>
    Protected _OffenseDescription As String = String.Empty
    ''' <summary>
    ''' Offense Description
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Offense Description", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OffenseDescription")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Offense Description")> _
    Public Overridable Property OffenseDescription() As String
        Get
            Return _OffenseDescription
        End Get
        Set(ByVal Value As String)
            ' Assigning "   " to an empty field passes this test, because the raw input differs
            ' from String.Empty. ValueChanged runs and the event fires, yet the field is
            ' String.Empty again after Trim.
            If _OffenseDescription <> Value Then
                If Value.Length > 255 Then
                    Throw New MaxLengthExceededException(Value, 255, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("OffenseDescription", _OffenseDescription, Value)
                _OffenseDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent OffenseDescriptionChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limit of 50, narrower than the 255 allowed for FinalChargeStatuteNumber.
    ''' </summary>
    Protected _Statute As String = String.Empty
    ''' <summary>
    ''' Statute
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Statute", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Statute")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Statute")> _
    Public Overridable Property Statute() As String
        Get
            Return _Statute
        End Get
        Set(ByVal Value As String)
            ' The raw input, not its trimmed form, decides whether the rest of the setter runs.
            If _Statute <> Value Then
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("Statute", _Statute, Value)
                _Statute = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent StatuteChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limit of 100, the same as Drugs and WarrantNumber.
    ''' </summary>
    Protected _Weapons As String = String.Empty
    ''' <summary>
    ''' Weapons
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Weapons", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Weapons")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Weapons")> _
    Public Overridable Property Weapons() As String
        Get
            Return _Weapons
        End Get
        Set(ByVal Value As String)
            If _Weapons <> Value Then
                ' A value of 101 characters throws before ValueChanged is called.
                If Value.Length > 100 Then
                    Throw New MaxLengthExceededException(Value, 100, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("Weapons", _Weapons, Value)
                _Weapons = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent WeaponsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limit of 100, handled the same way as Weapons.
    ''' </summary>
    Protected _Drugs As String = String.Empty
    ''' <summary>
    ''' Drugs
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Drugs", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Drugs")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Drugs")> _
    Public Overridable Property Drugs() As String
        Get
            Return _Drugs
        End Get
        Set(ByVal Value As String)
            If _Drugs <> Value Then
                If Value.Length > 100 Then
                    Throw New MaxLengthExceededException(Value, 100, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("Drugs", _Drugs, Value)
                _Drugs = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent DrugsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal with no range or scale check: negative amounts and amounts with any number of
    ''' decimal places are accepted here.
    ''' </summary>
    Protected _BondAmount As Decimal = 0D
    ''' <summary>
    ''' Bond Amount
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Bond Amount", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="BondAmount")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Bond Amount")> _
    Public Overridable Property BondAmount() As Decimal
        Get
            Return _BondAmount
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal equality ignores trailing zeros, so assigning 10 over 10.00 exits here and
            ' the field keeps 10.00.
            If _BondAmount <> Value Then

                ValueChanged("BondAmount", _BondAmount, Value)
                _BondAmount = Value
                If Not _bSuppressDirty Then
                    RaiseEvent BondAmountChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limit of 25, the narrowest string column in the class.
    ''' </summary>
    Protected _Obts As String = String.Empty
    ''' <summary>
    ''' OBTS Number
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Number", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Obts")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Number")> _
    Public Overridable Property Obts() As String
        Get
            Return _Obts
        End Get
        Set(ByVal Value As String)
            If _Obts <> Value Then
                If Value.Length > 25 Then
                    ' A value of 26 characters throws, even when the last character is a trailing
                    ' space.
                    Throw New MaxLengthExceededException(Value, 25, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("Obts", _Obts, Value)
                _Obts = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ObtsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' No length check in the setter, matching the attribute's MaxLength of -1. Text of any length
    ''' is accepted and trimmed.
    ''' </summary>
    Protected _Comments As String = String.Empty
    ''' <summary>
    ''' Comments
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Comments", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comments")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Comments")> _
    Public Overridable Property Comments() As String
        Get
            Return _Comments
        End Get
        Set(ByVal Value As String)
            ' As in the other string setters, the comparison is on the raw input, so
            ' whitespace-only edits around unchanged text still count as changes.
            If _Comments <> Value Then

                ValueChanged("Comments", _Comments, Value)
                ' Without a length check, Nothing assigned over existing text reaches ValueChanged
                ' and then throws NullReferenceException here at Trim. ValueChanged has already
                ' been called by then, and the field keeps its old text.
                _Comments = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CommentsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' A string column with a limit of 255; any characters are accepted, not digits only.
    ''' </summary>
    Protected _ArrestingOfficerBadge As String = String.Empty
    ''' <summary>
    ''' ArrestingOfficerBadge
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="ArrestingOfficerBadge", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ArrestingOfficerBadge")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("ArrestingOfficerBadge")> _
    Public Overridable Property ArrestingOfficerBadge() As String
        Get
            Return _ArrestingOfficerBadge
        End Get
        Set(ByVal Value As String)
            ' Same change test as the other strings: the untrimmed input is compared with the
            ' trimmed stored value.
            If _ArrestingOfficerBadge <> Value Then
                If Value.Length > 255 Then
                    Throw New MaxLengthExceededException(Value, 255, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("ArrestingOfficerBadge", _ArrestingOfficerBadge, Value)
                _ArrestingOfficerBadge = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ArrestingOfficerBadgeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limit of 255; stored independently of ArrestingOfficer.
    ''' </summary>
    Protected _AssistingOfficer As String = String.Empty
    ''' <summary>
    ''' AssistingOfficer
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="AssistingOfficer", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AssistingOfficer")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("AssistingOfficer")> _
    Public Overridable Property AssistingOfficer() As String
        Get
            Return _AssistingOfficer
        End Get
        Set(ByVal Value As String)
            If _AssistingOfficer <> Value Then
                If Value.Length > 255 Then
                    Throw New MaxLengthExceededException(Value, 255, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("AssistingOfficer", _AssistingOfficer, Value)
                _AssistingOfficer = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent AssistingOfficerChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limit of 255; nothing links it to AssistingOfficer, so either may be set without the other.
    ''' </summary>
    Protected _AssistingOfficerBadge As String = String.Empty
    ''' <summary>
    ''' AssistingOfficerBadge
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="AssistingOfficerBadge", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AssistingOfficerBadge")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("AssistingOfficerBadge")> _
    Public Overridable Property AssistingOfficerBadge() As String
        Get
            Return _AssistingOfficerBadge
        End Get
        Set(ByVal Value As String)
            If _AssistingOfficerBadge <> Value Then
                If Value.Length > 255 Then
                    Throw New MaxLengthExceededException(Value, 255, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("AssistingOfficerBadge", _AssistingOfficerBadge, Value)
                _AssistingOfficerBadge = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent AssistingOfficerBadgeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Held separately from Statute: nothing in this class copies or compares the two, and its
    ''' limit is 255 against Statute's 50.
    ''' </summary>
    Protected _FinalChargeStatuteNumber As String = String.Empty
    ''' <summary>
    ''' FinalChargeStatuteNumber
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="FinalChargeStatuteNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FinalChargeStatuteNumber")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("FinalChargeStatuteNumber")> _
    Public Overridable Property FinalChargeStatuteNumber() As String
        Get
            Return _FinalChargeStatuteNumber
        End Get
        Set(ByVal Value As String)
            If _FinalChargeStatuteNumber <> Value Then
                If Value.Length > 255 Then
                    Throw New MaxLengthExceededException(Value, 255, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("FinalChargeStatuteNumber", _FinalChargeStatuteNumber, Value)
                _FinalChargeStatuteNumber = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent FinalChargeStatuteNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Independent of OffenseDescription; both allow 255 characters.
    ''' </summary>
    Protected _FinalChargeStatuteDescription As String = String.Empty
    ''' <summary>
    ''' FinalChargeStatuteDescription
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="FinalChargeStatuteDescription", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FinalChargeStatuteDescription")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("FinalChargeStatuteDescription")> _
    Public Overridable Property FinalChargeStatuteDescription() As String
        Get
            Return _FinalChargeStatuteDescription
        End Get
        Set(ByVal Value As String)
            If _FinalChargeStatuteDescription <> Value Then
                If Value.Length > 255 Then
                    Throw New MaxLengthExceededException(Value, 255, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("FinalChargeStatuteDescription", _FinalChargeStatuteDescription, Value)
                _FinalChargeStatuteDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent FinalChargeStatuteDescriptionChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date.MinValue until assigned. No ordering is checked against ArrestDate or the other date
    ''' columns.
    ''' </summary>
    Protected _ArraignmentDate As Date = Nothing
    ''' <summary>
    ''' ArraignmentDate
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="ArraignmentDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ArraignmentDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("ArraignmentDate")> _
    Public Overridable Property ArraignmentDate() As Date
        Get
            Return _ArraignmentDate
        End Get
        Set(ByVal Value As Date)
            ' Any difference in the full date and time counts as a change here.
            If _ArraignmentDate <> Value Then

                ValueChanged("ArraignmentDate", _ArraignmentDate, Value)
                _ArraignmentDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ArraignmentDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date.MinValue until assigned; it is not checked against ArraignmentDate or CourtDate.
    ''' </summary>
    Protected _PreliminaryDate As Date = Nothing
    ''' <summary>
    ''' PreliminaryDate
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="PreliminaryDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="PreliminaryDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("PreliminaryDate")> _
    Public Overridable Property PreliminaryDate() As Date
        Get
            Return _PreliminaryDate
        End Get
        Set(ByVal Value As Date)
            If _PreliminaryDate <> Value Then

                ValueChanged("PreliminaryDate", _PreliminaryDate, Value)
                _PreliminaryDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent PreliminaryDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' No ordering is enforced among the date columns, so a court date earlier than the arrest date
    ''' is accepted.
    ''' </summary>
    Protected _CourtDate As Date = Nothing
    ''' <summary>
    ''' CourtDate
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="CourtDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CourtDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("CourtDate")> _
    Public Overridable Property CourtDate() As Date
        Get
            Return _CourtDate
        End Get
        Set(ByVal Value As Date)
            If _CourtDate <> Value Then

                ValueChanged("CourtDate", _CourtDate, Value)
                _CourtDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CourtDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Free text up to 255 characters; no list of allowed hearing types is checked here.
    ''' </summary>
    Protected _HearingType As String = String.Empty
    ''' <summary>
    ''' HearingType
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="HearingType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="HearingType")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("HearingType")> _
    Public Overridable Property HearingType() As String
        Get
            Return _HearingType
        End Get
        Set(ByVal Value As String)
            If _HearingType <> Value Then
                If Value.Length > 255 Then
                    Throw New MaxLengthExceededException(Value, 255, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("HearingType", _HearingType, Value)
                _HearingType = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent HearingTypeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Free text up to 255 characters, stored trimmed.
    ''' </summary>
    Protected _Disposition As String = String.Empty
    ''' <summary>
    ''' Disposition
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Disposition", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Disposition")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Disposition")> _
    Public Overridable Property Disposition() As String
        Get
            Return _Disposition
        End Get
        Set(ByVal Value As String)
            If _Disposition <> Value Then
                If Value.Length > 255 Then
                    Throw New MaxLengthExceededException(Value, 255, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("Disposition", _Disposition, Value)
                _Disposition = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent DispositionChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Independent of Disposition; either one can be set without the other.
    ''' </summary>
    Protected _DispositionDate As Date = Nothing
    ''' <summary>
    ''' DispositionDate
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="DispositionDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DispositionDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("DispositionDate")> _
    Public Overridable Property DispositionDate() As Date
        Get
            Return _DispositionDate
        End Get
        Set(ByVal Value As Date)
            If _DispositionDate <> Value Then

                ValueChanged("DispositionDate", _DispositionDate, Value)
                _DispositionDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent DispositionDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limit of 255; stored independently of SentenceDescription.
    ''' </summary>
    Protected _CourtSentence As String = String.Empty
    ''' <summary>
    ''' CourtSentence
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="CourtSentence", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtSentence")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("CourtSentence")> _
    Public Overridable Property CourtSentence() As String
        Get
            Return _CourtSentence
        End Get
        Set(ByVal Value As String)
            If _CourtSentence <> Value Then
                If Value.Length > 255 Then
                    Throw New MaxLengthExceededException(Value, 255, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("CourtSentence", _CourtSentence, Value)
                _CourtSentence = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CourtSentenceChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date.MinValue until assigned.
    ''' </summary>
    Protected _CourtSentenceDate As Date = Nothing
    ''' <summary>
    ''' CourtSentenceDate
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="CourtSentenceDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CourtSentenceDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("CourtSentenceDate")> _
    Public Overridable Property CourtSentenceDate() As Date
        Get
            Return _CourtSentenceDate
        End Get
        Set(ByVal Value As Date)
            If _CourtSentenceDate <> Value Then

                ValueChanged("CourtSentenceDate", _CourtSentenceDate, Value)
                _CourtSentenceDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CourtSentenceDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Free text up to 255 characters, stored trimmed.
    ''' </summary>
    Protected _CourtSentenceJudge As String = String.Empty
    ''' <summary>
    ''' CourtSentenceJudge
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="CourtSentenceJudge", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtSentenceJudge")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("CourtSentenceJudge")> _
    Public Overridable Property CourtSentenceJudge() As String
        Get
            Return _CourtSentenceJudge
        End Get
        Set(ByVal Value As String)
            If _CourtSentenceJudge <> Value Then
                If Value.Length > 255 Then
                    Throw New MaxLengthExceededException(Value, 255, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("CourtSentenceJudge", _CourtSentenceJudge, Value)
                _CourtSentenceJudge = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CourtSentenceJudgeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean held in a bit column; False until set.
    ''' </summary>
    Protected _YouthfulOffenderDOB As Boolean = False
    ''' <summary>
    ''' YouthfulOffenderDOB
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="YouthfulOffenderDOB", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="YouthfulOffenderDOB")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("YouthfulOffenderDOB")> _
    Public Overridable Property YouthfulOffenderDOB() As Boolean
        Get
            Return _YouthfulOffenderDOB
        End Get
        Set(ByVal Value As Boolean)
            ' Boolean setters exit early when the value is the same, so only a real flip reaches
            ' ValueChanged.
            If _YouthfulOffenderDOB = Value Then
                Exit Property
            End If
            ValueChanged("YouthfulOffenderDOB", _YouthfulOffenderDOB, Value)
            _YouthfulOffenderDOB = Value
            If Not _bSuppressDirty Then
                RaiseEvent YouthfulOffenderDOBChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' False until set.
    ''' </summary>
    Protected _Concurrent As Boolean = False
    ''' <summary>
    ''' Concurrent
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Concurrent", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Concurrent")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Concurrent")> _
    Public Overridable Property Concurrent() As Boolean
        Get
            Return _Concurrent
        End Get
        Set(ByVal Value As Boolean)
            If _Concurrent = Value Then
                Exit Property
            End If
            ValueChanged("Concurrent", _Concurrent, Value)
            _Concurrent = Value
            If Not _bSuppressDirty Then
                RaiseEvent ConcurrentChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' False until set; not tied to Probation, so both may be True at once.
    ''' </summary>
    Protected _JailTime As Boolean = False
    ''' <summary>
    ''' JailTime
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="JailTime", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="JailTime")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("JailTime")> _
    Public Overridable Property JailTime() As Boolean
        Get
            Return _JailTime
        End Get
        Set(ByVal Value As Boolean)
            If _JailTime = Value Then
                Exit Property
            End If
            ValueChanged("JailTime", _JailTime, Value)
            _JailTime = Value
            If Not _bSuppressDirty Then
                RaiseEvent JailTimeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Independent of JailTime; both flags may be True together.
    ''' </summary>
    Protected _Probation As Boolean = False
    ''' <summary>
    ''' Probation
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Probation", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Probation")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Probation")> _
    Public Overridable Property Probation() As Boolean
        Get
            Return _Probation
        End Get
        Set(ByVal Value As Boolean)
            If _Probation = Value Then
                Exit Property
            End If
            ValueChanged("Probation", _Probation, Value)
            _Probation = Value
            If Not _bSuppressDirty Then
                RaiseEvent ProbationChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The three SentenceLength columns are plain integers with no range check, and this class
    ''' never combines them into one length. Negative values are accepted.
    ''' </summary>
    Protected _SentenceLengthY As Integer = 0
    ''' <summary>
    ''' SentenceLength
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="SentenceLength", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SentenceLengthY")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("SentenceLength")> _
    Public Overridable Property SentenceLengthY() As Integer
        Get
            Return _SentenceLengthY
        End Get
        Set(ByVal Value As Integer)
            ' Equal values exit before ValueChanged, the same as the other integer columns.
            If _SentenceLengthY = Value Then
                Exit Property
            End If
            ValueChanged("SentenceLengthY", _SentenceLengthY, Value)
            _SentenceLengthY = Value
            If Not _bSuppressDirty Then
                RaiseEvent SentenceLengthYChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same handling as SentenceLengthY: any integer is accepted.
    ''' </summary>
    Protected _SentenceLengthM As Integer = 0
    ''' <summary>
    ''' SentenceLength
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="SentenceLength", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SentenceLengthM")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("SentenceLength")> _
    Public Overridable Property SentenceLengthM() As Integer
        Get
            Return _SentenceLengthM
        End Get
        Set(ByVal Value As Integer)
            If _SentenceLengthM = Value Then
                Exit Property
            End If
            ValueChanged("SentenceLengthM", _SentenceLengthM, Value)
            _SentenceLengthM = Value
            If Not _bSuppressDirty Then
                RaiseEvent SentenceLengthMChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same handling as the other two SentenceLength columns.
    ''' </summary>
    Protected _SentenceLengthD As Integer = 0
    ''' <summary>
    ''' SentenceLength
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="SentenceLength", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SentenceLengthD")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("SentenceLength")> _
    Public Overridable Property SentenceLengthD() As Integer
        Get
            Return _SentenceLengthD
        End Get
        Set(ByVal Value As Integer)
            If _SentenceLengthD = Value Then
                Exit Property
            End If
            ValueChanged("SentenceLengthD", _SentenceLengthD, Value)
            _SentenceLengthD = Value
            If Not _bSuppressDirty Then
                RaiseEvent SentenceLengthDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as given; this class does not compute it from StartedServing or any other date.
    ''' </summary>
    Protected _DaysHeldToDate As Integer = 0
    ''' <summary>
    ''' DaysHeldToDate
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="DaysHeldToDate", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DaysHeldToDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("DaysHeldToDate")> _
    Public Overridable Property DaysHeldToDate() As Integer
        Get
            Return _DaysHeldToDate
        End Get
        Set(ByVal Value As Integer)
            If _DaysHeldToDate = Value Then
                Exit Property
            End If
            ValueChanged("DaysHeldToDate", _DaysHeldToDate, Value)
            _DaysHeldToDate = Value
            If Not _bSuppressDirty Then
                RaiseEvent DaysHeldToDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date.MinValue until assigned.
    ''' </summary>
    Protected _StartedServing As Date = Nothing
    ''' <summary>
    ''' StartedServing
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="StartedServing", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="StartedServing")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("StartedServing")> _
    Public Overridable Property StartedServing() As Date
        Get
            Return _StartedServing
        End Get
        Set(ByVal Value As Date)
            If _StartedServing <> Value Then

                ValueChanged("StartedServing", _StartedServing, Value)
                _StartedServing = Value
                If Not _bSuppressDirty Then
                    RaiseEvent StartedServingChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored independently; it is not applied to ScheduledRelease anywhere in this class.
    ''' </summary>
    Protected _CreditDays As Integer = 0
    ''' <summary>
    ''' CreditDays
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CreditDays", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreditDays")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("CreditDays")> _
    Public Overridable Property CreditDays() As Integer
        Get
            Return _CreditDays
        End Get
        Set(ByVal Value As Integer)
            If _CreditDays = Value Then
                Exit Property
            End If
            ValueChanged("CreditDays", _CreditDays, Value)
            _CreditDays = Value
            If Not _bSuppressDirty Then
                RaiseEvent CreditDaysChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This class does not derive it from StartedServing, the sentence lengths or CreditDays; it
    ''' holds whatever was last assigned.
    ''' </summary>
    Protected _ScheduledRelease As Date = Nothing
    ''' <summary>
    ''' ScheduledRelease
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="ScheduledRelease", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ScheduledRelease")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("ScheduledRelease")> _
    Public Overridable Property ScheduledRelease() As Date
        Get
            Return _ScheduledRelease
        End Get
        Set(ByVal Value As Date)
            If _ScheduledRelease <> Value Then

                ValueChanged("ScheduledRelease", _ScheduledRelease, Value)
                _ScheduledRelease = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ScheduledReleaseChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limit of 255, stored trimmed.
    ''' </summary>
    Protected _SentenceDescription As String = String.Empty
    ''' <summary>
    ''' SentenceDescription
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="SentenceDescription", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceDescription")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("SentenceDescription")> _
    Public Overridable Property SentenceDescription() As String
        Get
            Return _SentenceDescription
        End Get
        Set(ByVal Value As String)
            If _SentenceDescription <> Value Then
                If Value.Length > 255 Then
                    Throw New MaxLengthExceededException(Value, 255, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("SentenceDescription", _SentenceDescription, Value)
                _SentenceDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent SentenceDescriptionChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer status with no set of allowed values enforced here; 0 until assigned.
    ''' </summary>
    Protected _SendBackStatus As Integer = 0
    ''' <summary>
    ''' SendBackStatus
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="SendBackStatus", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SendBackStatus")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("SendBackStatus")> _
    Public Overridable Property SendBackStatus() As Integer
        Get
            Return _SendBackStatus
        End Get
        Set(ByVal Value As Integer)
            If _SendBackStatus = Value Then
                Exit Property
            End If
            ValueChanged("SendBackStatus", _SendBackStatus, Value)
            _SendBackStatus = Value
            If Not _bSuppressDirty Then
                RaiseEvent SendBackStatusChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The field starts at 0. The attribute's DefaultValue text is column metadata and does not set
    ''' this field.
    ''' </summary>
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' Party ID that created this record
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the same user id again is ignored by the equality check.
            If _CreateByUserID = Value Then
                Exit Property
            End If
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If Not _bSuppressDirty Then
                RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date.MinValue until assigned. The default expression in the attribute is not applied to the
    ''' field by this class.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            If _CreateDate <> Value Then

                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The field starts at 0; the attribute default does not affect it here.
    ''' </summary>
    Protected _ModifyByUserID As Integer = 0
    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID = Value Then
                Exit Property
            End If
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If Not _bSuppressDirty Then
                RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Changes only by assignment; nothing in this class updates it when other properties change.
    ''' </summary>
    Protected _ModifyDate As Date = Nothing
    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate <> Value Then

                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limit of 100, stored trimmed.
    ''' </summary>
    Protected _WarrantNumber As String = String.Empty
    ''' <summary>
    ''' Warrant Number, if applicable, to this Process Action
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Warrant Number, if applicable, to this Process Action", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="WarrantNumber")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Warrant Number, if applicable, to this Process Action")> _
    Public Overridable Property WarrantNumber() As String
        Get
            Return _WarrantNumber
        End Get
        Set(ByVal Value As String)
            If _WarrantNumber <> Value Then
                If Value.Length > 100 Then
                    Throw New MaxLengthExceededException(Value, 100, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("WarrantNumber", _WarrantNumber, Value)
                _WarrantNumber = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent WarrantNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limit of 50, the same as AgencyCaseNumber.
    ''' </summary>
    Protected _AgencyORINumber As String = String.Empty
    ''' <summary>
    ''' Agency ORI Number
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Agency ORI Number", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AgencyORINumber")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Agency ORI Number")> _
    Public Overridable Property AgencyORINumber() As String
        Get
            Return _AgencyORINumber
        End Get
        Set(ByVal Value As String)
            If _AgencyORINumber <> Value Then
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("AgencyORINumber", _AgencyORINumber, Value)
                _AgencyORINumber = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent AgencyORINumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored independently of CaseNumber, so setting one does not update the other.
    ''' </summary>
    Protected _CaseID As Integer = 0
    ''' <summary>
    ''' CaseID to tblCase
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID to tblCase", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("CaseID to tblCase")> _
    Public Overridable Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Integer)
            If _CaseID = Value Then
                Exit Property
            End If
            ValueChanged("CaseID", _CaseID, Value)
            _CaseID = Value
            If Not _bSuppressDirty Then
                RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limit of 50; stored trimmed and not checked against CaseID.
    ''' </summary>
    Protected _CaseNumber As String = String.Empty
    ''' <summary>
    ''' CaseNumber on tblCase
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="CaseNumber on tblCase", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CaseNumber")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("CaseNumber on tblCase")> _
    Public Overridable Property CaseNumber() As String
        Get
            Return _CaseNumber
        End Get
        Set(ByVal Value As String)
            If _CaseNumber <> Value Then
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("CaseNumber", _CaseNumber, Value)
                _CaseNumber = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CaseNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer link with no existence check; 0 until assigned.
    ''' </summary>
    Protected _CaseChargeID As Integer = 0
    ''' <summary>
    ''' CaseChargeID to tblCaseCharge
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseChargeID to tblCaseCharge", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("CaseChargeID to tblCaseCharge")> _
    Public Overridable Property CaseChargeID() As Integer
        Get
            Return _CaseChargeID
        End Get
        Set(ByVal Value As Integer)
            If _CaseChargeID = Value Then
                Exit Property
            End If
            ValueChanged("CaseChargeID", _CaseChargeID, Value)
            _CaseChargeID = Value
            If Not _bSuppressDirty Then
                RaiseEvent CaseChargeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Any string up to 255 characters is accepted and the listed codes are not enforced, though
    ''' Trim turns " A " into "A".
    ''' </summary>
    Protected _UpdateType As String = String.Empty
    ''' <summary>
    ''' Update Type: A=Add Citation, U=Update Citation, D=Delete Citation
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Update Type: A=Add Citation, U=Update Citation, D=Delete Citation", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UpdateType")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Update Type: A=Add Citation, U=Update Citation, D=Delete Citation")> _
    Public Overridable Property UpdateType() As String
        Get
            Return _UpdateType
        End Get
        Set(ByVal Value As String)
            If _UpdateType <> Value Then
                If Value.Length > 255 Then
                    Throw New MaxLengthExceededException(Value, 255, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("UpdateType", _UpdateType, Value)
                _UpdateType = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent UpdateTypeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Any integer is accepted and the listed codes are not enforced, so 7 is stored just as 1
    ''' would be.
    ''' </summary>
    Protected _ReadyToProcess As Integer = 0
    ''' <summary>
    ''' Indicates whether to process this record: 0=not ready, 1=ready, 2=processed, 3=skipped
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Indicates whether to process this record: 0=not ready, 1=ready, 2=processed, 3=skipped", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ReadyToProcess")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Indicates whether to process this record: 0=not ready, 1=ready, 2=processed, 3=skipped")> _
    Public Overridable Property ReadyToProcess() As Integer
        Get
            Return _ReadyToProcess
        End Get
        Set(ByVal Value As Integer)
            If _ReadyToProcess = Value Then
                Exit Property
            End If
            ValueChanged("ReadyToProcess", _ReadyToProcess, Value)
            _ReadyToProcess = Value
            If Not _bSuppressDirty Then
                RaiseEvent ReadyToProcessChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Independent of ReadyToProcess: a reason may be stored under any status value.
    ''' </summary>
    Protected _UnableToProcessReason As String = String.Empty
    ''' <summary>
    ''' Reason why this record can not be processed
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Reason why this record can not be processed", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UnableToProcessReason")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Reason why this record can not be processed")> _
    Public Overridable Property UnableToProcessReason() As String
        Get
            Return _UnableToProcessReason
        End Get
        Set(ByVal Value As String)
            If _UnableToProcessReason <> Value Then
                If Value.Length > 255 Then
                    Throw New MaxLengthExceededException(Value, 255, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("UnableToProcessReason", _UnableToProcessReason, Value)
                _UnableToProcessReason = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent UnableToProcessReasonChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limit of 50, stored trimmed like the other string columns.
    ''' </summary>
    Protected _RefNumber As String = String.Empty
    ''' <summary>
    ''' refnumber
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="refnumber", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RefNumber")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("refnumber")> _
    Public Overridable Property RefNumber() As String
        Get
            Return _RefNumber
        End Get
        Set(ByVal Value As String)
            If _RefNumber <> Value Then
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodInfo.GetCurrentMethod().Name)
                End If

                ValueChanged("RefNumber", _RefNumber, Value)
                _RefNumber = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent RefNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' The base class's disposal runs first; this class then only releases its own cGlobal
    ''' reference.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' While the base disposal runs, _GlobalClass is still set, so GlobalClass still returns
        ' this row's own cGlobal during that step.
        MyBase.Dispose(disposing)
        ' Once this is cleared, any later read of GlobalClass returns
        ' CourtDataLayer.GlobalsShared.
        _GlobalClass = Nothing
    End Sub

End Class
