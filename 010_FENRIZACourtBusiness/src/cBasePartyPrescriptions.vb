' Base collection of cPartyPrescription items for tblPartyPrescription. It loads rows by primary
' key, finds already loaded items in memory, and can hold the parent cParty when it is loaded as a
' child. Its global object and database fall back to the shared CourtDataLayer instances unless
' the constructor supplies different ones.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable, FENRIZATableInfo("tblPartyPrescription", "(tblPartyPrescription table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.Collection, SingleClassName:="cPartyPrescription", CollectionClassName:="cPartyPrescriptions", HasGlobalPointer:=True)> _
<Description("Collection of cPartyPrescription objects for tblPartyPrescription Table - (tblPartyPrescription table has no MS_Description Extended Property)")> _
Public MustInherit Class cBasePartyPrescriptions
  Inherits FENRIZABaseClassCollection(Of cPartyPrescription)

  'Shouldn't need to overload this as it inherits the Global pointer from the memory
  Protected _GlobalClass As cGlobal = Nothing
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' Returns the global stored for this instance if there is one, otherwise the shared one.
      If _GlobalClass IsNot Nothing Then
        Return _GlobalClass
      Else
        Return CourtDataLayer.GlobalsShared
      End If
    End Get
  End Property

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Only a cGlobal other than the shared one is stored; passing the shared instance or Nothing
    ' leaves _GlobalClass as Nothing, so the getter returns the shared instance.
    If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
    ' The database follows the same rule: _DB_ is set only for a connection other than the shared
    ' one.
    If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
    Init()
  End Sub

  ''' <summary>
  ''' This constructor stores no global of its own, so GlobalClass returns the shared instance.
  ''' </summary>
  Public Sub New()
    Init()
  End Sub

  <IndexInfoItem("PK_tblPartyPrescription", "", True, True, True, "tblPartyPrescription", "PartyPrescriptionID")> _
  <Description("Load a collection based on the PK_tblPartyPrescription index on the PartyPrescriptionID column (PRIMARY KEY)")> _
  <Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByPartyPrescriptionID(ByVal pPartyPrescriptionID As Integer) As Integer
    Dim mSQL As String
    ' NOLOCK lets the read skip shared locks, so it can see rows from transactions that are not
    ' yet committed. The ID is bound as a parameter rather than concatenated.
    mSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE PartyPrescriptionID = @PartyPrescriptionID"
    Dim mCMD As System.Data.Common.DbCommand = _DB.GetCommand(mSQL)
    mCMD.Parameters.Add(_DB.Param("@PartyPrescriptionID", pPartyPrescriptionID))
    ' The function returns whatever Load returns, and the command is disposed only after Load has
    ' used it.
    LoadByPartyPrescriptionID = Load(mCMD)
    mCMD.Dispose()
  End Function

  <Description("Get an object in this collection based on the PK_tblPartyPrescription index on the PartyPrescriptionID column (PRIMARY KEY)")> _
  <Category("IndexBasedGetBy")> _
  Public Overridable Function GetByPartyPrescriptionID(ByVal pPartyPrescriptionID As Integer) As cPartyPrescription
    ' Searches only items already in the collection, without touching the database, and returns
    ' Nothing when no item matches, so a Load method must run first.
    Return (From mItem As cPartyPrescription In Me Where mItem.PartyPrescriptionID = pPartyPrescriptionID).FirstOrDefault
  End Function
  Protected _FKP_Party As cParty = Nothing
  <Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <Category("ForeignKeyParent")> _
  <ForeignKeyTable("tblPartyPrescription", "PartyID", "tblPartyPrescription", "PartyID", ParentLink:=True, CascadeSave:=True), Bindable(False), ListBindable(False), Browsable(False)> _
  Public Overridable Property ParentParty() As cParty
    Get
      Return _FKP_Party
    End Get
    Set(ByVal value As cParty)
      ' The setter only stores the reference, so ParentParty stays Nothing unless a caller assigns
      ' it.
      _FKP_Party = value
    End Set
  End Property

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    _FKP_Party = Nothing
    _GlobalClass = Nothing
  End Sub

End Class
