' Holds one row of tblCaseCompliance as an abstract base item. Each protected field mirrors a
' column, and each column property setter follows the same sequence: it returns early when the
' value is unchanged, checks string length, reports the old and new value to ValueChanged, stores
' the value and then raises its Changed event unless _bSuppressDirty is set. Both constructors end
' in Init, which marks the row as owning a child table. The tblCaseComplianceRequiredAmount rows
' that share this row's CaseComplianceID are loaded lazily by CaseComplianceRequiredAmounts on
' first read. They stay cached in _FKT_CaseComplianceRequiredAmounts until the key changes through
' CaseComplianceID or the item is disposed.
Option Explicit On

Imports FENRIZA.SharedRemoting

Imports FENRIZA.SharedRemoting.Attributes
Imports System.Reflection
Imports ElvaRo


Imports System.Data.Common


''' <summary>
''' Keeps track of compliance information for various sentencing terms, between Case Fees and Charges/Sentencing. - Individual Row Class for the tblCaseCompliance Table
''' </summary>
<Serializable(), _
 FENRIZATableInfo("tblCaseCompliance", "Keeps track of compliance information for various sentencing terms, between Case Fees and Charges/Sentencing.", FENRIZATableInfo.eClassType.eSingleClass, FENRIZATableInfo.eCollectionOrItem.eBothCollectionAndItem, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseCompliance", CollectionClassName:="cCaseCompliances", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
 System.ComponentModel.Description("Keeps track of compliance information for various sentencing terms, between Case Fees and Charges/Sentencing. - Individual Row Class for the tblCaseCompliance Table"), _
 System.ComponentModel.Category("Foreign Parents")> _
Public MustInherit Class cBaseCaseCompliance
    Inherits FENRIZABaseClassItem


#Region "     Class Variables"
    ' *** Pass a Global Class to this class
    Protected _GlobalClass As cGlobal = Nothing

    ' *** Class Variables matching Database Table Columns
    Protected _CaseComplianceID As Int32 = 0
    ''' <summary>
    ''' The trailing 50 is the column width. The ComplianceType setter enforces it with
    ''' MaxLengthExceededException, and SourceTableName, ComplianceAction and RequiredUnits enforce
    ''' the same 50 in their setters.
    ''' </summary>
    Protected _ComplianceType As String = String.Empty '50
    Protected _CaseID As Int32 = 0
    Protected _CaseFeeID As Int32 = 0
    Protected _CaseChargeID As Int32 = 0
    Protected _ComplianceTypeID As Int32 = 0
    ''' <summary>
    ''' SourceTableName and SourceTableID are set independently. Neither setter checks that the
    ''' other one is filled, so either can hold a value while the other is still at its default.
    ''' </summary>
    Protected _SourceTableName As String = String.Empty '50
    Protected _SourceTableID As Int32 = 0
    ''' <summary>
    ''' Assigning Nothing to a Date gives DateTime.MinValue, so this and the other Date fields start
    ''' at that value rather than at a null, and the setters compare against it like any other date.
    ''' </summary>
    Protected _RequiredBy As Date = Nothing
    Protected _Hold As Boolean = False
    Protected _Complete As Boolean = False
    Protected _ComplianceAction As String = String.Empty '50
    Protected _DateActionOrdered As Date = Nothing
    Protected _DateActionIssued As Date = Nothing
    Protected _TCATSD6Action As Int32 = 0
    Protected _CompleteDate As Date = Nothing
    ''' <summary>
    ''' Comment is the only string field with no width marker, matching its column metadata of
    ''' MaxLength -1, and its setter has no length check.
    ''' </summary>
    Protected _Comment As String = String.Empty
    Protected _CreateByUserID As Int32 = 0
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As Date = Nothing
    ''' <summary>
    ''' Decimal fields without an initializer start at 0, so RequiredAmount and RequiredBalance read
    ''' 0 until loaded or set.
    ''' </summary>
    Protected _RequiredAmount As Decimal
    Protected _RequiredUnits As String = String.Empty '50
    Protected _RequiredBalance As Decimal
    Protected _AssignedToPartyID As Int32 = 0

    ' *** Fields Changed Events
    <ComponentModel.Description("Event fired when the value in the ""CaseComplianceID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event CaseComplianceIDChanged As EventHandler
    ''' <summary>
    ''' Every Changed event in this block is raised only by its own property setter, after the field
    ''' already holds the new value. None is raised when the value is unchanged or when
    ''' _bSuppressDirty is true. Setting ID does not raise CaseComplianceIDChanged.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ComplianceType"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event ComplianceTypeChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event CaseIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""CaseFeeID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event CaseFeeIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""CaseChargeID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event CaseChargeIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""ComplianceTypeID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event ComplianceTypeIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""SourceTableName"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event SourceTableNameChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""SourceTableID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event SourceTableIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""RequiredBy"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event RequiredByChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""Hold"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event HoldChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""Complete"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event CompleteChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""ComplianceAction"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event ComplianceActionChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""DateActionOrdered"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event DateActionOrderedChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""DateActionIssued"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event DateActionIssuedChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""TCATSD6Action"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event TCATSD6ActionChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""CompleteDate"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event CompleteDateChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""Comment"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event CommentChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""RequiredAmount"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event RequiredAmountChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""RequiredUnits"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event RequiredUnitsChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""RequiredBalance"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event RequiredBalanceChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""AssignedToPartyID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event AssignedToPartyIDChanged As EventHandler

#End Region ' Class Variables

#Region "     Parent Collections"

#End Region ' Parent Collections

#Region "     Child Collections and Classes"

    ' *** Child Classes (One to One)
    Protected _FKT_CaseComplianceRequiredAmounts As cCaseComplianceRequiredAmounts = Nothing ' Table Class for Child Table: tblCaseComplianceRequiredAmount

#End Region ' Child Collections and Classes

#Region "     Public Events"
#End Region ' Public Events

#Region "     Properties"
    ''' <summary>
    ''' Returns the instance kept by the constructor, or GlobalsShared when none was kept. The
    ''' constructor never stores GlobalsShared in the field, so code reading _GlobalClass directly
    ''' sees Nothing in that case while this property still yields the shared instance.
    ''' </summary>
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            If _GlobalClass Is Nothing Then Return GlobalsShared Else Return _GlobalClass
        End Get
    End Property
#End Region ' Properties

#Region "     Contructor and Destructor"
    ''' <summary>
    ''' pDB always goes to the base constructor. _DB_ is assigned here only for a non-null database
    ''' other than DataBaseShared, and pGlobal is kept only when it is non-null and not
    ''' GlobalsShared.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If (pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared) Then _GlobalClass = pGlobal
        If (pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing) Then _DB_ = pDB

        ' Init runs last, after both stored references have been decided, so anything it or the
        ' base Init reads from them is already in place.
        Init()
    End Sub
    ''' <summary>
    ''' The parameterless form leaves _GlobalClass as Nothing, so GlobalClass falls back to
    ''' GlobalsShared. It still runs Init, so the child-table flag matches the other constructor.
    ''' </summary>
    Public Sub New()
        Init()

    End Sub

    ''' <summary>
    ''' Base initialisation runs first and the flag is set afterwards, so _HasChildTable is True
    ''' when Init returns, whatever the base set.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        ' True because this row owns the tblCaseComplianceRequiredAmount collection exposed by
        ' CaseComplianceRequiredAmounts.
        _HasChildTable = True

    End Sub

#End Region ' Constructor and Destructor

#Region "     Methods"

#End Region ' Methods

#Region "     Functions"

#End Region ' Functions

#Region "     Properties"
    ''' <summary>
    ''' Hidden from data binding and property grids. It returns the base ParentCollection typed as
    ''' cCaseCompliances, so it is only as set as that base member is.
    ''' </summary>
    <ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False), ComponentModel.Description("Parent Type Collection, if Available")>
    Public Overridable ReadOnly Property ParentCaseCompliances() As cCaseCompliances
        Get
            Return ParentCollection
        End Get
    End Property

    ''' <summary>
    ''' Maps the base ID onto the primary key field. The setter writes _CaseComplianceID directly,
    ''' so unlike the CaseComplianceID setter it skips ValueChanged, the Changed event and the reset
    ''' of the cached child collection.
    ''' </summary>
    Public Overrides Property ID As Integer
        Get
            Return _CaseComplianceID
        End Get
        Set(value As Integer)
            _CaseComplianceID = value
        End Set
    End Property

    ' *** Table Database Columns
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID for tblCompliance", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseComplianceID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Primary Key ID for tblCompliance")> _
    Public Overridable Property CaseComplianceID() As Int32
        Get
            Return _CaseComplianceID
        End Get
        Set(ByVal value As Int32)
            ' Equal values return here, so assigning the same key again keeps the cached child
            ' rows and reports no change.
            If _CaseComplianceID = value Then Return
            ' The cached children were loaded for the old key, so they are dropped before anything
            ' else. The next read of CaseComplianceRequiredAmounts queries again with the new key.
            _FKT_CaseComplianceRequiredAmounts = Nothing
            ' ValueChanged receives the old value before the field is overwritten. The assignment
            ' below always happens, because _bSuppressDirty only stops the event.
            ValueChanged("CaseComplianceID", _CaseComplianceID, value)
            _CaseComplianceID = value
            If _bSuppressDirty Then Return
            RaiseEvent CaseComplianceIDChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Compliance Type this compliance see tblLookup->ComplianceType", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ComplianceType"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Compliance Type this compliance see tblLookup->ComplianceType")> _
    Public Overridable Property ComplianceType() As String
        Get
            Return _ComplianceType
        End Get
        Set(ByVal value As String)
            ' VB string equality treats Nothing as an empty string, so Nothing returns here when
            ' the field is empty. Otherwise value.Length on Nothing throws NullReferenceException
            ' before anything changes.
            If _ComplianceType = value Then Return
            ' The length is checked before trimming. For example, 48 characters followed by 3
            ' spaces (51 in all) throws, even though only the 48 would be stored.
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
            ValueChanged("ComplianceType", _ComplianceType, value)
            ' ValueChanged above was given the untrimmed text, while the field keeps the trimmed
            ' form. Setting " A" stores "A", and setting " A" again compares "A" with " A" as
            ' unequal, so ValueChanged and the event run a second time.
            _ComplianceType = value.Trim
            ' At this point the trimmed value is stored and ValueChanged has run. Suppression only
            ' skips the event.
            If _bSuppressDirty Then Return
            RaiseEvent ComplianceTypeChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to Case ID that this compliance record is for", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseID", Unsigned:=True), ComponentModel.Category("Database Fields"), ComponentModel.Description("Link to Case ID that this compliance record is for")> _
    Public Overridable Property CaseID() As Int32
        Get
            Return _CaseID
        End Get
        Set(ByVal value As Int32)
            If _CaseID = value Then Return
            If value < 0 Then
            End If
            ValueChanged("CaseID", _CaseID, value)
            _CaseID = value
            If _bSuppressDirty Then Return
            RaiseEvent CaseIDChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Case Fee from tblCaseFee ID related to this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseFeeID", Unsigned:=True), ComponentModel.Category("Database Fields"), ComponentModel.Description("Case Fee from tblCaseFee ID related to this record")> _
    Public Overridable Property CaseFeeID() As Int32
        Get
            Return _CaseFeeID
        End Get
        Set(ByVal value As Int32)
            If _CaseFeeID = value Then Return
            If value < 0 Then
            End If
            ValueChanged("CaseFeeID", _CaseFeeID, value)
            _CaseFeeID = value
            If _bSuppressDirty Then Return
            RaiseEvent CaseFeeIDChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Case Charge from tblCaseCharge related to this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeID", Unsigned:=True), ComponentModel.Category("Database Fields"), ComponentModel.Description("Case Charge from tblCaseCharge related to this record")> _
    Public Overridable Property CaseChargeID() As Int32
        Get
            Return _CaseChargeID
        End Get
        Set(ByVal value As Int32)
            If _CaseChargeID = value Then Return
            If value < 0 Then
            End If
            ValueChanged("CaseChargeID", _CaseChargeID, value)
            _CaseChargeID = value
            If _bSuppressDirty Then Return
            RaiseEvent CaseChargeIDChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblComplianceType to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ComplianceTypeID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("ID from tblComplianceType to which this record is related.")> _
    Public Overridable Property ComplianceTypeID() As Int32
        Get
            Return _ComplianceTypeID
        End Get
        Set(ByVal value As Int32)
            ' This ID is stored independently of the ComplianceType text. Neither setter updates
            ' or checks the other, so the two can disagree.
            If _ComplianceTypeID = value Then Return
            ValueChanged("ComplianceTypeID", _ComplianceTypeID, value)
            _ComplianceTypeID = value
            If _bSuppressDirty Then Return
            RaiseEvent ComplianceTypeIDChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The table name of the object that caused the creation of this compliance", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SourceTableName"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The table name of the object that caused the creation of this compliance")> _
    Public Overridable Property SourceTableName() As String
        Get
            Return _SourceTableName
        End Get
        Set(ByVal value As String)
            If _SourceTableName = value Then Return
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
            ValueChanged("SourceTableName", _SourceTableName, value)
            _SourceTableName = value.Trim
            If _bSuppressDirty Then Return
            RaiseEvent SourceTableNameChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The table ID of the object that caused the creation of this task", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SourceTableID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The table ID of the object that caused the creation of this task")> _
    Public Overridable Property SourceTableID() As Int32
        Get
            Return _SourceTableID
        End Get
        Set(ByVal value As Int32)
            ' Like every Int32 column here, the value is stored as given, and 0 counts as an
            ' ordinary value in the equality check.
            If _SourceTableID = value Then Return
            ValueChanged("SourceTableID", _SourceTableID, value)
            _SourceTableID = value
            If _bSuppressDirty Then Return
            RaiseEvent SourceTableIDChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date that the compliance must be satisfied by", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="RequiredBy"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Date that the compliance must be satisfied by")> _
    Public Overridable Property RequiredBy() As Date
        Get
            Return _RequiredBy
        End Get
        Set(ByVal value As Date)
            ' Date equality compares full DateTime values, so a value differing only in time of
            ' day counts as a change and raises RequiredByChanged.
            If _RequiredBy = value Then Return
            ValueChanged("RequiredBy", _RequiredBy, value)
            _RequiredBy = value
            If _bSuppressDirty Then Return
            RaiseEvent RequiredByChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates that this compliance is on hold, meaning it may not be required, or is pending something else.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Hold"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Indicates that this compliance is on hold, meaning it may not be required, or is pending something else.")> _
    Public Overridable Property Hold() As Boolean
        Get
            Return _Hold
        End Get
        Set(ByVal value As Boolean)
            ' Hold and Complete are separate flags. Neither setter reads or changes the other one,
            ' or CompleteDate.
            If _Hold = value Then Return
            ValueChanged("Hold", _Hold, value)
            _Hold = value
            If _bSuppressDirty Then Return
            RaiseEvent HoldChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates that this compliance record was satisfied.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Complete"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Indicates that this compliance record was satisfied.")> _
    Public Overridable Property Complete() As Boolean
        Get
            Return _Complete
        End Get
        Set(ByVal value As Boolean)
            ' Setting Complete leaves CompleteDate untouched. That date changes only through its
            ' own property.
            If _Complete = value Then Return
            ValueChanged("Complete", _Complete, value)
            _Complete = value
            If _bSuppressDirty Then Return
            RaiseEvent CompleteChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Action Taken on this compliance, see tblLookup->ComplianceAction", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ComplianceAction"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Action Taken on this compliance, see tblLookup->ComplianceAction")> _
    Public Overridable Property ComplianceAction() As String
        Get
            Return _ComplianceAction
        End Get
        Set(ByVal value As String)
            If _ComplianceAction = value Then Return
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
            ValueChanged("ComplianceAction", _ComplianceAction, value)
            _ComplianceAction = value.Trim
            If _bSuppressDirty Then Return
            RaiseEvent ComplianceActionChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the order was made for this compliance", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DateActionOrdered"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Date the order was made for this compliance")> _
    Public Overridable Property DateActionOrdered() As Date
        Get
            Return _DateActionOrdered
        End Get
        Set(ByVal value As Date)
            ' DateActionOrdered and DateActionIssued are independent. No ordering between them is
            ' checked here, and either may stay at DateTime.MinValue.
            If _DateActionOrdered = value Then Return
            ValueChanged("DateActionOrdered", _DateActionOrdered, value)
            _DateActionOrdered = value
            If _bSuppressDirty Then Return
            RaiseEvent DateActionOrderedChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date some action was issued to satisfy this compliance.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DateActionIssued"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Date some action was issued to satisfy this compliance.")> _
    Public Overridable Property DateActionIssued() As Date
        Get
            Return _DateActionIssued
        End Get
        Set(ByVal value As Date)
            If _DateActionIssued = value Then Return
            ValueChanged("DateActionIssued", _DateActionIssued, value)
            _DateActionIssued = value
            If _bSuppressDirty Then Return
            RaiseEvent DateActionIssuedChanged(Me, EventArgs.Empty)

        End Set
    End Property
    ''' <summary>
    ''' Any Int32 is stored. The codes 0 to 3 in the description are not checked here, and this
    ''' setter does not itself turn 3 back into 2.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Indicator to notify export action for D6 Warrants. 0-NoAction, 1-AddNew,2-Sent,3-Clear.  3 gets set back to 2.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="TCATSD6Action"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Indicator to notify export action for D6 Warrants. 0-NoAction, 1-AddNew,2-Sent,3-Clear.  3 gets set back to 2.")> _
    Public Overridable Property TCATSD6Action() As Int32
        Get
            Return _TCATSD6Action
        End Get
        Set(ByVal value As Int32)
            If _TCATSD6Action = value Then Return
            ValueChanged("TCATSD6Action", _TCATSD6Action, value)
            _TCATSD6Action = value
            If _bSuppressDirty Then Return
            RaiseEvent TCATSD6ActionChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date the compliance action was completed.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CompleteDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The date the compliance action was completed.")> _
    Public Overridable Property CompleteDate() As Date
        Get
            Return _CompleteDate
        End Get
        Set(ByVal value As Date)
            If _CompleteDate = value Then Return
            ValueChanged("CompleteDate", _CompleteDate, value)
            _CompleteDate = value
            If _bSuppressDirty Then Return
            RaiseEvent CompleteDateChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Comment", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comment"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Comment")> _
    Public Overridable Property Comment() As String
        Get
            Return _Comment
        End Get
        Set(ByVal value As String)
            ' Nothing passes the equality test only when the field is already empty. Otherwise
            ' ValueChanged runs first and then value.Trim throws NullReferenceException, so the
            ' field keeps its old text.
            If _Comment = value Then Return
            ValueChanged("Comment", _Comment, value)
            _Comment = value.Trim
            If _bSuppressDirty Then Return
            RaiseEvent CommentChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Int32)
            If _CreateByUserID = value Then Return
            ValueChanged("CreateByUserID", _CreateByUserID, value)
            _CreateByUserID = value
            If _bSuppressDirty Then Return
            RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            ' The getdate() default in the attribute is column metadata. In memory the field stays
            ' DateTime.MinValue until this setter or a load assigns it.
            If _CreateDate = value Then Return
            ValueChanged("CreateDate", _CreateDate, value)
            _CreateDate = value
            If _bSuppressDirty Then Return
            RaiseEvent CreateDateChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Int32)
            ' CreateByUserID, CreateDate, ModifyByUserID and ModifyDate are plain settable
            ' columns. Nothing in this class fills them automatically when other properties
            ' change.
            If _ModifyByUserID = value Then Return
            ValueChanged("ModifyByUserID", _ModifyByUserID, value)
            _ModifyByUserID = value
            If _bSuppressDirty Then Return
            RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            If _ModifyDate = value Then Return
            ValueChanged("ModifyDate", _ModifyDate, value)
            _ModifyDate = value
            If _bSuppressDirty Then Return
            RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Amount required", MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="RequiredAmount"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Amount required")> _
    Public Overridable Property RequiredAmount() As Decimal
        Get
            Return _RequiredAmount
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality ignores scale. For example, changing 5.0 to 5.00 returns here with
            ' no ValueChanged call and no event, and the stored value keeps its old scale.
            If _RequiredAmount = value Then Return
            ValueChanged("RequiredAmount", _RequiredAmount, value)
            _RequiredAmount = value
            If _bSuppressDirty Then Return
            RaiseEvent RequiredAmountChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="units of the required amount", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RequiredUnits"), ComponentModel.Category("Database Fields"), ComponentModel.Description("units of the required amount")> _
    Public Overridable Property RequiredUnits() As String
        Get
            Return _RequiredUnits
        End Get
        Set(ByVal value As String)
            If _RequiredUnits = value Then Return
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
            ValueChanged("RequiredUnits", _RequiredUnits, value)
            _RequiredUnits = value.Trim
            If _bSuppressDirty Then Return
            RaiseEvent RequiredUnitsChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Required balance", MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="RequiredBalance"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Required balance")> _
    Public Overridable Property RequiredBalance() As Decimal
        Get
            Return _RequiredBalance
        End Get
        Set(ByVal value As Decimal)
            ' RequiredBalance is stored independently of RequiredAmount. Nothing here derives one
            ' from the other or limits its sign.
            If _RequiredBalance = value Then Return
            ValueChanged("RequiredBalance", _RequiredBalance, value)
            _RequiredBalance = value
            If _bSuppressDirty Then Return
            RaiseEvent RequiredBalanceChanged(Me, EventArgs.Empty)

        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblParty to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AssignedToPartyID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("ID from tblParty to which this record is related.")> _
    Public Overridable Property AssignedToPartyID() As Int32
        Get
            Return _AssignedToPartyID
        End Get
        Set(ByVal value As Int32)
            If _AssignedToPartyID = value Then Return
            ' Any Int32 is accepted, including 0, which the field also starts with, so 0 here
            ' cannot be told apart from never set.
            ValueChanged("AssignedToPartyID", _AssignedToPartyID, value)
            _AssignedToPartyID = value
            If _bSuppressDirty Then Return
            RaiseEvent AssignedToPartyIDChanged(Me, EventArgs.Empty)

        End Set
    End Property

    ' *** One to Many Relationships
    <ForeignKeyTable("tblCaseComplianceRequiredAmount", "CaseComplianceID", "tblCaseCompliance", "CaseComplianceID", CascadeSave:=True), _
     ComponentModel.Description("Returns a Collection of rows from dbo.tblCaseCompliance (Keeps track of compliance information for various sentencing terms, between Case Fees and Charges/Sentencing.) based on values of CaseComplianceID "), _
     ComponentModel.Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseComplianceRequiredAmounts() As cCaseComplianceRequiredAmounts
        Get
            ' The load runs only while the cache is empty: on first read, after a CaseComplianceID
            ' change, or after a failed load.
            If _FKT_CaseComplianceRequiredAmounts Is Nothing Then
                ' The new collection receives _GlobalClass, the field, which is Nothing when this
                ' item relies on GlobalsShared. It does not receive the GlobalClass property.
                _FKT_CaseComplianceRequiredAmounts = New cCaseComplianceRequiredAmounts(_DB_, _GlobalClass)

                ' A key of 0 or less skips the query, so an empty collection is cached and
                ' returned. Assigning a key later through ID does not clear that cache; only the
                ' CaseComplianceID setter does.
                If ID > 0 Then
                    ' The column list and table name come from the child collection itself. Only
                    ' the key is sent, as the @CaseComplianceID parameter, and WITH (NOLOCK) lets
                    ' SQL Server read without waiting on locks, so uncommitted rows can appear.
                    Dim sSQL As String = "SELECT " & _FKT_CaseComplianceRequiredAmounts.GetCSVListofDBFields() & " FROM " & _FKT_CaseComplianceRequiredAmounts.GetTableName & " WITH (NOLOCK) WHERE CaseComplianceID = @CaseComplianceID"
                    Dim cmdDB As DbCommand = _DB.GetCommand(sSQL)
                    ' CaseComplianceID reads the same field as ID, so the query uses the key that
                    ' passed the check above.
                    cmdDB.Parameters.Add(_DB.Param("@CaseComplianceID", CaseComplianceID))
                    Try
                        _FKT_CaseComplianceRequiredAmounts.Load(cmdDB) ' Load Method will complete, Open, and Close the cmdDB Database Command
                    Catch
                        ' On failure the partly built collection is discarded before rethrowing,
                        ' so the next read starts a fresh load instead of returning partial rows.
                        _FKT_CaseComplianceRequiredAmounts = Nothing
                        Throw
                    Finally
                        ' The command is disposed whether Load succeeded or threw.
                        cmdDB.Dispose()
                    End Try
                End If
                ' The parent links are set whether or not a query ran, so an empty collection for
                ' an unsaved row also points back to this item.
                _FKT_CaseComplianceRequiredAmounts.ParentItem = Me
                _FKT_CaseComplianceRequiredAmounts.ParentCaseCompliance = Me

                ' InitChildClass runs once for each cached collection, after the parent links are
                ' in place.
                InitChildClass(_FKT_CaseComplianceRequiredAmounts)
            End If

            ' Later reads return this same instance until the CaseComplianceID setter, a failed
            ' load or Dispose clears the field.
            Return _FKT_CaseComplianceRequiredAmounts
        End Get
    End Property

#End Region ' Properties

    ''' <summary>
    ''' The base is disposed first, then this item drops its cached child collection and its global
    ''' reference. The child collection is released here, not disposed.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_CaseComplianceRequiredAmounts = Nothing
        _GlobalClass = Nothing
    End Sub
End Class
