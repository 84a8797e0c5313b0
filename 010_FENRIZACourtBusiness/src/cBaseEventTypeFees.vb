' Base collection of cEventTypeFee rows for tblEventTypeFee, built on FENRIZABaseClassCollection.
' The two-argument constructor keeps a database or global object only when it differs from the
' shared CourtDataLayer one, and GlobalClass falls back to the shared global when none was kept.
' LoadByEventTypeFeeID builds a parameterized SELECT over the table's field list and hands it to
' the base Load, while GetByEventTypeFeeID only reads what GetItemByFieldValue returns. The two
' parent properties hold caller-set cEventType and cFee references, which Dispose clears along
' with the global.
Imports System.Data.SqlClient
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
<Serializable(),
FENRIZATableInfo("tblEventTypeFee", "(tblEventTypeFee table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.[class], FENRIZATableInfo.eCollectionOrItem.collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEventTypeFee", CollectionClassName:="cEventTypeFees", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
<System.ComponentModel.Description("Collection of cEventTypeFee objects for tblEventTypeFee Table - (tblEventTypeFee table has no MS_Description Extended Property)")>
Partial Public MustInherit Class cBaseEventTypeFees
    Inherits FENRIZABaseClassCollection(Of cEventTypeFee)

    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' The shared global is read on every call when no private one was kept, so a collection built
    ''' with Nothing or the shared instance follows whatever CourtDataLayer.GlobalsShared holds at
    ''' that moment.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    Protected _FKP_EventType As cEventType = Nothing
    Protected _FKP_Fee As cFee = Nothing

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or the shared global leaves _GlobalClass as Nothing, which routes
        ' GlobalClass to the shared instance.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' _DB_ is assigned only for a non-null database other than the shared one; the base
        ' constructor has already received pDB either way.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs last, after both fields are settled.
        Init()
    End Sub

    Public Sub New()
        ' No database or global is kept here, so GlobalClass resolves to the shared one.
        Init()
    End Sub

    <System.ComponentModel.Description("Load a collection based on the PK_tblEventTypeFee index on the EventTypeFeeID column (PRIMARY KEY)"),
    System.ComponentModel.Category("IndexBasedLoadBy"),
    Attributes.IndexInfoItem("PK_tblEventTypeFee", "", True, True, True, "tblEventTypeFee", "EventTypeFeeID")>
    Public Overridable Overloads Function LoadByEventTypeFeeID(ByVal pEventTypeFeeID As Integer) As Integer
        ' The ID travels as the @EventTypeFeeID parameter rather than in the SQL text; WITH
        ' (NOLOCK) lets SQL Server read without shared locks, so uncommitted rows can be returned.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EventTypeFeeID = @EventTypeFeeID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@EventTypeFeeID", pEventTypeFeeID))
        ' Whatever Load returns is passed back after the command is disposed.
        Dim iRet As Integer = Load(cmd)
        cmd.Dispose()
        Return iRet
    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblEventTypeFee index on the EventTypeFeeID column (PRIMARY KEY)"),
    System.ComponentModel.Category("IndexBasedGetBy")>
    Public Overridable Overloads Function GetByEventTypeFeeID(ByVal pEventTypeFeeID As Integer) As cEventTypeFee
        ' No query runs here; DirectCast gives Nothing when GetItemByFieldValue returns Nothing
        ' and throws if it returns another type.
        Return DirectCast(GetItemByFieldValue("EventTypeFeeID", pEventTypeFeeID), cEventTypeFee)
    End Function


    <System.ComponentModel.Description("Returns a Single cEventType Item from tblEventType (Stores event type information such as Hearings.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"),
    ForeignKeyTable("tblEventTypeFee", "EventTypeID", "tblEventTypeFee", "EventTypeID", ParentLink:=True, CascadeSave:=True),
    System.ComponentModel.Bindable(False),
    System.ComponentModel.Category("ForeignKeyParent"),
    System.ComponentModel.Browsable(False),
    System.ComponentModel.ListBindable(False)>
    Public Overridable Property ParentEventType() As cEventType
        Get
            ' A plain stored reference: it stays Nothing until a caller sets it, and setting it
            ' loads or saves nothing in this code.
            Return _FKP_EventType
        End Get
        Set(ByVal value As cEventType)
            _FKP_EventType = value
        End Set
    End Property


    <System.ComponentModel.Description("Returns a Single cFee Item from tblFee (Stores fee type information such as description and base fine amounts.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"),
    ForeignKeyTable("tblEventTypeFee", "FeeID", "tblEventTypeFee", "FeeID", ParentLink:=True, CascadeSave:=True),
    System.ComponentModel.Bindable(False),
    System.ComponentModel.Category("ForeignKeyParent"),
    System.ComponentModel.Browsable(False),
    System.ComponentModel.ListBindable(False)>
    Public Overridable Property ParentFee() As cFee
        Get
            Return _FKP_Fee
        End Get
        Set(ByVal value As cFee)
            _FKP_Fee = value
        End Set
    End Property

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs before the parent and global references are cleared.
        MyBase.Dispose(disposing)
        _FKP_EventType = Nothing
        _FKP_Fee = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
