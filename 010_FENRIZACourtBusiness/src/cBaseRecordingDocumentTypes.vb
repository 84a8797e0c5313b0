Imports System.ComponentModel
Imports System.Data.Common
Imports System.Data.SqlClient
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

<Serializable(), _
 FENRIZATableInfo("tblRecordingDocumentType", "Stored recording document type and related party mapping information.", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cRecordingDocumentType", CollectionClassName:="cRecordingDocumentTypes", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
 Description("Collection of cRecordingDocumentType objects for tblRecordingDocumentType Table - Stored recording document type and related party mapping information.")> _
Public MustInherit Class cBaseRecordingDocumentTypes
  Inherits FENRIZABaseClassCollection(Of cRecordingDocumentType)

#Region " Standard Property Definitions"

  ''' <summary>
  ''' reference to Global shared class property
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' reference to Global shared class property
  ''' </summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' With no private settings object, the shared global is returned, so callers always get a
      ' non-null value as long as GlobalsShared is set.
      If _GlobalClass Is Nothing Then
        Return GlobalsShared
      Else
        Return _GlobalClass
      End If
    End Get
  End Property

#End Region

#Region " Standard Sub New(...)"

  ''' <summary>
  ''' Standard Class Constructor
  ''' </summary>
  ''' <param name="pDB">Database object for this collection</param>
  ''' <param name="pGlobal">Might be a child class to the standard Global object</param>
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    If Not pGlobal Is Nothing Then
      ' The shared global is never stored here, so GlobalClass reads it live through the
      ' fallback.
      If pGlobal IsNot GlobalsShared Then
        _GlobalClass = pGlobal
      End If
    End If
    ' A private database is kept only when one is given and it differs from the shared one.
    If Not pDB Is DataBaseShared Then
      If Not pDB Is Nothing Then
        _DB_ = pDB
      End If
    End If
    ' Init runs after both references are set, so it sees the caller's settings and database.
    Init()
  End Sub

  ''' <summary>
  ''' Standard Class Constructor
  ''' </summary>
  Public Sub New()
    MyBase.New()
    Init()
  End Sub

#End Region

#Region " Standard Sub LoadBy... Routines for Indexes"

  ''' <summary>
  ''' Load a collection based on the PK_tblRecordingDocumentType index on the RecordingDocumentTypeID column (PRIMARY KEY)
  ''' </summary>
  ''' <param name="pRecordingDocumentTypeID">RecordingDocumentTypeID field</param>
  ''' <remarks>0 - no error, some other value is an error, see _StrLastError for an error description</remarks>
  <Description("Load a collection based on the PK_tblRecordingDocumentType index on the RecordingDocumentTypeID column (PRIMARY KEY)"), _
   Category("IndexBasedLoadBy"), _
   IndexInfoItem("PK_tblRecordingDocumentType", "", True, True, True, "tblRecordingDocumentType", "RecordingDocumentTypeID")> _
    Public Overridable Function LoadByRecordingDocumentTypeID(ByVal pRecordingDocumentTypeID As Integer) As Integer
    ' NOLOCK reads without shared locks, so rows from uncommitted transactions can be loaded.
    Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE RecordingDocumentTypeID = @RecordingDocumentTypeID"
    Dim cm As DbCommand = _DB.GetCommand(strSQL)
    cm.Parameters.Add(_DB.Param("@RecordingDocumentTypeID", pRecordingDocumentTypeID))
    ' Returns 0 on success and any other value on error, with the text in _StrLastError.
    LoadByRecordingDocumentTypeID = Load(cm)
    cm.Dispose()
  End Function

#End Region

#Region " Standard Sub GetBy...(...) Routines for Indexes"

  ''' <summary>
  ''' Get an object in this collection based on the PK_tblRecordingDocumentType index on the RecordingDocumentTypeID column (PRIMARY KEY)
  ''' </summary>
  ''' <param name="pRecordingDocumentTypeID">RecordingDocumentTypeID field</param>
  <Description("Get an object in this collection based on the PK_tblRecordingDocumentType index on the RecordingDocumentTypeID column (PRIMARY KEY)"), _
      Category("IndexBasedGetBy")> _
  Public Overridable Function GetByRecordingDocumentTypeID(ByVal pRecordingDocumentTypeID As Integer) As cRecordingDocumentType
    ' Only searches items already loaded, and returns Nothing when no item has this ID. If two
    ' items share it, the first is returned.
    Return (From pObj In Me _
            Where pObj.RecordingDocumentTypeID = pRecordingDocumentTypeID _
            ).FirstOrDefault()
  End Function

#End Region

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    ' After disposal, GlobalClass falls back to the shared global.
    _GlobalClass = Nothing
  End Sub

End Class
