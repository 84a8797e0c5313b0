' Holds one row of the sentencing presentation settings table as an abstract, serializable
' business object whose properties map to database columns through DBColumn attributes. Every data
' property setter follows the same path: leave the object alone if the value is unchanged, enforce
' the column's maximum length for strings, report the old and new values to the inherited
' ValueChanged, store the value (trimmed for strings), and raise that property's Changed event
' unless the inherited _bSuppressDirty flag is set. The Boolean columns are display flags, and the
' paired string columns hold lookup group names or display descriptions, according to their column
' descriptions. The constructors keep their own database and global references only when these
' differ from the shared ones in CourtDataLayer, and GlobalClass falls back to the shared global
' when none is kept. Both constructors end by calling Init, which initialises the base and marks
' the row as having no child table.
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports ElvaRo

''' <summary>
''' cSentencingPresentation Class<br/>
''' Stores info on how to display sentencing to the user
''' </summary>
<Serializable(), FENRIZATableInfo("tblSentencingPresentation", "Stores info on how to display sentencing to the user", FENRIZATableInfo.eClassType.BaseCollection, FENRIZATableInfo.eCollectionOrItem.CollectionItem, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cSentencingPresentation", CollectionClassName:="cSentencingPresentations", _
        IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), ComponentModel.Category("Foreign Parents"), ComponentModel.Description("Stores info on how to display sentencing to the user - Individual Row Class for the tblSentencingPresentation Table")> _
Public MustInherit Class cBaseSentencingPresentation
    Inherits FENRIZABaseClassItem
    ' COMMENT NOTE:
    ' Comments may or may not show up in intellisense depending on 
    ' if the Auto-Generated Comments Add-In is used for the project

#Region "Class Properties"

#Region "Local Class Variables"
    ''' <summary>
    ''' Per-instance global object. It stays Nothing when the constructor received Nothing or the
    ''' shared global, and in that case GlobalClass returns CourtDataLayer.GlobalsShared. Dispose
    ''' sets it back to Nothing, which sends GlobalClass back to the shared global.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Single backing store for both ID and SentencingPresentationID, so a write through either
    ''' property shows up in the other. It stays 0 until a key is assigned.
    ''' </summary>
    Protected _SentencingPresentationID As Integer = 0
    ''' <summary>
    ''' Holds Code after trimming. Its setter allows up to 100 characters, twice the 50-character
    ''' limit that every other string setter here uses.
    ''' </summary>
    Protected _Code As String = String.Empty
    ''' <summary>
    ''' Every Boolean flag starts as False, so a freshly constructed object reports all flags off
    ''' until they are set or loaded.
    ''' </summary>
    Protected _SentenceStatus As Boolean = False
    ''' <summary>
    ''' Weeks flag. Its setter and the Hours setter work alone; neither one reads or changes the
    ''' other.
    ''' </summary>
    Protected _Weeks As Boolean = False
    Protected _Hours As Boolean = False
    ''' <summary>
    ''' String fields start as String.Empty rather than Nothing. VB's = treats Nothing as equal to
    ''' an empty string, so assigning Nothing to a property still at this default passes the
    ''' equality guard untouched, and nothing is logged or raised.
    ''' </summary>
    Protected _ProbationType As String = String.Empty
    Protected _ProbationLength As String = String.Empty
    Protected _ProbationDescription As String = String.Empty
    Protected _ProbationConditions As String = String.Empty
    Protected _ProbationConditionsDescription As String = String.Empty
    ''' <summary>
    ''' Backing field for ConfinementMAXType. It is separate from _ConfinementMAXTypeDescription
    ''' below, which holds the label text, and the two setters do not touch each other.
    ''' </summary>
    Protected _ConfinementMAXType As String = String.Empty
    ''' <summary>
    ''' Holds the label that, according to its column description, replaces a fixed type label. Like
    ''' the other description fields, it is capped at 50 characters and stored trimmed.
    ''' </summary>
    Protected _ConfinementMAXTypeDescription As String = String.Empty
    Protected _ConfinementMAXLength As String = String.Empty
    Protected _ConfinementMAXDescription As String = String.Empty
    Protected _ConfinementMAXFollowedBy As String = String.Empty
    Protected _ConfinementMINType As String = String.Empty
    Protected _ConfinementMINLength As String = String.Empty
    Protected _ConfinementMINDescription As String = String.Empty
    ''' <summary>
    ''' Suspended flag, paired with _SuspendedDescription. The flag setter and the description
    ''' setter are independent, so turning the flag off leaves the description text in place.
    ''' </summary>
    Protected _Suspended As Boolean = False
    Protected _SuspendedDescription As String = String.Empty
    Protected _CreditTimeServedLength As String = String.Empty
    Protected _CreditTimeServedDescription As String = String.Empty
    Protected _DrugTerm As Boolean = False
    Protected _DrugTermDescription As String = String.Empty
    Protected _CommunityControl As Boolean = False
    Protected _CommunityControlDescription As String = String.Empty
    ''' <summary>
    ''' First of three DL suspension string fields (type, length, description). Each has its own
    ''' setter and event, and none of the three setters validates against the others.
    ''' </summary>
    Protected _DLSuspensionType As String = String.Empty
    Protected _DLSuspensionLength As String = String.Empty
    Protected _DLSuspensionDescription As String = String.Empty
    Protected _DLRestrictionLength As String = String.Empty
    Protected _DLRestrictionDescription As String = String.Empty
    ''' <summary>
    ''' Provisions and SpecialProvisions are separate column pairs with their own fields, limits and
    ''' events. Changing one pair never affects the other.
    ''' </summary>
    Protected _Provisions As String = String.Empty
    Protected _ProvisionsDescription As String = String.Empty
    Protected _SpecialProvisions As String = String.Empty
    Protected _SpecialProvisionsDescription As String = String.Empty
    Protected _CommunityService As Boolean = False
    Protected _CommunityServiceDescription As String = String.Empty
    Protected _CourtCosts As Boolean = False
    Protected _CourtCostsDescription As String = String.Empty
    Protected _FailureTerms As Boolean = False
    Protected _FailureTermsDescription As String = String.Empty
    Protected _Other As Boolean = False
    Protected _OtherDescription As String = String.Empty
    Protected _JudicialWarning As Boolean = False
    ''' <summary>
    ''' From here to _TrafficSchool, the flags stand alone without a paired description field,
    ''' except TrafficSchool, which has _TrafficSchoolDescription.
    ''' </summary>
    Protected _AlternativeCourtSanction As Boolean = False
    Protected _NonJudicial As Boolean = False
    Protected _TrafficSchool As Boolean = False
    Protected _TrafficSchoolDescription As String = String.Empty
    ''' <summary>
    ''' Defaults to 0, matching the "((0))" DefaultValue declared on the CreateByUserID column.
    ''' </summary>
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' Assigning Nothing to a Date gives the default DateTime value (DateTime.MinValue), not a
    ''' null. The CreateDate setter therefore ignores a later Nothing assignment while the field
    ''' still holds that default.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = 0
    ''' <summary>
    ''' Same default as _CreateDate. Unlike CreateDate, the ModifyDate column declares no database
    ''' default, so it stays at DateTime.MinValue until something assigns it.
    ''' </summary>
    Protected _ModifyDate As Date = Nothing
    ''' <summary>
    ''' Last column field. Its setter follows the Boolean pattern, and it has a matching
    ''' ShowDLSuspensionDateFieldsChanged event like every other column.
    ''' </summary>
    Protected _ShowDLSuspensionDateFields As Boolean = False

