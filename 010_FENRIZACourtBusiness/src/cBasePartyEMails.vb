Option Explicit On

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Data.Common
Imports System.Data.SqlClient

#Region "Base Partial Class"



'''<summary>
'''cBasePartyEMails collection for the [tblPartyEMail] Table
'''</summary>
<Serializable(),
FENRIZATableInfoAttribute("tblPartyEMail", "Contains Email Address information for parties.  One Party may have many addresses.", 
                      FENRIZATableInfoAttribute.eClassType.TypeBase,
                      FENRIZATableInfoAttribute.eCollectionOrItem.IsCollection, ExcludeAudit:=False, ExcludeModify:=False,
                      SingleClassName:="cPartyEMail", CollectionClassName:="cPartyEMails", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
<ComponentModel.Description("Collection of cPartyEMail objects for tblPartyEMail Table - Contains Email Address information for parties.  One Party may have many addresses.")>
 Public MustInherit Partial Class cBasePartyEMails
   Inherits FENRIZABaseClassCollection(Of cPartyEMail)

#Region "Class Variables"

Protected _GlobalClass As cGlobal = Nothing

  Protected _FKP_Party As cParty = Nothing

#End Region

#Region "Public Properties"

  ''' <summary>Gets Local Global Class which contains the Global database connection</summary>
Public ReadOnly Property GlobalClass() As cGlobal
  Get
        ' A global supplied through the constructor takes precedence over the shared one.
        If _GlobalClass Is Nothing = False Then Return _GlobalClass
    Return GlobalsShared
  End Get
End Property

#End Region

#Region "Public Procedures"

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal) 'Used when loading from non-shared connections
  MyBase.New(pDB)

  ' Only a global that is set and differs from the shared one is kept. Passing Nothing or the
  ' shared global leaves _GlobalClass empty, so GlobalClass falls back to GlobalsShared.
  If pGlobal Is Nothing = False AndAlso pGlobal Is CourtDataLayer.GlobalsShared = False Then
    _GlobalClass = pGlobal
  End If

  ' The same rule applies to the connection: only a non-shared, non-null pDB replaces _DB_,
  ' otherwise _DB_ is left as it is.
  If pDB Is CourtDataLayer.DataBaseShared = False AndAlso pDB Is Nothing = False Then
    _DB_ = pDB
  End If

  ' Init runs last so that it sees the connection and global chosen above.
  Init()
End Sub

#End Region

#Region "Public Procedures"

  Public Sub New()
MyBase.New()

Init()

  End Sub

#End Region

#Region "IndexInfoItem Loads"
  ''' <summary>Loads ALL records that meet IX_tblPartyEMail_PartyID index criteria.</summary>
  ''' <param name="pPartyID">PartyID column populated with the value to match the index criteria on.</param>
  ''' <remarks>Typically, this is a MANY TO ONE load...Many records in this collection for this single criteria</remarks>
<ComponentModel.Description("Load a collection based on the IX_tblPartyEMail_PartyID index on the PartyID column")>
<ComponentModel.Category("IndexBasedLoadBy")>
<IndexInfoItemAttribute("IX_tblPartyEMail_PartyID", "", False, False, False, "tblPartyEMail", "PartyID")>
Public Overridable Function LoadByPartyID(ByVal pPartyID As Integer) As Integer
    ' NOLOCK reads without shared locks, so rows from uncommitted transactions can be loaded.
    ' The party ID is passed as a parameter, not joined into the SQL text.
    Dim l_SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE PartyID = @PartyID"
    Dim l_Command As DbCommand = _DB.GetCommand(l_SQL)

    l_Command.Parameters.Add(_DB.Param("@PartyID", pPartyID))

    ' The function returns whatever Load returns. The command is disposed only after Load has
    ' used it.
    LoadByPartyID = Load(l_Command)

    l_Command.Dispose()
    l_Command = Nothing
  End Function

  ''' <summary>Loads ONLY the record that meets the PK_tblPartyEMail index criteria.  THE UNIQUE KEY</summary>
  ''' <param name="pPartyEMailID">PartyEMailID column populated with the value to match the index criteria on.</param>
  ''' <remarks>Typically, this is a ONE TO ONE load</remarks>
