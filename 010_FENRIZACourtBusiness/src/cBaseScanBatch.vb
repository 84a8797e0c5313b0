' Holds one central scanning batch row as a change-tracked business object. Each database column
' has a backing field and a property with column metadata. Each setter compares the old and new
' values, passes real changes to the base class's ValueChanged and raises a per-column event. Two
' child collections, case dockets and batch queues, load lazily on first access through a
' parameterised query keyed on ScanBatchID. They stay cached until the key changes or the object
' is disposed. The database and global context come from the constructor when they differ from
' CourtDataLayer's shared instances; otherwise those shared instances are used.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court
Imports ElvaRo
Imports PTGCSLib

''' <summary>
''' Table-level metadata for the row class. The class is MustInherit, so only a derived class can be
''' instantiated. The attribute names cScanBatch and cScanBatches as the item and collection classes
''' for this table.
''' </summary>
<Serializable()>
<FENRIZATableInfo("tblScanBatch", "Holds infromation for central scanning batches", FENRIZATableInfo.eClassType.BaseClass _
, FENRIZATableInfo.eCollectionOrItem.Items _
, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cScanBatch" _
, CollectionClassName:="cScanBatches", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False _
)>
<Category("Foreign Parents")>
<Description("Holds infromation for central scanning batches - Individual Row Class for the tblScanBatch Table")>
Public MustInherit Class cBaseScanBatch
    Inherits FENRIZABaseClassItem

    ' BASE FIELD VARIABLES
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Primary key backing field. A value of 0 means the row has no key yet, and both child
    ''' collection getters skip their queries while ID is not above 0.
    ''' </summary>
    Protected _ScanBatchID As Int32 = 0
    ''' <summary>
    ''' Date fields start as Nothing, which for the Date value type is Date.MinValue (midnight, 1
    ''' January of year 1). Because the setters compare against that value, assigning Date.MinValue
    ''' to an untouched field counts as no change.
    ''' </summary>
    Protected _FileDate As Date = Nothing
    ''' <summary>
    ''' Status starts empty here. The Status column attribute declares a database-side default, but
    ''' nothing in this class copies that default into the field.
    ''' </summary>
    Protected _Status As String = String.Empty
    ''' <summary>
    ''' Stage code for the batch. The column description maps 0 through 6 to Scan, QC, Verify,
    ''' Docket, Complete, Finalize and Archive, but the field and its setter accept any Int32.
    ''' </summary>
    Protected _BatchMode As Int32 = 0
    ''' <summary>
    ''' Key of the queue the batch currently sits in. It is stored trimmed, with the untrimmed value
    ''' limited to 50 characters.
    ''' </summary>
    Protected _CurrentQueueTypeKey As String = String.Empty
    ''' <summary>
    ''' Counters default to 0 and their setters do no range check, so a negative value is stored as
    ''' given.
    ''' </summary>
    Protected _BadImageCount As Int32 = 0
    Protected _InCorrectCaseNumberCount As Int32 = 0
    Protected _CourtTypeID As Int32 = 0
    Protected _ScanBatchTypeID As Int32 = 0
    Protected _Comments As String = String.Empty
    ''' <summary>
    ''' Each workflow stage has a completion date and a completing user ID. The two are independent
    ''' fields, and no setter here keeps a date and its user in step.
    ''' </summary>
    Protected _ScanCompleteDate As Date = Nothing
    Protected _ScanCompleteByUserID As Int32 = 0
    Protected _QCCompleteDate As Date = Nothing
    Protected _QCCompleteByUserID As Int32 = 0
    Protected _VerifyCompleteDate As Date = Nothing
    Protected _VerifyCompleteByUserID As Int32 = 0
    Protected _DocketingCompleteDate As Date = Nothing
    Protected _DocketingCompleteByUserID As Int32 = 0
    Protected _CompleteDate As Date = Nothing
    Protected _CompleteByUserID As Int32 = 0
    Protected _FinalizeDate As Date = Nothing
    Protected _FinalizeByUserID As Int32 = 0
    Protected _ArchiveDate As Date = Nothing
    Protected _ArchiveByUserID As Int32 = 0
    ''' <summary>
    ''' Check-out user and check-out date are separate fields. Setting one leaves the other
    ''' unchanged.
    ''' </summary>
    Protected _CheckedOutByUserID As Int32 = 0
    Protected _CheckedOutDate As Date = Nothing
    Protected _ImprintImage As Boolean = False
    ''' <summary>
    ''' Creation and modification audit values are plain properties. This class assigns them only
    ''' through their setters and never stamps them itself.
    ''' </summary>
    Protected _CreateByUserID As Int32 = 0
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As Date = Nothing

