' Maps rows of tblPartyName to an abstract, serializable collection of cPartyName items. Each
' LoadBy method builds a parameterized SELECT over every mapped column with a NOLOCK hint, hands
' the command to the inherited Load, and then disposes the command. Each GetBy method searches
' only the items already loaded into memory and never queries the database. Database and globals
' fall back to CourtDataLayer's shared instances unless the constructor is given different ones,
' and ParentParty holds the owning party when the collection is loaded as a child.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.FENRIZABaseClasses
Imports FENRIZA.Court.Interfaces
Imports FENRIZA.SharedClient
Imports FENRIZA.SharedClient.BaseClasses
Imports System.ComponentModel
Imports System.Data.Common

<Serializable(), FENRIZATableInfo("tblPartyName", "Links party names to parties and stores party name information.", FENRIZATableInfo.eClassType.Item, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPartyName", CollectionClassName:="cPartyNames", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), Description("Collection of cPartyName objects for tblPartyName Table - Links party names to parties and stores party name information.")>
Public MustInherit Class cBasePartyNames
    Inherits FENRIZABaseClassCollection(Of cPartyName)

    ''' <summary>
    ''' Holds a globals object only when the caller passed one that is not the shared instance;
    ''' while it is Nothing, GlobalClass resolves to CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing field for ParentParty; the collection only references the party, and Dispose drops
    ''' that reference without disposing the party itself.
    ''' </summary>
    Protected _FKP_Party As cParty = Nothing

#Region "Shared CourtDataLayer"

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back on each read rather than caching, so a collection built without its own
            ' globals always sees the current CourtDataLayer.GlobalsShared.
            If Not (_GlobalClass Is Nothing) Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region " Methods "

#Region " Constructors / Destructors "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or the shared globals leaves the field empty, which gives the same
        ' result through GlobalClass as storing the shared instance would.
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' The database is kept in the field only when it is a non-null, non-shared connection; the
        ' base constructor has already received pDB either way.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs last, after any database or globals given to this instance have been stored.
        Init()
    End Sub

    ''' <summary>
    ''' Runs Init without passing any database or globals, so nothing instance-specific is stored in
    ''' either field.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

#End Region

#End Region

#Region " Properties "

#Region " Index Based Loads (Load/Save By) / Gets (By) "

    <IndexInfoItem("PK_tblPartyName", "", True, True, True, "tblPartyName", "PartyNameID"), Description("Load a collection based on the PK_tblPartyName index on the PartyNameID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPartyNameID(ByVal pPartyNameID As Integer) As Integer
        ' The NOLOCK hint lets the read see rows that other transactions have not committed yet;
        ' the value is sent as a parameter rather than joined into the SQL text.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE PartyNameID = @PartyNameID"
        Dim oDBCommand As DbCommand = _DB.GetCommand(sSQL)

        oDBCommand.Parameters.Add(_DB.Param("@PartyNameID", pPartyNameID))
        ' The function returns the same Integer that the inherited Load returns for this command.
        LoadByPartyNameID = Load(oDBCommand)

        ' The command is disposed only after Load has finished reading through it.
        oDBCommand.Dispose()
    End Function

    <IndexInfoItem("IX_tblPartyName_NameSearch", "", False, False, False, "tblPartyName", "LastOrBusinessName,FirstName"), Description("Load a collection based on the IX_tblPartyName_NameSearch index on the LastOrBusinessName,FirstName columns"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByLastOrBusinessNameFirstName(ByVal pLastOrBusinessName As String, ByVal pFirstName As String) As Integer
        ' Both columns must match exactly, with no wildcard, so a name stored with a different
        ' FirstName is not returned.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE LastOrBusinessName = @LastOrBusinessName AND FirstName = @FirstName"
        Dim oDBCommand As DbCommand = _DB.GetCommand(sSQL)

        oDBCommand.Parameters.Add(_DB.Param("@LastOrBusinessName", pLastOrBusinessName))
        oDBCommand.Parameters.Add(_DB.Param("@FirstName", pFirstName))
        LoadByLastOrBusinessNameFirstName = Load(oDBCommand)

        oDBCommand.Dispose()
    End Function

    <IndexInfoItem("_dta_index_tblPartyName_20_1465824334__K3_K1_K8_K2_4_5", "", False, False, False, "tblPartyName", "LastOrBusinessName,PartyNameID,PartyNameType,PartyID"), Description("Load a collection based on the _dta_index_tblPartyName_20_1465824334__K3_K1_K8_K2_4_5 index on the LastOrBusinessName,PartyNameID,PartyNameType,PartyID columns"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByLastOrBusinessNamePartyNameIDPartyNameTypePartyID(ByVal pLastOrBusinessName As String, ByVal pPartyNameID As Integer, ByVal pPartyNameType As Int16, ByVal pPartyID As Integer) As Integer
        ' A row is returned only when all four columns match at once, each bound as a separate
        ' parameter.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE LastOrBusinessName = @LastOrBusinessName AND PartyNameID = @PartyNameID AND PartyNameType = @PartyNameType AND PartyID = @PartyID"
        Dim oDBCommand As DbCommand = _DB.GetCommand(sSQL)

        oDBCommand.Parameters.Add(_DB.Param("@LastOrBusinessName", pLastOrBusinessName))
        oDBCommand.Parameters.Add(_DB.Param("@PartyNameID", pPartyNameID))
        oDBCommand.Parameters.Add(_DB.Param("@PartyNameType", pPartyNameType))
        oDBCommand.Parameters.Add(_DB.Param("@PartyID", pPartyID))
        LoadByLastOrBusinessNamePartyNameIDPartyNameTypePartyID = Load(oDBCommand)

        oDBCommand.Dispose()
    End Function

    <IndexInfoItem("IX_tblPartyName_PartyID", "", False, False, False, "tblPartyName", "PartyID"), Description("Load a collection based on the IX_tblPartyName_PartyID index on the PartyID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPartyID(ByVal pPartyID As Integer) As Integer
        ' Loads every name row that belongs to the given party.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE PartyID = @PartyID"
        Dim oDBCommand As DbCommand = _DB.GetCommand(sSQL)

        oDBCommand.Parameters.Add(_DB.Param("@PartyID", pPartyID))
        LoadByPartyID = Load(oDBCommand)

        oDBCommand.Dispose()
    End Function

    <IndexInfoItem("IX_tblPartyName_PartyID_PartyNameID", "", False, False, False, "tblPartyName", "PartyID,PartyNameID"), Description("Load a collection based on the IX_tblPartyName_PartyID_PartyNameID index on the PartyID,PartyNameID columns"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPartyIDPartyNameID(ByVal pPartyID As Integer, ByVal pPartyNameID As Integer) As Integer
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE PartyID = @PartyID AND PartyNameID = @PartyNameID"
        Dim oDBCommand As DbCommand = _DB.GetCommand(sSQL)

        oDBCommand.Parameters.Add(_DB.Param("@PartyID", pPartyID))
        oDBCommand.Parameters.Add(_DB.Param("@PartyNameID", pPartyNameID))
        LoadByPartyIDPartyNameID = Load(oDBCommand)

        oDBCommand.Dispose()
    End Function

    <Description("Get an object in this collection based on the PK_tblPartyName index on the PartyNameID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByPartyNameID(ByVal pPartyNameID As Integer) As cPartyName
        ' Searches only the items already in this collection; call LoadByPartyNameID first if the
        ' row may not be loaded yet.
        GetByPartyNameID = GetItemByFieldValue("PartyNameID", pPartyNameID)
    End Function

    <Description("Get an object in this collection based on the IX_tblPartyName_NameSearch index on the LastOrBusinessName,FirstName columns"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByLastOrBusinessNameFirstName(ByVal pLastOrBusinessName As String, ByVal pFirstName As String) As cPartyName
        ' Small collections are scanned directly, and 25 or more items go through the base
        ' multi-field lookup; for example, 10 items run the loop, while 30 items call
        ' GetItemByFieldsValues.
        If Me.Count < 25 Then
            For Each oItem As cPartyName In Me
                ' The first item that matches is returned; VB's = on strings treats Nothing and an
                ' empty string as equal here.
                If oItem.LastOrBusinessName = pLastOrBusinessName AndAlso oItem.FirstName = pFirstName Then Return oItem
            Next
        Else
            Return GetItemByFieldsValues(New String() {"LastOrBusinessName", "FirstName"}, New Object() {pLastOrBusinessName, pFirstName})
        End If
        ' Reached only when the loop finds no match, so callers must handle Nothing.
        Return Nothing
    End Function

    <Description("Get an object in this collection based on the _dta_index_tblPartyName_20_1465824334__K3_K1_K8_K2_4_5 index on the LastOrBusinessName,PartyNameID,PartyNameType,PartyID columns"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByLastOrBusinessNamePartyNameIDPartyNameTypePartyID(ByVal pLastOrBusinessName As String, ByVal pPartyNameID As Integer, ByVal pPartyNameType As Int16, ByVal pPartyID As Integer) As cPartyName
        ' Uses the same 25-item cut-over between a direct scan and GetItemByFieldsValues, here on
        ' four fields.
        If Me.Count < 25 Then
            For Each oItem As cPartyName In Me
                If oItem.LastOrBusinessName = pLastOrBusinessName AndAlso oItem.PartyNameID = pPartyNameID AndAlso oItem.PartyNameType = pPartyNameType AndAlso oItem.PartyID = pPartyID Then Return oItem
            Next
        Else
            Return GetItemByFieldsValues(New String() {"LastOrBusinessName", "PartyNameID", "PartyNameType", "PartyID"}, New Object() {pLastOrBusinessName, pPartyNameID, pPartyNameType, pPartyID})
        End If
        Return Nothing
    End Function

    <Description("Get an object in this collection based on the IX_tblPartyName_PartyID index on the PartyID column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByPartyID(ByVal pPartyID As Integer) As cPartyName
        ' Always uses the single-field base lookup, whatever the size, and returns one item even
        ' when several loaded names share this PartyID.
        GetByPartyID = GetItemByFieldValue("PartyID", pPartyID)
    End Function

    <Description("Get an object in this collection based on the IX_tblPartyName_PartyID_PartyNameID index on the PartyID,PartyNameID columns"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByPartyIDPartyNameID(ByVal pPartyID As Integer, ByVal pPartyNameID As Integer) As cPartyName
        ' Below 25 items both IDs are compared in a loop; otherwise the pair is passed to
        ' GetItemByFieldsValues in the same column order.
        If Me.Count < 25 Then
            For Each oItem As cPartyName In Me
                If oItem.PartyID = pPartyID AndAlso oItem.PartyNameID = pPartyNameID Then Return oItem
            Next
        Else
            Return GetItemByFieldsValues(New String() {"PartyID", "PartyNameID"}, New Object() {pPartyID, pPartyNameID})
        End If
        Return Nothing
    End Function

#End Region

#End Region

#Region " Property Children (Objects we own by FK) "

#Region " Parent Object/Collection (Objects that own us by FK) "

    <Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
     ForeignKeyTable("tblPartyName", "PartyID", "tblPartyName", "PartyID", ParentLink:=True, CascadeSave:=True), _
     Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> _
    Public Overridable Property ParentParty() As cParty
        Get
            ' Nothing unless the code that loaded this collection as a child of a party assigned
            ' it.
            Return _FKP_Party
        End Get
        Set(ByVal value As cParty)
            ' Stored without any check that the loaded items carry this party's PartyID.
            _FKP_Party = value
        End Set
    End Property

#End Region

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base class is disposed first, and then this class's own references are cleared.
        MyBase.Dispose(disposing)
        If Me._FKP_Party IsNot Nothing Then
            _FKP_Party = Nothing
        End If

        ' Clearing the field makes GlobalClass fall back to the shared globals if it is read after
        ' disposal.
        _GlobalClass = Nothing
    End Sub

End Class
