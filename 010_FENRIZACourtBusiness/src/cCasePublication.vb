' These are two abstract base classes that map database tables onto objects for a data layer built
' on the FENRIZA base item and collection types. The first is a single-row item whose protected
' fields mirror the table's columns. Each of its column setters ignores an equal value, reports
' the old and new values through ValueChanged, stores the value, and raises that column's change
' event unless _bSuppressDirty is set. The second is a typed collection of cCaseRecording items
' that loads rows by primary key through a parameterised SQL command, finds items in memory, and
' keeps optional references to the parent objects that loaded it. Both classes keep a
' constructor-supplied global context or database only when it differs from the shared instance,
' and they clear their references in Dispose.
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


''' <summary>
''' Table metadata for the framework: tblCasePublication mapped as an item (single-row) class, with
''' audit and modify tracking not excluded, a global pointer kept, and cCasePublication /
''' cCasePublications named as the concrete item and collection classes.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCasePublication", _
"Stores case publication information.", _
FENRIZATableInfo.eClassType.Base, _
FENRIZATableInfo.eCollectionOrItem.Item, _
ExcludeAudit:=False, _
ExcludeModify:=False, _
SingleClassName:="cCasePublication", _
CollectionClassName:="cCasePublications", _
IsAdminClass:=False, _
HasGlobalPointer:=True, _
IsSettingsClass:=False) _
, Category("Foreign Parents") _
, Description("Stores case publication information. - Individual Row Class for the tblCasePublication Table")> _
Public MustInherit Class cBaseCasePublication
    Inherits FENRIZABaseClassItem


#Region "Private class data"

    ''' <summary>
    ''' Stays Nothing unless the constructor received a global context other than GlobalsShared, so
    ''' a Nothing here means the shared context applies.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Backing fields for the column properties; a new instance holds 0 for every integer and
    ''' Date.MinValue for every date until a setter or a load assigns them.
    ''' </summary>
    Protected _CasePublicationID As Integer = 0
    Protected _CaseID As Integer = 0
    Protected _PublisherPartyID As Integer = 0
    Protected _PublicationDate As Date = Date.MinValue
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue

#End Region


#Region "Global Class"

    ''' <summary>
    ''' Resolves the context lazily on each read: a private context given at construction wins,
    ''' otherwise GlobalsShared is returned, so callers never need to test _GlobalClass themselves.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#End Region


#Region "Constructors / Dispose / Init"

    ''' <summary>
    ''' Base construction runs first with pDB, then the global and database references are chosen,
    ''' and Init runs last.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' If Global not same as Shared, then this class was called from
        '  within the scope of another global session (eg server side scripting).
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then
            ' Storing only a non-shared context keeps the field Nothing in the common case, so
            ' GlobalClass keeps following GlobalsShared rather than a copy of the reference.
            _GlobalClass = pGlobal
        End If

        ' If DB not same as Shared, then this class was called from
        '  within the scope of another Database connection (many calls to the DB
        '   without opening and closing the DB).
        If Not pDB Is DataBaseShared AndAlso pDB IsNot Nothing Then
            ' A Nothing or shared pDB leaves _DB_ as the base constructor left it.
            _DB_ = pDB
        End If

        ' Init runs after both references are settled, so any work in the overridden Init already
        ' sees the chosen database and context.
        Init()
    End Sub

    ''' <summary>
    ''' The implicit parameterless base constructor runs, _GlobalClass stays Nothing and GlobalClass
    ''' returns GlobalsShared.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    Public Overrides Sub Init()
        MyBase.Init()
        ' Set after MyBase.Init, so this value overrides whatever the base initialisation assigned
        ' to _HasChildTable for this item.
        _HasChildTable = False
    End Sub


#End Region


#Region "Public ReadOnly Properties"

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCasePublications() As cCasePublications
        Get
            ' Returns the base class's ParentCollection as a cCasePublications, the typed
            ' collection named in the table metadata.
            Return ParentCollection
        End Get
    End Property

    ''' <summary>
    ''' Shares _CasePublicationID with CasePublicationID, but this setter calls neither ValueChanged
    ''' nor raises CasePublicationIDChanged, so assigning through ID stores the key silently.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CasePublicationID
        End Get
        Set(ByVal Value As Integer)
            _CasePublicationID = Value
        End Set
    End Property

    ''' <summary>
    ''' Each change event below is raised only by its matching column setter, after the new value is
    ''' stored and only while _bSuppressDirty is False.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""CasePublicationID"" property changes.")> _
    Public Event CasePublicationIDChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""CaseID"" property changes.")> _
    Public Event CaseIDChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""PublisherPartyID"" property changes.")> _
    Public Event PublisherPartyIDChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""PublicationDate"" property changes.")> _
    Public Event PublicationDateChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler


