Option Strict Off

''' <summary>
''' Collection of cRelatedFee objects for tblRelatedFee Table - Table that relates Fees OR PaymentTypes to another fee which should be paid when the fee is payed or when the payment type is used.
''' </summary>
''' <remarks>
''' THIS IS A GENERATED FILE. DO NOT MODIFY AS YOUR CHANGES WILL BE LOST
''' </remarks>
<Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblRelatedFee", _
    "Table that relates Fees OR PaymentTypes to another fee which should be paid when the fee is payed or when the payment type is used.", _
    SharedRemoting.Attributes.FENRIZATableInfo.eClassType.SingleClass, _
    SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, _
    ExcludeAudit:=False, _
    ExcludeModify:=False, _
    SingleClassName:="cRelatedFee", _
    CollectionClassName:="cRelatedFees", _
    HasGlobalPointer:=True, _
    IsAdminClass:=True, _
    IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cRelatedFee objects for tblRelatedFee Table - Table that relates Fees OR PaymentTypes to another fee which should be paid when the fee is payed or when the payment type is used.")> _
Public MustInherit Class cBaseRelatedFees
    Inherits SharedRemoting.FENRIZABaseClassCollection(Of cRelatedFee)

#Disable Warning BC42301 ' XML comment block is not well-formed.
    ''' <summary>
    ''' Create a new Collection based on a Different Database Connection
    ''' </summary>
    ''' <param name="pDB"></param>
    ''' <remarks></remarks>
#Enable Warning BC42301 ' XML comment block is not well-formed.
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' The override is stored only when it differs from the shared global. Otherwise
        ' _GlobalClass stays Nothing and GlobalClass falls back to GlobalsShared.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal

        ' The connection is replaced only when one is given and it differs from DataBaseShared.
        ' Passing Nothing keeps the base connection.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        'need to set connectionstring here as it relies on a property which is not shared
        Call Me.Init()
    End Sub

    ''' <summary>
    ''' Create a new Collection
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' With no arguments, _GlobalClass stays Nothing, so GlobalClass always returns
        ' GlobalsShared.
        Call Me.Init()
    End Sub

    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then Return _GlobalClass
            Return GlobalsShared
        End Get
    End Property

#Region " PRIMARY KEY INDEX - PK_tblRelatedFee"

    ''' <summary>
    ''' Load a collection based on the PK_tblRelatedFee index on the RelatedFeeID column (PRIMARY KEY)
    ''' </summary>
    ''' <returns>Returns integer number indicating number of rows loaded</returns>
    <SharedRemoting.Attributes.IndexInfoItem("PK_tblRelatedFee", "", True, True, True, "tblRelatedFee", "RelatedFeeID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblRelatedFee index on the RelatedFeeID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByRelatedFeeID(ByVal pRelatedFeeID As Integer) As Integer

        ' The column list and table name come from the class itself, and the key value is sent as
        ' a parameter rather than joined into the text. WITH (NOLOCK) reads without shared locks,
        ' so uncommitted rows can be returned.
        Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE RelatedFeeID = @RelatedFeeID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSql)

        cmd.Parameters.Add(_DB.Param("@RelatedFeeID", pRelatedFeeID))

        ' RelatedFeeID is the primary key, so at most one row can match and the returned count is
        ' 0 or 1.
        LoadByRelatedFeeID = Load(cmd)

        cmd.Dispose()

    End Function

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblRelatedFee index on the RelatedFeeID column (PRIMARY KEY)
    ''' </summary>
    ''' <returns>Returns object, from collection, matching the search criteria.  Returns Nothing if not found</returns>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblRelatedFee index on the RelatedFeeID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByRelatedFeeID(ByVal pRelatedFeeID As Integer) As cRelatedFee

        ' This searches only items already loaded into this collection. It runs no query, so call
        ' LoadByRelatedFeeID first or expect Nothing.
        GetByRelatedFeeID = GetItemByFieldValue("RelatedFeeID", pRelatedFeeID)

    End Function

#End Region 'PRIMARY KEY INDEX - PK_tblRelatedFee

#Region " Dispose Methods "

    ''' <summary>
    ''' The base dispose runs first. Clearing the reference afterwards keeps a disposed collection
    ''' from holding its cGlobal alive.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)

        'Call base classes dispose
        MyBase.Dispose(disposing)
        'Now, Set referenced classes to nothing
        _GlobalClass = Nothing

    End Sub


#End Region 'Dispose Methods

End Class 'cBaseRelatedFees
