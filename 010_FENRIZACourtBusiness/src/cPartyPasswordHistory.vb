' Represents one row of tblPartyPasswordHistory on top of the inherited base row class, which
' holds the database handle and the Load routine. LoadByPartyID builds a parameterized query for
' that party's row and hands the command to Load.
Imports FENRIZA.SharedRemoting
Imports System.ComponentModel


<Description("(tblPartyPasswordHistory table has no MS_Description Extended Property) - Individual Row Class for the tblPartyPasswordHistory Table")> _
Public Class cPartyPasswordHistory
   Inherits cBasePartyPasswordHistory

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
    MyBase.New()
  End Sub

  Public Sub LoadByPartyID(ByVal partyID As Integer)
    Try
      Dim strSQL As String
      strSQL = "SELECT TOP 1 * " & _
               "FROM tblPartyPasswordHistory WITH (NOLOCK) " & _
               "WHERE PartyID = @PartyID"

      Dim _Command As Common.DbCommand = _DB.GetCommand(strSQL)
      Try
        _Command.Parameters.Add(_DB.Param("@PartyID", partyID))
        ' The command is released in Finally whether Load succeeds or throws, and the outer Catch
        ' rethrows the exception unchanged.
        Me.Load(_Command)
      Finally
        _Command.Dispose()
      End Try
    Catch ex As Exception
      Throw
    End Try
  End Sub

End Class
