Imports System.Data.Common
Imports System.ComponentModel

#Region " cBaseJailBookingPartys "

''' <summary>
''' Collection of cJailBookingParty objects for tblJailBookingParty Table - (tblJailBookingParty table has no MS_Description Extended Property)
''' </summary>
''' <remarks></remarks>
<Serializable(), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblJailBookingParty", "(tblJailBookingParty table has no MS_Description Extended Property)", SingleClassName:="cJailBookingParty", CollectionClassName:="cJailBookingPartys", HasGlobalPointer:=True, ExcludeModify:=False, ExcludeAudit:=False, IsAdminClass:=False, IsSettingsClass:=False), Description("Collection of cJailBookingParty objects for tblJailBookingParty Table - (tblJailBookingParty table has no MS_Description Extended Property)")> _
    Public MustInherit Class cBaseJailBookingPartys
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cJailBookingParty)
#Region " GlobalClass "
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' a valid cGlobal Object
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property GlobalClass() As FENRIZA.Court.Business.cGlobal
        Get
            ' An instance's own global wins; with none set, each call reads the shared global
            ' at that moment.
            If (Not _GlobalClass Is Nothing) Then
                Return _GlobalClass
            End If
            Return GlobalsShared
        End Get
    End Property
#End Region

#Region " Specialized Overridden Constructors "
    ''' <summary>
    ''' initializes a new instance of the collection
    ''' </summary>
    ''' <param name="pDB">a database connection retrieved from DBFactory.getdb()</param>
    ''' <param name="pGlobal">a Global object (optional)</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
        MyBase.New(pDB)
        ' A global that is Nothing or the shared one is not stored, so GlobalClass keeps
        ' following the shared global rather than pinning it here.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' Only a connection that is neither Nothing nor the shared one is kept in _DB_;
        ' otherwise _DB_ is left as it was.
        If (Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing) Then
            _DB_ = pDB
        End If
        ' Init runs after both fields are set, so it already sees this instance's own global
        ' and connection.
        Init()
    End Sub
    ''' <summary>
    ''' initializes a new instance of the collection
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
        ' With no arguments no own global is set, so GlobalClass always returns the shared
        ' one.
        Init()
    End Sub
#End Region

#Region " Indexes IndexLoadBy "
    ''' <summary>
    ''' Load a collection based on the PK_tblJailBookingParty index on the JailBookingPartyID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pJailBookingPartyID">an Integer representing the JailBookingPartyID column value in tblJailBookingParty to search for</param>
    ''' <returns>an Integer representing the number of items loaded in this collection</returns>
    ''' <remarks></remarks>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblJailBookingParty", "", True, True, True, "tblJailBookingParty", "JailBookingPartyID"), Description("Load a collection based on the PK_tblJailBookingParty index on the JailBookingPartyID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> Public Overridable Function LoadByJailBookingPartyID(ByVal pJailBookingPartyID As Integer) As Integer
        ' WITH (NOLOCK) reads without taking shared locks, so rows from uncommitted
        ' transactions can be loaded. The ID is passed as a parameter, not joined into the SQL
        ' text.
        Dim dbSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE JailBookingPartyID = @JailBookingPartyID"
        Dim dbCmd As DbCommand = _DB.GetCommand(dbSQL)
        Try
            dbCmd.Parameters.Add(_DB.Param("@JailBookingPartyID", pJailBookingPartyID))
            LoadByJailBookingPartyID = Load(dbCmd)
        Finally
            dbCmd.Dispose()
        End Try
    End Function
#End Region

#Region " Indexes GetBy "
    ''' <summary>
    ''' Get an object in this collection based on the PK_tblJailBookingParty index on the JailBookingPartyID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pJailBookingPartyID">an Integer representing the JailBookingPartyID column value in tblJailBookingParty to search for</param>
    ''' <returns>a cJailBookingParty item</returns>
    ''' <remarks></remarks>
    <Description("Get an object in this collection based on the PK_tblJailBookingParty index on the JailBookingPartyID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> Public Overridable Function GetByJailBookingPartyID(ByVal pJailBookingPartyID As Integer) As cJailBookingParty
        ' The column name is matched as a string, so it must stay in step with the
        ' JailBookingPartyID field name.
        GetByJailBookingPartyID = GetItemByFieldValue("JailBookingPartyID", pJailBookingPartyID)
    End Function
#End Region

#Region " Foreign Key Parent GetBy "
    ''' <summary>
    ''' Returns a Single cJailBooking Item from tblJailBooking (Booking table which holds the initial booking information sent from the jail to Benchmark for First Appearance Cases.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value>A valid instance of cJailBooking retrieved the Items Parent Key, Will be nothing if not loaded as a child!</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblJailBookingParty", "JailBookingID", "tblJailBookingParty", "JailBookingID", ParentLink:=True, CascadeSave:=True), Description("Returns a Single cJailBooking Item from tblJailBooking (Booking table which holds the initial booking information sent from the jail to Benchmark for First Appearance Cases.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> Public Overridable Property ParentJailBooking() As FENRIZA.Court.Business.cJailBooking
        Get
            ' This stays Nothing unless a parent booking set it when loading this collection
            ' as its child.
            Return _FKP_JailBooking
        End Get
        Set(ByVal Value As FENRIZA.Court.Business.cJailBooking)
            _FKP_JailBooking = Value
        End Set
    End Property
    Protected _FKP_JailBooking As cJailBooking = Nothing
#End Region

#Region "dispose"
    ''' <summary>
    ''' The parent link and own global are cleared after the base dispose so this collection no
    ''' longer holds the booking. Afterwards GlobalClass falls back to the shared global.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_JailBooking = Nothing
        _GlobalClass = Nothing
    End Sub
#End Region
End Class
#End Region
