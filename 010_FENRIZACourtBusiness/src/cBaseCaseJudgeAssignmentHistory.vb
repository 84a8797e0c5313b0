' Represents one row of tblCaseJudgeAssignmentHistory as an abstract item class: a judge and case
' pairing with assignment and unassignment dates, reasons and comments, plus create and modify
' audit columns. Each typed property keeps a protected backing field. Its setter first checks
' whether the value really changed, then reports the old and new values to the inherited
' ValueChanged, then stores the value, then raises a per-field Changed event unless
' _bSuppressDirty is set. Text setters also enforce the column length and trim surrounding
' whitespace. The row resolves its cGlobal and database locally only when the constructor was
' given instances other than the shared ones, and otherwise falls back to the shared ones.
Option Strict On
Option Explicit On

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Reflection
Imports System.ComponentModel

''' <summary>
''' The table-info attribute maps this abstract class to tblCaseJudgeAssignmentHistory and names
''' cCaseJudgeAssignmentHistory and cCaseJudgeAssignmentHistorys as its item and collection classes;
''' the Category and Description text is design-time metadata only.
''' </summary>
<System.Serializable(), FENRIZATableInfo("tblCaseJudgeAssignmentHistory", "(tblCaseJudgeAssignmentHistory table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Simple, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseJudgeAssignmentHistory", CollectionClassName:="cCaseJudgeAssignmentHistorys", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
    Category("Foreign Parents"), _
    Description("(tblCaseJudgeAssignmentHistory table has no MS_Description Extended Property) - Individual Row Class for the tblCaseJudgeAssignmentHistory Table")> _
Public MustInherit Class cBaseCaseJudgeAssignmentHistory
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Holds a cGlobal only when the constructor received one that is not Nothing and not
    ''' GlobalsShared; otherwise it stays Nothing and the shared instance is used.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Resolves the cGlobal this row works against, so callers never need to test the backing field
    ''' for Nothing themselves.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If (_GlobalClass IsNot Nothing) Then Return _GlobalClass
            ' Reached when no distinct global was stored, including after Dispose has cleared the
            ' field.
            Return GlobalsShared
        End Get
    End Property

#Region " Constructors "
    ''' <summary>
    ''' The base class receives pDB first. The global and database are then kept locally only when
    ''' they are non-null and differ from the shared instances, so a row built with the shared
    ''' objects leaves its fields untouched and relies on the fallbacks. Init runs last, after those
    ''' fields are settled.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If Not (pGlobal Is Nothing) AndAlso Not (pGlobal Is GlobalsShared) Then _GlobalClass = pGlobal
        ' _DB_ is overwritten only for a distinct database; passing DataBaseShared or Nothing
        ' leaves whatever the base constructor set.
        If Not (pDB Is DataBaseShared) AndAlso Not (pDB Is Nothing) Then _DB_ = pDB
        Call Init()
    End Sub

    ''' <summary>
    ''' Leaves _GlobalClass at Nothing, so GlobalClass resolves to GlobalsShared; Init still runs so
    ''' both constructors end in the same state.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Call Init()
    End Sub

    ''' <summary>
    ''' Base Init runs first, then _HasChildTable is forced to False, so any value the base sets is
    ''' overridden for this row type.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = False
    End Sub

#End Region

#Region " Parent Collection Functionality "

    <Bindable(False), _
     ListBindable(False), _
     Browsable(False), _
     Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseJudgeAssignmentHistorys() As cCaseJudgeAssignmentHistorys
        Get
            ' Casts the generic ParentCollection to the typed collection. A parent of Nothing
            ' yields Nothing; a parent collection of another type makes CType throw
            ' InvalidCastException.
            Return CType(ParentCollection, cCaseJudgeAssignmentHistorys)
        End Get
    End Property

#End Region