#End Region


#Region "Public Column Properties"

    ''' <summary>
    ''' PrimaryKey:=True marks this as the key column, and ColumnName binds the property to the
    ''' CasePublicationID column of tblCasePublication.
    ''' </summary>
    <DBColumn(False, _
     DbType.Int32, _
     PrimaryKey:=True, _
     Description:="The primary key for the CasePublication record.", _
     MaxLength:=4, _
     DefaultValue:="", _
     NativeType:="int", _
     OBTS:=False, _
     ColumnName:="CasePublicationID" _
     )> _
    <Category("Database Fields")> _
    <Description("The primary key for the CasePublication record.")> _
    Public Overridable Property CasePublicationID() As Integer
        Get
            Return _CasePublicationID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value exits at once, with no ValueChanged call and no event;
            ' for example, setting 5 when the field is already 5 does nothing.
            If _CasePublicationID = Value Then Exit Property
            ' Called before the field is overwritten, so ValueChanged receives both the old value
            ' and the new one.
            ValueChanged("CasePublicationID", _CasePublicationID, Value)
            _CasePublicationID = Value
            ' With _bSuppressDirty True the field still changes and ValueChanged still runs; only
            ' the change event is withheld.
            If Not _bSuppressDirty Then
                RaiseEvent CasePublicationIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, _
     DbType.Int32, _
     PrimaryKey:=False, _
     Description:="The foreign key for the associated Case record.", _
     MaxLength:=4, _
     DefaultValue:="", _
     NativeType:="int", _
     OBTS:=False, _
     ColumnName:="CaseID" _
     )> _
    <Category("Database Fields")> _
    <Description("The foreign key for the associated Case record.")> _
    Public Overridable Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Integer)
            ' Same guard, notify, store and raise order as CasePublicationID; 0 is the value held
            ' before any case is assigned.
            If _CaseID = Value Then Exit Property
            ValueChanged("CaseID", _CaseID, Value)
            _CaseID = Value
            If Not _bSuppressDirty Then
                RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, _
     DbType.Int32, _
     PrimaryKey:=False, _
     Description:="The PartyID for the associated publisher Party record.", _
     MaxLength:=4, _
     DefaultValue:="", _
     NativeType:="int", _
     OBTS:=False, _
     ColumnName:="PublisherPartyID" _
     )> _
    <Category("Database Fields")> _
    <Description("The PartyID for the associated publisher Party record.")> _
    Public Overridable Property PublisherPartyID() As Integer
        Get
            Return _PublisherPartyID
        End Get
        Set(ByVal Value As Integer)
            ' Same pattern; the publisher is held only as an integer key, so no Party object is
            ' loaded or checked here.
            If _PublisherPartyID = Value Then Exit Property
            ValueChanged("PublisherPartyID", _PublisherPartyID, Value)
            _PublisherPartyID = Value
            If Not _bSuppressDirty Then
                RaiseEvent PublisherPartyIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, _
     DbType.DateTime, _
     PrimaryKey:=False, _
     Description:="The date/time the item was published.", _
     MaxLength:=8, _
     DefaultValue:="", _
     NativeType:="datetime", _
     OBTS:=False, _
     ColumnName:="PublicationDate" _
     )> _
    <Category("Database Fields")> _
    <Description("The date/time the item was published.")> _
    Public Overridable Property PublicationDate() As Date
        Get
            Return _PublicationDate
        End Get
        Set(ByVal Value As Date)
            ' Dates compare by exact value, so a time that differs by a single tick counts as a
            ' change and is reported.
            If _PublicationDate = Value Then Exit Property
            ValueChanged("PublicationDate", _PublicationDate, Value)
            _PublicationDate = Value
            If Not _bSuppressDirty Then
                RaiseEvent PublicationDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, _
     DbType.Int32, _
     PrimaryKey:=False, _
     Description:="The userID that created the record.", _
     MaxLength:=4, _
     DefaultValue:="", _
     NativeType:="int", _
     OBTS:=False, _
     ColumnName:="CreateByUserID" _
     )> _
    <Category("Database Fields")> _
    <Description("The userID that created the record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' The audit columns use the same setter pattern, so changing them through these
            ' properties also goes through ValueChanged.
            If _CreateByUserID = Value Then Exit Property
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If Not _bSuppressDirty Then
                RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, _
     DbType.DateTime, _
     PrimaryKey:=False, _
     Description:="The date/time the record was created.", _
     MaxLength:=8, _
     DefaultValue:="", _
     NativeType:="datetime", _
     OBTS:=False, _
     ColumnName:="CreateDate" _
     )> _
    <Category("Database Fields")> _
    <Description("The date/time the record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Same pattern; Date.MinValue remains until a date is assigned or loaded.
            If _CreateDate = Value Then Exit Property
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If Not _bSuppressDirty Then
                RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, _
     DbType.Int32, _
     PrimaryKey:=False, _
     Description:="The last userID to modify the record.", _
     MaxLength:=4, _
     DefaultValue:="", _
     NativeType:="int", _
     OBTS:=False, _
     ColumnName:="ModifyByUserID" _
     )> _
    <Category("Database Fields")> _
    <Description("The last userID to modify the record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Same guard, notify, store and raise order as the other column setters.
            If _ModifyByUserID = Value Then Exit Property
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If Not _bSuppressDirty Then
                RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, _
     DbType.DateTime, _
     PrimaryKey:=False, _
     Description:="The last date/time the record was modified.", _
     MaxLength:=8, _
     DefaultValue:="", _
     NativeType:="datetime", _
     OBTS:=False, _
     ColumnName:="ModifyDate" _
     )> _
    <Category("Database Fields")> _
    <Description("The last date/time the record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' Same pattern as the other date columns, including the exact-tick comparison.
            If _ModifyDate = Value Then Exit Property
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = Value
            If Not _bSuppressDirty Then
                RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region


#Region "Overloaded Methods"

    ''' <summary>
    ''' The base is disposed first, then only this instance's field is cleared; GlobalsShared itself
    ''' is untouched.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        _GlobalClass = Nothing

    End Sub

#End Region


End Class


''' <summary>
''' Collection metadata: tblCaseRecording mapped as a collection class whose items are
''' cCaseRecording, with audit and modify tracking not excluded and a global pointer kept.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCaseRecording", _
"(tblCaseRecording table has no MS_Description Extended Property)", _
FENRIZATableInfo.eClassType.Base, _
FENRIZATableInfo.eCollectionOrItem.Collection, _
ExcludeAudit:=False, _
ExcludeModify:=False, _
SingleClassName:="cCaseRecording", _
CollectionClassName:="cCaseRecordings", _
HasGlobalPointer:=True, _
IsAdminClass:=False, _
IsSettingsClass:=False) _
, Description("Collection of cCaseRecording objects for tblCaseRecording Table - (tblCaseRecording table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseCaseRecordings
    Inherits FENRIZABaseClassCollection(Of cCaseRecording)

#Region "Private data elements"

    ''' <summary>
    ''' As in the item class, Nothing here means GlobalClass falls back to GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Parent references are filled only through ParentCase and ParentCaseRedemption and stay
    ''' Nothing when the collection is loaded on its own.
    ''' </summary>
    Protected _FKP_Case As cCase = Nothing
    Protected _FKP_CaseRedemption As cCaseRedemption = Nothing

#End Region


#Region "Global Class"

    ''' <summary>
    ''' Returns the private context when one was supplied, otherwise GlobalsShared.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#End Region


#Region "Constructors / Dispose / Init"

    ''' <summary>
    ''' Same reference selection as the item class: a context or database is kept only when it is
    ''' not Nothing and not the shared instance, then Init runs.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' If Global not same as Shared, then this class was called from
        '  within the scope of another global session (eg server side scripting).
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' If DB not same as Shared, then this class was called from
        '  within the scope of another Database connection (many calls to the DB
        '   without opening and closing the DB).
        If Not pDB Is DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        Init()
    End Sub

    ''' <summary>
    ''' The implicit parameterless base constructor runs, so this collection uses the shared global
    ''' context.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

#End Region


#Region "Public Property Methods"

    ''' <summary>
    ''' Describes the PK_tblCaseRecording index on CaseRecordingID, which this method loads by.
    ''' </summary>
    <IndexInfoItem("PK_tblCaseRecording", _
     "", _
     True, _
     True, _
     True, _
     "tblCaseRecording", _
     "CaseRecordingID" _
     )> _
    <Category("IndexBasedLoadBy")> _
    <Description("Load a collection based on the PK_tblCaseRecording index on the CaseRecordingID column (PRIMARY KEY)")> _
     Public Overridable Function LoadByCaseRecordingID( _
        ByVal pCaseRecordingID As Integer _
    ) As Integer

        ' The column list and table name come from the base class, and the key value goes in as
        ' the @CaseRecordingID parameter rather than being joined into the text; WITH (NOLOCK) is
        ' a SQL Server hint that reads without taking shared locks.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK)" & _
                        " WHERE" & _
                        " CaseRecordingID = @CaseRecordingID"

        Dim oCmd As DbCommand = _DB.GetCommand(strSQL)
        ' The parameter name matches the placeholder in strSQL; a mismatch would leave
        ' @CaseRecordingID unbound when the command runs.
        oCmd.Parameters.Add(_DB.Param("@CaseRecordingID", pCaseRecordingID))

        ' Load runs the command and fills the collection; its integer result is passed straight
        ' back to the caller after the command is disposed.
        Dim iRt As Integer = Load(oCmd)
        oCmd.Dispose()
        Return iRt

    End Function


    <Description("Get an object in this collection based on the PK_tblCaseRecording index on the CaseRecordingID column (PRIMARY KEY)")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseRecordingID( _
        ByVal pCaseRecordingID As Integer _
    ) As cCaseRecording

        ' Searches only the items already held in memory and never queries the database, so load
        ' first; it returns the first match, or Nothing when none matches, and with duplicate IDs
        ' only the first is returned.
        Return Me.Where(Function(p1 As cCaseRecording) p1.CaseRecordingID = pCaseRecordingID).FirstOrDefault()

    End Function


    '''' <summary>
    '''' The ParentCase property represents the Single parent object of the active (Loaded) collection.
    ''''   This parent object was the "Parent" object responsible for loading this collection.
    '''' Will be nothing if the collection reference property ParentCase used to load this collection was not specified, and the collection was loaded separatly.
    '''' </summary>
    <Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblCaseRecording", "CaseID", "tblCaseRecording", "CaseID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <Category("ForeignKeyParent")> _
     Public Overridable Property ParentCase() As cCase
        Get
            ' Returns whatever was last assigned; nothing in this class fills it, so it stays
            ' Nothing unless the loading parent sets it.
            Return _FKP_Case
        End Get
        Set(ByVal value As cCase)
            ' Parent Property is for lazy loading the collection...
            _FKP_Case = value
        End Set
    End Property

    '''' <summary>
    '''' The ParentCaseRedemption property represents the Single parent object of the active (Loaded) collection.
    ''''   This parent object was the "Parent" object responsible for loading this collection.
    '''' Will be nothing if the collection reference property ParentCaseRedemption used to load this collection was not specified, and the collection was loaded separatly.
    '''' </summary>
    <Description("Returns a Single cCaseRedemption Item from tblCaseRedemption ((tblCaseRedemption table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblCaseRecording", "CaseRedemptionID", "tblCaseRecording", "CaseRedemptionID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <Category("ForeignKeyParent")> _
     Public Overridable Property ParentCaseRedemption() As cCaseRedemption
        Get
            ' Like ParentCase, this holds only what was assigned and stays Nothing for a
            ' collection loaded without a redemption parent.
            Return _FKP_CaseRedemption
        End Get
        Set(ByVal value As cCaseRedemption)
            ' Parent Property is for lazy loading the collection...
            _FKP_CaseRedemption = value
        End Set
    End Property

#End Region


#Region "Overloaded Methods"

    ''' <summary>
    ''' Base disposal runs first, then both parent references and the private context are cleared,
    ''' so this collection no longer holds those objects.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        _FKP_Case = Nothing
        _FKP_CaseRedemption = Nothing
        '' Clear data elements ahead of garbage clean-up just in case Global is
        ''  constantly being referenced in other sessions preventing garbage collection.
        _GlobalClass = Nothing

    End Sub

#End Region


End Class
