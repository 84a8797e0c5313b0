Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
<Serializable()> _
<FENRIZATableInfo("tblCitationImport", "Citations being imported are tracked in this table", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCitationImport", CollectionClassName:="cCitationImports", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cCitationImport objects for tblCitationImport Table - Citations being imported are tracked in this table")> _
Public MustInherit Class cBaseCitationImports
  Inherits FENRIZABaseClassCollection(Of cCitationImport)

#Region "Constructor"

  ''' <summary>
  ''' Set only by the parameterized constructor, and only when it is given a global object other
  ''' than GlobalsShared; while it stays Nothing, GlobalClass falls back to GlobalsShared.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' A Nothing field means "use the shared global", so callers always get GlobalsShared unless
      ' a distinct instance was supplied.
      If _GlobalClass Is Nothing Then
        Return GlobalsShared
      Else
        Return _GlobalClass
      End If
    End Get
  End Property

  Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' A supplied global that is GlobalsShared itself is not stored, so the field stays Nothing and
    ' GlobalClass still resolves to the shared instance.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
      _GlobalClass = pGlobal
    End If
    ' The database is stored in _DB_ only when it is a non-Nothing instance other than
    ' DataBaseShared; Init runs after both assignments.
    If pDB IsNot DataBaseShared AndAlso Not pDB Is Nothing Then
      _DB_ = pDB
    End If
    Init()
  End Sub

  ''' <summary>
  ''' The field is left Nothing here, so GlobalClass returns GlobalsShared.
  ''' </summary>
  Sub New()
    MyBase.New()
    Init()
  End Sub


#End Region


  <Category("IndexBasedLoadBy")> _
  <Description("Load a collection based on the IDX_tblCitationImport_CitationNumber index on the CitationNumber column")> _
  <IndexInfoItem("IDX_tblCitationImport_CitationNumber", "", False, False, False, "tblCitationImport", "CitationNumber")> _
  Public Overridable Function LoadByCitationNumber(ByVal pCitationNumber As String) As Integer
    ' The column list and table name come from the base class, and the citation number is bound as
    ' a parameter rather than concatenated; the SQL Server NOLOCK hint reads without shared locks.
    Dim sSQL As String = _
      "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & _
      "WHERE CitationNumber = @CitationNumber"
    Dim oCMD As DbCommand = _DB.GetCommand(sSQL)
    oCMD.Parameters.Add(_DB.Param("@CitationNumber", pCitationNumber))
    ' The function returns whatever Load returns for this command, and the command is disposed
    ' afterwards.
    LoadByCitationNumber = Load(oCMD)
    oCMD.Dispose()
  End Function


  <Category("IndexBasedLoadBy")> _
  <Description("Load a collection based on the PK_tblCitationImport index on the CitationImportID column (PRIMARY KEY)")> _
  <IndexInfoItem("PK_tblCitationImport", "", True, True, True, "tblCitationImport", "CitationImportID")> _
  Public Overridable Function LoadByCitationImportID(ByVal pCitationImportID As Integer) As Integer
    ' Same pattern as LoadByCitationNumber, keyed on the primary key column.
    Dim sSQL As String = _
      "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & _
      "WHERE CitationImportID = @CitationImportID"
    Dim oCMD As DbCommand = _DB.GetCommand(sSQL)
    oCMD.Parameters.Add(_DB.Param("@CitationImportID", pCitationImportID))
    LoadByCitationImportID = Load(oCMD)
    oCMD.Dispose()
  End Function


  <Category("IndexBasedGetBy")> _
  <Description("Get an object in this collection based on the IDX_tblCitationImport_CitationNumber index on the CitationNumber column")> _
  Public Overridable Function GetByCitationNumber(ByVal pCitationNumber As String) As cCitationImport
    ' Searches only items already loaded into this collection and issues no query; it returns
    ' Nothing when none matches, and the first in collection order when several share the number.
    Return (From x In Me Where x.CitationNumber = pCitationNumber).FirstOrDefault
  End Function


  <Category("IndexBasedGetBy")> _
  <Description("Get an object in this collection based on the PK_tblCitationImport index on the CitationImportID column (PRIMARY KEY)")> _
  Public Overridable Function GetByCitationImportID(ByVal pCitationImportID As Integer) As cCitationImport
    ' In-memory lookup like GetByCitationNumber; it returns Nothing if the ID has not been loaded.
    Return (From x In Me Where x.CitationImportID = pCitationImportID).FirstOrDefault
  End Function


  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' After the base disposes, the field is cleared, so any later GlobalClass call returns
    ' GlobalsShared.
    MyBase.Dispose(disposing)
        _GlobalClass = Nothing
  End Sub

End Class