#Region " Protected Variables "

    ''' <summary>
    ''' Backing fields start at type defaults: 0 for ids, empty text, and Date.MinValue for dates,
    ''' since Nothing assigned to a Date gives that value. Because setters compare against these,
    ''' assigning a default to a fresh row is treated as no change.
    ''' </summary>
    Protected _CaseJudgeAssignmentHistoryID As Int32 = 0
    Protected _CaseID As Int32 = 0
    Protected _JudgeID As Int32 = 0
    Protected _AssignedDate As Date = Nothing
    Protected _AssignedReason As String = String.Empty
    Protected _AssignedComment As String = String.Empty
    ''' <summary>
    ''' An UnassignedDate that was never set reads as Date.MinValue, not as a null, so callers must
    ''' test for that value themselves.
    ''' </summary>
    Protected _UnassignedDate As Date = Nothing
    Protected _UnassignedReason As String = String.Empty
    Protected _UnassignedComment As String = String.Empty
    Protected _CreateByUserID As Int32 = 0
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As Date = Nothing

#End Region

    ''' <summary>
    ''' Reads and writes the same field as CaseJudgeAssignmentHistoryID, but this setter skips
    ''' ValueChanged and the Changed event; assign through CaseJudgeAssignmentHistoryID when the
    ''' change must be tracked.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CaseJudgeAssignmentHistoryID
        End Get
        Set(ByVal value As Integer)
            _CaseJudgeAssignmentHistoryID = value
        End Set
    End Property

    ''' <summary>
    ''' Each Changed event below is raised by its property setter after the field already holds the
    ''' new value, so a handler reading the property sees the update; none fires while
    ''' _bSuppressDirty is True.
    ''' </summary>
    <Description("Event fired when the value in the ""CaseJudgeAssignmentHistoryID"" property changes."), Category("Field Change Events")> _
     Public Event CaseJudgeAssignmentHistoryIDChanged As EventHandler
    <Description("Event fired when the value in the ""CaseID"" property changes."), Category("Field Change Events")> _
     Public Event CaseIDChanged As EventHandler
    <Description("Event fired when the value in the ""JudgeID"" property changes."), Category("Field Change Events")> _
     Public Event JudgeIDChanged As EventHandler
    <Description("Event fired when the value in the ""AssignedDate"" property changes."), Category("Field Change Events")> _
     Public Event AssignedDateChanged As EventHandler
    <Description("Event fired when the value in the ""AssignedReason"" property changes."), Category("Field Change Events")> _
     Public Event AssignedReasonChanged As EventHandler
    <Description("Event fired when the value in the ""AssignedComment"" property changes."), Category("Field Change Events")> _
     Public Event AssignedCommentChanged As EventHandler
    <Description("Event fired when the value in the ""UnassignedDate"" property changes."), Category("Field Change Events")> _
     Public Event UnassignedDateChanged As EventHandler
    <Description("Event fired when the value in the ""UnassignedReason"" property changes."), Category("Field Change Events")> _
     Public Event UnassignedReasonChanged As EventHandler
    <Description("Event fired when the value in the ""UnassignedComment"" property changes."), Category("Field Change Events")> _
     Public Event UnassignedCommentChanged As EventHandler
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
     Public Event CreateByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
     Public Event CreateDateChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
     Public Event ModifyByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
     Public Event ModifyDateChanged As EventHandler