#End Region 'Local Class Variables
    'Parent Pointer Properties

#Region "Properties: Parent Object If Available"

    ' Parent Type Collection
    <ComponentModel.Bindable(False), _
     ComponentModel.ListBindable(False), _
     ComponentModel.Browsable(False), _
     ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentSentencingPresentations() As cSentencingPresentations
        Get
            ' Returns the inherited ParentCollection as the typed collection. The attributes on
            ' this property keep it out of data binding, list binding and property-grid browsing,
            ' so only code reaches the parent through it.
            Return Me.ParentCollection
        End Get
    End Property

#End Region 'Parent Object If Available
    ' Main ID Column Property

#Region "Properties: ID Column, for easier binary serialization"
    ''' <summary>
    ''' Override of the base ID. It reads and writes the same field as SentencingPresentationID but
    ''' goes around that property's setter logic.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' Reads the shared key field, so ID and SentencingPresentationID always return the
            ' same number.
            Return _SentencingPresentationID
        End Get
        Set(ByVal Value As Integer)
            ' Direct assignment with no equality guard, no ValueChanged call and no change event.
            ' For example, setting ID = 7 makes SentencingPresentationID read 7 without
            ' SentencingPresentationIDChanged firing.
            _SentencingPresentationID = Value
        End Set
    End Property

#End Region

#Region "Change Events"

    ''' <summary>
    ''' Each column has one Changed event. It is raised with Me and EventArgs.Empty only after the
    ''' field holds the new value, so a handler reading the property sees the updated value.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""SentencingPresentationID"" property changes.")> _
    Public Event SentencingPresentationIDChanged As EventHandler
    ''' <summary>
    ''' Because the Code setter trims before raising, a CodeChanged handler sees the trimmed text,
    ''' not the value the caller passed in.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""Code"" property changes.")> _
    Public Event CodeChanged As EventHandler
    ''' <summary>
    ''' SentenceStatusChanged is skipped both when the value is unchanged and when _bSuppressDirty
    ''' is True. A listener cannot rely on it during suppressed loads.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""SentenceStatus"" property changes.")> _
    Public Event SentenceStatusChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""Weeks"" property changes.")> _
    Public Event WeeksChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""Hours"" property changes.")> _
    Public Event HoursChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""ProbationType"" property changes.")> _
    Public Event ProbationTypeChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""ProbationLength"" property changes.")> _
    Public Event ProbationLengthChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""ProbationDescription"" property changes.")> _
    Public Event ProbationDescriptionChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""ProbationConditions"" property changes.")> _
    Public Event ProbationConditionsChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""ProbationConditionsDescription"" property changes.")> _
    Public Event ProbationConditionsDescriptionChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""ConfinementMAXType"" property changes.")> _
    Public Event ConfinementMAXTypeChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""ConfinementMAXTypeDescription"" property changes.")> _
    Public Event ConfinementMAXTypeDescriptionChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""ConfinementMAXLength"" property changes.")> _
    Public Event ConfinementMAXLengthChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""ConfinementMAXDescription"" property changes.")> _
    Public Event ConfinementMAXDescriptionChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""ConfinementMAXFollowedBy"" property changes.")> _
    Public Event ConfinementMAXFollowedByChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""ConfinementMINType"" property changes.")> _
    Public Event ConfinementMINTypeChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""ConfinementMINLength"" property changes.")> _
    Public Event ConfinementMINLengthChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""ConfinementMINDescription"" property changes.")> _
    Public Event ConfinementMINDescriptionChanged As EventHandler
    ''' <summary>
    ''' SuspendedChanged and SuspendedDescriptionChanged are separate events. A handler that needs
    ''' to follow both the flag and its label must subscribe to each one.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""Suspended"" property changes.")> _
    Public Event SuspendedChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""SuspendedDescription"" property changes.")> _
    Public Event SuspendedDescriptionChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""CreditTimeServedLength"" property changes.")> _
    Public Event CreditTimeServedLengthChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""CreditTimeServedDescription"" property changes.")> _
    Public Event CreditTimeServedDescriptionChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""DrugTerm"" property changes.")> _
    Public Event DrugTermChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""DrugTermDescription"" property changes.")> _
    Public Event DrugTermDescriptionChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""CommunityControl"" property changes.")> _
    Public Event CommunityControlChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""CommunityControlDescription"" property changes.")> _
    Public Event CommunityControlDescriptionChanged As EventHandler
    ''' <summary>
    ''' The three DL suspension events fire independently. Setting type, length and description in
    ''' turn can raise up to three events, one per property whose value actually changed.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""DLSuspensionType"" property changes.")> _
    Public Event DLSuspensionTypeChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""DLSuspensionLength"" property changes.")> _
    Public Event DLSuspensionLengthChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""DLSuspensionDescription"" property changes.")> _
    Public Event DLSuspensionDescriptionChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""DLRestrictionLength"" property changes.")> _
    Public Event DLRestrictionLengthChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""DLRestrictionDescription"" property changes.")> _
    Public Event DLRestrictionDescriptionChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""Provisions"" property changes.")> _
    Public Event ProvisionsChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""ProvisionsDescription"" property changes.")> _
    Public Event ProvisionsDescriptionChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""SpecialProvisions"" property changes.")> _
    Public Event SpecialProvisionsChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""SpecialProvisionsDescription"" property changes.")> _
    Public Event SpecialProvisionsDescriptionChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""CommunityService"" property changes.")> _
    Public Event CommunityServiceChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""CommunityServiceDescription"" property changes.")> _
    Public Event CommunityServiceDescriptionChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""CourtCosts"" property changes.")> _
    Public Event CourtCostsChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""CourtCostsDescription"" property changes.")> _
    Public Event CourtCostsDescriptionChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""FailureTerms"" property changes.")> _
    Public Event FailureTermsChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""FailureTermsDescription"" property changes.")> _
    Public Event FailureTermsDescriptionChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""Other"" property changes.")> _
    Public Event OtherChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""OtherDescription"" property changes.")> _
    Public Event OtherDescriptionChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""JudicialWarning"" property changes.")> _
    Public Event JudicialWarningChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""AlternativeCourtSanction"" property changes.")> _
    Public Event AlternativeCourtSanctionChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""NonJudicial"" property changes.")> _
    Public Event NonJudicialChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""TrafficSchool"" property changes.")> _
    Public Event TrafficSchoolChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""TrafficSchoolDescription"" property changes.")> _
    Public Event TrafficSchoolDescriptionChanged As EventHandler
    ''' <summary>
    ''' The audit column events (CreateByUserID through ModifyDate) use the same suppression rule as
    ''' the data columns, so they stay silent whenever _bSuppressDirty is set.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler
    ''' <summary>
    ''' The last declared event. Adding a new column to this class means adding a matching field,
    ''' event and property to keep the pattern consistent.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
     ComponentModel.Description("Event fired when the value in the ""ShowDLSuspensionDateFields"" property changes.")> _
    Public Event ShowDLSuspensionDateFieldsChanged As EventHandler
