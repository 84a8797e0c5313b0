' A base collection of case redemption holder fee items that loads rows from the fee table by
' primary key, searches items already in memory, and holds a link to a parent case redemption. The
' database and global context passed to the constructor are kept only when they are not Nothing
' and differ from the shared defaults. When no global is kept, GlobalClass falls back to
' GlobalsShared. Dispose runs the base disposal first, then drops the parent and global
' references.
<System.ComponentModel.Description("Collection of cCaseRedemptionHolderFee objects for tblCaseRedemptionHolderFee Table - Stores data for case redemption holder fees.")> _
    <Serializable(), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseRedemptionHolderFee", "Stores data for case redemption holder fees.", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.CollectionOfClass, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.AllOtherClasses, SingleClassName:="cCaseRedemptionHolderFee", CollectionClassName:="cCaseRedemptionHolderFees", HasGlobalPointer:=True, IsSettingsClass:=False, IsAdminClass:=False, ExcludeAudit:=False, ExcludeModify:=False)> _
    Partial Public MustInherit Class cBaseCaseRedemptionHolderFees
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCaseRedemptionHolderFee)

#Region "Class Property Delcarations"

#Region "Class Working variables - Protected"

    ''' <summary>
    ''' Stays Nothing when the constructor gets Nothing or GlobalsShared itself, so only a distinct
    ''' context is stored here.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Filled only through ParentCaseRedemption; nothing in this class sets it from loaded rows.
    ''' </summary>
    Protected _FKP_CaseRedemption As cCaseRedemption = Nothing

#End Region

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return GlobalsShared
        End Get
    End Property

#End Region

#Region "Constructors and Initialization"

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Identity checks (IsNot) are used, so an equal but separate cGlobal instance is still
        ' kept as an override.
        If (pGlobal IsNot Nothing) AndAlso (pGlobal IsNot GlobalsShared) Then _GlobalClass = pGlobal
        If (pDB IsNot DataBaseShared) AndAlso (pDB IsNot Nothing) Then _DB_ = pDB
        ' Init runs after both overrides are assigned, so it sees the instance-specific database
        ' and global rather than the shared ones.
        Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Init()
    End Sub
#End Region

#Region "Properties"

    <System.ComponentModel.Description("Load a collection based on the PK_tblCaseRedemptionHolderFee index on the CaseRedemptionHolderFeeID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCaseRedemptionHolderFee", "", True, True, True, "tblCaseRedemptionHolderFee", "CaseRedemptionHolderFeeID")> _
    Public Overridable Function LoadByCaseRedemptionHolderFeeID(ByVal pCaseRedemptionHolderFeeID As Integer) As Integer
        ' The key value goes in as a parameter, not into the SQL text; WITH (NOLOCK) reads without
        ' taking shared locks, so uncommitted rows may be returned.
        Dim lSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseRedemptionHolderFeeID = @CaseRedemptionHolderFeeID"
        Dim lCmd As System.Data.Common.DbCommand = _DB.GetCommand(lSql)
        lCmd.Parameters.Add(_DB.Param("@CaseRedemptionHolderFeeID", pCaseRedemptionHolderFeeID))
        ' The function's Integer result is exactly what the inherited Load returns for this
        ' command.
        LoadByCaseRedemptionHolderFeeID = Load(lCmd)
        lCmd.Dispose()
    End Function

    ''' <summary>
    ''' FirstOrDefault gives Nothing when no loaded item has the ID; if several match, the first in
    ''' collection order wins.
    ''' </summary>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseRedemptionHolderFee index on the CaseRedemptionHolderFeeID column (PRIMARY KEY)")> _
     <System.ComponentModel.Category("IndexBasedGetBy")> _
     Public Overridable Function GetByCaseRedemptionHolderFeeID(ByVal pCaseRedemptionHolderFeeID As Integer) As cCaseRedemptionHolderFee
        'this searches the EXISTING collection that is loaded (It does NOT do a DB call)
        Return (From x As cCaseRedemptionHolderFee In Me Where x.CaseRedemptionHolderFeeID = pCaseRedemptionHolderFeeID).FirstOrDefault
    End Function

    <System.ComponentModel.Description("Returns a Single cCaseRedemption Item from tblCaseRedemption " & _
        "(Stores data for case redemptions.) based on the parent loaded from this Collection, " & _
        "Will be nothing if not loaded as a child!")> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseRedemptionHolderFee", "CaseRedemptionID", "tblCaseRedemptionHolderFee", "CaseRedemptionID", _
        CascadeSave:=True, ParentLink:=True)> _
    Public Overridable Property ParentCaseRedemption() As cCaseRedemption
        Get
            Return _FKP_CaseRedemption
        End Get
        Set(ByVal value As cCaseRedemption)
            ' Assigning only swaps the reference; the items in the collection are not touched or
            ' reloaded.
            _FKP_CaseRedemption = value
        End Set
    End Property


#End Region

#Region "Methods"

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Cleared after MyBase.Dispose so the base disposal still runs with these references in
        ' place.
        _FKP_CaseRedemption = Nothing
        _GlobalClass = Nothing
    End Sub


#End Region

End Class
