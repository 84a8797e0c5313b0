Imports System.Web.Services.Protocols
Imports System.Xml
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Exceptions
<Serializable(), FENRIZATableInfo("tblCaseEventMotion", "Stores info regarding particular motions declared in an event.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, HasGlobalPointer:=True, SingleClassName:="cCaseEventMotion", CollectionClassName:="cCaseEventMotions", IsAdminClass:=False, IsSettingsClass:=False), Description("Collection of cCaseEventMotion objects for tblCaseEventMotion Table - Stores info regarding particular motions declared in an event.")> _
Public MustInherit Class cBaseCaseEventMotions
  Inherits FENRIZABaseClassCollection(Of cCaseEventMotion)

  Protected _GlobalClass As cGlobal = Nothing
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' Falls back to the shared globals whenever no per-instance object was stored.
      If Not Me._GlobalClass Is Nothing Then Return Me._GlobalClass Else Return CourtDataLayer.GlobalsShared
    End Get
  End Property

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Only a non-null global that is not the shared instance is kept. Passing the shared one
    ' leaves the field Nothing, so the getter keeps following the shared globals.
    If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then Me._GlobalClass = pGlobal
    ' Same rule for the database: a null or shared database is not assigned to this collection.
    If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then Me._DB_ = pDB
    ' Init runs last in both constructors, after any per-instance database or global has been
    ' assigned.
    Me.Init()
  End Sub

  Public Sub New()
    MyBase.New()
    Me.Init()
  End Sub

#Region "Loading By Indexes"

#Region "Load By PK_tblCaseEventMotion Index"
  '**********************************************************************************************
  ' This method loads the collection by the PK_tblCaseEventMotion Index on the CaseEventMotionID column
  '***********************************************************************************************
  <IndexInfoItem("PK_tblCaseEventMotion", "", True, True, True, "tblCaseEventMotion", "CaseEventMotionID"), _
   Category("IndexBasedLoadBy"), _
   Description("Load a collection based on the PK_tblCaseEventMotion index on the CaseEventMotionID column (PRIMARY KEY)")> _
  Public Overridable Function LoadByCaseEventMotionID(ByVal pCaseEventMotionID As Integer) As Integer
    ' The filter is on the primary key, so at most one row loads. NOLOCK may return uncommitted
    ' data.
    Dim sSql As String = "SELECT " & Me.GetCSVListofDBFields & _
                          " FROM " & Me.GetTableName & " WITH (NOLOCK)" & _
                          " WHERE CaseEventMotionID = @CaseEventMotionID"
    Dim cmd As System.Data.Common.DbCommand = Me._DB.GetCommand(sSql)
    cmd.Parameters.Add(Me._DB.Param("@CaseEventMotionID", pCaseEventMotionID))
    Dim recordsFound As Integer = Me.Load(cmd)
    cmd.Dispose()
    Return recordsFound
  End Function
#End Region '"Load By PK_tblCaseEventMotion Index"

#Region "Load By IX_tblCaseEventMotion_CaseEventID_MotionTypeID_MotionByID_MotionResultID Index"
  '**********************************************************************************************
  ' This method loads the collection by the IX_tblCaseEventMotion_CaseEventID_MotionTypeID_MotionByID_MotionResultID Index on the CaseEventID,MotionTypeID,MotionByID,MotionResultID columns
  '***********************************************************************************************
  <IndexInfoItem("IX_tblCaseEventMotion_CaseEventID_MotionTypeID_MotionByID_MotionResultID", "", False, False, False, "tblCaseEventMotion", "CaseEventID,MotionTypeID,MotionByID,MotionResultID"), _
   Category("IndexBasedLoadBy"), _
   Description("Load a collection based on the IX_tblCaseEventMotion_CaseEventID_MotionTypeID_MotionByID_MotionResultID index on the CaseEventID,MotionTypeID,MotionByID,MotionResultID columns")> _
  Public Overridable Function LoadByCaseEventIDMotionTypeIDMotionByIDMotionResultID(ByVal pCaseEventID As Integer, ByVal pMotionTypeID As Integer, ByVal pMotionByID As Integer, ByVal pMotionResultID As Integer) As Integer
    ' All four values must match exactly; a zero is compared as zero, not treated as "any".
    Dim sSql As String = "SELECT " & Me.GetCSVListofDBFields & _
                          " FROM " & Me.GetTableName & " WITH (NOLOCK)" & _
                          " WHERE CaseEventID = @CaseEventID AND MotionTypeID = @MotionTypeID AND MotionByID = @MotionByID AND MotionResultID = @MotionResultID"
    Dim cmd As System.Data.Common.DbCommand = Me._DB.GetCommand(sSql)
    cmd.Parameters.Add(Me._DB.Param("@CaseEventID", pCaseEventID))
    cmd.Parameters.Add(Me._DB.Param("@MotionTypeID", pMotionTypeID))
    cmd.Parameters.Add(Me._DB.Param("@MotionByID", pMotionByID))
    cmd.Parameters.Add(Me._DB.Param("@MotionResultID", pMotionResultID))
    Dim recordsFound As Integer = Me.Load(cmd)
    cmd.Dispose()
    Return recordsFound
  End Function
#End Region '"Load By IX_tblCaseEventMotion_CaseEventID_MotionTypeID_MotionByID_MotionResultID Index"

#End Region 'Loading By Indexes

#Region "GetBY Functions"

  '**********************************************************************************************' This method returns a specific class object based on the PK_tblCaseEventMotion Index 
  'lookup on the CaseEventMotionID column if found in the collection, otherwise it returns nothing 
  '***********************************************************************************************
  <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the PK_tblCaseEventMotion index on the CaseEventMotionID column (PRIMARY KEY)")> _
  Public Overridable Function GetByCaseEventMotionID(ByVal pCaseEventMotionID As Integer) As cCaseEventMotion
    Return Me.GetItemByFieldValue("CaseEventMotionID", pCaseEventMotionID)
  End Function

  '**********************************************************************************************' This method returns a specific class object based on the IX_tblCaseEventMotion_CaseEventID_MotionTypeID_MotionByID_MotionResultID Index 
  'lookup on the CaseEventID,MotionTypeID,MotionByID,MotionResultID columns if found in the collection, otherwise it returns nothing 
  '***********************************************************************************************
  <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the IX_tblCaseEventMotion_CaseEventID_MotionTypeID_MotionByID_MotionResultID index on the CaseEventID,MotionTypeID,MotionByID,MotionResultID columns")> _
  Public Overridable Function GetByCaseEventIDMotionTypeIDMotionByIDMotionResultID(ByVal pCaseEventID As Integer, ByVal pMotionTypeID As Integer, ByVal pMotionByID As Integer, ByVal pMotionResultID As Integer) As cCaseEventMotion
    ' With fewer than 25 items, a linear scan returns the first match in collection order. At 25
    ' or more, the lookup goes to GetItemByFieldsValues instead.
    If Me.Count() < 25 Then ' use brute force otherwises
      For Each oItem As cCaseEventMotion In Me
        If oItem.CaseEventID = pCaseEventID AndAlso oItem.MotionTypeID = pMotionTypeID AndAlso oItem.MotionByID = pMotionByID AndAlso oItem.MotionResultID = pMotionResultID Then Return oItem
      Next
    Else
      ' Field names and values are paired by position, so the two arrays must stay in the same
      ' order.
      Return Me.GetItemByFieldsValues(New String() {"CaseEventID", "MotionTypeID", "MotionByID", "MotionResultID"}, New Object() {pCaseEventID, pMotionTypeID, pMotionByID, pMotionResultID})
    End If
    ' Reached only when the scan finds no match.
    Return Nothing
  End Function

#End Region 'GetBY Functions


#Region " Child Class Methods "

  ''' <summary>
  ''' Returns a Single cCaseEvent Item from tblCaseEvent (Links events to cases and stores other case event information such as hearings.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
  ''' </summary>
  ''' <remarks></remarks>

  Protected _FKP_CaseEvent As cCaseEvent = Nothing
#Disable Warning BC42301 ' XML comment block is not well-formed
  ''' <summary>
  ''' Returns a Single cCaseEvent Item from tblCaseEvent (Links events to cases and stores other case event information such as hearings.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
  ''' </summary>
  ''' <remarks></remarks>
  <ForeignKeyTable("tblCaseEventMotion", "CaseEventID", "tblCaseEventMotion", "CaseEventID", ParentLink:=True, CascadeSave:=True), Category("ForeignKeyParent"), _
   Description("Returns a Single cCaseEvent Item from tblCaseEvent (Links events to cases and stores other case event information such as hearings.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), Browsable(False), ListBindable(False), Bindable(False)> _
  Public Overridable Property ParentCaseEvent() As cCaseEvent
#Enable Warning BC42301 ' XML comment block is not well-formed
    Get
      ' Nothing unless this collection was loaded as a child of a case event or the property was
      ' set directly.
      Return Me._FKP_CaseEvent
    End Get
    Set(ByVal value As cCaseEvent)
      Me._FKP_CaseEvent = value
    End Set
  End Property

#End Region 'Child Class Methods

#Region " ShallowCopy / Single Class and Collection "

  ''' <summary>
  ''' Extends built-in Dispose method that releases unmanaged resources used by
  ''' this object and optionally releases the managed resources.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)

    ' Clearing these after base disposal means a disposed collection no longer keeps the parent
    ' case event or global object reachable.
    Me._FKP_CaseEvent = Nothing


    Me._GlobalClass = Nothing

  End Sub
#End Region 'ShallowCopy

End Class