#Region " Properties "

    <DBColumn(False, System.Data.DbType.Int32, PrimaryKey:=True, Description:="The primary key of the case judge assignment history entry.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseJudgeAssignmentHistoryID"), _
     Description("The primary key of the case judge assignment history entry."), _
     Category("Database Fields")> _
    Public Overridable Property CaseJudgeAssignmentHistoryID() As Int32
        Get
            Return _CaseJudgeAssignmentHistoryID
        End Get
        Set(ByVal Value As Int32)
            ' The equality check makes reassigning the same value a full no-op: no ValueChanged
            ' call, no field write, no event.
            If Not _CaseJudgeAssignmentHistoryID = Value Then
                ' ValueChanged must run before the assignment because it is handed the old value,
                ' which the next line overwrites.
                ValueChanged("CaseJudgeAssignmentHistoryID", _CaseJudgeAssignmentHistoryID, Value)
                _CaseJudgeAssignmentHistoryID = Value
                ' Suppression withholds only the event; ValueChanged and the field write have
                ' already happened.
                If Not _bSuppressDirty Then RaiseEvent CaseJudgeAssignmentHistoryIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="The foreign key to tblCase of the case for which the judge belonged to.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID"), _
     Description("The foreign key to tblCase of the case for which the judge belonged to."), _
     Category("Database Fields")> _
    Public Overridable Property CaseID() As Int32
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Int32)
            If Not _CaseID = Value Then
                ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="The foreign key to tblParty of the judge that was assigned to the case.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="JudgeID"), _
     Description("The foreign key to tblParty of the judge that was assigned to the case."), _
     Category("Database Fields")> _
    Public Overridable Property JudgeID() As Int32
        Get
            Return _JudgeID
        End Get
        Set(ByVal Value As Int32)
            If Not _JudgeID = Value Then
                ValueChanged("JudgeID", _JudgeID, Value)
                _JudgeID = Value
                If Not _bSuppressDirty Then RaiseEvent JudgeIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The date that the judge was initially assigned to the case.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="AssignedDate"), _
     Description("The date that the judge was initially assigned to the case."), _
     Category("Database Fields")> _
    Public Overridable Property AssignedDate() As Date
        Get
            Return _AssignedDate
        End Get
        Set(ByVal Value As Date)
            ' Date equality compares date and time together, so the same day with a different time
            ' of day counts as a change.
            If Not _AssignedDate = Value Then
                ValueChanged("AssignedDate", _AssignedDate, Value)
                _AssignedDate = Value
                If Not _bSuppressDirty Then RaiseEvent AssignedDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.String, PrimaryKey:=False, Description:="The reason from tblLookup that the judge was assigned to the case.", MaxLength:=100, DefaultValue:="", NativeType:="nvarchar", OBTS:=False, ColumnName:="AssignedReason"), _
     Description("The reason from tblLookup that the judge was assigned to the case."), _
     Category("Database Fields")> _
    Public Overridable Property AssignedReason() As String
        Get
            Return _AssignedReason
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing as empty, so assigning Nothing to an empty field
            ' is a no-op. Against a non-empty field, Nothing passes this check and the Length call
            ' on the next line throws NullReferenceException.
            If Not _AssignedReason = Value Then
                ' The limit is tested on the untrimmed text before anything changes. A
                ' 101-character value throws even if trimming would bring it under 100, and the
                ' field and change tracking stay untouched. The exception carries the value, the
                ' limit, the table name and the reflected name of this setter, set_AssignedReason.
                If (Value.Length > 100) Then Throw New ElvaRo.MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ' ValueChanged receives the text as passed, while the field keeps the trimmed
                ' form. Passing "  Recusal  " records the padded text as the new value, yet
                ' AssignedReason then returns "Recusal". A later "Recusal  " differs from the
                ' stored "Recusal", so it is recorded again while the stored value stays the same.
                ValueChanged("AssignedReason", _AssignedReason, Value)
                _AssignedReason = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent AssignedReasonChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.String, PrimaryKey:=False, Description:="Additional comments and information for why the judge was assigned to the case.", MaxLength:=1000, DefaultValue:="", NativeType:="nvarchar", OBTS:=False, ColumnName:="AssignedComment"), _
     Description("Additional comments and information for why the judge was assigned to the case."), _
     Category("Database Fields")> _
    Public Overridable Property AssignedComment() As String
        Get
            Return _AssignedComment
        End Get
        Set(ByVal Value As String)
            If Not _AssignedComment = Value Then
                ' Same rules at 1000 characters: 1000 is accepted, 1001 throws before any state
                ' changes, and the stored comment is trimmed.
                If (Value.Length > 1000) Then Throw New ElvaRo.MaxLengthExceededException(Value, 1000, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("AssignedComment", _AssignedComment, Value)
                _AssignedComment = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent AssignedCommentChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The date that the judge was unassigned from the case.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="UnassignedDate"), _
     Description("The date that the judge was unassigned from the case."), _
     Category("Database Fields")> _
    Public Overridable Property UnassignedDate() As Date
        Get
            Return _UnassignedDate
        End Get
        Set(ByVal Value As Date)
            ' Same comparison as AssignedDate; assigning Date.MinValue to a fresh row changes
            ' nothing.
            If Not _UnassignedDate = Value Then
                ValueChanged("UnassignedDate", _UnassignedDate, Value)
                _UnassignedDate = Value
                If Not _bSuppressDirty Then RaiseEvent UnassignedDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.String, PrimaryKey:=False, Description:="The reason from tblLookup that the judge was unassigned from the case.", MaxLength:=100, DefaultValue:="", NativeType:="nvarchar", OBTS:=False, ColumnName:="UnassignedReason"), _
     Description("The reason from tblLookup that the judge was unassigned from the case."), _
     Category("Database Fields")> _
    Public Overridable Property UnassignedReason() As String
        Get
            Return _UnassignedReason
        End Get
        Set(ByVal Value As String)
            If Not _UnassignedReason = Value Then
                ' Same 100-character limit as AssignedReason, checked before trimming, with the
                ' exception naming set_UnassignedReason.
                If (Value.Length > 100) Then Throw New ElvaRo.MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("UnassignedReason", _UnassignedReason, Value)
                ' Stored trimmed, while ValueChanged above saw the untrimmed text.
                _UnassignedReason = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent UnassignedReasonChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.String, PrimaryKey:=False, Description:="Additional comments and information on why the judge was unassigned from the case.", MaxLength:=1000, DefaultValue:="", NativeType:="nvarchar", OBTS:=False, ColumnName:="UnassignedComment"), _
     Description("Additional comments and information on why the judge was unassigned from the case."), _
     Category("Database Fields")> _
    Public Overridable Property UnassignedComment() As String
        Get
            Return _UnassignedComment
        End Get
        Set(ByVal Value As String)
            If Not _UnassignedComment = Value Then
                ' The 1000-character limit applies to the raw value, so padding alone can push an
                ' otherwise valid comment over it.
                If (Value.Length > 1000) Then Throw New ElvaRo.MaxLengthExceededException(Value, 1000, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("UnassignedComment", _UnassignedComment, Value)
                _UnassignedComment = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent UnassignedCommentChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="The foreign key to tblParty of the user who initially created the case judge history record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
     Description("The foreign key to tblParty of the user who initially created the case judge history record."), _
     Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            ' No code in this class fills the audit columns beyond these setters; they change only
            ' when assigned, with the same tracking as every other field.
            If Not _CreateByUserID = Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The date that the case judge history record was created.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
     Description("The date that the case judge history record was created."), _
     Category("Database Fields")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Setting CreateDate to the value it already holds does nothing, even if a caller
            ' expects a fresh timestamp to be recorded.
            If Not _CreateDate = Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="The foreign key to tblParty to the last user who modified the case judge history record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
     Description("The foreign key to tblParty to the last user who modified the case judge history record."), _
     Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If Not _ModifyByUserID = Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The date that the case judge history record was last modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
     Description("The date that the case judge history record was last modified."), _
     Category("Database Fields")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' Like the other dates, a never-set ModifyDate reads as Date.MinValue.
            If Not _ModifyDate = Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Base disposal runs first, then the per-instance global is released, so any GlobalClass read
    ''' after disposal falls back to GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
