Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
''' <summary>
''' Collection of cAutoAlertField objects for tblAutoAlertField Table - Contains information related to auto generating alerts.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblAutoAlertField", "Contains information related to auto generating alerts.", FENRIZATableInfo.eClassType.BusinessClass, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAutoAlertField", CollectionClassName:="cAutoAlertFields", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Description("Collection of cAutoAlertField objects for tblAutoAlertField Table - Contains information related to auto generating alerts.")> _
Partial Public MustInherit Class cBaseAutoAlertFields
  Inherits FENRIZABaseClassCollection(Of cAutoAlertField)

#Region "Public Properties"

  ''' <summary>
  ''' Pointer to global namespace variable
  ''' </summary>
  ''' <value>cGlobal object</value>
  ''' <returns>_GlobalClass if set, otherwise global instance by default</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' With no global stored, this falls back to GlobalsShared.
      If _GlobalClass IsNot Nothing Then Return _GlobalClass
      Return GlobalsShared
    End Get
  End Property

#End Region

  Protected _GlobalClass As cGlobal = Nothing

#Region "Constructors"

  ''' <summary>
  ''' A particular constructor
  ''' </summary>
  ''' <param name="pDB">the database object</param>
  ''' <param name="pGlobal">the global class object</param>
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    'this can also be dynamicly determined so that a DB can handle
    'load and other audit/bookkeeping activities
    '
    If pGlobal IsNot Nothing Then
      ' The shared instance is not stored. _GlobalClass stays Nothing, and GlobalClass still
      ' resolves to GlobalsShared through the fallback.
      If Not pGlobal Is GlobalsShared Then
        _GlobalClass = pGlobal
      End If
    End If

    'to use a connection or data base besides the shared default one, you must do something like this to ADD it to the 
    'list of shared databases, otherwise you will air out on lazy loading, using it in filters etc ...
    If pDB IsNot DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB

    ' Init runs last, after the global and database fields are settled, and runs in both
    ' constructors.
    Init()
  End Sub

  ''' <summary>
  ''' default constructor
  ''' </summary>
  ''' <remarks>does not do a DB load unless needed by LoadBy(id)()</remarks>
  Public Sub New()
    MyBase.New()
    'this can also be dynamicly determined so that a DB can handle
    'load and other audit/bookkeeping activities
    '
    Init()
  End Sub

#End Region

#Region "ID Loads"


  ''' <summary>
  ''' Load a collection based on the IX_tblAutoAlertField_FieldTableName_FieldName index on the FieldTableName,FieldName column(s)
  ''' </summary>
  ''' <param name="pFieldTableName">FieldTableName value</param>
  ''' <param name="pFieldName">FieldName value</param>
  ''' <returns>integer value not generally used (number of objects loaded)</returns>
  ''' <remarks></remarks>
  <IndexInfoItem("IX_tblAutoAlertField_FieldTableName_FieldName", "", False, False, False, "tblAutoAlertField", "FieldTableName,FieldName")> _
  <Description("Load a collection based on the IX_tblAutoAlertField_FieldTableName_FieldName index on the FieldTableName,FieldName columns")> _
  <Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByFieldTableNameFieldName(ByVal pFieldTableName As String, ByVal pFieldName As String) As Integer
    ' The SQL text is built only from the field list and table name; caller values go in only as
    ' parameters. NOLOCK reads may return uncommitted rows. Matching is plain equality on both
    ' columns under the column collation, so a stored comma list such as "A,B" is not found by "A"
    ' here.
    Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE FieldTableName = @FieldTableName AND FieldName = @FieldName"
    Dim loCMD As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
    loCMD.Parameters.Add(_DB.Param("@FieldTableName", pFieldTableName))
    loCMD.Parameters.Add(_DB.Param("@FieldName", pFieldName))
    ' Returns the number of objects loaded.
    LoadByFieldTableNameFieldName = Load(loCMD)
    loCMD.Dispose()
  End Function

  ''' <summary>
  ''' Load a collection based on the PK_tblAutoAlertField index on the AutoAlertFieldID column(s) (PRIMARY KEY)
  ''' </summary>
  ''' <param name="pAutoAlertFieldID">AutoAlertFieldID value</param>
  ''' <returns>integer value not generally used (number of objects loaded)</returns>
  ''' <remarks></remarks>
  <IndexInfoItem("PK_tblAutoAlertField", "", True, True, True, "tblAutoAlertField", "AutoAlertFieldID")> _
  <Description("Load a collection based on the PK_tblAutoAlertField index on the AutoAlertFieldID column (PRIMARY KEY)")> _
  <Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByAutoAlertFieldID(ByVal pAutoAlertFieldID As Integer) As Integer
    ' This is the primary key, so at most one row loads.
    Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE AutoAlertFieldID = @AutoAlertFieldID"
    Dim loCMD As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
    loCMD.Parameters.Add(_DB.Param("@AutoAlertFieldID", pAutoAlertFieldID))
    LoadByAutoAlertFieldID = Load(loCMD)
    loCMD.Dispose()
  End Function


  ''' <summary>
  ''' Get an object in this collection based on the IX_tblAutoAlertField_FieldTableName_FieldName index on the FieldTableName,FieldName column(s)
  ''' </summary>
  ''' <param name="pFieldTableName">FieldTableName value</param>
  ''' <param name="pFieldName">FieldName value</param>
  ''' <returns>cAutoAlertField object if found, otherwise a null (nothing in vb.net) object</returns>
  ''' <remarks></remarks>
  <Description("Get an object in this collection based on the IX_tblAutoAlertField_FieldTableName_FieldName index on the FieldTableName,FieldName columns")> _
  <Category("IndexBasedGetBy")> _
  Public Overridable Function GetByFieldTableNameFieldName(ByVal pFieldTableName As String, ByVal pFieldName As String) As cAutoAlertField
    ' This searches only objects already in the collection and never queries the database. The
    ' compare ignores case and returns the first match or Nothing. A comma-list FieldName is
    ' compared whole, not split.
    Return (From x In Me Where String.Compare(x.FieldTableName, pFieldTableName, True) = 0 AndAlso String.Compare(x.FieldName, pFieldName, True) = 0).FirstOrDefault
  End Function

  ''' <summary>
  ''' Get an object in this collection based on the PK_tblAutoAlertField index on the AutoAlertFieldID column(s) (PRIMARY KEY)
  ''' </summary>
  ''' <param name="pAutoAlertFieldID">AutoAlertFieldID value</param>
  ''' <returns>cAutoAlertField object if found, otherwise a null (nothing in vb.net) object</returns>
  ''' <remarks></remarks>
  <Description("Get an object in this collection based on the PK_tblAutoAlertField index on the AutoAlertFieldID column (PRIMARY KEY)")> _
  <Category("IndexBasedGetBy")> _
  Public Overridable Function GetByAutoAlertFieldID(ByVal pAutoAlertFieldID As Integer) As cAutoAlertField
    ' This only looks in memory and returns Nothing when the ID has not been loaded.
    Return (From x In Me Where x.AutoAlertFieldID = pAutoAlertFieldID).FirstOrDefault
  End Function


#End Region

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    ' The base is disposed first, then the pointer is dropped; after this GlobalClass returns
    ' GlobalsShared.
    _GlobalClass = Nothing
  End Sub

#Region "Added/Modified code here (code here will not be changed in code regeneration)"

#End Region

#Region " and support code Here"

#End Region

End Class