<ComponentModel.Description("Load a collection based on the PK_tblPartyEMail index on the PartyEMailID column (PRIMARY KEY)")>
<ComponentModel.Category("IndexBasedLoadBy")>
<IndexInfoItemAttribute("PK_tblPartyEMail", "", True, True, True, "tblPartyEMail", "PartyEMailID")>
Public Overridable Function LoadByPartyEMailID(ByVal pPartyEMailID As Integer) As Integer
    Dim l_SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE PartyEMailID = @PartyEMailID"
    Dim l_Command As DbCommand = _DB.GetCommand(l_SQL)

    l_Command.Parameters.Add(_DB.Param("@PartyEMailID", pPartyEMailID))

    LoadByPartyEMailID = Load(l_Command)

    l_Command.Dispose()
    l_Command = Nothing
  End Function

#End Region

#Region "IndexInfoItem Gets"
  ''' <summary>Attempts to get a cPartyEMail object for the IX_tblPartyEMail_PartyID index criteria.</summary>
  ''' <param name="pPartyID">PartyID column populated with the LOOK-FOR value for the index criteria.</param>
  ''' <returns>An object IF found in the collection, Returns Nothing if not found</returns>
  ''' <remarks>Typically, this is a MANY TO ONE load...Many records in this collection for this single criteria.</remarks>
<ComponentModel.Description("Get an object in this collection based on the IX_tblPartyEMail_PartyID index on the PartyID column")>
<ComponentModel.Category("IndexBasedGetBy")>
Public Overridable Function GetByPartyID(ByVal pPartyID As Integer) As cPartyEMail

  ' Many addresses can share one PartyID, so this returns only the first match in collection
  ' order, or Nothing if none is loaded. It searches loaded items only and never queries the
  ' database.
  Return (From x In Me Where x.PartyID = pPartyID).FirstOrDefault

End Function

  ''' <summary>Attempts to get a cPartyEMail object for the PK_tblPartyEMail index criteria.  THE UNIQUE KEY</summary>
  ''' <param name="pPartyEMailID">PartyEMailID column populated with the LOOK-FOR value for the index criteria.</param>
  ''' <returns>An object IF found in the collection, Returns Nothing if not found</returns>
  ''' <remarks>Typically, this is a ONE TO ONE load.  There will be only one found.</remarks>
<ComponentModel.Description("Get an object in this collection based on the PK_tblPartyEMail index on the PartyEMailID column (PRIMARY KEY)")>
<ComponentModel.Category("IndexBasedGetBy")>
Public Overridable Function GetByPartyEMailID(ByVal pPartyEMailID As Integer) As cPartyEMail

  ' PartyEMailID is the primary key, so at most one loaded item can match. Nothing is returned
  ' if it is not in the collection.
  Return (From x In Me Where x.PartyEMailID = pPartyEMailID).FirstOrDefault

End Function

#End Region

#Region "Parent Object Properties"

  <ComponentModel.Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")>
  <ForeignKeyTable("tblPartyEMail", "PartyID", "tblPartyEMail", "PartyID", ParentLink:=True, CascadeSave:=True)>
  <ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False)>
  <ComponentModel.Category("ForeignKeyParent")>
  Public Overridable Property ParentParty() As cParty
      Get
          ' Stays Nothing unless a caller sets it.
          Return _FKP_Party
      End Get
      Set(value As cParty)
          _FKP_Party = value
      End Set
  End Property


#End Region

#Region "Class Destructors"

''' <summary>Cleans up this collection and its items</summary>
''' <param name="disposing">to manage or unmanaged resources</param>
Protected Overrides Sub Dispose(ByVal disposing As Boolean)
  MyBase.Dispose(disposing)

  ' References are cleared after the base cleanup so this collection no longer holds the parent
  ' party or the global.
  _FKP_Party = Nothing

      _GlobalClass = Nothing

End Sub

#End Region

End Class

#End Region
