''' <summary>
''' Collection of cPartyPasswordHistory rows whose constructors only forward to the inherited
''' collection base, the parameterized one passing the database handle and global object through
''' unchanged.
''' </summary>
<System.ComponentModel.Description("(tblPartyPasswordHistory table has no MS_Description Extended Property) - Collection of cPartyPasswordHistory objects for tblPartyPasswordHistory Table")> _
Public Class cPartyPasswordHistorys
  Inherits cBasePartyPasswordHistorys

  Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal as cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
    MyBase.New()
  End Sub

End Class
