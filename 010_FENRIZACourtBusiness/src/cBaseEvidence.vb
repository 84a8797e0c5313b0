' Maps one row of the tblEvidence table onto an object whose properties carry DBColumn attributes
' that name each column, its type and its size. Every setter compares the new value with the
' stored one. Only on a real change does it report the old and new values through ValueChanged,
' store the value, and raise the matching Changed event unless _bSuppressDirty is set. The
' EvidenceID key also drives two lazily loaded child collections, CaseEvidences and StorageItems.
' Each queries its table by EvidenceID on first access and is discarded when the key changes
' through the EvidenceID setter or when the object is disposed. The database and global objects
' given to the constructor are kept only when they differ from the shared instances, and
' GlobalClass falls back to the shared global object otherwise.
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court.Constants
Imports ElvaRo

''' <summary>
''' Abstract base for one evidence row: each column is a protected backing field plus an Overridable
''' property, so a derived class can replace any accessor while keeping the same field-change
''' protocol.
''' </summary>
<Serializable(), FENRIZATableInfo("tblEvidence", "Stores info about evidence that has been presented in court.", FENRIZATableInfo.eClassType.IsTable, FENRIZATableInfo.eCollectionOrItem.IsItemClass, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEvidence", CollectionClassName:="cEvidences", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
Category("Foreign Parents"), _
Description("Stores info about evidence that has been presented in court. - Individual Row Class for the tblEvidence Table")> _
Public MustInherit Class cBaseEvidence
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Stays Nothing when the constructor received Nothing or the shared global object, which is
    ''' what makes GlobalClass fall back to GlobalsShared. The child collections are constructed
    ''' with this raw field, so they get Nothing in that case rather than the shared instance.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Resolves the global object in effect for this row: the per-instance one if the constructor
    ''' stored it, otherwise GlobalsShared.
    ''' </summary>
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then
                ' Assigning to the property name inside Get sets the getter's return value, so
                ' this branch returns the stored per-instance object.
                GlobalClass = _GlobalClass
            Else
                GlobalClass = GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' The database object always goes to the base constructor. Local copies of both arguments are
    ''' kept only when they are neither Nothing nor the shared instance. Example:
    ''' New(DataBaseShared, GlobalsShared) stores neither, so _GlobalClass stays Nothing and
    ''' GlobalClass reports GlobalsShared.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, _
                      ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If Not pGlobal Is Nothing Then
            ' The shared global object is deliberately not stored, since GlobalClass already
            ' returns it whenever the field is Nothing.
            If Not pGlobal Is GlobalsShared Then
                _GlobalClass = pGlobal
            End If
        End If
        ' _DB_ is overwritten only for a non-shared, non-Nothing database; otherwise it keeps
        ' whatever the base constructor left in it.
        If Not pDB Is DataBaseShared Then
            If Not pDB Is Nothing Then
                _DB_ = pDB
            End If
        End If
        ' Init runs after both references are settled, so it sees the final database and global
        ' fields.
        Init()
    End Sub
    ''' <summary>
    ''' Parameterless form leaves _GlobalClass Nothing, so GlobalClass returns GlobalsShared and the
    ''' child collections receive Nothing as their global object.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    ''' <summary>
    ''' Both constructors end here. Base initialization runs first, then the row is flagged as
    ''' having child tables, matching the CaseEvidences and StorageItems collections below.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = True
    End Sub

    <Bindable(False), ListBindable(False), Browsable(False), _
    Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentEvidences() As cEvidences
        Get
            ' Exposes the base ParentCollection under the evidence collection type. The attributes
            ' keep it out of property grids and data binding.
            Return ParentCollection
        End Get
    End Property

    ''' <summary>
    ''' ID reads and writes _EvidenceID directly and bypasses the EvidenceID setter: a write through
    ''' ID calls no ValueChanged, raises no EvidenceIDChanged and leaves cached child collections in
    ''' place. Example: after CaseEvidences is loaded for key 7, setting ID = 9 still returns the
    ''' rows for 7, while setting EvidenceID = 9 clears them.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _EvidenceID
        End Get
        Set(ByVal Value As Integer)
            _EvidenceID = Value
        End Set
    End Property

    ''' <summary>
    ''' Zero is the starting value. The ID &gt; 0 checks in the child collection getters treat zero
    ''' or less as having no key, so no child query runs for it.
    ''' </summary>
    Protected _EvidenceID As Integer = 0
    <Description("Event fired when the value in the ""EvidenceID"" property changes."), Category("Field Change Events")> _
    Public Event EvidenceIDChanged As EventHandler
    ''' <summary>Primary Key ID Identity field for tblEvidence</summary>
    ''' <value>Integer</value>
    ''' <remarks>DBField: int(4) , Not Nullable</remarks>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID Identity field for tblEvidence", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EvidenceID"), _
    Category("Database Fields"), _
    Description("Primary Key ID Identity field for tblEvidence")> _
    Public Overridable Property EvidenceID() As Integer
        Get
            Return _EvidenceID
        End Get
        Set(ByVal Value As Integer)
            ' A change of key invalidates the cached child rows. Clearing the fields here makes
            ' the next CaseEvidences or StorageItems access create a new collection and query
            ' with the new EvidenceID.
            If _EvidenceID <> Value Then
                _FKT_CaseEvidences = Nothing
                _FKT_StorageItems = Nothing
                ' ValueChanged is called while the field still holds the old value, so it receives
                ' both values. As in every setter here, _bSuppressDirty only stops the Changed
                ' event, not the ValueChanged call.
                ValueChanged("EvidenceID", _EvidenceID, Value)
                _EvidenceID = Value
                ' Raised after the field and the caches are updated, so a handler that reads
                ' CaseEvidences gets a fresh query for the new key.
                If Not _bSuppressDirty Then RaiseEvent EvidenceIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so the setter's first comparison works on
    ''' text.
    ''' </summary>
    Protected _AgencyCaseNumber As String = String.Empty
    <Description("Event fired when the value in the ""AgencyCaseNumber"" property changes."), Category("Field Change Events")> _
    Public Event AgencyCaseNumberChanged As EventHandler
    ''' <summary>The agency case number for which this evidence was collected.</summary>
    ''' <value>String</value>
    ''' <remarks>DBField: varchar(50) , Nullable</remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The agency case number for which this evidence was collected.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AgencyCaseNumber"), _
    Category("Database Fields"), _
    Description("The agency case number for which this evidence was collected.")> _
    Public Overridable Property AgencyCaseNumber() As String
        Get
            Return _AgencyCaseNumber
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and the empty string as equal, so assigning
            ' Nothing over an empty value changes nothing. Assigning Nothing over non-empty text
            ' passes this test and then raises NullReferenceException at Value.Length.
            If _AgencyCaseNumber <> Value Then
                ' The limit is checked on the untrimmed value. Example: 48 characters plus 3
                ' trailing spaces is 51, so MaxLengthExceededException is thrown even though only
                ' 48 characters would be stored.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' ValueChanged gets the untrimmed value, while the field keeps the trimmed one.
                ' Because the next comparison is against the trimmed text, assigning 'A1 ' twice
                ' reports a change both times ('A1' <> 'A1 ').
                ValueChanged("AgencyCaseNumber", _AgencyCaseNumber, Value)
                _AgencyCaseNumber = Value.Trim
                ' The event fires after the trimmed value is stored, so handlers read the trimmed
                ' text.
                If Not _bSuppressDirty Then RaiseEvent AgencyCaseNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Held as Short to match the smallint column, so the setter accepts -32768 to 32767 and zero
    ''' until assigned.
    ''' </summary>
    Protected _EvidenceType As Short = 0
    <Description("Event fired when the value in the ""EvidenceType"" property changes."), Category("Field Change Events")> _
    Public Event EvidenceTypeChanged As EventHandler
    ''' <summary>Evidence type tblLookup.LookupGroup = 'EvidenceType' 6/30/2010 FEATURE 2566: This is no longer used.</summary>
    ''' <value>Short</value>
    ''' <remarks>DBField: smallint(2) , Nullable</remarks>
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Evidence type tblLookup.LookupGroup = 'EvidenceType' RTK 6/30/2010 FEATURE 2566: This is no longer used.", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="EvidenceType"), _
    Category("Database Fields"), _
    Description("Evidence type tblLookup.LookupGroup = 'EvidenceType' RTK 6/30/2010 FEATURE 2566: This is no longer used.")> _
    Public Overridable Property EvidenceType() As Short
        Get
            Return _EvidenceType
        End Get
        Set(ByVal Value As Short)
            If _EvidenceType <> Value Then
                ValueChanged("EvidenceType", _EvidenceType, Value)
                _EvidenceType = Value
                If Not _bSuppressDirty Then RaiseEvent EvidenceTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' A plain integer key. This class attaches no lookup or cached object to it, so changing it
    ''' clears nothing.
    ''' </summary>
    Protected _EvidenceTypeID As Integer = 0
    <Description("Event fired when the value in the ""EvidenceTypeID"" property changes."), Category("Field Change Events")> _
    Public Event EvidenceTypeIDChanged As EventHandler
    ''' <summary>ID from tblEvidencetype to which this record is related.</summary>
    ''' <value>Integer</value>
    ''' <remarks>DBField: int(4) , Nullable</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblEvidencetype to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EvidenceTypeID"), _
    Category("Database Fields"), _
    Description("ID from tblEvidencetype to which this record is related.")> _
    Public Overridable Property EvidenceTypeID() As Integer
        Get
            Return _EvidenceTypeID
        End Get
        Set(ByVal Value As Integer)
            ' Same change-only rule: assigning the current value again neither calls ValueChanged
            ' nor raises the event.
            If _EvidenceTypeID <> Value Then
                ValueChanged("EvidenceTypeID", _EvidenceTypeID, Value)
                _EvidenceTypeID = Value
                If Not _bSuppressDirty Then RaiseEvent EvidenceTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _Description As String = String.Empty
    <Description("Event fired when the value in the ""Description"" property changes."), Category("Field Change Events")> _
    Public Event DescriptionChanged As EventHandler
    ''' <summary>Description of the item</summary>
    ''' <value>String</value>
    ''' <remarks>DBField: varchar(500) , Nullable</remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description of the item", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description"), _
    Category("Database Fields"), _
    Description("Description of the item")> _
    Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            ' Same Nothing handling as AgencyCaseNumber: Nothing over non-empty text fails at the
            ' length check with NullReferenceException.
            If _Description <> Value Then
                ' Same untrimmed length check as AgencyCaseNumber, with the 500-character limit
                ' taken from the column's MaxLength.
                If Value.Length > 500 Then
                    Throw New MaxLengthExceededException(Value, 500, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("Description", _Description, Value)
                _Description = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' MaxLength -1 marks an unbounded varchar column, which is why this setter, unlike the other
    ''' text setters, performs no length check.
    ''' </summary>
    Protected _Comment As String = String.Empty
    <Description("Event fired when the value in the ""Comment"" property changes."), Category("Field Change Events")> _
    Public Event CommentChanged As EventHandler
    ''' <summary>Comment</summary>
    ''' <value>String</value>
    ''' <remarks>DBField: varchar(-1) , Nullable</remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Comment", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comment"), _
    Category("Database Fields"), _
    Description("Comment")> _
    Public Overridable Property Comment() As String
        Get
            Return _Comment
        End Get
        Set(ByVal Value As String)
            If _Comment <> Value Then
                ValueChanged("Comment", _Comment, Value)
                ' Trim still runs on the incoming value, so Nothing assigned over non-empty text
                ' raises NullReferenceException here instead of in a length check.
                _Comment = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CommentChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The column is nullable, but a Boolean field has no third state, so an unset flag reads as
    ''' False.
    ''' </summary>
    Protected _Biohazard As Boolean = False
    <Description("Event fired when the value in the ""Biohazard"" property changes."), Category("Field Change Events")> _
    Public Event BiohazardChanged As EventHandler
    ''' <summary>Flag to indicate whether or not this evidence is a bio hazard.</summary>
    ''' <value>Boolean</value>
    ''' <remarks>DBField: bit(1) , Nullable</remarks>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this evidence is a bio hazard.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Biohazard"), _
    Category("Database Fields"), _
    Description("Flag to indicate whether or not this evidence is a bio hazard.")> _
    Public Overridable Property Biohazard() As Boolean
        Get
            Return _Biohazard
        End Get
        Set(ByVal Value As Boolean)
            If _Biohazard <> Value Then
                ValueChanged("Biohazard", _Biohazard, Value)
                _Biohazard = Value
                If Not _bSuppressDirty Then RaiseEvent BiohazardChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Every date field in this class starts at Date.MinValue until it is loaded or assigned.
    ''' </summary>
    Protected _SubmitDate As Date = Date.MinValue
    <Description("Event fired when the value in the ""SubmitDate"" property changes."), Category("Field Change Events")> _
    Public Event SubmitDateChanged As EventHandler
    ''' <summary>The date this item was submitted.</summary>
    ''' <value>Date</value>
    ''' <remarks>DBField: datetime(8) , Nullable</remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date this item was submitted.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="SubmitDate"), _
    Category("Database Fields"), _
    Description("The date this item was submitted.")> _
    Public Overridable Property SubmitDate() As Date
        Get
            Return _SubmitDate
        End Get
        Set(ByVal Value As Date)
            ' Date inequality compares exact ticks, so a value that differs only in milliseconds
            ' counts as a change and is reported.
            If _SubmitDate <> Value Then
                ValueChanged("SubmitDate", _SubmitDate, Value)
                _SubmitDate = Value
                If Not _bSuppressDirty Then RaiseEvent SubmitDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Stored as a bare integer. Nothing in this class checks that the referenced party exists, and
    ''' 0 is the initial value.
    ''' </summary>
    Protected _SubmitByPartyID As Integer = 0
    <Description("Event fired when the value in the ""SubmitByPartyID"" property changes."), Category("Field Change Events")> _
    Public Event SubmitByPartyIDChanged As EventHandler
    ''' <summary>tblParty ID of the person submitting the data.</summary>
    ''' <value>Integer</value>
    ''' <remarks>DBField: int(4) , Nullable</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="tblParty ID of the person submitting the data.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SubmitByPartyID"), _
    Category("Database Fields"), _
    Description("tblParty ID of the person submitting the data.")> _
    Public Overridable Property SubmitByPartyID() As Integer
        Get
            Return _SubmitByPartyID
        End Get
        Set(ByVal Value As Integer)
            If _SubmitByPartyID <> Value Then
                ValueChanged("SubmitByPartyID", _SubmitByPartyID, Value)
                _SubmitByPartyID = Value
                If Not _bSuppressDirty Then RaiseEvent SubmitByPartyIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _CollectDate As Date = Date.MinValue
    <Description("Event fired when the value in the ""CollectDate"" property changes."), Category("Field Change Events")> _
    Public Event CollectDateChanged As EventHandler
    ''' <summary>the date the item was collected (if known)</summary>
    ''' <value>Date</value>
    ''' <remarks>DBField: datetime(8) , Nullable</remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="the date the item was collected (if known)", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CollectDate"), _
    Category("Database Fields"), _
    Description("the date the item was collected (if known)")> _
    Public Overridable Property CollectDate() As Date
        Get
            Return _CollectDate
        End Get
        Set(ByVal Value As Date)
            ' Same exact-tick comparison as SubmitDate.
            If _CollectDate <> Value Then
                ValueChanged("CollectDate", _CollectDate, Value)
                _CollectDate = Value
                If Not _bSuppressDirty Then RaiseEvent CollectDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _CollectByPartyID As Integer = 0
    <Description("Event fired when the value in the ""CollectByPartyID"" property changes."), Category("Field Change Events")> _
    Public Event CollectByPartyIDChanged As EventHandler
    ''' <summary>tblParty ID of the person that collected the item (if known)</summary>
    ''' <value>Integer</value>
    ''' <remarks>DBField: int(4) , Nullable</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="tblParty ID of the person that collected the item (if known)", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CollectByPartyID"), _
    Category("Database Fields"), _
    Description("tblParty ID of the person that collected the item (if known)")> _
    Public Overridable Property CollectByPartyID() As Integer
        Get
            Return _CollectByPartyID
        End Get
        Set(ByVal Value As Integer)
            If _CollectByPartyID <> Value Then
                ValueChanged("CollectByPartyID", _CollectByPartyID, Value)
                _CollectByPartyID = Value
                If Not _bSuppressDirty Then RaiseEvent CollectByPartyIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The setter accepts any Short. The comparison against a user's rights described below is not
    ''' made anywhere in this class.
    ''' </summary>
    Protected _EvidenceSecurity As Short = 0
    <Description("Event fired when the value in the ""EvidenceSecurity"" property changes."), Category("Field Change Events")> _
    Public Event EvidenceSecurityChanged As EventHandler
    ''' <summary>Security rules to apply to the item.  This is tied to tblRight where rightname = evidencesecurity_X where x is an integer.  If a user has the appropriate evidencesecurity_X where X >= this records EvidenceSecurity, then that user is allowed to see this evidence.</summary>
    ''' <value>Short</value>
    ''' <remarks>DBField: smallint(2) , Nullable</remarks>
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Security rules to apply to the item.  This is tied to tblRight where rightname = evidencesecurity_X where x is an integer.  If a user has the appropriate evidencesecurity_X where X >= this records EvidenceSecurity, then that user is allowed to see this evidence.", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="EvidenceSecurity"), _
    Category("Database Fields"), _
    Description("Security rules to apply to the item.  This is tied to tblRight where rightname = evidencesecurity_X where x is an integer.  If a user has the appropriate evidencesecurity_X where X >= this records EvidenceSecurity, then that user is allowed to see this evidence.")> _
    Public Overridable Property EvidenceSecurity() As Short
        Get
            Return _EvidenceSecurity
        End Get
        Set(ByVal Value As Short)
            ' Reassigning the same level is ignored: no ValueChanged call and no event.
            If _EvidenceSecurity <> Value Then
                ValueChanged("EvidenceSecurity", _EvidenceSecurity, Value)
                _EvidenceSecurity = Value
                If Not _bSuppressDirty Then RaiseEvent EvidenceSecurityChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _RetentionDate As Date = Date.MinValue
    <Description("Event fired when the value in the ""RetentionDate"" property changes."), Category("Field Change Events")> _
    Public Event RetentionDateChanged As EventHandler
    ''' <summary>Date to which purge rules should be applied.</summary>
    ''' <value>Date</value>
    ''' <remarks>DBField: datetime(8) , Nullable</remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date to which purge rules should be applied.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="RetentionDate"), _
    Category("Database Fields"), _
    Description("Date to which purge rules should be applied.")> _
    Public Overridable Property RetentionDate() As Date
        Get
            Return _RetentionDate
        End Get
        Set(ByVal Value As Date)
            If _RetentionDate <> Value Then
                ValueChanged("RetentionDate", _RetentionDate, Value)
                _RetentionDate = Value
                If Not _bSuppressDirty Then RaiseEvent RetentionDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Like the other foreign IDs, kept as a plain integer. Only EvidenceID drives child loading or
    ''' cache clearing.
    ''' </summary>
    Protected _PurgeID As Integer = 0
    <Description("Event fired when the value in the ""PurgeID"" property changes."), Category("Field Change Events")> _
    Public Event PurgeIDChanged As EventHandler
    ''' <summary>ID from tblPurge to which this record is associated.</summary>
    ''' <value>Integer</value>
    ''' <remarks>DBField: int(4) , Nullable</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblPurge to which this record is associated.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PurgeID"), _
    Category("Database Fields"), _
    Description("ID from tblPurge to which this record is associated.")> _
    Public Overridable Property PurgeID() As Integer
        Get
            Return _PurgeID
        End Get
        Set(ByVal Value As Integer)
            If _PurgeID <> Value Then
                ValueChanged("PurgeID", _PurgeID, Value)
                _PurgeID = Value
                If Not _bSuppressDirty Then RaiseEvent PurgeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _PurgeDate As Date = Date.MinValue
    <Description("Event fired when the value in the ""PurgeDate"" property changes."), Category("Field Change Events")> _
    Public Event PurgeDateChanged As EventHandler
    ''' <summary>The date this item was purged.</summary>
    ''' <value>Date</value>
    ''' <remarks>DBField: datetime(8) , Nullable</remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date this item was purged.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="PurgeDate"), _
    Category("Database Fields"), _
    Description("The date this item was purged.")> _
    Public Overridable Property PurgeDate() As Date
        Get
            Return _PurgeDate
        End Get
        Set(ByVal Value As Date)
            If _PurgeDate <> Value Then
                ValueChanged("PurgeDate", _PurgeDate, Value)
                _PurgeDate = Value
                If Not _bSuppressDirty Then RaiseEvent PurgeDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The purge fields (RetentionDate, PurgeID, PurgeDate and this flag) are set independently; no
    ''' setter here keeps them consistent with one another.
    ''' </summary>
    Protected _PurgeDocumentationComplete As Boolean = False
    <Description("Event fired when the value in the ""PurgeDocumentationComplete"" property changes."), Category("Field Change Events")> _
    Public Event PurgeDocumentationCompleteChanged As EventHandler
    ''' <summary>Flag to indicate that all required purge documentation is complete.</summary>
    ''' <value>Boolean</value>
    ''' <remarks>DBField: bit(1) , Nullable</remarks>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate that all required purge documentation is complete.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PurgeDocumentationComplete"), _
    Category("Database Fields"), _
    Description("Flag to indicate that all required purge documentation is complete.")> _
    Public Overridable Property PurgeDocumentationComplete() As Boolean
        Get
            Return _PurgeDocumentationComplete
        End Get
        Set(ByVal Value As Boolean)
            If _PurgeDocumentationComplete <> Value Then
                ValueChanged("PurgeDocumentationComplete", _PurgeDocumentationComplete, Value)
                _PurgeDocumentationComplete = Value
                If Not _bSuppressDirty Then RaiseEvent PurgeDocumentationCompleteChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Hold and ReleaseDate are not cross-checked, so a ReleaseDate can be assigned while Hold is
    ''' True.
    ''' </summary>
    Protected _Hold As Boolean = False
    <Description("Event fired when the value in the ""Hold"" property changes."), Category("Field Change Events")> _
    Public Event HoldChanged As EventHandler
    ''' <summary>Flag to indicate whether or not this evidence can be released to the submitter.</summary>
    ''' <value>Boolean</value>
    ''' <remarks>DBField: bit(1) , Nullable</remarks>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this evidence can be released to the submitter.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Hold"), _
    Category("Database Fields"), _
    Description("Flag to indicate whether or not this evidence can be released to the submitter.")> _
    Public Overridable Property Hold() As Boolean
        Get
            Return _Hold
        End Get
        Set(ByVal Value As Boolean)
            If _Hold <> Value Then
                ValueChanged("Hold", _Hold, Value)
                _Hold = Value
                If Not _bSuppressDirty Then RaiseEvent HoldChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _ReleaseDate As Date = Date.MinValue
    <Description("Event fired when the value in the ""ReleaseDate"" property changes."), Category("Field Change Events")> _
    Public Event ReleaseDateChanged As EventHandler
    ''' <summary>Date this evidence was released back to the submitter.</summary>
    ''' <value>Date</value>
    ''' <remarks>DBField: datetime(8) , Nullable</remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date this evidence was released back to the submitter.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ReleaseDate"), _
    Category("Database Fields"), _
    Description("Date this evidence was released back to the submitter.")> _
    Public Overridable Property ReleaseDate() As Date
        Get
            Return _ReleaseDate
        End Get
        Set(ByVal Value As Date)
            If _ReleaseDate <> Value Then
                ValueChanged("ReleaseDate", _ReleaseDate, Value)
                _ReleaseDate = Value
                If Not _bSuppressDirty Then RaiseEvent ReleaseDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _ReleaseByUserID As Integer = 0
    <Description("Event fired when the value in the ""ReleaseByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ReleaseByUserIDChanged As EventHandler
    ''' <summary>The ID from tblParty of the user that released the evidence back to the submitter.</summary>
    ''' <value>Integer</value>
    ''' <remarks>DBField: int(4) , Nullable</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID from tblParty of the user that released the evidence back to the submitter.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ReleaseByUserID"), _
    Category("Database Fields"), _
    Description("The ID from tblParty of the user that released the evidence back to the submitter.")> _
    Public Overridable Property ReleaseByUserID() As Integer
        Get
            Return _ReleaseByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ReleaseByUserID <> Value Then
                ValueChanged("ReleaseByUserID", _ReleaseByUserID, Value)
                _ReleaseByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ReleaseByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' DefaultValue here carries the database default expression, unlike the empty defaults on most
    ''' columns. The in-memory field starts at 0 separately.
    ''' </summary>
    Protected _CreateByUserID As Integer = 0
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    ''' <summary>Party ID that created this record.</summary>
    ''' <value>Integer</value>
    ''' <remarks>DBField: int(4) , Nullable</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
    Category("Database Fields"), _
    Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' DefaultValue names the server getdate() expression, but the in-memory field still starts at
    ''' Date.MinValue until it is loaded or assigned.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    ''' <summary>The date/time this record was created.</summary>
    ''' <value>Date</value>
    ''' <remarks>DBField: datetime(8) , Nullable</remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
    Category("Database Fields"), _
    Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The audit fields use the same setter pattern. Nothing in this class updates them when other
    ''' properties change.
    ''' </summary>
    Protected _ModifyByUserID As Integer = 0
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    ''' <summary>Party ID that last modified this record.</summary>
    ''' <value>Integer</value>
    ''' <remarks>DBField: int(4) , Nullable</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
    Category("Database Fields"), _
    Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _ModifyDate As Date = Date.MinValue
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
    ''' <summary>The last date/time this record was modified.</summary>
    ''' <value>Date</value>
    ''' <remarks>DBField: datetime(8) , Nullable</remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
    Category("Database Fields"), _
    Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Cache for CaseEvidences; Nothing means not loaded. Cleared by the EvidenceID setter and by
    ''' Dispose.
    ''' </summary>
    Protected _FKT_CaseEvidences As cCaseEvidences = Nothing
    <ForeignKeyTable("tblCaseEvidence", "EvidenceID", "tblEvidence", "EvidenceID", CascadeSave:=True)> _
     <Category("ForeignKeyChildProperty"), _
      Description("Returns a Collection of rows from dbo.tblEvidence (Stores info about evidence that has been presented in court.) based on values of EvidenceID ")> _
     Public Overridable ReadOnly Property CaseEvidences() As cCaseEvidences
        Get
            ' Built once per cache lifetime. Later reads return the same collection, even if rows
            ' in the database change meanwhile.
            If _FKT_CaseEvidences Is Nothing Then
                ' Created with this row's _DB_ and the raw _GlobalClass field (not GlobalClass),
                ' so it receives Nothing when this row uses the shared global object.
                _FKT_CaseEvidences = New cCaseEvidences(_DB_, _GlobalClass)
                ' A row without a positive key gets an empty collection and no query. That empty
                ' collection stays cached until the EvidenceID setter changes the key and clears
                ' it.
                If ID > 0 Then
                    ' The field list and table name come from the child collection; only the key
                    ' travels as a parameter. Example: EvidenceID 42 gives SELECT fields FROM the
                    ' child table WITH (NOLOCK) WHERE EvidenceID = @EvidenceID, with @EvidenceID =
                    ' 42. NOLOCK reads without shared locks, so uncommitted rows can be returned.
                    Dim sSQL As String = "SELECT " & _FKT_CaseEvidences.GetCSVListofDBFields() & " FROM " & _FKT_CaseEvidences.GetTableName & " WITH (NOLOCK) WHERE EvidenceID = @EvidenceID"
                    Dim cmd As DbCommand = _DB.GetCommand(sSQL)
                    cmd.Parameters.Add(_DB.Param("@EvidenceID", EvidenceID))
                    ' On a load failure the partly filled collection is discarded before
                    ' rethrowing, so the next read starts over with a new query. Finally disposes
                    ' the command on both paths.
                    Try
                        _FKT_CaseEvidences.Load(cmd)
                    Catch
                        _FKT_CaseEvidences = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' Parent links are set after loading, on both the empty and the loaded path, and
                ' before InitChildClass receives the collection.
                _FKT_CaseEvidences.ParentItem = Me
                _FKT_CaseEvidences.ParentEvidence = Me
                InitChildClass(_FKT_CaseEvidences)
            End If
            Return (_FKT_CaseEvidences)
        End Get
    End Property
    ''' <summary>
    ''' Cache for StorageItems, independent of the CaseEvidences cache. Loading one never triggers
    ''' the other's query.
    ''' </summary>
    Protected _FKT_StorageItems As cStorageItems = Nothing
    <ForeignKeyTable("tblStorageItem", "EvidenceID", "tblEvidence", "EvidenceID", CascadeSave:=True)> _
     <Category("ForeignKeyChildProperty"), _
      Description("Returns a Collection of rows from dbo.tblEvidence (Stores info about evidence that has been presented in court.) based on values of EvidenceID ")> _
     Public Overridable ReadOnly Property StorageItems() As cStorageItems
        Get
            ' Same lazy pattern as CaseEvidences, against the storage item table.
            If _FKT_StorageItems Is Nothing Then
                _FKT_StorageItems = New cStorageItems(_DB_, _GlobalClass)
                ' A key of zero or less again yields a cached empty collection without a query.
                If ID > 0 Then
                    Dim sSQL As String = "SELECT " & _FKT_StorageItems.GetCSVListofDBFields() & " FROM " & _FKT_StorageItems.GetTableName & " WITH (NOLOCK) WHERE EvidenceID = @EvidenceID"
                    Dim cmd As DbCommand = _DB.GetCommand(sSQL)
                    cmd.Parameters.Add(_DB.Param("@EvidenceID", EvidenceID))
                    Try
                        _FKT_StorageItems.Load(cmd)
                    Catch
                        _FKT_StorageItems = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' Both parent properties point back at this row, as for CaseEvidences.
                _FKT_StorageItems.ParentItem = Me
                _FKT_StorageItems.ParentEvidence = Me
                InitChildClass(_FKT_StorageItems)
            End If
            Return (_FKT_StorageItems)
        End Get
    End Property

    ''' <summary>
    ''' Base disposal runs first. Then the cached collections and the global reference are dropped
    ''' as references, not disposed here. A later CaseEvidences or StorageItems read would build and
    ''' query them again.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_CaseEvidences = Nothing
        _FKT_StorageItems = Nothing
        _GlobalClass = Nothing
    End Sub
End Class
