Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes



' Collection Class for tblCourtTypeEventType table.  Create Date: 9/7/2018 9:48:05 PM
' Joiner table between tblCourtType and tblEventType.
<Serializable(), _
 FENRIZATableInfo("tblCourtTypeEventType", "Joiner table between tblCourtType and tblEventType.", FENRIZATableInfo.eClassType.normal, FENRIZATableInfo.eCollectionOrItem.collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCourtTypeEventType", CollectionClassName:="cCourtTypeEventTypes", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), _
Description("Collection of cCourtTypeEventType objects for tblCourtTypeEventType Table - Joiner table between tblCourtType and tblEventType.")> _
Public MustInherit Class cBaseCourtTypeEventTypes
    Inherits FENRIZABaseClassCollection(Of cCourtTypeEventType)


#Region " Class Level Variables "
    ''' <summary>
    ''' Stays Nothing when the constructor got no global or got the shared one; GlobalClass then
    ''' falls back to GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Protected _FKP_CourtType As cCourtType = Nothing
    Protected _FKP_EventType As cEventType = Nothing

#End Region

#Region " Base Methods and Properties (Do not modify directly!) "

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                ' The shared global is never stored in the field, so it is read here on each
                ' call.
                Return GlobalsShared
            End If
        End Get
    End Property

    ' Constructor
    Public Sub New(ByVal pDB As FENRIZADataBase, _
                   ByVal pGlobal As cGlobal)

        ' The base constructor gets pDB first; _DB_ is then replaced only by a database that
        ' is neither Nothing nor the shared one.
        MyBase.New(pDB)

        ' If the passed in Global is valid and not the shared one, set the passed in one
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal

        ' Check the passed in Database, if it is not valid, use the shared database on this collection
        '   Else use the passed in database.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

        ' Init runs after the global and database are chosen, so it sees the final values of
        ' both.
        Init()
    End Sub

    ' Constructor 
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    ' Dispose
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        ' These drop this collection's references to the parents and the global without
        ' disposing those objects.
        _FKP_CourtType = Nothing
        _FKP_EventType = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

#Region " Index Based Loads and Gets (by Primary Key, Globally Unique) "
    ' Index Loads and Gets

    ' Create Date: 9/7/2018 9:48:05 PM
    ' Load a collection based on the PK_tblCourtTypeEventType index on the CourtTypeEventTypeID column (PRIMARY KEY)
    <Description("Load a collection based on the PK_tblCourtTypeEventType index on the CourtTypeEventTypeID column (PRIMARY KEY)"), _
     Category("IndexBasedLoadBy"), _
     FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCourtTypeEventType", "", True, True, True, "tblCourtTypeEventType", "CourtTypeEventTypeID")> _
    Public Overridable Function LoadByCourtTypeEventTypeID(ByVal pCourtTypeEventTypeID As Integer) As Integer

        ' The table and field list come from class metadata, and the key is bound as a
        ' parameter. NOLOCK lets this read return rows that are not yet committed.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtTypeEventTypeID = @CourtTypeEventTypeID"

        Dim oDBCommand As DbCommand = _DB.GetCommand(sSQL)
        Dim nRetval As Integer

        Try
            oDBCommand.Parameters.Add(_DB.Param("@CourtTypeEventTypeID", pCourtTypeEventTypeID))

            ' The value from Load is returned unchanged.
            nRetval = Load(oDBCommand)
        Finally
            ' The command is disposed after Load has run on it, even if Load throws.
            oDBCommand.Dispose()
        End Try

        Return nRetval

    End Function

    ' Create Date: 9/7/2018 9:48:05 PM
    ' Get an object in this collection based on the PK_tblCourtTypeEventType index on the CourtTypeEventTypeID column (PRIMARY KEY)
    <Description("Get an object in this collection based on the PK_tblCourtTypeEventType index on the CourtTypeEventTypeID column (PRIMARY KEY)"), _
     Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtTypeEventTypeID(ByVal pCourtTypeEventTypeID As Integer) As cCourtTypeEventType

        ' This searches only objects already in the collection and does not query the
        ' database, so load first.
        Return GetItemByFieldValue("CourtTypeEventTypeID", pCourtTypeEventTypeID)

    End Function


#End Region


#Region " Foreign Key Parent Property "
    ' Create Date: 9/7/2018 9:48:05 PM
    ' Get/Set a reference for the Foreign Key, Many to One relationship (from the Current Collection to the Foreign Key Parent Item of type cCourtType)
    <Description("Returns a Single cCourtType Item from tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
     Category("ForeignKeyParent"), _
     Browsable(False), _
     ListBindable(False), _
     Bindable(False), _
     FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCourtTypeEventType", "CourtTypeID", "tblCourtTypeEventType", "CourtTypeID", ParentLink:=True, CascadeSave:=True)> _
    Public Overridable Property ParentCourtType As cCourtType
        Get
            ' This class only sets the field through the setter, so it is Nothing until a
            ' caller assigns a parent.
            Return _FKP_CourtType
        End Get
        Set(ByVal value As cCourtType)
            _FKP_CourtType = value
        End Set
    End Property
    ' Create Date: 9/7/2018 9:48:05 PM
    ' Get/Set a reference for the Foreign Key, Many to One relationship (from the Current Collection to the Foreign Key Parent Item of type cEventType)
    <Description("Returns a Single cEventType Item from tblEventType (Stores event type information such as Hearings.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
     Category("ForeignKeyParent"), _
     Browsable(False), _
     ListBindable(False), _
     Bindable(False), _
     FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCourtTypeEventType", "EventTypeID", "tblCourtTypeEventType", "EventTypeID", ParentLink:=True, CascadeSave:=True)> _
    Public Overridable Property ParentEventType As cEventType
        Get
            ' Like ParentCourtType, this is Nothing until a caller assigns it.
            Return _FKP_EventType
        End Get
        Set(ByVal value As cEventType)
            _FKP_EventType = value
        End Set
    End Property

#End Region

End Class
