' Holds a collection of party notification rows and loads them from the database by primary key,
' party or case. Each Load method builds a parameterized SELECT over the class's field list and
' table, runs it through the inherited Load, disposes the command and returns the row count. The
' GetBy methods search only the items already loaded into the collection. The constructors decide
' which global and database instances the collection keeps, and GlobalClass falls back to the
' shared global when none was kept. Dispose clears the parent party and global references after
' the base class has disposed.
Option Explicit On
Option Strict On
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

''' <summary>
''' Business Base class derived from FENRIZABaseClassCollection(Of cPartyNotification)
''' Created - Friday, December 28, 2012
''' </summary>
''' <remarks>This is an auto generated class based on the structure of the table tblPartyNotification</remarks>
<Serializable()> _
<FENRIZATableInfo("tblPartyNotification", _
              "Party Notification Events Related to a Case and a Party ID, includes message, severity and more", _
              ClassType:=FENRIZATableInfo.eClassType.Collection, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cPartyNotification", _
              CollectionClassName:="cPartyNotifications", _
              HasGlobalPointer:=True, _
              IsAdminClass:=False, _
              IsSettingsClass:=False)> _
<Description("Collection of cPartyNotification objects for tblPartyNotification Table - Party Notification Events Related to a Case and a Party ID, includes message, severity and more")> _
Public MustInherit Class cBasePartyNotifications
    Inherits FENRIZABaseClassCollection(Of cPartyNotification)

#Region " Class Level Variables "
    ''' <summary>
    ''' Stays Nothing when no global, or the shared global, is passed in, which makes GlobalClass
    ''' return CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Standard Constructor with a pGlobal as Instance of cGlobal
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, _
                            ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' A global is stored only if it is neither Nothing nor the shared instance, so the shared
        ' global is never held here directly.
        If ((Not pGlobal Is Nothing) AndAlso _
            (Not pGlobal Is CourtDataLayer.GlobalsShared)) Then
            _GlobalClass = pGlobal
        End If

        ' Only a non-null database that differs from CourtDataLayer.DataBaseShared is written to
        ' _DB_; for Nothing or the shared database, this constructor leaves the field as the base
        ' constructor left it.
        If Not (pDB Is CourtDataLayer.DataBaseShared) AndAlso _
            (Not pDB Is Nothing) Then
            _DB_ = pDB
        End If

        ' Init runs last, after the global and database fields have been settled.
        Init()
    End Sub

    ''' <summary>
    ''' Constructor derived from PTGCLass using pGlobal = Nothing
    ''' IMPORTANT NOTE => TRY TO USE THE CONSTRUCTOR THAT ALLOWS FOR THE
    ''' GLOBAL CLASS POINTER TO BE PASSED IN to allow for other business
    ''' logic which may be present as part of the GlobalClass!
    ''' </summary>
    Public Sub New()
        ' No global is stored here, so GlobalClass always resolves to the shared global for
        ' collections built this way.
        MyBase.New()

        Init()
    End Sub

#End Region

