Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Holds relevant data pertaining to an event that has processed in In Court Processing.
''' </summary>
''' <remarks>cICPEvents holds a collection of cICPEvent objects</remarks>
''' <RespositoryObjectTag>cICPEvents</RespositoryObjectTag>
<Serializable()> _
<FENRIZATableInfo("tblICPEvent", "Holds relevant data pertaining to an event that has processed in In Court Processing.", FENRIZATableInfo.eClassType.SingleItem, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeModify:=False, ExcludeAudit:=False, SingleClassName:="cICPEvent", CollectionClassName:="cICPEvents", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
<System.ComponentModel.Description("Collection of cICPEvent objects for tblICPEvent Table - Holds relevant data pertaining to an event that has processed in In Court Processing.")>
Public MustInherit Class cBaseICPEvents
    Inherits SharedRemoting.FENRIZABaseClassCollection(Of cICPEvent)

#Region "Exposed GlobalClass Property"

    Protected _GlobalClass As cGlobal = Nothing

    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' A settings object given to the constructor wins. Otherwise the shared settings are
            ' returned, so this property never needs a settings object of its own.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property
#End Region

#Region "Constructors"
    Sub New(pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a non-shared settings object is stored. Otherwise _GlobalClass stays Nothing, so
        ' GlobalClass reads CourtDataLayer.GlobalsShared each time it is used.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is set only when the caller passes a database other than the shared one. A Nothing
        ' or shared argument leaves _DB_ as it is.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Init()
    End Sub
    Sub New()
        MyBase.New()
        Init()
    End Sub
#End Region

#Region "Load By Index - One Row"

    ''' <summary>
    ''' Load a collection based on the PK_tblICPEventID index on the ICPEventID column (PRIMARY KEY)
    ''' </summary>
    <System.ComponentModel.Description("Load a collection based on the PK_tblICPEventID index on the ICPEventID column (PRIMARY KEY)"), _
    Category("IndexBasedLoadBy"), _
    IndexInfoItem("PK_tblICPEventID", "", True, True, True, "tblICPEvent", "ICPEventID") _
    > _
    Public Overridable Function LoadByICPEventID(ByVal pICPEventID As Integer) As Integer
        ' Only the table name and field list are joined into the SQL text. The key travels as
        ' @ICPEventID. WITH (NOLOCK) lets the read return rows from uncommitted transactions.
        Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK)" & " WHERE ICPEventID = @ICPEventID"
        Dim cmd As Data.Common.DbCommand = _DB.GetCommand(lSQL)
        cmd.Parameters.Add(_DB.Param("@ICPEventID", pICPEventID))
        ' Returns the row count from Load, so zero means no record has that number.
        Dim lRows As Integer = Load(cmd)
        cmd.Dispose()
        Return lRows
    End Function                'Load By Primary Key

    ''' <summary>
    ''' Load a collection based on the IX_tblICPEvent_EventID index on the EventID column
    ''' </summary>
    <System.ComponentModel.Description("Load a collection based on the IX_tblICPEvent_EventID index on the EventID column"), _
    Category("IndexBasedLoadBy"), _
    IndexInfoItem("IX_tblICPEvent_EventID", "", False, False, False, "tblICPEvent", "EventID") _
    > _
    Public Overridable Function LoadByEventID(ByVal pEventID As Integer) As Integer
        Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK)" & " WHERE EventID = @EventID"
        Dim cmd As Data.Common.DbCommand = _DB.GetCommand(lSQL)
        cmd.Parameters.Add(_DB.Param("@EventID", pEventID))
        Dim lRows As Integer = Load(cmd)
        cmd.Dispose()
        Return lRows
    End Function


#End Region

#Region "Get By Index - One Row"


    ''' <summary>
    ''' Get an object in this collection based on the PK_tblICPEventID index on the ICPEventID column (PRIMARY KEY)
    ''' </summary>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblICPEventID index on the ICPEventID column (PRIMARY KEY)"), _
    Category("IndexBasedGetBy")> _
    Public Overridable Function GetByICPEventID(ByVal pICPEventID As Integer) As cICPEvent
        ' Searches the records already loaded into this collection, not the database. Call a
        ' LoadBy method first.
        Return GetItemByFieldValue("ICPEventID", pICPEventID)
    End Function                                                'Get object by Primary Key

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblICPEvent_EventID index on the EventID column
    ''' </summary>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblICPEvent_EventID index on the EventID column"), _
    Category("IndexBasedGetBy")> _
    Public Overridable Function GetByEventID(ByVal pEventID As Integer) As cICPEvent
        Return GetItemByFieldValue("EventID", pEventID)
    End Function


#End Region

#Region "Dispose"

    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Cleared after the base dispose, so any later GlobalClass read falls back to the shared
        ' settings.
        _GlobalClass = Nothing
    End Sub

#End Region


End Class
