' Abstract collection of cCaseChargeProbationSanction items for tblCaseChargeProbationSanction. It
' loads rows by primary key through a parameterised SELECT, looks items up again by the same key
' among those it holds, and can keep a reference to the cCaseCharge it was loaded under. The
' constructors handle globals and database like the item class: each is kept only when it is
' neither Nothing nor the shared instance, and GlobalClass falls back to the shared globals.
' Dispose clears both the parent and the globals reference.
Imports System.ComponentModel

<Serializable()>
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseChargeProbationSanction", "Stores enticements and sanctions related to a probation", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.BaseClass, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseChargeProbationSanction", CollectionClassName:="cCaseChargeProbationSanctions", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
<Description("Collection of cCaseChargeProbationSanction objects for tblCaseChargeProbationSanction Table - Stores enticements and sanctions related to a probation")>
Public MustInherit Class cBaseCaseChargeProbationSanctions
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCaseChargeProbationSanction)

#Region "Property Variables"

    ''' <summary>
    ''' Set only by the constructor when it is given globals other than the shared instance; read
    ''' through GlobalClass and cleared by Dispose.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    '*** Database Parent Property Variables!

    Protected _FKP_CaseCharge As cCaseCharge = Nothing ' Foreign Key to tblCaseCharge Table via the CaseChargeID Property

#End Region

#Region "Global Class"

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region "New/Init/Dispose"

    ''' <summary>
    ''' Keeps pGlobal and pDB only when each is non-null and not the shared instance, then runs Init
    ''' after both fields are settled.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' Set Global Class Variable
        If Not pGlobal Is Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
            _DB_ = pDB
        End If
        Me.Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

    ''' <summary>
    ''' Base disposal runs first, then the parent charge and globals references are released so the
    ''' collection no longer holds them.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_CaseCharge = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

#Region "Index Based Load Methods"

    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCaseChargeProbationSanction", "", True, True, True, "tblCaseChargeProbationSanction", "CaseChargeProbationSanctionID")>
    <Description("Load a collection based on the PK_tblCaseChargeProbationSanction index on the CaseChargeProbationSanctionID column (PRIMARY KEY)")>
    <Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByCaseChargeProbationSanctionID(ByVal pCaseChargeProbationSanctionID As Integer) As Integer
        ' The column list and table name come from the base class; WITH (NOLOCK) is a SQL Server
        ' hint that reads without taking shared locks, so the result can include rows from
        ' uncommitted transactions.
        Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseChargeProbationSanctionID = @CaseChargeProbationSanctionID"
        Dim cmd As Common.DbCommand = Me._DB.GetCommand(sSQL)

        ' The key is bound as a named parameter rather than concatenated into the SQL text.
        cmd.Parameters.Add(_DB.Param("@CaseChargeProbationSanctionID", pCaseChargeProbationSanctionID))
        ' The function's result is whatever Load returns for this command.
        LoadByCaseChargeProbationSanctionID = Me.Load(cmd)
        cmd.Dispose()
    End Function

#End Region

#Region "Index Based Single Item Retrieval (GetBy) Methods"

    <Description("Get an object in this collection based on the PK_tblCaseChargeProbationSanction index on the CaseChargeProbationSanctionID column (PRIMARY KEY)")>
    <Category("IndexBasedGetBy")>
    Public Overridable Function GetByCaseChargeProbationSanctionID(ByVal pCaseChargeProbationSanctionID As Integer) As cCaseChargeProbationSanction
        ' No SQL is issued here; the lookup is delegated to GetItemByFieldValue on the
        ' CaseChargeProbationSanctionID field, and DirectCast passes a Nothing result through
        ' unchanged.
        Return DirectCast(Me.GetItemByFieldValue("CaseChargeProbationSanctionID", pCaseChargeProbationSanctionID), cCaseChargeProbationSanction)
    End Function

#End Region

#Region "Parent Loader Methods"

#Region "Database Parent Loader Methods"

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' PARENTID
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    <Description("Returns a Single cCaseCharge Item from tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
    FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseChargeProbationSanction", "CaseChargeID", "tblCaseChargeProbationSanction", "CaseChargeID", ParentLink:=True, CascadeSave:=True), _
    Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> _
    Public Overridable Property ParentCaseCharge() As cCaseCharge
        Get
            Return _FKP_CaseCharge
        End Get
        Set(ByVal Value As cCaseCharge)
            ' A plain reference with no checks: setting it changes no item's CaseChargeID, and
            ' Dispose sets it back to Nothing.
            _FKP_CaseCharge = Value
        End Set
    End Property

#End Region

#End Region


End Class
