' Collection class for tblTaskTypeDocketCode rows that adds two single-column loaders to
' cBaseTaskTypeDocketCodes. Each loader builds a SELECT of the class's field list from its table
' name, runs it through the collection's Load, disposes the command and returns the count that
' Load reports.
Imports System.ComponentModel

<Description("(tblTaskTypeDocketCode table has no MS_Description Extended Property) - Collection of cTaskTypeDocketCode objects for tblTaskTypeDocketCode Table")> _
Public Class cTaskTypeDocketCodes
  Inherits cBaseTaskTypeDocketCodes

  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
    MyBase.New()

  End Sub

  ''' <summary>
  ''' Filters on TaskTypeID alone, so one call can bring back several rows; the value travels as a
  ''' command parameter instead of being concatenated into the SQL text.
  ''' </summary>
  Public Function LoadByTaskTypeID(ByVal taskTypeID As Integer) As Integer
    Dim sSql As String = "SELECT " & Me.GetCSVListofDBFields & _
                          " FROM " & Me.GetTableName & " WITH (NOLOCK)" & _
                          " WHERE TaskTypeID = @TaskTypeID"
    Dim cmd As System.Data.Common.DbCommand = Me._DB.GetCommand(sSql)
    cmd.Parameters.Add(Me._DB.Param("@TaskTypeID", taskTypeID))
    Dim recordsFound As Integer = Me.Load(cmd)
    cmd.Dispose()
    Return recordsFound
  End Function

  ''' <summary>
  ''' Same pattern as LoadByTaskTypeID, keyed on DocketCodeID instead.
  ''' </summary>
  Public Function LoadByDocketCodeID(ByVal docketCodeID As Integer) As Integer
    Dim sSql As String = "SELECT " & Me.GetCSVListofDBFields & _
                          " FROM " & Me.GetTableName & " WITH (NOLOCK)" & _
                          " WHERE DocketCodeID = @DocketCodeID"
    Dim cmd As System.Data.Common.DbCommand = Me._DB.GetCommand(sSql)
    cmd.Parameters.Add(Me._DB.Param("@DocketCodeID", docketCodeID))
    Dim recordsFound As Integer = Me.Load(cmd)
    cmd.Dispose()
    Return recordsFound
  End Function

End Class
