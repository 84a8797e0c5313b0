Imports System.ComponentModel, System.Reflection
Imports Microsoft.VisualBasic.CallType
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


''' <summary>
''' Base collection of cCaseChargeRecommendation rows. It loads them by primary key and finds them
''' in memory. The parent charge is only held here and is never loaded by this class.
''' </summary>
<Serializable(), _
  FENRIZATableInfo("tblCaseChargeRecommendation", "(tblCaseChargeRecommendation table has no MS_Description Extended Property)", _
              FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.Collection, _
              ExcludeAudit:=False, ExcludeModify:=False, _
              SingleClassName:="cCaseChargeRecommendation", _
              CollectionClassName:="cCaseChargeRecommendations", _
              HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
  Description("Collection of cCaseChargeRecommendation objects for tblCaseChargeRecommendation Table - (tblCaseChargeRecommendation table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseCaseChargeRecommendations
  Inherits FENRIZABaseClassCollection(Of cCaseChargeRecommendation)

  ''' <summary>
  ''' Local GlobalClass Property for each class
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  ReadOnly Property GlobalClass() As cGlobal
    Get
      ' A context passed to the constructor wins. Otherwise, or after Dispose, the shared global
      ' context is used.
      If _GlobalClass IsNot Nothing Then Return _GlobalClass
      Return GlobalsShared
    End Get
  End Property

#Region "Constructors"

  Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
    MyBase.New(pDB)
    ' The shared context is never stored locally, so GlobalClass keeps following GlobalsShared
    ' when no separate context is given.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
    If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB 'store DB for a single object only if it is something other then the Assume Global Shared DB.
    Init()
  End Sub

  ''' <summary>
  ''' Sets neither a database nor a context, so GlobalClass returns the shared context.
  ''' </summary>
  Public Sub New()
    Init()
  End Sub

#End Region

#Region "Field Based Loading - Get Objects"

  ''' <summary>
  ''' Load a collection based on the PK_tblChargeRecommendation index on the CaseChargeRecommendationID column (PRIMARY KEY)
  ''' </summary>
  ''' <param name="pCaseChargeRecommendationID">Integer value to filter the column charge recommendation id equal to this value.</param>
  ''' <returns>Number of rows returned.</returns>
  <Description("Load a collection based on the PK_tblChargeRecommendation index on the CaseChargeRecommendationID column (PRIMARY KEY)"), Category("IndexBasedLoadBy"), IndexInfoItem("PK_tblChargeRecommendation", "", True, True, True, "tblCaseChargeRecommendation", "CaseChargeRecommendationID")> _
  Public Overridable Function LoadByCaseChargeRecommendationID(ByVal pCaseChargeRecommendationID As Integer) As Integer
    ' NOLOCK lets this read see uncommitted rows from other transactions. The key is passed as a
    ' parameter, not joined into the SQL.
    Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" _
             & " WHERE CaseChargeRecommendationID = @CaseChargeRecommendationID"
    Using Cmd As Common.DbCommand = _DB.GetCommand(SQL)
      Cmd.Parameters.Add(_DB.Param("@CaseChargeRecommendationID", pCaseChargeRecommendationID))
      ' Returns the number of rows loaded. Since the key is the primary key, this is 0 or 1.
      Dim Ret As Integer = Load(Cmd)
      Return Ret
    End Using
  End Function

  ''' <summary>
  ''' Get an object in this collection based on the PK_tblChargeRecommendation index on the CaseChargeRecommendationID column (PRIMARY KEY)
  ''' </summary>
  ''' <param name="pCaseChargeRecommendationID">Integer value to filter the column charge recommendation id equal to this value.</param>
  ''' <returns>A single cCaseChargeRecommendation from this collection or nothing if one doesn't exist.</returns>
  <Description("Get an object in this collection based on the PK_tblChargeRecommendation index on the CaseChargeRecommendationID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseChargeRecommendationID(ByVal pCaseChargeRecommendationID As Integer) As cCaseChargeRecommendation
    ' Searches only the items already in the collection and never queries the database. Returns
    ' Nothing when no item matches.
    Return (From CaseChargeRecommendationItem In Me Where CaseChargeRecommendationItem.CaseChargeRecommendationID = pCaseChargeRecommendationID).FirstOrDefault
  End Function

#End Region

#Region "Foreign Key based GET Methods - Child collection/Object based on Parent column lookup (_FKP_): cCaseCharge"
  ''' <summary>
  ''' Returns a Single cCaseCharge Item from tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
  ''' </summary>
  <Description("Returns a Single cCaseCharge Item from tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
    ForeignKeyTable("tblCaseChargeRecommendation", "CaseChargeID", "tblCaseChargeRecommendation", "CaseChargeID", ParentLink:=True, CascadeSave:=True), _
    Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> _
  Public Overridable Property ParentCaseCharge() As cCaseCharge
    Get
      ' Stays Nothing unless a caller has set it.
      Return _FKP_CaseCharge
    End Get
    Set(ByVal value As cCaseCharge)
      _FKP_CaseCharge = value
    End Set
  End Property
  Protected _FKP_CaseCharge As cCaseCharge = Nothing
#End Region


  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    ' Clears these references after the base disposal.
    _FKP_CaseCharge = Nothing
    _GlobalClass = Nothing
  End Sub
End Class
