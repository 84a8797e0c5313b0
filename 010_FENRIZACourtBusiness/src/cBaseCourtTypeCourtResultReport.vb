' Defines two abstract base classes for the court data layer: a single-row item for
' tblCourtTypeCourtResultReport and a collection for tblCourtTypeDocketCode. Both resolve their
' globals the same way. The constructor keeps a passed cGlobal or database only when it is
' non-null and differs from the shared CourtDataLayer instance, and GlobalClass falls back to
' CourtDataLayer.GlobalsShared when nothing was kept. The item's setters send each real change
' through ValueChanged and then raise a matching per-field event unless dirty tracking is
' suppressed. The collection loads rows with a parameterized SELECT built from the base class's
' field list and table name, and finds loaded items by key. Both drop their private globals
' reference on dispose.
Imports CourtConstants
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court.Data

''' <summary>
''' Holds data concerning what reports should be run for a court result.
''' </summary>
<System.Serializable()> <FENRIZATableInfo("tblCourtTypeCourtResultReport", "Holds data concerning what reports should be run for a court result.", FENRIZATableInfo.eClassType.SingleClass, FENRIZATableInfo.eCollectionOrItem.SingleClassOnly, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCourtTypeCourtResultReport", CollectionClassName:="cCourtTypeCourtResultReports", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("Holds data concerning what reports should be run for a court result. - Individual Row Class for the tblCourtTypeCourtResultReport Table")> _
Public MustInherit Class cBaseCourtTypeCourtResultReport
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Holds only a private, non-shared cGlobal. Nothing here means "use the shared globals", not
    ''' "no globals".
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The shared value is read at call time, so an item that kept no private globals
            ' follows whatever CourtDataLayer.GlobalsShared currently holds.
            If (_GlobalClass Is Nothing) Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

    ''' <summary>
    ''' Pass the shared database and globals, or Nothing, to bind the item to the shared instances.
    ''' Pass different ones to pin this item to them.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)

        MyBase.New(pDB)

        ' When the shared globals or Nothing are passed, _GlobalClass stays Nothing, so the getter
        ' keeps tracking the shared instance rather than a snapshot of it.
        If (pGlobal IsNot Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then
            _GlobalClass = pGlobal
        End If

        ' _DB_ is overwritten only for a distinct, non-null database. Otherwise it keeps whatever
        ' MyBase.New(pDB) left in it.
        If (pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then
            _DB_ = pDB
        End If

        ' Init runs last, so an override of Init already sees the globals and database chosen
        ' above.
        Init()
    End Sub

    ''' <summary>
    ''' This constructor stores no globals or database of its own, so GlobalClass resolves to
    ''' CourtDataLayer.GlobalsShared. Init still runs, so the item starts in the same reset state as
    ''' with the other constructor.
    ''' </summary>
    Public Sub New()

        Init()

    End Sub

    Public Overrides Sub Init()
        ' The base reset must come first. The flag set after it then wins over anything
        ' MyBase.Init assigns.
        MyBase.Init()
        ' Marks this row type as having no child table.
        _HasChildTable = False
    End Sub

    <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCourtTypeCourtResultReports() As cCourtTypeCourtResultReports
        Get
            ' CType passes a Nothing ParentCollection through as Nothing. It throws
            ' InvalidCastException if the parent is a collection of another type.
            Return CType(ParentCollection, cCourtTypeCourtResultReports)
        End Get
    End Property

    'OVERRIDE THE ID PROPERTY
    Public Overrides Property ID() As Integer
        Get
            ' ID reads and writes the same primary-key field as CourtTypeCourtResultReportID.
            ' Writing through ID skips ValueChanged and the change event, while the named property
            ' calls both.
            Return _CourtTypeCourtResultReportID
        End Get
        Set(ByVal value As Integer)
            _CourtTypeCourtResultReportID = value
        End Set
    End Property

    'TABLE FIELD MEMBER VARIABLES
    Protected _CourtTypeCourtResultReportID As Integer = 0
    ''' <summary>
    ''' All IDs start at 0 and both dates start at DateTime.MinValue until the row is loaded or
    ''' assigned, so 0 and MinValue are the "not set" values here.
    ''' </summary>
    Protected _CourtTypeCourtResultID As Integer = 0
    Protected _QueryID As Integer = 0
    ''' <summary>
    ''' Stored as Short to match the smallint column. Per the column description, 0, 1 and 2 select
    ''' which case events are used.
    ''' </summary>
    Protected _CaseEventUse As Short = 0
    Protected _IsProcessAction As Boolean = False
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = DateTime.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = DateTime.MinValue

    'FIELD PUBLIC PROPERTIES

    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeCourtResultReportID")> _
    <Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property CourtTypeCourtResultReportID() As Integer
        Get
            Return _CourtTypeCourtResultReportID
        End Get
        Set(ByVal value As Integer)
            ' Assigning the current value does nothing. For a real change, ValueChanged gets the
            ' old value before the field is overwritten, so the order of the next two lines
            ' matters. The event is skipped only while _bSuppressDirty is True; the field and
            ' ValueChanged still update. Example: 5 to 7 calls ValueChanged with 5 and 7, stores 7
            ' and raises the event; assigning 7 again does nothing.
            If _CourtTypeCourtResultReportID <> value Then
                ValueChanged("CourtTypeCourtResultReportID", _CourtTypeCourtResultReportID, value)
                _CourtTypeCourtResultReportID = value
                If Not _bSuppressDirty Then RaiseEvent CourtTypeCourtResultReportIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ID from tblCourtTypeCourtResult to which this record is a child.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCourtTypeCourtResult to which this record is a child.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeCourtResultID")> _
    <Category("Database Fields"), Description("ID from tblCourtTypeCourtResult to which this record is a child.")> _
    Public Overridable Property CourtTypeCourtResultID() As Integer
        Get
            Return _CourtTypeCourtResultID
        End Get
        Set(ByVal value As Integer)
            ' Same pattern as above: a change is recorded only when the new parent ID differs.
            ' Setting 0 over a real ID counts as a change like any other.
            If _CourtTypeCourtResultID <> value Then
                ValueChanged("CourtTypeCourtResultID", _CourtTypeCourtResultID, value)
                _CourtTypeCourtResultID = value
                If Not _bSuppressDirty Then RaiseEvent CourtTypeCourtResultIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ID from tblQuery to which this record is attached.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblQuery to which this record is attached.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="QueryID")> _
    <Category("Database Fields"), Description("ID from tblQuery to which this record is attached.")> _
    Public Overridable Property QueryID() As Integer
        Get
            Return _QueryID
        End Get
        Set(ByVal value As Integer)
            ' Changing the linked query goes through ValueChanged with the old QueryID. The
            ' QueryIDChanged event fires only when dirty tracking is not suppressed.
            If _QueryID <> value Then
                ValueChanged("QueryID", _QueryID, value)
                _QueryID = value
                If Not _bSuppressDirty Then RaiseEvent QueryIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Enumeration. 0 = Use Current Case Event, 1 = Use First Selected Case Event,2 = Use All Selected Case Events
    ''' </summary>
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Enumeration. 0 = Use Current Case Event, 1 = Use First Selected Case Event,2 = Use All Selected Case Events", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="CaseEventUse")> _
    <Category("Database Fields"), Description("Enumeration. 0 = Use Current Case Event, 1 = Use First Selected Case Event,2 = Use All Selected Case Events")> _
    Public Overridable Property CaseEventUse() As Short
        Get
            Return _CaseEventUse
        End Get
        Set(ByVal value As Short)
            ' The setter does not check the range, so a value such as 3 is stored and reported as
            ' a change like 0, 1 or 2.
            If _CaseEventUse <> value Then
                ValueChanged("CaseEventUse", _CaseEventUse, value)
                _CaseEventUse = value
                If Not _bSuppressDirty Then RaiseEvent CaseEventUseChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Flag to indicate whether or not this report is for a process action.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this report is for a process action.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="IsProcessAction")> _
    <Category("Database Fields"), Description("Flag to indicate whether or not this report is for a process action.")> _
    Public Overridable Property IsProcessAction() As Boolean
        Get
            Return _IsProcessAction
        End Get
        Set(ByVal value As Boolean)
            ' With a Boolean field, a change can only be a flip between False and True. Assigning
            ' the value it already holds is ignored.
            If _IsProcessAction <> value Then
                ValueChanged("IsProcessAction", _IsProcessAction, value)
                _IsProcessAction = value
                If Not _bSuppressDirty Then RaiseEvent IsProcessActionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Category("Database Fields"), Description("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)
            ' The column default of 0 applies in the database only. In memory the field also
            ' starts at 0, so a first assignment of 0 raises no change.
            If _CreateByUserID <> value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Category("Database Fields"), Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            ' DateTime <> compares ticks only, so a value that differs from the stored one in
            ' DateTimeKind alone is not treated as a change.
            If _CreateDate <> value Then
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Category("Database Fields"), Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            ' Audit fields follow the same change-recording pattern as the data fields. Setting
            ' ModifyByUserID through this property therefore marks it as a changed value.
            If _ModifyByUserID <> value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last date/time this record was modified
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Category("Database Fields"), Description("The last date/time this record was modified")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            ' The column default of getdate() applies in the database only. In memory the date
            ' stays DateTime.MinValue until it is assigned or loaded.
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    'FIELD CHANGE EVENTS

    ''' <summary>
    ''' Event fired when the value in the "CourtTypeCourtResultReportID" property changes.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CourtTypeCourtResultReportID"" property changes.")> _
    Public Event CourtTypeCourtResultReportIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CourtTypeCourtResultID" property changes.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CourtTypeCourtResultID"" property changes.")> _
    Public Event CourtTypeCourtResultIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "QueryID" property changes.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""QueryID"" property changes.")> _
    Public Event QueryIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CaseEventUse" property changes.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CaseEventUse"" property changes.")> _
    Public Event CaseEventUseChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "IsProcessAction" property changes.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""IsProcessAction"" property changes.")> _
    Public Event IsProcessActionChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler

    'OVERRIDEN DISPOSAL TO ALLOW GC TO CLEAN UP ALL CLASSES TO PREVENT
    '  MEMORY LEAK APPLICATION CONDITION
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        ' Base disposal runs first. Then only the private globals reference is cleared; the shared
        ' CourtDataLayer.GlobalsShared instance is left untouched.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing

    End Sub

End Class

''' <summary>
''' Joiner table between tblCourtType and tblDocketCode
''' </summary>
<System.Serializable()> <FENRIZATableInfo("tblCourtTypeDocketCode", "Joiner table between tblCourtType and tblDocketCode", FENRIZATableInfo.eClassType.SingleClass, FENRIZATableInfo.eCollectionOrItem.CollectionOnly, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCourtTypeDocketCode", CollectionClassName:="cCourtTypeDocketCodes", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Description("Collection of cCourtTypeDocketCode objects for tblCourtTypeDocketCode Table - Joiner table between tblCourtType and tblDocketCode")> _
Public MustInherit Class cBaseCourtTypeDocketCodes
    Inherits FENRIZABaseClassCollection(Of cCourtTypeDocketCode)


    ''' <summary>
    ''' Same rule as in the item class: only a non-shared cGlobal is kept, and Nothing means use
    ''' CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If (_GlobalClass Is Nothing) Then
                ' Read at call time, so the collection follows the current shared globals unless
                ' it was given its own.
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' Globals are kept only when they are non-null and not the shared instance, which leaves
        ' the getter's fallback in effect otherwise.
        If (pGlobal IsNot Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then
            _GlobalClass = pGlobal
        End If
        ' The database field is replaced only for a distinct, non-null database. Otherwise it
        ' keeps the value set by MyBase.New(pDB).
        If (pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then
            _DB_ = pDB
        End If
        ' Init runs after the database and globals are chosen, so an override of Init sees them.
        Init()

    End Sub

    Public Sub New()
        ' Stores no private globals or database, so the collection works against the shared
        ' globals. Init still runs.
        Init()
    End Sub


    ''' <summary>
    ''' Load a collection based on the PK_tblCourtTypeDocketCode index on the CourtTypeDocketCodeID column (PRIMARY KEY)
    ''' </summary>
    <IndexInfoItem("PK_tblCourtTypeDocketCode", "", True, True, True, "tblCourtTypeDocketCode", "CourtTypeDocketCodeID"), _
          Description("Load a collection based on the PK_tblCourtTypeDocketCode index on the CourtTypeDocketCodeID column (PRIMARY KEY)"), _
          Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtTypeDocketCodeID(ByVal pCourtTypeDocketCodeID As Integer) As Integer
        ' The column list and table name come from the base class, and the key value is bound as
        ' @CourtTypeDocketCodeID rather than pasted into the text. WITH (NOLOCK) is the SQL Server
        ' hint that reads without shared locks, so rows from uncommitted transactions can be
        ' returned.
        Dim mSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtTypeDocketCodeID = @CourtTypeDocketCodeID", mRetCount As Integer
        ' The command is built from _DB, and the parameter below is created through the same
        ' object, so both belong to one provider.
        Dim mCommand As System.Data.Common.DbCommand = _DB.GetCommand(mSQL)

        ' The parameter name must match the placeholder in mSQL exactly, including the @ prefix.
        mCommand.Parameters.Add(_DB.Param("@CourtTypeDocketCodeID", pCourtTypeDocketCodeID))
        ' Load fills this collection from the command and returns the count it reports. Against
        ' the primary key this is expected to be 0 or 1; 0 means no row has that ID.
        mRetCount = Me.Load(mCommand)
        ' The command is disposed as soon as Load returns, and only the count is kept.
        mCommand.Dispose()

        Return mRetCount
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblCourtTypeDocketCode index on the CourtTypeDocketCodeID column (PRIMARY KEY)
    ''' </summary>
    <Description("Get an object in this collection based on the PK_tblCourtTypeDocketCode index on the CourtTypeDocketCodeID column (PRIMARY KEY)"), _
        Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtTypeDocketCodeID(ByVal pCourtTypeDocketCodeID As Integer) As cCourtTypeDocketCode
        ' The lookup uses the column name as a string literal, so renaming the column or property
        ' means changing this literal too.
        Return GetItemByFieldValue("CourtTypeDocketCodeID", pCourtTypeDocketCodeID)
    End Function


    'OVERRIDEN DISPOSAL TO ALLOW GC TO CLEAN UP ALL CLASSES TO PREVENT
    '  MEMORY LEAK APPLICATION CONDITION
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs before the reference is cleared, as in the item class.
        MyBase.Dispose(disposing)
        ' Clears only this collection's private globals; the shared instance stays in place for
        ' other objects.
        _GlobalClass = Nothing
    End Sub


End Class