#End Region 'Change Events
    ' Main Data Column Properties

#Region "Data Properties"

    ''' <summary>
    ''' Returns the per-instance global when one was kept, and the shared CourtDataLayer global
    ''' otherwise. The result is Nothing only if the shared global itself is Nothing.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The Nothing check comes first because the constructors leave _GlobalClass empty on
            ' purpose whenever the passed global is the shared one.
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                ' This fallback is also what callers get after Dispose, because Dispose clears
                ' _GlobalClass.
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    ' ***************************************************************
    ' MAIN TABLE COLUMNS
    ' The following properties use System.ComponentModel.Category
    ' to keep them separate in the IDE property view.  The 
    ' design of methods is to separate the class code into 
    ' regions that can be collapsed for easier reading and coding

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  SentencingPresentationID
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, MaxLength:=4, Description:="Primary key for tblSentencingPresentation", DefaultValue:="", ColumnName:="SentencingPresentationID", NativeType:="int", OBTS:=False), _
                ComponentModel.Description("Primary key for tblSentencingPresentation"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property SentencingPresentationID() As Integer
        Get
            ' Returns the key field that the ID property also uses.
            Return _SentencingPresentationID
        End Get
        Set(ByVal Value As Integer)
            ' Equality guard. Re-assigning the current key changes nothing: no ValueChanged call
            ' and no event.
            If Not _SentencingPresentationID = Value Then
                ' ValueChanged is called before the field is overwritten, so it can still receive
                ' the old key. Swapping these two statements would pass the new value as both old
                ' and new.
                ValueChanged("SentencingPresentationID", _SentencingPresentationID, Value)
                ' Stored without any range check, so 0 or negative keys are accepted as given.
                _SentencingPresentationID = Value
                ' _bSuppressDirty is inherited. When it is True, the field update and the
                ' ValueChanged call still happen, and only the event is skipped.
                If Not _bSuppressDirty Then
                    ' Raised only after the field is updated, so handlers read the new key.
                    RaiseEvent SentencingPresentationIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  Code
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=100, Description:="Code", DefaultValue:="", ColumnName:="Code", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("Code"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property Code() As String
        Get
            ' Returns the trimmed text stored by the setter, never the raw value passed in.
            Return _Code
        End Get
        Set(ByVal Value As String)
            ' Compares the raw Value with the stored trimmed text. For example, stored "ABC" and
            ' Value "ABC  " are unequal, so the setter runs in full and raises CodeChanged even
            ' though the stored text stays "ABC".
            If Not _Code = Value Then
                ' The length check runs on the untrimmed value. A 102-character value ending in
                ' two spaces throws even though its trimmed form would fit in 100. A Nothing value
                ' that differs from a non-empty stored Code fails here with a
                ' NullReferenceException.
                If Value.Length > 100 Then
                    ' The exception carries the rejected value, the limit, the table name from
                    ' GetTableName and, through reflection, the accessor name ("set_Code"). The
                    ' field and events are untouched when it is thrown.
                    Throw New MaxLengthExceededException(Value, 100, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' ValueChanged receives the untrimmed value, while the next statement stores the
                ' trimmed one, so the two can differ by surrounding whitespace.
                ValueChanged("Code", _Code, Value)
                ' Trim strips leading and trailing whitespace. "  X1 " is stored as "X1", and a
                ' value of only spaces is stored as an empty string.
                _Code = Value.Trim
                ' Same suppression rule as the key. With _bSuppressDirty True, the new trimmed
                ' Code is still stored and reported to ValueChanged.
                If Not _bSuppressDirty Then
                    RaiseEvent CodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  SentenceStatus
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, MaxLength:=1, Description:="Flag to indicate whether or not to display the Sentence Status", DefaultValue:="", ColumnName:="SentenceStatus", NativeType:="bit", OBTS:=False), _
                ComponentModel.Description("Flag to indicate whether or not to display the Sentence Status"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property SentenceStatus() As Boolean
        Get
            ' Boolean getters return the field directly, with no transformation.
            Return _SentenceStatus
        End Get
        Set(ByVal Value As Boolean)
            ' Boolean guard. Setting True when the flag is already True makes no ValueChanged call
            ' and raises no event.
            If Not _SentenceStatus = Value Then
                ' Called before the assignment, so it sees the old flag state as the second
                ' argument and the requested one as the third.
                ValueChanged("SentenceStatus", _SentenceStatus, Value)
                ' Booleans are stored as given, with no length check or trimming.
                _SentenceStatus = Value
                If Not _bSuppressDirty Then
                    ' Raised after the store, so a handler that reads SentenceStatus gets the new
                    ' value.
                    RaiseEvent SentenceStatusChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  Weeks
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, MaxLength:=1, Description:="Flag to indicate whether or not to display weeks in the term controls ", DefaultValue:="", ColumnName:="Weeks", NativeType:="bit", OBTS:=False), _
                ComponentModel.Description("Flag to indicate whether or not to display weeks in the term controls "), ComponentModel.Category("Database Fields")> _
    Public Overridable Property Weeks() As Boolean
        Get
            ' Weeks is read as-is. Nothing in this class links it to Hours.
            Return _Weeks
        End Get
        Set(ByVal Value As Boolean)
            ' Toggling Weeks twice (False to True to False) makes two ValueChanged calls and can
            ' raise two WeeksChanged events, one per real change.
            If Not _Weeks = Value Then
                ' The column name string passed here matches the DBColumn ColumnName, "Weeks".
                ValueChanged("Weeks", _Weeks, Value)
                _Weeks = Value
                If Not _bSuppressDirty Then
                    ' Skipped only when _bSuppressDirty is True; the stored flag changes either
                    ' way.
                    RaiseEvent WeeksChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  Hours
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, MaxLength:=1, Description:="Flag to indicate whether or not to display hours in the term controls ", DefaultValue:="", ColumnName:="Hours", NativeType:="bit", OBTS:=False), _
                ComponentModel.Description("Flag to indicate whether or not to display hours in the term controls "), ComponentModel.Category("Database Fields")> _
    Public Overridable Property Hours() As Boolean
        Get
            Return _Hours
        End Get
        Set(ByVal Value As Boolean)
            ' Guard for Hours. Unchanged assignments leave both the field and any listeners alone.
            If Not _Hours = Value Then
                ' Reports "Hours" with its old and new values before the store.
                ValueChanged("Hours", _Hours, Value)
                _Hours = Value
                If Not _bSuppressDirty Then
                    ' HoursChanged carries no data of its own; a handler reads the Hours property
                    ' to get the new value.
                    RaiseEvent HoursChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  ProbationType
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user.", DefaultValue:="", ColumnName:="ProbationType", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property ProbationType() As String
        Get
            Return _ProbationType
        End Get
        Set(ByVal Value As String)
            ' Compares untrimmed against stored trimmed text, so re-sending the same lookup name
            ' with extra spaces still counts as a change.
            If Not _ProbationType = Value Then
                ' Limit of 50, matching the MaxLength declared on the column's DBColumn attribute.
                If Value.Length > 50 Then
                    ' Thrown before ValueChanged, so an oversized ProbationType leaves no trace in
                    ' change tracking.
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Passes the raw value; the trimmed form is what the property returns afterwards.
                ValueChanged("ProbationType", _ProbationType, Value)
                ' Whitespace-only input becomes an empty string. The column description says an
                ' empty lookup group means the part is not shown.
                _ProbationType = Value.Trim
                If Not _bSuppressDirty Then
                    ' Fires with the trimmed value already in place.
                    RaiseEvent ProbationTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  ProbationLength
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user.", DefaultValue:="", ColumnName:="ProbationLength", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property ProbationLength() As String
        Get
            Return _ProbationLength
        End Get
        Set(ByVal Value As String)
            ' Guard for ProbationLength. Assigning Nothing while the field is empty counts as
            ' equal and does nothing.
            If Not _ProbationLength = Value Then
                ' The limit applies to the raw length: 49 characters plus two trailing spaces, 51
                ' in all, throws.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Old and new values reach ValueChanged before the field changes.
                ValueChanged("ProbationLength", _ProbationLength, Value)
                ' Stored trimmed; reading ProbationLength right after setting " A " gives "A".
                _ProbationLength = Value.Trim
                If Not _bSuppressDirty Then
                    ' Not raised when _bSuppressDirty is set.
                    RaiseEvent ProbationLengthChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  ProbationDescription
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="Description to display to the user for this sentencing part.", DefaultValue:="", ColumnName:="ProbationDescription", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("Description to display to the user for this sentencing part."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property ProbationDescription() As String
        Get
            Return _ProbationDescription
        End Get
        Set(ByVal Value As String)
            ' Guard for ProbationDescription, comparing the raw argument with the stored trimmed
            ' text.
            If Not _ProbationDescription = Value Then
                ' Same 50-character ceiling as the lookup columns, even though this column holds
                ' display text.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports the column name "ProbationDescription" with its old and new text.
                ValueChanged("ProbationDescription", _ProbationDescription, Value)
                ' Leading spaces are stripped too, so text cannot be indented with spaces.
                _ProbationDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProbationDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  ProbationConditions
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user.", DefaultValue:="", ColumnName:="ProbationConditions", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property ProbationConditions() As String
        Get
            Return _ProbationConditions
        End Get
        Set(ByVal Value As String)
            ' ProbationConditions is validated on its own; no rule here ties it to ProbationType.
            If Not _ProbationConditions = Value Then
                ' A Nothing argument while the field holds text fails at this Length call before
                ' any state changes.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' ValueChanged runs only after the length check passes.
                ValueChanged("ProbationConditions", _ProbationConditions, Value)
                ' Stores the trimmed lookup name.
                _ProbationConditions = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProbationConditionsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  ProbationConditionsDescription
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="Description to display to the user for this sentencing part.", DefaultValue:="", ColumnName:="ProbationConditionsDescription", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("Description to display to the user for this sentencing part."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property ProbationConditionsDescription() As String
        Get
            Return _ProbationConditionsDescription
        End Get
        Set(ByVal Value As String)
            ' Guard for ProbationConditionsDescription.
            If Not _ProbationConditionsDescription = Value Then
                ' Limit of 50, the same as its paired lookup column.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' The old value passed here is the stored trimmed text; the new one is the
                ' caller's raw text.
                ValueChanged("ProbationConditionsDescription", _ProbationConditionsDescription, Value)
                ' Stored trimmed.
                _ProbationConditionsDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProbationConditionsDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  ConfinementMAXType
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user.", DefaultValue:="", ColumnName:="ConfinementMAXType", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property ConfinementMAXType() As String
        Get
            Return _ConfinementMAXType
        End Get
        Set(ByVal Value As String)
            ' Guard for ConfinementMAXType. The setters for the MAX and MIN groups work
            ' independently, so nothing compares a minimum with a maximum here.
            If Not _ConfinementMAXType = Value Then
                ' The 50-character check comes before any state change.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports "ConfinementMAXType" before overwriting it.
                ValueChanged("ConfinementMAXType", _ConfinementMAXType, Value)
                ' Stored trimmed; ConfinementMAXTypeDescription is left as it is.
                _ConfinementMAXType = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ConfinementMAXTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  ConfinementMAXTypeDescription
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="Description to use for confinement max type (as opposed to the hard coded 'TYPE'--used primarily to change the description to ""COMMITMENT"" for Juvenile sentencing)", DefaultValue:="", ColumnName:="ConfinementMAXTypeDescription", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("Description to use for confinement max type (as opposed to the hard coded 'TYPE'--used primarily to change the description to ""COMMITMENT"" for Juvenile sentencing)"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property ConfinementMAXTypeDescription() As String
        Get
            Return _ConfinementMAXTypeDescription
        End Get
        Set(ByVal Value As String)
            ' Guard for the type label text.
            If Not _ConfinementMAXTypeDescription = Value Then
                ' Capped at 50 characters like the other description columns.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Old and new label text go to ValueChanged.
                ValueChanged("ConfinementMAXTypeDescription", _ConfinementMAXTypeDescription, Value)
                ' Stored trimmed, so a label padded with spaces loses its padding.
                _ConfinementMAXTypeDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ConfinementMAXTypeDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  ConfinementMAXLength
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user.", DefaultValue:="", ColumnName:="ConfinementMAXLength", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property ConfinementMAXLength() As String
        Get
            Return _ConfinementMAXLength
        End Get
        Set(ByVal Value As String)
            ' Guard for ConfinementMAXLength. The value is a string, and this class does not parse
            ' it as a number.
            If Not _ConfinementMAXLength = Value Then
                ' Checks the raw string length, not a numeric range.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports the change before storing.
                ValueChanged("ConfinementMAXLength", _ConfinementMAXLength, Value)
                ' Stored trimmed.
                _ConfinementMAXLength = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ConfinementMAXLengthChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  ConfinementMAXDescription
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="Description to display to the user for this sentencing part.", DefaultValue:="", ColumnName:="ConfinementMAXDescription", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("Description to display to the user for this sentencing part."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property ConfinementMAXDescription() As String
        Get
            Return _ConfinementMAXDescription
        End Get
        Set(ByVal Value As String)
            ' Guard for ConfinementMAXDescription.
            If Not _ConfinementMAXDescription = Value Then
                ' 50-character limit on the raw value.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' ValueChanged runs after validation and before the store.
                ValueChanged("ConfinementMAXDescription", _ConfinementMAXDescription, Value)
                ' Stored trimmed.
                _ConfinementMAXDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ConfinementMAXDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  ConfinementMAXFollowedBy
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user.", DefaultValue:="", ColumnName:="ConfinementMAXFollowedBy", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property ConfinementMAXFollowedBy() As String
        Get
            Return _ConfinementMAXFollowedBy
        End Get
        Set(ByVal Value As String)
            ' Guard for ConfinementMAXFollowedBy.
            If Not _ConfinementMAXFollowedBy = Value Then
                ' 50-character limit on the raw value.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports "ConfinementMAXFollowedBy" with old and new values.
                ValueChanged("ConfinementMAXFollowedBy", _ConfinementMAXFollowedBy, Value)
                ' Stored trimmed; no other confinement field is touched.
                _ConfinementMAXFollowedBy = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ConfinementMAXFollowedByChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  ConfinementMINType
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user.", DefaultValue:="", ColumnName:="ConfinementMINType", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property ConfinementMINType() As String
        Get
            Return _ConfinementMINType
        End Get
        Set(ByVal Value As String)
            ' Guard for ConfinementMINType. There is no cross-check against ConfinementMAXType.
            If Not _ConfinementMINType = Value Then
                ' 50-character limit.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Old value captured before overwrite.
                ValueChanged("ConfinementMINType", _ConfinementMINType, Value)
                ' Stored trimmed.
                _ConfinementMINType = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ConfinementMINTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  ConfinementMINLength
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user.", DefaultValue:="", ColumnName:="ConfinementMINLength", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property ConfinementMINLength() As String
        Get
            Return _ConfinementMINLength
        End Get
        Set(ByVal Value As String)
            ' Guard for ConfinementMINLength, compared as text, so "5" and "05" count as different
            ' values.
            If Not _ConfinementMINLength = Value Then
                ' Raw length check.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports the change.
                ValueChanged("ConfinementMINLength", _ConfinementMINLength, Value)
                ' Stored trimmed.
                _ConfinementMINLength = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ConfinementMINLengthChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  ConfinementMINDescription
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="Description to display to the user for this sentencing part.", DefaultValue:="", ColumnName:="ConfinementMINDescription", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("Description to display to the user for this sentencing part."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property ConfinementMINDescription() As String
        Get
            Return _ConfinementMINDescription
        End Get
        Set(ByVal Value As String)
            ' Guard for ConfinementMINDescription.
            If Not _ConfinementMINDescription = Value Then
                If Value.Length > 50 Then
                    ' The exception reports this table's name and the
                    ' "set_ConfinementMINDescription" accessor.
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' ValueChanged sees the untrimmed new text.
                ValueChanged("ConfinementMINDescription", _ConfinementMINDescription, Value)
                ' Stored trimmed.
                _ConfinementMINDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ConfinementMINDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  Suspended
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, MaxLength:=1, Description:="Flag to indicate whether or not to display this sentencing part", DefaultValue:="", ColumnName:="Suspended", NativeType:="bit", OBTS:=False), _
                ComponentModel.Description("Flag to indicate whether or not to display this sentencing part"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property Suspended() As Boolean
        Get
            Return _Suspended
        End Get
        Set(ByVal Value As Boolean)
            ' Guard for Suspended. Changing this flag does not clear SuspendedDescription.
            If Not _Suspended = Value Then
                ' Reports the old and new flag before the store.
                ValueChanged("Suspended", _Suspended, Value)
                _Suspended = Value
                If Not _bSuppressDirty Then
                    ' Skipped under _bSuppressDirty.
                    RaiseEvent SuspendedChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  SuspendedDescription
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="Description to display to the user for this sentencing part.", DefaultValue:="", ColumnName:="SuspendedDescription", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("Description to display to the user for this sentencing part."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property SuspendedDescription() As String
        Get
            Return _SuspendedDescription
        End Get
        Set(ByVal Value As String)
            ' Guard for SuspendedDescription.
            If Not _SuspendedDescription = Value Then
                ' 50-character limit on the raw value.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports "SuspendedDescription".
                ValueChanged("SuspendedDescription", _SuspendedDescription, Value)
                ' Stored trimmed.
                _SuspendedDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent SuspendedDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  CreditTimeServedLength
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user.", DefaultValue:="", ColumnName:="CreditTimeServedLength", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property CreditTimeServedLength() As String
        Get
            Return _CreditTimeServedLength
        End Get
        Set(ByVal Value As String)
            ' Guard for CreditTimeServedLength, with a textual comparison.
            If Not _CreditTimeServedLength = Value Then
                ' Raw length check against 50.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Old and new text go to ValueChanged.
                ValueChanged("CreditTimeServedLength", _CreditTimeServedLength, Value)
                ' Stored trimmed.
                _CreditTimeServedLength = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CreditTimeServedLengthChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  CreditTimeServedDescription
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="Description to display to the user for this sentencing part.", DefaultValue:="", ColumnName:="CreditTimeServedDescription", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("Description to display to the user for this sentencing part."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property CreditTimeServedDescription() As String
        Get
            Return _CreditTimeServedDescription
        End Get
        Set(ByVal Value As String)
            ' Guard for CreditTimeServedDescription.
            If Not _CreditTimeServedDescription = Value Then
                ' 50-character limit.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports the change.
                ValueChanged("CreditTimeServedDescription", _CreditTimeServedDescription, Value)
                ' Stored trimmed.
                _CreditTimeServedDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CreditTimeServedDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  DrugTerm
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, MaxLength:=1, Description:="Flag to indicate whether or not to display this sentencing part", DefaultValue:="", ColumnName:="DrugTerm", NativeType:="bit", OBTS:=False), _
                ComponentModel.Description("Flag to indicate whether or not to display this sentencing part"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property DrugTerm() As Boolean
        Get
            Return _DrugTerm
        End Get
        Set(ByVal Value As Boolean)
            ' Guard for DrugTerm. Its description field is not changed when the flag flips.
            If Not _DrugTerm = Value Then
                ' Reports "DrugTerm" before the store.
                ValueChanged("DrugTerm", _DrugTerm, Value)
                _DrugTerm = Value
                If Not _bSuppressDirty Then
                    ' Raised only when not suppressed.
                    RaiseEvent DrugTermChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  DrugTermDescription
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="Description to display to the user for this sentencing part.", DefaultValue:="", ColumnName:="DrugTermDescription", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("Description to display to the user for this sentencing part."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property DrugTermDescription() As String
        Get
            Return _DrugTermDescription
        End Get
        Set(ByVal Value As String)
            ' Guard for DrugTermDescription.
            If Not _DrugTermDescription = Value Then
                ' 50-character limit on the raw input.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports the change.
                ValueChanged("DrugTermDescription", _DrugTermDescription, Value)
                ' Stored trimmed.
                _DrugTermDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent DrugTermDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  CommunityControl
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, MaxLength:=1, Description:="Flag to indicate whether or not to display this sentencing part", DefaultValue:="", ColumnName:="CommunityControl", NativeType:="bit", OBTS:=False), _
                ComponentModel.Description("Flag to indicate whether or not to display this sentencing part"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property CommunityControl() As Boolean
        Get
            Return _CommunityControl
        End Get
        Set(ByVal Value As Boolean)
            ' Guard for CommunityControl.
            If Not _CommunityControl = Value Then
                ' The old flag value is still in the field at this point.
                ValueChanged("CommunityControl", _CommunityControl, Value)
                _CommunityControl = Value
                If Not _bSuppressDirty Then
                    ' Raised after the store.
                    RaiseEvent CommunityControlChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  CommunityControlDescription
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="Description to display to the user for this sentencing part.", DefaultValue:="", ColumnName:="CommunityControlDescription", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("Description to display to the user for this sentencing part."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property CommunityControlDescription() As String
        Get
            Return _CommunityControlDescription
        End Get
        Set(ByVal Value As String)
            ' Guard for CommunityControlDescription.
            If Not _CommunityControlDescription = Value Then
                ' Raw length over 50 throws.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports the change.
                ValueChanged("CommunityControlDescription", _CommunityControlDescription, Value)
                ' Stored trimmed.
                _CommunityControlDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CommunityControlDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  DLSuspensionType
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user.", DefaultValue:="", ColumnName:="DLSuspensionType", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property DLSuspensionType() As String
        Get
            Return _DLSuspensionType
        End Get
        Set(ByVal Value As String)
            ' Guard for DLSuspensionType. It has no link to the ShowDLSuspensionDateFields flag.
            If Not _DLSuspensionType = Value Then
                ' 50-character limit.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports "DLSuspensionType".
                ValueChanged("DLSuspensionType", _DLSuspensionType, Value)
                ' Stored trimmed.
                _DLSuspensionType = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent DLSuspensionTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  DLSuspensionLength
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user.", DefaultValue:="", ColumnName:="DLSuspensionLength", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property DLSuspensionLength() As String
        Get
            Return _DLSuspensionLength
        End Get
        Set(ByVal Value As String)
            ' Guard for DLSuspensionLength.
            If Not _DLSuspensionLength = Value Then
                ' Raw length check.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports the change.
                ValueChanged("DLSuspensionLength", _DLSuspensionLength, Value)
                ' Stored trimmed.
                _DLSuspensionLength = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent DLSuspensionLengthChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  DLSuspensionDescription
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="Description to display to the user for this sentencing part.", DefaultValue:="", ColumnName:="DLSuspensionDescription", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("Description to display to the user for this sentencing part."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property DLSuspensionDescription() As String
        Get
            Return _DLSuspensionDescription
        End Get
        Set(ByVal Value As String)
            ' Guard for DLSuspensionDescription.
            If Not _DLSuspensionDescription = Value Then
                ' 50-character limit.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports the change.
                ValueChanged("DLSuspensionDescription", _DLSuspensionDescription, Value)
                ' Stored trimmed.
                _DLSuspensionDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent DLSuspensionDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  DLRestrictionLength
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user.", DefaultValue:="", ColumnName:="DLRestrictionLength", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property DLRestrictionLength() As String
        Get
            Return _DLRestrictionLength
        End Get
        Set(ByVal Value As String)
            ' Guard for DLRestrictionLength, independent of the suspension fields.
            If Not _DLRestrictionLength = Value Then
                ' Raw length check against 50.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports the change.
                ValueChanged("DLRestrictionLength", _DLRestrictionLength, Value)
                ' Stored trimmed.
                _DLRestrictionLength = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent DLRestrictionLengthChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  DLRestrictionDescription
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="Description to display to the user for this sentencing part.", DefaultValue:="", ColumnName:="DLRestrictionDescription", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("Description to display to the user for this sentencing part."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property DLRestrictionDescription() As String
        Get
            Return _DLRestrictionDescription
        End Get
        Set(ByVal Value As String)
            ' Guard for DLRestrictionDescription.
            If Not _DLRestrictionDescription = Value Then
                ' 50-character limit.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports the change.
                ValueChanged("DLRestrictionDescription", _DLRestrictionDescription, Value)
                ' Stored trimmed.
                _DLRestrictionDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent DLRestrictionDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  Provisions
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user.", DefaultValue:="", ColumnName:="Provisions", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property Provisions() As String
        Get
            Return _Provisions
        End Get
        Set(ByVal Value As String)
            ' Guard for Provisions.
            If Not _Provisions = Value Then
                ' 50-character limit.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports "Provisions".
                ValueChanged("Provisions", _Provisions, Value)
                ' Stored trimmed; SpecialProvisions is untouched.
                _Provisions = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProvisionsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  ProvisionsDescription
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="Description to display to the user for this sentencing part.", DefaultValue:="", ColumnName:="ProvisionsDescription", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("Description to display to the user for this sentencing part."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property ProvisionsDescription() As String
        Get
            Return _ProvisionsDescription
        End Get
        Set(ByVal Value As String)
            ' Guard for ProvisionsDescription.
            If Not _ProvisionsDescription = Value Then
                ' Raw length check.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports the change.
                ValueChanged("ProvisionsDescription", _ProvisionsDescription, Value)
                ' Stored trimmed.
                _ProvisionsDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProvisionsDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  SpecialProvisions
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user.", DefaultValue:="", ColumnName:="SpecialProvisions", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("LookupGroup to use for this Sentencing part.  No lookupgroup indicated implies that this part should not be displayed to the user."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property SpecialProvisions() As String
        Get
            Return _SpecialProvisions
        End Get
        Set(ByVal Value As String)
            ' Guard for SpecialProvisions.
            If Not _SpecialProvisions = Value Then
                ' 50-character limit.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports the change.
                ValueChanged("SpecialProvisions", _SpecialProvisions, Value)
                ' Stored trimmed.
                _SpecialProvisions = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent SpecialProvisionsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  SpecialProvisionsDescription
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="Description to display to the user for this sentencing part.", DefaultValue:="", ColumnName:="SpecialProvisionsDescription", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("Description to display to the user for this sentencing part."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property SpecialProvisionsDescription() As String
        Get
            Return _SpecialProvisionsDescription
        End Get
        Set(ByVal Value As String)
            ' Guard for SpecialProvisionsDescription.
            If Not _SpecialProvisionsDescription = Value Then
                ' Raw length check.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports the change.
                ValueChanged("SpecialProvisionsDescription", _SpecialProvisionsDescription, Value)
                ' Stored trimmed.
                _SpecialProvisionsDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent SpecialProvisionsDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  CommunityService
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, MaxLength:=1, Description:="Flag to indicate whether or not to display this sentencing part", DefaultValue:="", ColumnName:="CommunityService", NativeType:="bit", OBTS:=False), _
                ComponentModel.Description("Flag to indicate whether or not to display this sentencing part"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property CommunityService() As Boolean
        Get
            Return _CommunityService
        End Get
        Set(ByVal Value As Boolean)
            ' Guard for CommunityService.
            If Not _CommunityService = Value Then
                ' Reports the old and new flag.
                ValueChanged("CommunityService", _CommunityService, Value)
                _CommunityService = Value
                If Not _bSuppressDirty Then
                    ' Raised after the store unless suppressed.
                    RaiseEvent CommunityServiceChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  CommunityServiceDescription
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="Description to display to the user for this sentencing part.", DefaultValue:="", ColumnName:="CommunityServiceDescription", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("Description to display to the user for this sentencing part."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property CommunityServiceDescription() As String
        Get
            Return _CommunityServiceDescription
        End Get
        Set(ByVal Value As String)
            ' Guard for CommunityServiceDescription.
            If Not _CommunityServiceDescription = Value Then
                ' 50-character limit.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports the change.
                ValueChanged("CommunityServiceDescription", _CommunityServiceDescription, Value)
                ' Stored trimmed.
                _CommunityServiceDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CommunityServiceDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  CourtCosts
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, MaxLength:=1, Description:="Flag to indicate whether or not to display this sentencing part", DefaultValue:="", ColumnName:="CourtCosts", NativeType:="bit", OBTS:=False), _
                ComponentModel.Description("Flag to indicate whether or not to display this sentencing part"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property CourtCosts() As Boolean
        Get
            Return _CourtCosts
        End Get
        Set(ByVal Value As Boolean)
            ' Guard for CourtCosts.
            If Not _CourtCosts = Value Then
                ' Reports the change.
                ValueChanged("CourtCosts", _CourtCosts, Value)
                _CourtCosts = Value
                If Not _bSuppressDirty Then
                    ' Raised unless suppressed.
                    RaiseEvent CourtCostsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  CourtCostsDescription
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="Description to display to the user for this sentencing part.", DefaultValue:="", ColumnName:="CourtCostsDescription", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("Description to display to the user for this sentencing part."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property CourtCostsDescription() As String
        Get
            Return _CourtCostsDescription
        End Get
        Set(ByVal Value As String)
            ' Guard for CourtCostsDescription.
            If Not _CourtCostsDescription = Value Then
                ' Raw length check.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports the change.
                ValueChanged("CourtCostsDescription", _CourtCostsDescription, Value)
                ' Stored trimmed.
                _CourtCostsDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CourtCostsDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  FailureTerms
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, MaxLength:=1, Description:="Flag to indicate whether or not to display this sentencing part", DefaultValue:="", ColumnName:="FailureTerms", NativeType:="bit", OBTS:=False), _
                ComponentModel.Description("Flag to indicate whether or not to display this sentencing part"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property FailureTerms() As Boolean
        Get
            Return _FailureTerms
        End Get
        Set(ByVal Value As Boolean)
            ' Guard for FailureTerms.
            If Not _FailureTerms = Value Then
                ' Reports the change.
                ValueChanged("FailureTerms", _FailureTerms, Value)
                _FailureTerms = Value
                If Not _bSuppressDirty Then
                    ' Raised unless suppressed.
                    RaiseEvent FailureTermsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  FailureTermsDescription
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="Description to display to the user for this sentencing part.", DefaultValue:="", ColumnName:="FailureTermsDescription", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("Description to display to the user for this sentencing part."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property FailureTermsDescription() As String
        Get
            Return _FailureTermsDescription
        End Get
        Set(ByVal Value As String)
            ' Guard for FailureTermsDescription.
            If Not _FailureTermsDescription = Value Then
                ' 50-character limit.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports the change.
                ValueChanged("FailureTermsDescription", _FailureTermsDescription, Value)
                ' Stored trimmed.
                _FailureTermsDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent FailureTermsDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  Other
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, MaxLength:=1, Description:="Flag to indicate whether or not to display this sentencing part", DefaultValue:="", ColumnName:="Other", NativeType:="bit", OBTS:=False), _
                ComponentModel.Description("Flag to indicate whether or not to display this sentencing part"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property Other() As Boolean
        Get
            Return _Other
        End Get
        Set(ByVal Value As Boolean)
            ' Guard for Other.
            If Not _Other = Value Then
                ' Reports the column name "Other" with its old and new values.
                ValueChanged("Other", _Other, Value)
                _Other = Value
                If Not _bSuppressDirty Then
                    ' Raised unless suppressed.
                    RaiseEvent OtherChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  OtherDescription
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="Description to display to the user for this sentencing part.", DefaultValue:="", ColumnName:="OtherDescription", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("Description to display to the user for this sentencing part."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property OtherDescription() As String
        Get
            Return _OtherDescription
        End Get
        Set(ByVal Value As String)
            ' Guard for OtherDescription.
            If Not _OtherDescription = Value Then
                ' Raw length check.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports the change.
                ValueChanged("OtherDescription", _OtherDescription, Value)
                ' Stored trimmed.
                _OtherDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent OtherDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  JudicialWarning
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, MaxLength:=1, Description:="Flag to indicate whether or not to display this sentencing part", DefaultValue:="", ColumnName:="JudicialWarning", NativeType:="bit", OBTS:=False), _
                ComponentModel.Description("Flag to indicate whether or not to display this sentencing part"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property JudicialWarning() As Boolean
        Get
            Return _JudicialWarning
        End Get
        Set(ByVal Value As Boolean)
            ' Guard for JudicialWarning. This flag has no description field.
            If Not _JudicialWarning = Value Then
                ' Reports the change.
                ValueChanged("JudicialWarning", _JudicialWarning, Value)
                _JudicialWarning = Value
                If Not _bSuppressDirty Then
                    ' Raised unless suppressed.
                    RaiseEvent JudicialWarningChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  AlternativeCourtSanction
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, MaxLength:=1, Description:="Flag to indicate whether or not to display this sentencing part", DefaultValue:="", ColumnName:="AlternativeCourtSanction", NativeType:="bit", OBTS:=False), _
                ComponentModel.Description("Flag to indicate whether or not to display this sentencing part"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property AlternativeCourtSanction() As Boolean
        Get
            Return _AlternativeCourtSanction
        End Get
        Set(ByVal Value As Boolean)
            ' Guard for AlternativeCourtSanction.
            If Not _AlternativeCourtSanction = Value Then
                ' Reports the change.
                ValueChanged("AlternativeCourtSanction", _AlternativeCourtSanction, Value)
                _AlternativeCourtSanction = Value
                If Not _bSuppressDirty Then
                    ' Raised unless suppressed.
                    RaiseEvent AlternativeCourtSanctionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  NonJudicial
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, MaxLength:=1, Description:="Flag to indicate whether or not to display this sentencing part", DefaultValue:="", ColumnName:="NonJudicial", NativeType:="bit", OBTS:=False), _
                ComponentModel.Description("Flag to indicate whether or not to display this sentencing part"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property NonJudicial() As Boolean
        Get
            Return _NonJudicial
        End Get
        Set(ByVal Value As Boolean)
            ' Guard for NonJudicial. Nothing here makes it exclusive with JudicialWarning; both
            ' can be True at once.
            If Not _NonJudicial = Value Then
                ' Reports the change.
                ValueChanged("NonJudicial", _NonJudicial, Value)
                _NonJudicial = Value
                If Not _bSuppressDirty Then
                    ' Raised unless suppressed.
                    RaiseEvent NonJudicialChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  TrafficSchool
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, MaxLength:=1, Description:="Flag to indicate whether or not to display this sentencing part", DefaultValue:="", ColumnName:="TrafficSchool", NativeType:="bit", OBTS:=False), _
                ComponentModel.Description("Flag to indicate whether or not to display this sentencing part"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property TrafficSchool() As Boolean
        Get
            Return _TrafficSchool
        End Get
        Set(ByVal Value As Boolean)
            ' Guard for TrafficSchool.
            If Not _TrafficSchool = Value Then
                ' Reports the change.
                ValueChanged("TrafficSchool", _TrafficSchool, Value)
                _TrafficSchool = Value
                If Not _bSuppressDirty Then
                    ' Raised unless suppressed.
                    RaiseEvent TrafficSchoolChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  TrafficSchoolDescription
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, Description:="Description to display to the user for this sentencing part.", DefaultValue:="", ColumnName:="TrafficSchoolDescription", NativeType:="varchar", OBTS:=False), _
                ComponentModel.Description("Description to display to the user for this sentencing part."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property TrafficSchoolDescription() As String
        Get
            Return _TrafficSchoolDescription
        End Get
        Set(ByVal Value As String)
            ' Guard for TrafficSchoolDescription.
            If Not _TrafficSchoolDescription = Value Then
                ' 50-character limit on the raw value.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports the change.
                ValueChanged("TrafficSchoolDescription", _TrafficSchoolDescription, Value)
                ' Stored trimmed.
                _TrafficSchoolDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent TrafficSchoolDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  CreateByUserID
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, MaxLength:=4, Description:="Party ID that created this record", DefaultValue:="((0))", ColumnName:="CreateByUserID", NativeType:="int", OBTS:=False), _
                ComponentModel.Description("Party ID that created this record"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Guard for CreateByUserID. It is set like any other column; nothing here stops a
            ' later overwrite.
            If Not _CreateByUserID = Value Then
                ' Reports the change.
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                ' Any integer is accepted, including 0 and negative values.
                _CreateByUserID = Value
                If Not _bSuppressDirty Then
                    ' Raised unless suppressed.
                    RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  CreateDate
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, MaxLength:=8, Description:="Date of Row Creation", DefaultValue:="(getdate())", ColumnName:="CreateDate", NativeType:="datetime", OBTS:=False), _
                ComponentModel.Description("Date of Row Creation"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date comparison by value. Assigning an identical DateTime does nothing.
            If Not _CreateDate = Value Then
                ' Reports the old date, which is DateTime.MinValue on a new object.
                ValueChanged("CreateDate", _CreateDate, Value)
                ' Stored as given, with no check against ModifyDate.
                _CreateDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  ModifyByUserID
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, MaxLength:=4, Description:="Party ID that last modified this record", DefaultValue:="((0))", ColumnName:="ModifyByUserID", NativeType:="int", OBTS:=False), _
                ComponentModel.Description("Party ID that last modified this record"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Guard for ModifyByUserID.
            If Not _ModifyByUserID = Value Then
                ' Reports the change.
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                ' Stored as given.
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  ModifyDate
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, MaxLength:=8, Description:="Date this row was last modified", DefaultValue:="", ColumnName:="ModifyDate", NativeType:="datetime", OBTS:=False), _
                ComponentModel.Description("Date this row was last modified"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' Guard for ModifyDate. This class never sets it itself.
            If Not _ModifyDate = Value Then
                ' Reports the change.
                ValueChanged("ModifyDate", _ModifyDate, Value)
                ' Stored as given.
                _ModifyDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' MAIN TABLE COLUMNS - PROPERTY FOR TABLE COLUMN:  ShowDLSuspensionDateFields
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, MaxLength:=1, Description:="Flag to indicate whether or not to display the DL suspension date fields.", DefaultValue:="", ColumnName:="ShowDLSuspensionDateFields", NativeType:="bit", OBTS:=False), _
                ComponentModel.Description("Flag to indicate whether or not to display the DL suspension date fields."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property ShowDLSuspensionDateFields() As Boolean
        Get
            Return _ShowDLSuspensionDateFields
        End Get
        Set(ByVal Value As Boolean)
            ' Guard for ShowDLSuspensionDateFields.
            If Not _ShowDLSuspensionDateFields = Value Then
                ' Reports the change.
                ValueChanged("ShowDLSuspensionDateFields", _ShowDLSuspensionDateFields, Value)
                ' Stored as given.
                _ShowDLSuspensionDateFields = Value
                If Not _bSuppressDirty Then
                    ' Raised unless suppressed.
                    RaiseEvent ShowDLSuspensionDateFieldsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region 'Data Properties
    ' Main Constructors for both an Item and a Collection can
    ' be included if needed for overrides via the template

#Region "Constructors"
    ''' <summary>
    ''' Constructor taking a database and a global. It passes the database to the base, keeps
    ''' instance references only for non-shared objects, then runs Init.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base always receives pDB, even when it is Nothing or the shared database. The checks
        ' below only decide whether _DB_ is assigned here.
        MyBase.New(pDB)
        ' Don't assign the global and DB class vars with the globals if they aren't global, because this can create
        ' A reference back to this object with a FENRIZAEvent and it will never get garbage collected...
        If (Not pGlobal Is Nothing) AndAlso (Not pGlobal Is CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
        ' When pDB is Nothing or is CourtDataLayer.DataBaseShared, _DB_ keeps whatever value the
        ' base constructor left in it.
        If (Not pDB Is CourtDataLayer.DataBaseShared) AndAlso (Not pDB Is Nothing) Then Me._DB_ = pDB
        ' Init runs after the instance references are assigned, so overrides of Init already see
        ' _GlobalClass set.
        Init()
    End Sub
    ''' <summary>
    ''' Parameterless constructor. _GlobalClass stays Nothing, so GlobalClass resolves to the shared
    ''' global.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Init is needed here too, so both construction paths leave _HasChildTable False.
        Init()
    End Sub
#End Region 'Constructors
    ' Main Initializations for both an Item and a Collection can
    ' be included if needed for overrides via the template

#Region "Initializations"
    ''' <summary>
    ''' Runs the base initialisation first, then marks this row type as having no child table. A
    ''' subclass that overrides Init should call MyBase.Init to keep this setting.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        ' Set after MyBase.Init so that a value assigned by the base does not overwrite it.
        _HasChildTable = False
    End Sub

#End Region 'Initializations

#Region "Destructors"
    ''' <summary>
    ''' Lets the base release its resources first, then drops the per-instance global.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' After this, GlobalClass returns CourtDataLayer.GlobalsShared rather than the disposed
        ' instance's own global.
        _GlobalClass = Nothing
    End Sub

#End Region 'Destructors


#End Region 'Class Properties

#Region "Class Methods"

#End Region 'Class Methods

#Region "Private Methods and Childs"

#End Region 'Private Methods and Childs

#Region "Public Shared Methods"

#End Region 'Public Shared Methods

End Class