#Region "Local Global Instance"

    ''' <summary>
    ''' Returns the instance-specific cGlobal when the constructor stored one, otherwise the shared
    ''' one. The constructor never stores the shared instance itself, so in that case this getter
    ''' reads CourtDataLayer.GlobalsShared afresh on every call.
    ''' </summary>
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region "Constructor"

    ''' <summary>
    ''' pDB goes to the base constructor first. pGlobal is kept locally only when it is non-null and
    ''' not the shared global. The local _DB_ assignment is skipped when pDB is Nothing or is the
    ''' shared database, which leaves _DB_ as the base constructor set it.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        _GlobalClass = Nothing
        ' IF WE ARE PASSED A DIFFERENT GLOBAL POINTER THEN SET IT LOCALLY, IF NOT USE SHARED VERSION
        If (pGlobal IsNot Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal

        ' IF WE ARE PASSED A DIFFERENT DATABASE THEN SET IT LOCALLY, IF NOT USE SHARED VERSION
        If (pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then _DB_ = pDB

        ' Both constructors end with Init, so the child-table flag is set however the object is
        ' created.
        Init()
    End Sub

    ''' <summary>
    ''' The parameterless form leaves database setup to the base class's default constructor.
    ''' GlobalClass then falls back to the shared instance.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _GlobalClass = Nothing
        Init()
    End Sub

    ''' <summary>
    ''' Runs the base Init first and then marks the row as having child tables. A derived override
    ''' that calls MyBase.Init therefore gets both steps in that order.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = True

    End Sub

#End Region

#Region "IDs"

    ''' <summary>
    ''' Casts the base ParentCollection to the typed batch collection. A parent of Nothing gives
    ''' Nothing, while a parent of any other type makes DirectCast throw InvalidCastException.
    ''' </summary>
    <Browsable(False)> _
    <ListBindable(False)> _
    <Bindable(False)> _
    <Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentScanBatches() As cScanBatches
        Get
            Return DirectCast(ParentCollection, cScanBatches)
        End Get
    End Property

    ''' <summary>
    ''' Exposes the primary key through the base class's generic ID. Unlike the ScanBatchID setter,
    ''' this setter writes the field directly: it makes no ValueChanged call, raises no
    ''' ScanBatchIDChanged event and does not reset the cached child collections.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _ScanBatchID
        End Get
        Set(Value As Integer)
            _ScanBatchID = Value
        End Set
    End Property

#End Region

#Region "Events"

#Region "Local Field Changed Events"

    ''' <summary>
    ''' Each per-column event is raised only by its own property setter. It fires only when the new
    ''' value differs from the stored one and only while _bSuppressDirty is False. ValueChanged
    ''' still runs while events are suppressed.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""ScanBatchID"" property changes.")> _
    Public Event ScanBatchIDChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""FileDate"" property changes.")> _
    Public Event FileDateChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""Status"" property changes.")> _
    Public Event StatusChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""BatchMode"" property changes.")> _
    Public Event BatchModeChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""CurrentQueueTypeKey"" property changes.")> _
    Public Event CurrentQueueTypeKeyChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""BadImageCount"" property changes.")> _
    Public Event BadImageCountChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""InCorrectCaseNumberCount"" property changes.")> _
    Public Event InCorrectCaseNumberCountChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""CourtTypeID"" property changes.")> _
    Public Event CourtTypeIDChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""ScanBatchTypeID"" property changes.")> _
    Public Event ScanBatchTypeIDChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""Comments"" property changes.")> _
    Public Event CommentsChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""ScanCompleteDate"" property changes.")> _
    Public Event ScanCompleteDateChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""ScanCompleteByUserID"" property changes.")> _
    Public Event ScanCompleteByUserIDChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""QCCompleteDate"" property changes.")> _
    Public Event QCCompleteDateChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""QCCompleteByUserID"" property changes.")> _
    Public Event QCCompleteByUserIDChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""VerifyCompleteDate"" property changes.")> _
    Public Event VerifyCompleteDateChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""VerifyCompleteByUserID"" property changes.")> _
    Public Event VerifyCompleteByUserIDChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""DocketingCompleteDate"" property changes.")> _
    Public Event DocketingCompleteDateChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""DocketingCompleteByUserID"" property changes.")> _
    Public Event DocketingCompleteByUserIDChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""CompleteDate"" property changes.")> _
    Public Event CompleteDateChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""CompleteByUserID"" property changes.")> _
    Public Event CompleteByUserIDChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""FinalizeDate"" property changes.")> _
    Public Event FinalizeDateChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""FinalizeByUserID"" property changes.")> _
    Public Event FinalizeByUserIDChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""ArchiveDate"" property changes.")> _
    Public Event ArchiveDateChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""ArchiveByUserID"" property changes.")> _
    Public Event ArchiveByUserIDChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""CheckedOutByUserID"" property changes.")> _
    Public Event CheckedOutByUserIDChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""CheckedOutDate"" property changes.")> _
    Public Event CheckedOutDateChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""ImprintImage"" property changes.")> _
    Public Event ImprintImageChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler

    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler

#End Region

#End Region

#Region "Fields"

    <Category("Database Fields"), Description("Primary Key for the table")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key for the table", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ScanBatchID")> _
    Public Overridable Property ScanBatchID() As Int32
        Get
            Return _ScanBatchID
        End Get
        Set(Value As Int32)
            ' Assigning the same key does nothing, so the cached child collections survive a
            ' redundant assignment.
            If _ScanBatchID <> Value Then
                ' Changing the key drops both cached child collections. The next read of
                ' CaseDockets or ScanBatchQueues then queries again with the new key instead of
                ' returning rows for the old batch.
                _FKT_CaseDockets = Nothing
                _FKT_ScanBatchQueues = Nothing
                ' ValueChanged is called before the field is overwritten, so it receives the old
                ' key (say 12) alongside the new one (say 15).
                ValueChanged("ScanBatchID", _ScanBatchID, Value)
                _ScanBatchID = Value
                If _bSuppressDirty = False Then RaiseEvent ScanBatchIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("The Date to be used as the initial date of the docket entry")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The Date to be used as the initial date of the docket entry", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="FileDate")> _
    Public Overridable Property FileDate() As Date
        Get
            Return _FileDate
        End Get
        Set(Value As Date)
            ' Dates are compared with CompareTo, which compares ticks. Two values a fraction of a
            ' second apart therefore still count as a change and raise the event.
            If _FileDate.CompareTo(Value) <> 0 Then
                ValueChanged("FileDate", _FileDate, Value)
                _FileDate = Value
                If _bSuppressDirty = False Then RaiseEvent FileDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("Status of the batch - Complete, InComplete, Archive")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Status of the batch - Complete, InComplete, Archive", MaxLength:=50, DefaultValue:="('InComplete')", NativeType:="varchar", OBTS:=False, ColumnName:="Status")> _
    Public Overridable Property Status() As String
        Get
            Return _Status
        End Get
        Set(Value As String)
            ' The comparison and the length limit both use the value as passed, before trimming.
            ' Assigning "Done " over a stored "Done" passes this check, calls ValueChanged and
            ' raises StatusChanged, yet the stored text stays "Done".
            If _Status <> Value Then
                ' The limit matches the column's MaxLength of 50 and is tested before trimming, so
                ' a 52-character value ending in three spaces throws even though its trimmed text
                ' is 49 characters. The exception carries the value, the limit, the table name and
                ' the running accessor's name (set_Status here).
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("Status", _Status, Value)
                ' Only the trimmed copy is stored, while ValueChanged above was handed the
                ' untrimmed value.
                _Status = Value.Trim
                If _bSuppressDirty = False Then RaiseEvent StatusChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("0 = Scan, 1 = QC, 2 = Verify, 3 = Docket, 4 = Complete, 5 = Finalize, 6 = Archive")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="0 = Scan, 1 = QC, 2 = Verify, 3 = Docket, 4 = Complete, 5 = Finalize, 6 = Archive", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="BatchMode")> _
    Public Overridable Property BatchMode() As Int32
        Get
            Return _BatchMode
        End Get
        Set(Value As Int32)
            ' A move between stages, for example from 1 (QC) to 2 (Verify), is a single integer
            ' write here. None of the stage date or user fields is updated alongside it.
            If _BatchMode <> Value Then
                ValueChanged("BatchMode", _BatchMode, Value)
                _BatchMode = Value
                If _bSuppressDirty = False Then RaiseEvent BatchModeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("The ScanBatchQueueTypekey of the queue the scanbatch is currently in.")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The ScanBatchQueueTypekey of the queue the scanbatch is currently in.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CurrentQueueTypeKey")> _
    Public Overridable Property CurrentQueueTypeKey() As String
        Get
            Return _CurrentQueueTypeKey
        End Get
        Set(Value As String)
            ' Follows the same pattern as Status: the untrimmed value is compared and checked
            ' against 50 characters, then the trimmed value is stored.
            If _CurrentQueueTypeKey <> Value Then
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("CurrentQueueTypeKey", _CurrentQueueTypeKey, Value)
                _CurrentQueueTypeKey = Value.Trim
                If _bSuppressDirty = False Then RaiseEvent CurrentQueueTypeKeyChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("Number of Records that are flagged as  a bad image")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Number of Records that are flagged as  a bad image", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="BadImageCount")> _
    Public Overridable Property BadImageCount() As Int32
        Get
            Return _BadImageCount
        End Get
        Set(Value As Int32)
            ' Only equality is checked, so a count can go down as well as up.
            If _BadImageCount <> Value Then
                ValueChanged("BadImageCount", _BadImageCount, Value)
                _BadImageCount = Value
                If _bSuppressDirty = False Then RaiseEvent BadImageCountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("Number of records that are flagged as incorrect case number")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Number of records that are flagged as incorrect case number", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="InCorrectCaseNumberCount")> _
    Public Overridable Property InCorrectCaseNumberCount() As Int32
        Get
            Return _InCorrectCaseNumberCount
        End Get
        Set(Value As Int32)
            If _InCorrectCaseNumberCount <> Value Then
                ValueChanged("InCorrectCaseNumberCount", _InCorrectCaseNumberCount, Value)
                _InCorrectCaseNumberCount = Value
                If _bSuppressDirty = False Then RaiseEvent InCorrectCaseNumberCountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("FK to tblCourtType for linking the Court Type to the Batch")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="FK to tblCourtType for linking the Court Type to the Batch", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID")> _
    Public Overridable Property CourtTypeID() As Int32
        Get
            Return _CourtTypeID
        End Get
        Set(Value As Int32)
            ' The court type key is stored as a bare integer. Nothing here looks it up or checks
            ' that it exists, and no related object is cached, so unlike ScanBatchID there is
            ' nothing to reset.
            If _CourtTypeID <> Value Then
                ValueChanged("CourtTypeID", _CourtTypeID, Value)
                _CourtTypeID = Value
                If _bSuppressDirty = False Then RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("Code from tblLookup where LookupGroup = 'BatchType'")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Code from tblLookup where LookupGroup = 'BatchType'", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ScanBatchTypeID")> _
    Public Overridable Property ScanBatchTypeID() As Int32
        Get
            Return _ScanBatchTypeID
        End Get
        Set(Value As Int32)
            ' The batch type code is likewise stored without any check against the lookup table
            ' its column description refers to.
            If _ScanBatchTypeID <> Value Then
                ValueChanged("ScanBatchTypeID", _ScanBatchTypeID, Value)
                _ScanBatchTypeID = Value
                If _bSuppressDirty = False Then RaiseEvent ScanBatchTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("General Comments for the Batch")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="General Comments for the Batch", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comments")> _
    Public Overridable Property Comments() As String
        Get
            Return _Comments
        End Get
        Set(Value As String)
            If _Comments <> Value Then
                ' Comments allow 255 characters, matching the column's MaxLength. As with Status,
                ' the check runs on the untrimmed value.
                If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("Comments", _Comments, Value)
                _Comments = Value.Trim
                If _bSuppressDirty = False Then RaiseEvent CommentsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("Date the Scan stage was complete")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the Scan stage was complete", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ScanCompleteDate")> _
    Public Overridable Property ScanCompleteDate() As Date
        Get
            Return _ScanCompleteDate
        End Get
        Set(Value As Date)
            ' Until assigned, this holds Date.MinValue. No check ties it to the other stage dates,
            ' so a later stage's date can be set before this one.
            If _ScanCompleteDate.CompareTo(Value) <> 0 Then
                ValueChanged("ScanCompleteDate", _ScanCompleteDate, Value)
                _ScanCompleteDate = Value
                If _bSuppressDirty = False Then RaiseEvent ScanCompleteDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("PartyID of the user that completed Scan")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of the user that completed Scan", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ScanCompleteByUserID")> _
    Public Overridable Property ScanCompleteByUserID() As Int32
        Get
            Return _ScanCompleteByUserID
        End Get
        Set(Value As Int32)
            ' User ID fields use 0 as the untouched value. The setter accepts any integer without
            ' checking it against a party.
            If _ScanCompleteByUserID <> Value Then
                ValueChanged("ScanCompleteByUserID", _ScanCompleteByUserID, Value)
                _ScanCompleteByUserID = Value
                If _bSuppressDirty = False Then RaiseEvent ScanCompleteByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("Date the QC stage was complete")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the QC stage was complete", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="QCCompleteDate")> _
    Public Overridable Property QCCompleteDate() As Date
        Get
            Return _QCCompleteDate
        End Get
        Set(Value As Date)
            If _QCCompleteDate.CompareTo(Value) <> 0 Then
                ValueChanged("QCCompleteDate", _QCCompleteDate, Value)
                _QCCompleteDate = Value
                If _bSuppressDirty = False Then RaiseEvent QCCompleteDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("PartyID of the user that completed QC")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of the user that completed QC", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="QCCompleteByUserID")> _
    Public Overridable Property QCCompleteByUserID() As Int32
        Get
            Return _QCCompleteByUserID
        End Get
        Set(Value As Int32)
            If _QCCompleteByUserID <> Value Then
                ValueChanged("QCCompleteByUserID", _QCCompleteByUserID, Value)
                _QCCompleteByUserID = Value
                If _bSuppressDirty = False Then RaiseEvent QCCompleteByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("Date the Verify stage was completed")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the Verify stage was completed", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="VerifyCompleteDate")> _
    Public Overridable Property VerifyCompleteDate() As Date
        Get
            Return _VerifyCompleteDate
        End Get
        Set(Value As Date)
            ' Like the other stage dates, assigning the value already held, including
            ' Date.MinValue on an untouched field, returns without calling ValueChanged or raising
            ' the event.
            If _VerifyCompleteDate.CompareTo(Value) <> 0 Then
                ValueChanged("VerifyCompleteDate", _VerifyCompleteDate, Value)
                _VerifyCompleteDate = Value
                If _bSuppressDirty = False Then RaiseEvent VerifyCompleteDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("PartyID of the user that completed Verify")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of the user that completed Verify", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="VerifyCompleteByUserID")> _
    Public Overridable Property VerifyCompleteByUserID() As Int32
        Get
            Return _VerifyCompleteByUserID
        End Get
        Set(Value As Int32)
            If _VerifyCompleteByUserID <> Value Then
                ValueChanged("VerifyCompleteByUserID", _VerifyCompleteByUserID, Value)
                _VerifyCompleteByUserID = Value
                If _bSuppressDirty = False Then RaiseEvent VerifyCompleteByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("Date the Docketing stage was complete")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the Docketing stage was complete", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DocketingCompleteDate")> _
    Public Overridable Property DocketingCompleteDate() As Date
        Get
            Return _DocketingCompleteDate
        End Get
        Set(Value As Date)
            If _DocketingCompleteDate.CompareTo(Value) <> 0 Then
                ValueChanged("DocketingCompleteDate", _DocketingCompleteDate, Value)
                _DocketingCompleteDate = Value
                If _bSuppressDirty = False Then RaiseEvent DocketingCompleteDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("PartyID of the user that completed Docketing")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of the user that completed Docketing", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocketingCompleteByUserID")> _
    Public Overridable Property DocketingCompleteByUserID() As Int32
        Get
            Return _DocketingCompleteByUserID
        End Get
        Set(Value As Int32)
            If _DocketingCompleteByUserID <> Value Then
                ValueChanged("DocketingCompleteByUserID", _DocketingCompleteByUserID, Value)
                _DocketingCompleteByUserID = Value
                If _bSuppressDirty = False Then RaiseEvent DocketingCompleteByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("Date the complete stage was completed")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the complete stage was completed", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CompleteDate")> _
    Public Overridable Property CompleteDate() As Date
        Get
            Return _CompleteDate
        End Get
        Set(Value As Date)
            ' CompleteDate is a stage date of its own, separate from FinalizeDate and ArchiveDate.
            ' Setting it does not touch Status or BatchMode.
            If _CompleteDate.CompareTo(Value) <> 0 Then
                ValueChanged("CompleteDate", _CompleteDate, Value)
                _CompleteDate = Value
                If _bSuppressDirty = False Then RaiseEvent CompleteDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("PartyID of the user that completed Complete")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of the user that completed Complete", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CompleteByUserID")> _
    Public Overridable Property CompleteByUserID() As Int32
        Get
            Return _CompleteByUserID
        End Get
        Set(Value As Int32)
            If _CompleteByUserID <> Value Then
                ValueChanged("CompleteByUserID", _CompleteByUserID, Value)
                _CompleteByUserID = Value
                If _bSuppressDirty = False Then RaiseEvent CompleteByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("Date the Finalize stage was complete")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the Finalize stage was complete", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="FinalizeDate")> _
    Public Overridable Property FinalizeDate() As Date
        Get
            Return _FinalizeDate
        End Get
        Set(Value As Date)
            If _FinalizeDate.CompareTo(Value) <> 0 Then
                ValueChanged("FinalizeDate", _FinalizeDate, Value)
                _FinalizeDate = Value
                If _bSuppressDirty = False Then RaiseEvent FinalizeDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("PartyID of the user that completed Finalize")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of the user that completed Finalize", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FinalizeByUserID")> _
    Public Overridable Property FinalizeByUserID() As Int32
        Get
            Return _FinalizeByUserID
        End Get
        Set(Value As Int32)
            If _FinalizeByUserID <> Value Then
                ValueChanged("FinalizeByUserID", _FinalizeByUserID, Value)
                _FinalizeByUserID = Value
                If _bSuppressDirty = False Then RaiseEvent FinalizeByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("Date the Archive stage was complete")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the Archive stage was complete", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ArchiveDate")> _
    Public Overridable Property ArchiveDate() As Date
        Get
            Return _ArchiveDate
        End Get
        Set(Value As Date)
            ' Setting ArchiveDate does not change BatchMode, Status or CurrentQueueTypeKey. Each
            ' of those is set through its own property.
            If _ArchiveDate.CompareTo(Value) <> 0 Then
                ValueChanged("ArchiveDate", _ArchiveDate, Value)
                _ArchiveDate = Value
                If _bSuppressDirty = False Then RaiseEvent ArchiveDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("PartyID of the user that completed Archive")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of the user that completed Archive", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ArchiveByUserID")> _
    Public Overridable Property ArchiveByUserID() As Int32
        Get
            Return _ArchiveByUserID
        End Get
        Set(Value As Int32)
            If _ArchiveByUserID <> Value Then
                ValueChanged("ArchiveByUserID", _ArchiveByUserID, Value)
                _ArchiveByUserID = Value
                If _bSuppressDirty = False Then RaiseEvent ArchiveByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("Party ID that checked out this record.")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that checked out this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckedOutByUserID")> _
    Public Overridable Property CheckedOutByUserID() As Int32
        Get
            Return _CheckedOutByUserID
        End Get
        Set(Value As Int32)
            ' Recording a check-out means setting both CheckedOutByUserID and CheckedOutDate. Each
            ' setter raises only its own event, so a listener on both sees two separate
            ' notifications.
            If _CheckedOutByUserID <> Value Then
                ValueChanged("CheckedOutByUserID", _CheckedOutByUserID, Value)
                _CheckedOutByUserID = Value
                If _bSuppressDirty = False Then RaiseEvent CheckedOutByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("date the batch was last checked out")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="date the batch was last checked out", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CheckedOutDate")> _
    Public Overridable Property CheckedOutDate() As Date
        Get
            Return _CheckedOutDate
        End Get
        Set(Value As Date)
            If _CheckedOutDate.CompareTo(Value) <> 0 Then
                ValueChanged("CheckedOutDate", _CheckedOutDate, Value)
                _CheckedOutDate = Value
                If _bSuppressDirty = False Then RaiseEvent CheckedOutDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("Determines Whether Images in Batch will be imprinted")> _
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Determines Whether Images in Batch will be imprinted", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ImprintImage")> _
    Public Overridable Property ImprintImage() As Boolean
        Get
            Return _ImprintImage
        End Get
        Set(Value As Boolean)
            ' The Boolean compares directly and stays at its default of False until something
            ' assigns it.
            If _ImprintImage <> Value Then
                ValueChanged("ImprintImage", _ImprintImage, Value)
                _ImprintImage = Value
                If _bSuppressDirty = False Then RaiseEvent ImprintImageChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("Party ID that created this record.")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(Value As Int32)
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If _bSuppressDirty = False Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("The date/time this record was created.")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(Value As Date)
            ' The column's getdate() default belongs to the database. This field stays at
            ' Date.MinValue until something assigns it.
            If _CreateDate.CompareTo(Value) <> 0 Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If _bSuppressDirty = False Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("Party ID that last modified this record.")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(Value As Int32)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If _bSuppressDirty = False Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), Description("The last date/time this record was modified.")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(Value As Date)
            ' ModifyDate is assigned like any other column, and nothing in this class updates it
            ' when other properties change.
            If _ModifyDate.CompareTo(Value) <> 0 Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If _bSuppressDirty = False Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "Foreign Table Collections"

    '====================================================================
    '            FOREIGN KEY TABLE Reference Section
    '====================================================================

    ''' <summary>
    '''   Returns a collection for Foreign Table cCaseDocket 
    ''' </summary>
    ''' <remarks>Foreign table cCaseDocket is referenced by other tables in the schema where the where column ScanBatchID in the table is equal to the column ScanBatchID in this table.
    '''  This table tblScanBatch is referenced in these tables tblCaseDocket 
    '''</remarks>
    Protected _FKT_CaseDockets As cCaseDockets = Nothing

    ''' <summary>
    '''   Returns a Collection of rows from dbo.tblScanBatch (Holds infromation for central scanning batches) based on values of ScanBatchID 
    ''' </summary>
    <ForeignKeyTable("tblCaseDocket", "ScanBatchID", "tblScanBatch", "ScanBatchID", CascadeSave:=True)> _
    <Category("ForeignKeyChildProperty"), Description("Returns a Collection of rows from dbo.tblScanBatch (Holds infromation for central scanning batches) based on values of ScanBatchID ")> _
    Public Overridable ReadOnly Property CaseDockets As cCaseDockets
        Get
            ' The collection is built once and cached. Later reads return the same instance until
            ' ScanBatchID changes or Dispose runs.
            If _FKT_CaseDockets Is Nothing Then
                ' The child shares this row's database handle and its local global, which is
                ' Nothing when this row uses the shared global.
                _FKT_CaseDockets = New cCaseDockets(_DB_, _GlobalClass)
                ' A row without a positive key, such as a new batch with ID 0, skips the query and
                ' gets an empty collection, which is still given its parent below.
                If ID > 0 Then
                    ' The field list and table name come from the child collection itself, and the
                    ' batch key is sent as a parameter rather than concatenated into the SQL. WITH
                    ' (NOLOCK) is the SQL Server hint that reads without shared locks, so rows
                    ' from uncommitted transactions can appear.
                    Dim sSql As String = "SELECT " & _FKT_CaseDockets.GetCSVListofDBFields & " FROM " & _FKT_CaseDockets.GetTableName & " WITH (NOLOCK) WHERE ScanBatchID = @ScanBatchID"
                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSql)
                    cmd.Parameters.Add(_DB.Param("@ScanBatchID", ScanBatchID))
                    ' The command is disposed whether or not Load throws.
                    Try
                        _FKT_CaseDockets.Load(cmd)
                    Catch
                        ' Clearing the cache before rethrowing leaves no half-filled collection
                        ' behind, so the next read retries the query.
                        _FKT_CaseDockets = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' The parent links and InitChildClass run only when the collection is first
                ' created. They run after any load, whether or not a query was made.
                _FKT_CaseDockets.ParentItem = Me
                _FKT_CaseDockets.ParentScanBatch = Me
                InitChildClass(_FKT_CaseDockets)
            End If
            Return _FKT_CaseDockets
        End Get
    End Property

    ''' <summary>
    '''   Returns a collection for Foreign Table cScanBatchQueue 
    ''' </summary>
    ''' <remarks>Foreign table cScanBatchQueue is referenced by other tables in the schema where the where column ScanBatchID in the table is equal to the column ScanBatchID in this table.
    '''  This table tblScanBatch is referenced in these tables tblScanBatchQueue 
    '''</remarks>
    Protected _FKT_ScanBatchQueues As cScanBatchQueues = Nothing

    ''' <summary>
    '''   Returns a Collection of rows from dbo.tblScanBatch (Holds infromation for central scanning batches) based on values of ScanBatchID 
    ''' </summary>
    <ForeignKeyTable("tblScanBatchQueue", "ScanBatchID", "tblScanBatch", "ScanBatchID", CascadeSave:=True)> _
    <Category("ForeignKeyChildProperty"), Description("Returns a Collection of rows from dbo.tblScanBatch (Holds infromation for central scanning batches) based on values of ScanBatchID ")> _
    Public Overridable ReadOnly Property ScanBatchQueues As cScanBatchQueues
        Get
            ' Uses the same lazy-load pattern as CaseDockets, against the queue table, with the
            ' same cache lifetime.
            If _FKT_ScanBatchQueues Is Nothing Then
                _FKT_ScanBatchQueues = New cScanBatchQueues(_DB_, _GlobalClass)
                If ID > 0 Then
                    ' In this class ID and ScanBatchID read the same field, so the key tested
                    ' above is the one sent as the parameter.
                    Dim sSql As String = "SELECT " & _FKT_ScanBatchQueues.GetCSVListofDBFields & " FROM " & _FKT_ScanBatchQueues.GetTableName & " WITH (NOLOCK) WHERE ScanBatchID = @ScanBatchID"
                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSql)
                    cmd.Parameters.Add(_DB.Param("@ScanBatchID", ScanBatchID))
                    ' The command is disposed in Finally on both success and failure. On failure
                    ' the cache is cleared and the original exception is rethrown.
                    Try
                        _FKT_ScanBatchQueues.Load(cmd)
                    Catch
                        _FKT_ScanBatchQueues = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                _FKT_ScanBatchQueues.ParentItem = Me
                _FKT_ScanBatchQueues.ParentScanBatch = Me
                InitChildClass(_FKT_ScanBatchQueues)
            End If
            Return _FKT_ScanBatchQueues
        End Get
    End Property

#End Region

#Region "Dispose"

    ''' <summary>
    ''' The base class disposes first, and then the cached child collections and local global are
    ''' released by setting them to Nothing. The collections themselves are not disposed here, and a
    ''' later read of CaseDockets or ScanBatchQueues would build and query them again.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_CaseDockets = Nothing
        _FKT_ScanBatchQueues = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
