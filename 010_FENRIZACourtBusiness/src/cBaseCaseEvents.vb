' Holds and loads the tblCaseEvent rows that link events to cases, as a collection of cCaseEvent
' items built on FENRIZABaseClassCollection. Each LoadBy method builds a parameterized SELECT from
' the inherited column list and table name, then hands the command to the inherited Load, which
' fills the collection. The matching GetBy methods only search items already in memory, so a
' LoadBy call (or some other fill) must come first or they find nothing. The class also holds an
' optional per-instance global object and optional references to a parent case and parent event,
' all of which Dispose clears.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Declared MustInherit, so it cannot be created directly; a derived class is needed, and the table
''' attribute names cCaseEvents as the collection class and cCaseEvent as the item class.
''' </summary>
<Serializable(), FENRIZATableInfo("tblCaseEvent", "Links events to cases and stores other case event information such as hearings.", FENRIZATableInfo.eClassType.BusinessLogic, FENRIZATableInfo.eCollectionOrItem.Collection, HasGlobalPointer:=True, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseEvent", CollectionClassName:="cCaseEvents", IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cCaseEvent objects for tblCaseEvent Table - Links events to cases and stores other case event information such as hearings.")> _
Public MustInherit Class cBaseCaseEvents
    Inherits FENRIZABaseClassCollection(Of cCaseEvent)

    ''' <summary>
    ''' Stays Nothing unless the constructor receives a global object other than GlobalsShared;
    ''' Nothing here means "use the shared global".
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Returns the Global class used for this business object
    ''' Returns the Shared Global if it was not set.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The fallback is read on every call rather than cached, so an instance built without
            ' its own global always follows whatever GlobalsShared currently returns.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return GlobalsShared
        End Get
    End Property

    ''' <summary>
    ''' Parent references are set only through ParentCase and ParentEvent; nothing in this class
    ''' loads them, so they stay Nothing unless a caller assigns them.
    ''' </summary>
    Protected _FKP_Case As cCase = Nothing
    Protected _FKP_Event As cEvent = Nothing

    ''' <summary>
    ''' Passes pDB to the base constructor first, then keeps pGlobal only if it is non-null and not
    ''' the shared instance. For example, passing GlobalsShared leaves _GlobalClass as Nothing, and
    ''' GlobalClass still returns the shared object through the fallback.
    ''' </summary>
    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        ' A Nothing pDB skips this assignment, so whatever the base constructor set up is kept.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB 'Replace the generic database with the project specific database, unless it is the shared database
        ' Init runs last, so it sees the database and global that were just assigned.
        Init()
    End Sub
    ''' <summary>
    ''' With no arguments, no project database or private global is stored, so GlobalClass resolves
    ''' to GlobalsShared.
    ''' </summary>
    Sub New()
        MyBase.New()
        Init()
    End Sub

    <IndexInfoItem("_dta_index_tblCaseEvent_17_739846048__K3_K10_K1_K4_K2_5", "", False, False, False, "tblCaseEvent", "EventID,CourtResult,CaseEventID,CaseEventTypeID,CaseID")> _
    <Description("Load a collection based on the _dta_index_tblCaseEvent_17_739846048__K3_K10_K1_K4_K2_5 index on the EventID,CourtResult,CaseEventID,CaseEventTypeID,CaseID columns"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByEventIDCourtResultCaseEventIDCaseEventTypeIDCaseID(ByVal pEventID As Integer, ByVal pCourtResult As String, ByVal pCaseEventID As Integer, ByVal pCaseEventTypeID As Integer, ByVal pCaseID As Integer) As Integer
        ' The WITH (NOLOCK) table hint makes SQL Server read without taking shared locks, so
        ' results may include rows from uncommitted transactions. Every condition is an equality
        ' joined with AND.
        Dim mSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EventID = @EventID AND CourtResult = @CourtResult AND CaseEventID = @CaseEventID AND CaseEventTypeID = @CaseEventTypeID AND CaseID = @CaseID"

        Dim mCMD As Common.DbCommand = _DB.GetCommand(mSQL)
        mCMD.Parameters.Add(_DB.Param("@EventID", pEventID))
        mCMD.Parameters.Add(_DB.Param("@CourtResult", pCourtResult))
        mCMD.Parameters.Add(_DB.Param("@CaseEventID", pCaseEventID))
        mCMD.Parameters.Add(_DB.Param("@CaseEventTypeID", pCaseEventTypeID))
        mCMD.Parameters.Add(_DB.Param("@CaseID", pCaseID))

        ' The result is assigned to the function name instead of using Return, so the Dispose and
        ' cleanup lines below still run before the function exits.
        LoadByEventIDCourtResultCaseEventIDCaseEventTypeIDCaseID = Load(mCMD)

        ' Releases the command once Load has finished with it.
        mCMD.Dispose()
        mCMD = Nothing
    End Function

    <IndexInfoItem("_dta_index_tblCaseEvent_23_1346819860__K3_K2", "", False, False, False, "tblCaseEvent", "EventID,CaseID")> _
    <Description("Load a collection based on the _dta_index_tblCaseEvent_23_1346819860__K3_K2 index on the EventID,CaseID columns"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByEventIDCaseID(ByVal pEventID As Integer, ByVal pCaseID As Integer) As Integer
        Dim mSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EventID = @EventID AND CaseID = @CaseID"

        Dim mCMD As Common.DbCommand = _DB.GetCommand(mSQL)
        mCMD.Parameters.Add(_DB.Param("@EventID", pEventID))
        mCMD.Parameters.Add(_DB.Param("@CaseID", pCaseID))

        LoadByEventIDCaseID = Load(mCMD)

        mCMD.Dispose()
        mCMD = Nothing
    End Function

    <IndexInfoItem("IX_tblCaseEvent_CaseEventTypeID", "", False, False, False, "tblCaseEvent", "CaseEventTypeID")> _
    <Description("Load a collection based on the IX_tblCaseEvent_CaseEventTypeID index on the CaseEventTypeID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseEventTypeID(ByVal pCaseEventTypeID As Integer) As Integer
        Dim mSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseEventTypeID = @CaseEventTypeID"

        Dim mCMD As Common.DbCommand = _DB.GetCommand(mSQL)
        mCMD.Parameters.Add(_DB.Param("@CaseEventTypeID", pCaseEventTypeID))

        LoadByCaseEventTypeID = Load(mCMD)

        mCMD.Dispose()
        mCMD = Nothing
    End Function

    <IndexInfoItem("IX_tblCaseEvent_CaseID", "", False, False, False, "tblCaseEvent", "CaseID")> _
    <Description("Load a collection based on the IX_tblCaseEvent_CaseID index on the CaseID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseID(ByVal pCaseID As Integer) As Integer
        Dim mSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"

        Dim mCMD As Common.DbCommand = _DB.GetCommand(mSQL)
        mCMD.Parameters.Add(_DB.Param("@CaseID", pCaseID))

        LoadByCaseID = Load(mCMD)

        mCMD.Dispose()
        mCMD = Nothing
    End Function

    <IndexInfoItem("IX_tblCaseEvent_CourtResult", "", False, False, False, "tblCaseEvent", "CourtResult")> _
    <Description("Load a collection based on the IX_tblCaseEvent_CourtResult index on the CourtResult column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtResult(ByVal pCourtResult As String) As Integer
        Dim mSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtResult = @CourtResult"

        Dim mCMD As Common.DbCommand = _DB.GetCommand(mSQL)
        mCMD.Parameters.Add(_DB.Param("@CourtResult", pCourtResult))

        LoadByCourtResult = Load(mCMD)

        mCMD.Dispose()
        mCMD = Nothing
    End Function

    <IndexInfoItem("IX_tblCaseEvent_EventID", "", False, False, False, "tblCaseEvent", "EventID")> _
    <Description("Load a collection based on the IX_tblCaseEvent_EventID index on the EventID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByEventID(ByVal pEventID As Integer) As Integer
        Dim mSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EventID = @EventID"

        Dim mCMD As Common.DbCommand = _DB.GetCommand(mSQL)
        mCMD.Parameters.Add(_DB.Param("@EventID", pEventID))

        LoadByEventID = Load(mCMD)

        mCMD.Dispose()
        mCMD = Nothing
    End Function

    <IndexInfoItem("IX_tblCaseEvent_Web_CaseEvents", "", False, False, False, "tblCaseEvent", "EventID,CaseEventID,CourtResult,CaseID")> _
    <Description("Load a collection based on the IX_tblCaseEvent_Web_CaseEvents index on the EventID,CaseEventID,CourtResult,CaseID columns"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByEventIDCaseEventIDCourtResultCaseID(ByVal pEventID As Integer, ByVal pCaseEventID As Integer, ByVal pCourtResult As String, ByVal pCaseID As Integer) As Integer
        Dim mSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EventID = @EventID AND CaseEventID = @CaseEventID AND CourtResult = @CourtResult AND CaseID = @CaseID"

        Dim mCMD As Common.DbCommand = _DB.GetCommand(mSQL)
        mCMD.Parameters.Add(_DB.Param("@EventID", pEventID))
        mCMD.Parameters.Add(_DB.Param("@CaseEventID", pCaseEventID))
        mCMD.Parameters.Add(_DB.Param("@CourtResult", pCourtResult))
        mCMD.Parameters.Add(_DB.Param("@CaseID", pCaseID))

        LoadByEventIDCaseEventIDCourtResultCaseID = Load(mCMD)

        mCMD.Dispose()
        mCMD = Nothing
    End Function

    <IndexInfoItem("IX_tblCaseEvent_Web_EventID_CaseID_CourtResult", "", False, False, False, "tblCaseEvent", "EventID,CaseID,CourtResult")> _
    <Description("Load a collection based on the IX_tblCaseEvent_Web_EventID_CaseID_CourtResult index on the EventID,CaseID,CourtResult columns"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByEventIDCaseIDCourtResult(ByVal pEventID As Integer, ByVal pCaseID As Integer, ByVal pCourtResult As String) As Integer
        Dim mSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EventID = @EventID AND CaseID = @CaseID AND CourtResult = @CourtResult"

        Dim mCMD As Common.DbCommand = _DB.GetCommand(mSQL)
        mCMD.Parameters.Add(_DB.Param("@EventID", pEventID))
        mCMD.Parameters.Add(_DB.Param("@CaseID", pCaseID))
        mCMD.Parameters.Add(_DB.Param("@CourtResult", pCourtResult))

        LoadByEventIDCaseIDCourtResult = Load(mCMD)

        mCMD.Dispose()
        mCMD = Nothing
    End Function

    <IndexInfoItem("IX_tblCaseEvent_Web_PackageNextEvent", "", False, False, False, "tblCaseEvent", "CaseStartDateTime,CaseID")> _
    <Description("Load a collection based on the IX_tblCaseEvent_Web_PackageNextEvent index on the CaseStartDateTime,CaseID columns"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseStartDateTimeCaseID(ByVal pCaseStartDateTime As DateTime, ByVal pCaseID As Integer) As Integer
        ' For example, passing a date with a midnight time will not match a row stored with 09:30
        ' on the same day.
        Dim mSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseStartDateTime = @CaseStartDateTime AND CaseID = @CaseID"

        Dim mCMD As Common.DbCommand = _DB.GetCommand(mSQL)
        mCMD.Parameters.Add(_DB.Param("@CaseStartDateTime", pCaseStartDateTime))
        mCMD.Parameters.Add(_DB.Param("@CaseID", pCaseID))

        LoadByCaseStartDateTimeCaseID = Load(mCMD)

        mCMD.Dispose()
        mCMD = Nothing
    End Function

    <IndexInfoItem("IX_tblCaseEvent_Web1", "", False, False, False, "tblCaseEvent", "CaseID,CaseStartDateTime,EventID,CourtResult")> _
    <Description("Load a collection based on the IX_tblCaseEvent_Web1 index on the CaseID,CaseStartDateTime,EventID,CourtResult columns"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseIDCaseStartDateTimeEventIDCourtResult(ByVal pCaseID As Integer, ByVal pCaseStartDateTime As DateTime, ByVal pEventID As Integer, ByVal pCourtResult As String) As Integer
        Dim mSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID AND CaseStartDateTime = @CaseStartDateTime AND EventID = @EventID AND CourtResult = @CourtResult"

        Dim mCMD As Common.DbCommand = _DB.GetCommand(mSQL)
        mCMD.Parameters.Add(_DB.Param("@CaseID", pCaseID))
        mCMD.Parameters.Add(_DB.Param("@CaseStartDateTime", pCaseStartDateTime))
        mCMD.Parameters.Add(_DB.Param("@EventID", pEventID))
        mCMD.Parameters.Add(_DB.Param("@CourtResult", pCourtResult))

        LoadByCaseIDCaseStartDateTimeEventIDCourtResult = Load(mCMD)

        mCMD.Dispose()
        mCMD = Nothing
    End Function

    <IndexInfoItem("PK_tblCaseEvent", "", True, True, True, "tblCaseEvent", "CaseEventID")> _
    <Description("Load a collection based on the PK_tblCaseEvent index on the CaseEventID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseEventID(ByVal pCaseEventID As Integer) As Integer
        Dim mSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseEventID = @CaseEventID"

        Dim mCMD As Common.DbCommand = _DB.GetCommand(mSQL)
        mCMD.Parameters.Add(_DB.Param("@CaseEventID", pCaseEventID))

        LoadByCaseEventID = Load(mCMD)

        mCMD.Dispose()
        mCMD = Nothing
    End Function

    <Description("Get an object in this collection based on the _dta_index_tblCaseEvent_17_739846048__K3_K10_K1_K4_K2_5 index on the EventID,CourtResult,CaseEventID,CaseEventTypeID,CaseID columns"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByEventIDCourtResultCaseEventIDCaseEventTypeIDCaseID(ByVal pEventID As Integer, ByVal pCourtResult As String, ByVal pCaseEventID As Integer, ByVal pCaseEventTypeID As Integer, ByVal pCaseID As Integer) As cCaseEvent
        ' The VB = operator on strings treats Nothing and an empty string as equal. So an item
        ' whose CourtResult is Nothing is found when pCourtResult is "".
        Return (From Item In Me Where Item.EventID = pEventID AndAlso Item.CourtResult = pCourtResult AndAlso Item.CaseEventID = pCaseEventID AndAlso Item.CaseEventTypeID = pCaseEventTypeID AndAlso Item.CaseID = pCaseID).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the _dta_index_tblCaseEvent_23_1346819860__K3_K2 index on the EventID,CaseID columns"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByEventIDCaseID(ByVal pEventID As Integer, ByVal pCaseID As Integer) As cCaseEvent
        Return (From Item In Me Where Item.EventID = pEventID AndAlso Item.CaseID = pCaseID).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblCaseEvent_CaseEventTypeID index on the CaseEventTypeID column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseEventTypeID(ByVal pCaseEventTypeID As Integer) As cCaseEvent
        Return (From Item In Me Where Item.CaseEventTypeID = pCaseEventTypeID).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblCaseEvent_CaseID index on the CaseID column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseID(ByVal pCaseID As Integer) As cCaseEvent
        Return (From Item In Me Where Item.CaseID = pCaseID).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblCaseEvent_CourtResult index on the CourtResult column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtResult(ByVal pCourtResult As String) As cCaseEvent
        Return (From Item In Me Where Item.CourtResult = pCourtResult).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblCaseEvent_EventID index on the EventID column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByEventID(ByVal pEventID As Integer) As cCaseEvent
        Return (From Item In Me Where Item.EventID = pEventID).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblCaseEvent_Web_CaseEvents index on the EventID,CaseEventID,CourtResult,CaseID columns"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByEventIDCaseEventIDCourtResultCaseID(ByVal pEventID As Integer, ByVal pCaseEventID As Integer, ByVal pCourtResult As String, ByVal pCaseID As Integer) As cCaseEvent
        Return (From Item In Me Where Item.EventID = pEventID AndAlso Item.CaseEventID = pCaseEventID AndAlso Item.CourtResult = pCourtResult AndAlso Item.CaseID = pCaseID).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblCaseEvent_Web_EventID_CaseID_CourtResult index on the EventID,CaseID,CourtResult columns"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByEventIDCaseIDCourtResult(ByVal pEventID As Integer, ByVal pCaseID As Integer, ByVal pCourtResult As String) As cCaseEvent
        Return (From Item In Me Where Item.EventID = pEventID AndAlso Item.CaseID = pCaseID AndAlso Item.CourtResult = pCourtResult).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblCaseEvent_Web_PackageNextEvent index on the CaseStartDateTime,CaseID columns"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseStartDateTimeCaseID(ByVal pCaseStartDateTime As DateTime, ByVal pCaseID As Integer) As cCaseEvent
        Return (From Item In Me Where Item.CaseStartDateTime = pCaseStartDateTime AndAlso Item.CaseID = pCaseID).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblCaseEvent_Web1 index on the CaseID,CaseStartDateTime,EventID,CourtResult columns"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseIDCaseStartDateTimeEventIDCourtResult(ByVal pCaseID As Integer, ByVal pCaseStartDateTime As DateTime, ByVal pEventID As Integer, ByVal pCourtResult As String) As cCaseEvent
        Return (From Item In Me Where Item.CaseID = pCaseID AndAlso Item.CaseStartDateTime = pCaseStartDateTime AndAlso Item.EventID = pEventID AndAlso Item.CourtResult = pCourtResult).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the PK_tblCaseEvent index on the CaseEventID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseEventID(ByVal pCaseEventID As Integer) As cCaseEvent
        Return (From Item In Me Where Item.CaseEventID = pCaseEventID).FirstOrDefault
    End Function

    <Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ForeignKeyTable("tblCaseEvent", "CaseID", "tblCaseEvent", "CaseID", ParentLink:=True, CascadeSave:=True), Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> _
    Public Overridable Property ParentCase() As cCase
        Get
            Return _FKP_Case
        End Get
        Set(ByVal value As cCase)
            _FKP_Case = value
        End Set
    End Property

    <Description("Returns a Single cEvent Item from tblEvent (Contains Event Information, IE things such as scheduled Court Dates, Hearings, what judge and room, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ForeignKeyTable("tblCaseEvent", "EventID", "tblCaseEvent", "EventID", ParentLink:=True, CascadeSave:=True), Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> _
    Public Overridable Property ParentEvent() As cEvent
        Get
            Return _FKP_Event
        End Get
        Set(ByVal value As cEvent)
            _FKP_Event = value
        End Set
    End Property

    ''' <summary>
    ''' Runs the base disposal first, then drops this class's own references.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_Case = Nothing
        _FKP_Event = Nothing
        ' After disposal, GlobalClass falls back to GlobalsShared, because the private global has
        ' been cleared.
        _GlobalClass = Nothing
    End Sub
End Class