#Region " Public Section "

    <IndexInfoItem("PK_tblPartyNotification", _
                "", _
                True, _
                True, _
                True, _
                "tblPartyNotification", _
                "PartyNotificationID")> _
    <Description("Load a collection based on the PK_tblPartyNotification index on the PartyNotificationID column (PRIMARY KEY)")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPartyNotificationID( _
                                   ByVal pPartyNotificationID As Int32 _
                                   ) As Integer
        ' Only the column list and table name come from the class; the key value is bound as
        ' @PartyNotificationID rather than joined into the text. The SQL Server NOLOCK hint reads
        ' without waiting on locks, so rows from uncommitted transactions can appear.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE PartyNotificationID = @PartyNotificationID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(sSQL)

        cmd.Parameters.Add(_DB.Param("@PartyNotificationID", pPartyNotificationID))
        ' The command is disposed only after Load returns, so Load has finished with it by then.
        ' Because this is the primary key, the count is 0 or 1.
        Dim nRowCount As Integer = Me.Load(cmd)
        cmd.Dispose()

        Return nRowCount
    End Function

    <IndexInfoItem("IX_tblPartyNotification_PartyID", _
                "", _
                False, _
                False, _
                False, _
                "tblPartyNotification", _
                "PartyID")> _
    <Description("Load a collection based on the IX_tblPartyNotification_PartyID index on the PartyID column")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPartyID( _
                                   ByVal pPartyID As Int32 _
                                   ) As Integer
        ' The PartyID index is not unique, so one party can return many rows, for example 5
        ' notifications giving a count of 5.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE PartyID = @PartyID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(sSQL)

        cmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
        Dim nRowCount As Integer = Me.Load(cmd)
        cmd.Dispose()

        Return nRowCount
    End Function

    <IndexInfoItem("IX_tblPartyNotification_CaseID", _
                "", _
                False, _
                False, _
                False, _
                "tblPartyNotification", _
                "CaseID")> _
    <Description("Load a collection based on the IX_tblPartyNotification_CaseID index on the CaseID column")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseID( _
                                   ByVal pCaseID As Int32 _
                                   ) As Integer
        ' As with PartyID, the CaseID index is not unique, and a case with no notifications
        ' returns 0 and loads nothing.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE CaseID = @CaseID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(sSQL)

        cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
        Dim nRowCount As Integer = Me.Load(cmd)
        cmd.Dispose()

        Return nRowCount
    End Function

    <Description("Get an object in this collection based on the PK_tblPartyNotification index on the PartyNotificationID column (PRIMARY KEY)")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByPartyNotificationID( _
                                   ByVal pPartyNotificationID As Int32 _
                                   ) As cPartyNotification
        ' Searches only what is already in memory and never queries the database, so a collection
        ' loaded by CaseID finds a notification only if it belongs to that case.
        Return CType(GetItemByFieldValue("PartyNotificationID", pPartyNotificationID), cPartyNotification)
    End Function

    <Description("Get an object in this collection based on the IX_tblPartyNotification_PartyID index on the PartyID column")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByPartyID( _
                                   ByVal pPartyID As Int32 _
                                   ) As cPartyNotification
        ' Several loaded items can share a PartyID, and GetItemByFieldValue decides which single
        ' match is returned.
        Return CType(GetItemByFieldValue("PartyID", pPartyID), cPartyNotification)
    End Function

    <Description("Get an object in this collection based on the IX_tblPartyNotification_CaseID index on the CaseID column")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseID( _
                                   ByVal pCaseID As Int32 _
                                   ) As cPartyNotification
        ' Several items can match a CaseID here too, and only one of them comes back.
        Return CType(GetItemByFieldValue("CaseID", pCaseID), cPartyNotification)
    End Function

#Region " Foreign Key Property "

    ''' <summary>
    ''' Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblPartyNotification", _
                        "PartyID", _
                        "tblPartyNotification", _
                        "PartyID", _
                        ParentLink:=True, _
                        CascadeSave:=True _
    )> _
    <Browsable(False)> _
    <Bindable(False)> _
    <ListBindable(False)> _
    <Category("ForeignKeyParent")> _
    Public Overridable Property ParentParty() As cParty
        Get
            ' Returns only what was assigned through the setter; no lookup happens, so it is
            ' Nothing until a caller sets it.
            Return _FKP_Party
        End Get
        Set(ByVal Value As cParty)
            _FKP_Party = Value

        End Set
    End Property
    ''' <summary>
    ''' Backing field for ParentParty, released in Dispose.
    ''' </summary>
    Protected _FKP_Party As cParty = Nothing

#End Region

#End Region

#Region " Friend Section "

#Region " Foreign Key Public Shared Delegates "

#End Region

#End Region

#Region " Protected Section "

#End Region

#Region " Private Section "

#End Region

#Region " Properties "

#End Region

#Region " Methods "

    ''' <summary>
    ''' Gets the Current Global Class Instance
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Prefers the instance stored by the constructor and otherwise returns the shared
            ' global, so callers get the shared global rather than Nothing when none was stored.
            If (Not _GlobalClass Is Nothing) Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region " Events "

#End Region

#Region " Destructors / Dispose "

    ''' <summary>
    ''' The base class is disposed before the parent party and global references are released.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Call parent first
        MyBase.Dispose(disposing)

        _FKP_Party = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

#Region " Companion Classes "

#End Region

#Region " Structures "

#End Region

End Class
