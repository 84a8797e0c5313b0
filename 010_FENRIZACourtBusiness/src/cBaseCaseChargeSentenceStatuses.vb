Imports FENRIZA.Core
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.DatabaseSchema

''' <summary>
''' Collection of cCaseChargeSentenceStatus objects for tblCaseChargeSentenceStatus Table - stores info about casecharge sentence statuses
''' </summary> 
<System.ComponentModel.Description("Collection of cCaseChargeSentenceStatus objects for tblCaseChargeSentenceStatus Table - stores info about casecharge sentence statuses")>
<Serializable()>
<FENRIZATableInfo("tblCaseChargeSentenceStatus", _
                "stores info about casecharge sentence statuses", _
                FENRIZATableInfo.eClassType.Table, _
                FENRIZATableInfo.eCollectionOrItem.Collection _
             , ExcludeAudit:=False _
             , ExcludeModify:=False _
             , SingleClassName:="cCaseChargeSentenceStatus" _
             , CollectionClassName:="cCaseChargeSentenceStatuses" _
             , HasGlobalPointer:=True _
             , IsAdminClass:=False _
             , IsSettingsClass:=False _
             )> _
Public MustInherit Class cBaseCaseChargeSentenceStatuses
    Inherits FENRIZABaseClassCollection(Of cCaseChargeSentenceStatus)

#Region " Common Business Class stuff "    ' Everything between this line and the next comment are standard for all classes

#Region " FENRIZA GLOBAL CLASS ENHANCEMENTS for each TABLE DATA CLASS "
    ' Add the code in the special region to each generated class!

    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then Return _GlobalClass Else Return CourtDataLayer.GlobalsShared
        End Get
    End Property

#End Region ' FENRIZA GLOBAL CLASS ENHANCEMENTS for each TABLE DATA CLASS

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        If Not (pGlobal Is Nothing) AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        If ((pDB Is CourtDataLayer.DataBaseShared) = False) AndAlso Not pDB Is Nothing Then
            Me._DB_ = pDB ' override the public Database Object from the base class!
        End If
        Init()
    End Sub

    Public Sub New()
        Init()
    End Sub

#End Region ' Common Business Class Stuff

#Region " LoadBy IX_ Functions - Auto Generated "   ' Automatically Generated - Do Not Edit!

    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseChargeSentenceStatus_CaseChargeID", "", False, False, False, "tblCaseChargeSentenceStatus", "CaseChargeID")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblCaseChargeSentenceStatus_CaseChargeID index on the CaseChargeID column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseChargeID(ByVal pCaseChargeID As Integer) As Integer ' Load the Collection by Index : IX_tblCaseChargeSentenceStatus_CaseChargeID  for LoadByCaseChargeID(CaseChargeID As Integer)
        Dim loc_sql As String = "SELECT " & Me.GetCSVListofDBFields & " " & _
                                "FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
                                "WHERE CaseChargeID = @CaseChargeID"
        Dim loc_cmd As System.Data.Common.DbCommand = _DB.GetCommand(loc_sql)
        loc_cmd.Parameters.Add(_DB.Param("@CaseChargeID", pCaseChargeID))
        LoadByCaseChargeID = Load(loc_cmd)
        loc_cmd.Dispose()
    End Function

    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseChargeSentenceStatus_CaseChargeRecommendationID", "", False, False, False, "tblCaseChargeSentenceStatus", "CaseChargeRecommendationID")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblCaseChargeSentenceStatus_CaseChargeRecommendationID index on the CaseChargeRecommendationID column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseChargeRecommendationID(ByVal pCaseChargeRecommendationID As Integer) As Integer ' Load the Collection by Index : IX_tblCaseChargeSentenceStatus_CaseChargeRecommendationID  for LoadByCaseChargeRecommendationID(CaseChargeRecommendationID As Integer)
        Dim loc_sql As String = "SELECT " & Me.GetCSVListofDBFields & " " & _
                                "FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
                                "WHERE CaseChargeRecommendationID = @CaseChargeRecommendationID"
        Dim loc_cmd As System.Data.Common.DbCommand = _DB.GetCommand(loc_sql)
        loc_cmd.Parameters.Add(_DB.Param("@CaseChargeRecommendationID", pCaseChargeRecommendationID))
        LoadByCaseChargeRecommendationID = Load(loc_cmd)
        loc_cmd.Dispose()
    End Function

    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCaseChargeSentenceStatus", "", True, True, True, "tblCaseChargeSentenceStatus", "CaseChargeSentenceStatusID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblCaseChargeSentenceStatus index on the CaseChargeSentenceStatusID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseChargeSentenceStatusID(ByVal pCaseChargeSentenceStatusID As Integer) As Integer ' Load the Collection by Index : PK_tblCaseChargeSentenceStatus  for LoadByCaseChargeSentenceStatusID(CaseChargeSentenceStatusID As Integer)
        Dim loc_sql As String = "SELECT " & Me.GetCSVListofDBFields & " " & _
                                "FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
                                "WHERE CaseChargeSentenceStatusID = @CaseChargeSentenceStatusID"
        Dim loc_cmd As System.Data.Common.DbCommand = _DB.GetCommand(loc_sql)
        loc_cmd.Parameters.Add(_DB.Param("@CaseChargeSentenceStatusID", pCaseChargeSentenceStatusID))
        LoadByCaseChargeSentenceStatusID = Load(loc_cmd)
        loc_cmd.Dispose()
    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseChargeSentenceStatus_CaseChargeID index on the CaseChargeID column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseChargeID(ByVal pCaseChargeID As Integer) As cCaseChargeSentenceStatus  ' For IX_tblCaseChargeSentenceStatus_CaseChargeID  GetByCaseChargeID(CaseChargeID As Integer)
        Return MyClass.Where(Function(x) x.CaseChargeID = pCaseChargeID).FirstOrDefault
    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseChargeSentenceStatus_CaseChargeRecommendationID index on the CaseChargeRecommendationID column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseChargeRecommendationID(ByVal pCaseChargeRecommendationID As Integer) As cCaseChargeSentenceStatus  ' For IX_tblCaseChargeSentenceStatus_CaseChargeRecommendationID  GetByCaseChargeRecommendationID(CaseChargeRecommendationID As Integer)
        Return MyClass.Where(Function(x) x.CaseChargeRecommendationID = pCaseChargeRecommendationID).FirstOrDefault
    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseChargeSentenceStatus index on the CaseChargeSentenceStatusID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseChargeSentenceStatusID(ByVal pCaseChargeSentenceStatusID As Integer) As cCaseChargeSentenceStatus  ' For PK_tblCaseChargeSentenceStatus  GetByCaseChargeSentenceStatusID(CaseChargeSentenceStatusID As Integer)
        Return MyClass.Where(Function(x) x.CaseChargeSentenceStatusID = pCaseChargeSentenceStatusID).FirstOrDefault
    End Function

#End Region ' LoadBy IX_ Functions - Auto Generated

#Region " Foreign Key Tables - Both Parents and Children - Auto Generated "

#Region " Foreign Key Parent Tables "

    Protected _FKP_CaseCharge As cCaseCharge = Nothing
    <System.ComponentModel.Description("Returns a Single cCaseCharge Item from tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseChargeSentenceStatus", "CaseChargeID", "tblCaseChargeSentenceStatus", "CaseChargeID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCaseCharge As cCaseCharge           ' Get or Set a cCaseCharge Object based on FK: FK_tblCaseChargeSentenceStatus_tblCaseCharge
        Get
            Return _FKP_CaseCharge
        End Get
        Set(value As cCaseCharge)
            _FKP_CaseCharge = value
        End Set
    End Property

    Protected _FKP_CaseChargeRecommendation As cCaseChargeRecommendation = Nothing
    <System.ComponentModel.Description("Returns a Single cCaseChargeRecommendation Item from tblCaseChargeRecommendation ((tblCaseChargeRecommendation table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseChargeSentenceStatus", "CaseChargeRecommendationID", "tblCaseChargeSentenceStatus", "CaseChargeRecommendationID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCaseChargeRecommendation As cCaseChargeRecommendation           ' Get or Set a cCaseChargeRecommendation Object based on FK: FK_tblCaseChargeSentenceStatus_tblCaseChargeRecommendation
        Get
            Return _FKP_CaseChargeRecommendation
        End Get
        Set(value As cCaseChargeRecommendation)
            _FKP_CaseChargeRecommendation = value
        End Set
    End Property


#End Region ' Foreign Key Parent Tables

#End Region ' Foreign Key Tables - Both Parents and Children - Auto Generated

#Region " Dispose "

    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_CaseCharge = Nothing
        _FKP_CaseChargeRecommendation = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region ' Dispose

End Class
