' Abstract typed collection of cPartyTest items for tblPartyTest that can be linked to a parent
' cParty, loaded from the database by primary key, and searched in memory. The constructor keeps a
' database or global only when it is not Nothing and differs from the shared instance, and
' GlobalClass falls back to the shared global otherwise. Dispose clears the parent and global
' references after the base cleanup.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

#Region "Table cPartyTest"
<Serializable(), _
FENRIZATableInfo("tblPartyTest" _
 , "Stores information about the test history for a party." _
 , FENRIZATableInfo.eClassType.StandardClass _
 , FENRIZATableInfo.eCollectionOrItem.TableCollection _
 , HasGlobalPointer:=True, ExcludeAudit:=False, ExcludeModify:=False _
 , SingleClassName:="cPartyTest", CollectionClassName:="cPartyTests" _
 , IsAdminClass:=False, IsSettingsClass:=False _
  ), _
 Description("Collection of cPartyTest objects for tblPartyTest Table - Stores information about the test history for a party.")> _
Public MustInherit Class cBasePartyTests
    Inherits FENRIZABaseClassCollection(Of cPartyTest)
    ''' <summary>
    ''' Stays Nothing when the shared global or Nothing was passed in, so GlobalClass returns
    ''' CourtDataLayer.GlobalsShared in those cases.
    ''' </summary>
    Protected _GlobalClass As cGlobal
#Region "Connections to Parent: Parent:Global, Parent:Party"
    ''' <summary>
    ''' Backing field for ParentParty; it is Nothing unless the collection was loaded as a child of
    ''' a party.
    ''' </summary>
    Protected _FKP_Party As cParty
    <Browsable(False), Bindable(False), ListBindable(False), _
     Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
     ForeignKeyTable("tblPartyTest", "PartyID", "tblPartyTest", "PartyID", ParentLink:=True, CascadeSave:=True), _
     System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentParty() As cParty
        Set(ByVal value As cParty)
            _FKP_Party = value
        End Set
        Get
            Return _FKP_Party
        End Get
    End Property
#End Region

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            End If
            Return _GlobalClass
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A global that is the shared instance is not stored, so the fallback in GlobalClass
        ' covers it.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is set only for a non-shared, non-null database; otherwise it is left as the base
        ' constructor left it.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        Init()
    End Sub

    Public Sub New()
        Init()
    End Sub

#Region "Index Section 'PK_tblPartyTest'"

    <IndexInfoItem("PK_tblPartyTest" _
                   , "", True, True, True _
                   , "tblPartyTest" _
                   , "PartyTestID")> _
    <System.ComponentModel.DescriptionAttribute("Load a collection based on the PK_tblPartyTest index on the PartyTestID column (PRIMARY KEY)"), _
    System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPartyTestID(ByVal pPartyTestID As Int32) As Integer
        Dim lSQL As String, lCmd As System.Data.Common.DbCommand, lReturn As Integer
        ' The ID goes in as a parameter rather than being concatenated into the SQL; WITH (NOLOCK)
        ' reads without waiting on locks, so it can return uncommitted rows.
        lSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE PartyTestID = @PartyTestID"
        lCmd = _DB.GetCommand(lSQL)
        Try
            lCmd.Parameters.Add(_DB.Param("@PartyTestID", pPartyTestID))
            ' The value returned by Load is passed straight back to the caller.
            lReturn = Load(lCmd)
        Finally
            ' Runs even when Load throws, so the command is always disposed.
            lCmd.Dispose()
        End Try
        Return lReturn
    End Function


    <System.ComponentModel.DescriptionAttribute("Get an object in this collection based on the PK_tblPartyTest index on the PartyTestID column (PRIMARY KEY)"), _
     System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByPartyTestID(ByVal pPartyTestID As Int32) As cPartyTest
        Dim lReturn As cPartyTest
        ' Searches only items already in the collection and runs no query, so the matching row
        ' must have been loaded first, for example by LoadByPartyTestID.
        lReturn = GetItemByFieldValue("PartyTestID", pPartyTestID)
        Return lReturn
    End Function

#End Region

    
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_Party = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
#End Region
