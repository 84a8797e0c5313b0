' Holds one row of tblCasePartyRelationship in memory. Each row links a case party to a related
' case party and carries disposition, answer and audit columns. Either constructor runs Init.
' Callers then read and write the typed properties. Each property setter reports the old and new
' value through ValueChanged, stores the new value, and raises its matching Changed event unless
' _bSuppressDirty is set. GlobalClass, the constructor and Dispose share the _GlobalClass field,
' and GlobalClass falls back to GlobalsShared whenever that field is empty.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' MustInherit, so only a derived class can be instantiated. The attribute arguments describe the
''' table and its row and collection classes; nothing in this class reads them.
''' </summary>
<Serializable(), FENRIZATableInfo("tblCasePartyRelationship", "Creates relationships between case parties on the same case, i.e. parent case party record to child case party record within the same case.", FENRIZATableInfo.eClassType.RowClass, FENRIZATableInfo.eCollectionOrItem.ItemClass, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCasePartyRelationship", CollectionClassName:="cCasePartyRelationships", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), Category("Foreign Parents"),
                Description("Creates relationships between case parties on the same case, i.e. parent case party record to child case party record within the same case. - Individual Row Class for the tblCasePartyRelationship Table")>
Public MustInherit Class cBaseCasePartyRelationship
    Inherits FENRIZABaseClassItem
    ' Note: DO NOT change System.Data.DbType.xxxx to pType !!!

    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing fields start at their type defaults, 0 for the integer columns and an empty string
    ''' for the text columns, so a new instance reports those values until something is assigned.
    ''' </summary>
    Protected _CasePartyRelationshipID As Integer = 0
    Protected _CasePartyID As Integer = 0
    Protected _RelatedCasePartyID As Integer = 0
    Protected _RelationshipType As String = String.Empty
    Protected _DispositionCode As String = String.Empty
    ''' <summary>
    ''' Assigning Nothing to a Date gives Date.MinValue, so every date field starts at 1 January of
    ''' year 1 rather than at a null. Setting a date property to Nothing later therefore counts as
    ''' no change.
    ''' </summary>
    Protected _DispositionDate As Date = Nothing
    Protected _DispositionJudgeID As Integer = 0
    Protected _AnswerDate As Date = Nothing
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Nothing

    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' Prefer the context handed to the constructor. The field stays Nothing when no
            ' context or the shared one was passed, so the shared context is returned instead.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Initializes a New instance of the cBaseCasePartyRelationship class.
    ''' </summary>
    ''' <param name="pDB">Database Object</param>
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a distinct context is kept. An instance built with GlobalsShared or Nothing leaves
        ' _GlobalClass empty, and GlobalClass then returns whatever GlobalsShared holds at the
        ' time it is read.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is replaced only by a database other than the shared one. With Nothing or
        ' DataBaseShared, whatever _DB_ holds after MyBase.New stays in place.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs last, after the context and database fields are settled, so an override of
        ' Init in a derived class can use them.
        Init()
    End Sub

    ''' <summary>
    ''' Initializes a New instance of the cBaseCasePartyRelationship class.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Same initialization path as the other constructor but with no stored context or
        ' database, so GlobalClass returns GlobalsShared.
        Init()
    End Sub

    ''' <summary>
    ''' Perform all of the initializations for the cBaseCasePartyRelationship Object
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        ' Assigned after MyBase.Init, so this value is the one that stands whatever the base
        ' initialization sets.
        _HasChildTable = False

    End Sub

    ''' <summary>
    ''' Reference to the Parent Collection which contains Me
    ''' </summary>
    <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")>
    Public Overridable ReadOnly Property ParentCasePartyRelationships() As cCasePartyRelationships
        Get
            ' DirectCast yields Nothing when ParentCollection is Nothing. It throws
            ' InvalidCastException when ParentCollection holds a collection of another type.
            Return DirectCast(ParentCollection, cCasePartyRelationships)
        End Get
    End Property

    ''' <summary>
    ''' ID shares the primary key's backing field, but its setter skips ValueChanged and the Changed
    ''' event. Assigning through ID therefore changes CasePartyRelationshipID without recording or
    ''' announcing the change.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CasePartyRelationshipID
        End Get
        Set(ByVal value As Integer)
            _CasePartyRelationshipID = value
        End Set
    End Property

    ''' <summary>
    ''' Each Changed event is raised only by its own property setter, after the new value is stored
    ''' and only while _bSuppressDirty is False. Assigning through ID never raises
    ''' CasePartyRelationshipIDChanged.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CasePartyRelationshipID"" property changes.")>
    Public Event CasePartyRelationshipIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CasePartyID"" property changes.")>
    Public Event CasePartyIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""RelatedCasePartyID"" property changes.")>
    Public Event RelatedCasePartyIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""RelationshipType"" property changes.")>
    Public Event RelationshipTypeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DispositionCode"" property changes.")>
    Public Event DispositionCodeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DispositionDate"" property changes.")>
    Public Event DispositionDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DispositionJudgeID"" property changes.")>
    Public Event DispositionJudgeIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""AnswerDate"" property changes.")>
    Public Event AnswerDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")>
    Public Event CreateByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")>
    Public Event CreateDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")>
    Public Event ModifyByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")>
    Public Event ModifyDateChanged As EventHandler

#Region "Database Persisted Properties"

    ''' <summary>
    ''' Primary key on tblCasePartyRelationship - Database Persisted Property
    ''' </summary>
    ''' <remarks>Datatype: System.Data.DbType.Int32, MaxLength: 4, NativeType: int</remarks>
    <Category("Database Fields"), Description("Primary key on tblCasePartyRelationship"),
        DBColumn(False, System.Data.DbType.Int32, PrimaryKey:=True, NativeType:="int", MaxLength:=4, DefaultValue:="", Description:="Primary key on tblCasePartyRelationship", OBTS:=False, ColumnName:="CasePartyRelationshipID")>
    Public Overridable Property CasePartyRelationshipID() As Integer
        Get
            Return _CasePartyRelationshipID
        End Get
        Set(ByVal value As Integer)
            ' Equal values skip the whole block, so reassigning the current key records nothing
            ' and raises nothing.
            If _CasePartyRelationshipID <> value Then
                ' ValueChanged receives the old value before the field is overwritten. It runs
                ' even when _bSuppressDirty is set, because only the event below checks that flag.
                ValueChanged("CasePartyRelationshipID", _CasePartyRelationshipID, value)
                _CasePartyRelationshipID = value
                If Not _bSuppressDirty Then RaiseEvent CasePartyRelationshipIDChanged(Me, EventArgs.Empty)
            End If
        End Set

    End Property

    ''' <summary>
    ''' CasePartyID from tblCaseParty - Database Persisted Property
    ''' </summary>
    ''' <remarks>Datatype: System.Data.DbType.Int32, MaxLength: 4, NativeType: int</remarks>
    <Category("Database Fields"), Description("CasePartyID from tblCaseParty"),
        DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, NativeType:="int", MaxLength:=4, DefaultValue:="", Description:="CasePartyID from tblCaseParty", OBTS:=False, ColumnName:="CasePartyID")>
    Public Overridable Property CasePartyID() As Integer
        Get
            Return _CasePartyID
        End Get
        Set(ByVal value As Integer)
            ' Same pattern as the primary key: compare, report old and new through ValueChanged,
            ' store, then raise the event unless suppressed.
            If _CasePartyID <> value Then
                ValueChanged("CasePartyID", _CasePartyID, value)
                _CasePartyID = value
                If Not _bSuppressDirty Then RaiseEvent CasePartyIDChanged(Me, EventArgs.Empty)
            End If
        End Set

    End Property

    ''' <summary>
    ''' CasePartyID of the related case party - Database Persisted Property
    ''' </summary>
    ''' <remarks>Datatype: System.Data.DbType.Int32, MaxLength: 4, NativeType: int</remarks>
    <Category("Database Fields"), Description("CasePartyID of the related case party"),
        DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, NativeType:="int", MaxLength:=4, DefaultValue:="", Description:="CasePartyID of the related case party", OBTS:=False, ColumnName:="RelatedCasePartyID")>
    Public Overridable Property RelatedCasePartyID() As Integer
        Get
            Return _RelatedCasePartyID
        End Get
        Set(ByVal value As Integer)
            ' Stored independently of CasePartyID; nothing here checks that the two differ or
            ' refer to parties on the same case.
            If _RelatedCasePartyID <> value Then
                ValueChanged("RelatedCasePartyID", _RelatedCasePartyID, value)
                _RelatedCasePartyID = value
                If Not _bSuppressDirty Then RaiseEvent RelatedCasePartyIDChanged(Me, EventArgs.Empty)
            End If
        End Set

    End Property

    ''' <summary>
    ''' Relationship type of the RelatedCasePartyID to the CasePartyID - Database Persisted Property
    ''' </summary>
    ''' <remarks>Datatype: System.Data.DbType.AnsiString, MaxLength: 50, NativeType: varchar</remarks>
    <Category("Database Fields"), Description("Relationship type of the RelatedCasePartyID to the CasePartyID"),
        DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, NativeType:="varchar", MaxLength:=50, DefaultValue:="", Description:="Relationship type of the RelatedCasePartyID to the CasePartyID", OBTS:=False, ColumnName:="RelationshipType")>
    Public Overridable Property RelationshipType() As String
        Get
            Return _RelationshipType
        End Get
        Set(ByVal value As String)
            ' Nothing is turned into an empty string first, so the comparison and the Length check
            ' never see a null and the field never holds one.
            If value Is Nothing Then value = String.Empty
            If _RelationshipType <> value Then
                ' The limit is checked on the untrimmed value before anything changes. Forty-nine
                ' letters with a space at each end make 51 characters and throw, even though the
                ' trimmed 49 would fit the varchar(50) column.
                If value.Length > 50 Then
                    Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("RelationshipType", _RelationshipType, value)
                ' The stored value is trimmed, but the comparison and ValueChanged used the
                ' untrimmed one. With 'A' stored, assigning ' A ' passes the inequality test,
                ' reports old 'A' and new ' A ', stores 'A' again and still raises the event.
                _RelationshipType = value.Trim
                If Not _bSuppressDirty Then RaiseEvent RelationshipTypeChanged(Me, EventArgs.Empty)
            End If
        End Set

    End Property

    ''' <summary>
    ''' Disposition Code - used for Civil Cases - Database Persisted Property
    ''' </summary>
    ''' <remarks>Datatype: System.Data.DbType.AnsiString, MaxLength: 50, NativeType: varchar</remarks>
    <Category("Database Fields"), Description("Disposition Code - used for Civil Cases"),
        DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, NativeType:="varchar", MaxLength:=50, DefaultValue:="", Description:="Disposition Code - used for Civil Cases", OBTS:=False, ColumnName:="DispositionCode")>
    Public Overridable Property DispositionCode() As String
        Get
            Return _DispositionCode
        End Get
        Set(ByVal value As String)
            ' Same null, length and trim handling as RelationshipType, with the same 50-character
            ' limit tested before trimming.
            If value Is Nothing Then value = String.Empty
            If _DispositionCode <> value Then
                If value.Length > 50 Then
                    ' The exception is thrown before ValueChanged, so a rejected value leaves the
                    ' field, the change record and the event untouched.
                    Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("DispositionCode", _DispositionCode, value)
                _DispositionCode = value.Trim
                If Not _bSuppressDirty Then RaiseEvent DispositionCodeChanged(Me, EventArgs.Empty)
            End If
        End Set

    End Property

    ''' <summary>
    ''' DispositionDate - used for Civil Cases - Database Persisted Property
    ''' </summary>
    ''' <remarks>Datatype: System.Data.DbType.DateTime, MaxLength: 8, NativeType: datetime</remarks>
    <Category("Database Fields"), Description("DispositionDate - used for Civil Cases"),
        DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", MaxLength:=8, DefaultValue:="", Description:="DispositionDate - used for Civil Cases", OBTS:=False, ColumnName:="DispositionDate")>
    Public Overridable Property DispositionDate() As Date
        Get
            Return _DispositionDate
        End Get
        Set(ByVal value As Date)
            ' Dates compare by value, so assigning Date.MinValue or Nothing to a fresh instance is
            ' no change and raises nothing.
            If _DispositionDate <> value Then
                ValueChanged("DispositionDate", _DispositionDate, value)
                _DispositionDate = value
                If Not _bSuppressDirty Then RaiseEvent DispositionDateChanged(Me, EventArgs.Empty)
            End If
        End Set

    End Property

    ''' <summary>
    ''' JudgeID for the judge that disposed ofthis party.. - Database Persisted Property
    ''' </summary>
    ''' <remarks>Datatype: System.Data.DbType.Int32, MaxLength: 4, NativeType: int</remarks>
    <Category("Database Fields"), Description("JudgeID for the judge that disposed ofthis party."),
        DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, NativeType:="int", MaxLength:=4, DefaultValue:="", Description:="JudgeID for the judge that disposed ofthis party.", OBTS:=False, ColumnName:="DispositionJudgeID")>
    Public Overridable Property DispositionJudgeID() As Integer
        Get
            Return _DispositionJudgeID
        End Get
        Set(ByVal value As Integer)
            ' A new instance holds 0 here, so assigning 0 before any load records no change.
            If _DispositionJudgeID <> value Then
                ValueChanged("DispositionJudgeID", _DispositionJudgeID, value)
                _DispositionJudgeID = value
                If Not _bSuppressDirty Then RaiseEvent DispositionJudgeIDChanged(Me, EventArgs.Empty)
            End If
        End Set

    End Property

    ''' <summary>
    ''' Date the answer was filed. - Database Persisted Property
    ''' </summary>
    ''' <remarks>Datatype: System.Data.DbType.DateTime, MaxLength: 8, NativeType: datetime</remarks>
    <Category("Database Fields"), Description("Date the answer was filed."),
        DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", MaxLength:=8, DefaultValue:="", Description:="Date the answer was filed.", OBTS:=False, ColumnName:="AnswerDate")>
    Public Overridable Property AnswerDate() As Date
        Get
            Return _AnswerDate
        End Get
        Set(ByVal value As Date)
            ' Same compare, report, store and raise sequence as the other date columns, starting
            ' from Date.MinValue.
            If _AnswerDate <> value Then
                ValueChanged("AnswerDate", _AnswerDate, value)
                _AnswerDate = value
                If Not _bSuppressDirty Then RaiseEvent AnswerDateChanged(Me, EventArgs.Empty)
            End If
        End Set

    End Property

    ''' <summary>
    ''' Party ID that created this record - Database Persisted Property
    ''' </summary>
    ''' <remarks>Datatype: System.Data.DbType.Int32, MaxLength: 4, NativeType: int</remarks>
    <Category("Database Fields"), Description("Party ID that created this record"),
        DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, NativeType:="int", MaxLength:=4, DefaultValue:="((0))", Description:="Party ID that created this record", OBTS:=False, ColumnName:="CreateByUserID")>
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)
            ' The attribute's DefaultValue of ((0)) matches the field's starting value of 0, so an
            ' unassigned instance and the column default agree.
            If _CreateByUserID <> value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set

    End Property

    ''' <summary>
    ''' The date/time this record was created. - Database Persisted Property
    ''' </summary>
    ''' <remarks>Datatype: System.Data.DbType.DateTime, MaxLength: 8, NativeType: datetime</remarks>
    <Category("Database Fields"), Description("The date/time this record was created."),
        DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", MaxLength:=8, DefaultValue:="(getdate())", Description:="The date/time this record was created.", OBTS:=False, ColumnName:="CreateDate")>
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            ' The getdate() default in the attribute is not applied by this class; until something
            ' assigns it, the property returns Date.MinValue.
            If _CreateDate <> value Then
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set

    End Property

    ''' <summary>
    ''' Party ID that last modified this record. - Database Persisted Property
    ''' </summary>
    ''' <remarks>Datatype: System.Data.DbType.Int32, MaxLength: 4, NativeType: int</remarks>
    <Category("Database Fields"), Description("Party ID that last modified this record."),
        DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, NativeType:="int", MaxLength:=4, DefaultValue:="((0))", Description:="Party ID that last modified this record.", OBTS:=False, ColumnName:="ModifyByUserID")>
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            ' Nothing in this class updates ModifyByUserID or ModifyDate when other properties
            ' change; they change only when assigned directly.
            If _ModifyByUserID <> value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set

    End Property

    ''' <summary>
    ''' The last date/time this record was modified. - Database Persisted Property
    ''' </summary>
    ''' <remarks>Datatype: System.Data.DbType.DateTime, MaxLength: 8, NativeType: datetime</remarks>
    <Category("Database Fields"), Description("The last date/time this record was modified."),
        DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", MaxLength:=8, DefaultValue:="(getdate())", Description:="The last date/time this record was modified.", OBTS:=False, ColumnName:="ModifyDate")>
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set

    End Property

#End Region

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The base cleanup runs first. Clearing _GlobalClass afterwards makes GlobalClass fall
        ' back to GlobalsShared for any later reads on this instance.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
