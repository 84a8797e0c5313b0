' Provides the base collection of cEndorsement items for the tblEndorsement table, with a database
' handle and an optional local global object that falls back to the shared ones. The constructors
' keep a passed database or global only when it differs from the shared instance, and then call
' Init. LoadByEndorsementID fills the collection from a parameterized query through the base Load.
' GetByEndorsementID searches only items already in memory, so it finds rows only after a load.
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

<Serializable(), FENRIZATableInfo("tblEndorsement", "(tblEndorsement table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEndorsement", CollectionClassName:="cEndorsements", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), System.ComponentModel.Description("Collection of cEndorsement objects for tblEndorsement Table - (tblEndorsement table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseEndorsements
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cEndorsement)

    'GlobalClass property that references either the Local/internal GlobalClass (if set) or the static/DB GlobalClass
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Nothing means no local global was passed, or the shared one was, so callers get
            ' CourtDataLayer.GlobalsShared.
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Leaving _GlobalClass Nothing for the shared global keeps GlobalClass following whatever
        ' GlobalsShared currently holds.
        If Not pGlobal Is Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' Sets the database field only for a database that is neither Nothing nor the shared one.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        Init()
    End Sub
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

#Region "Collection Initialization"
#End Region

#Region "IndexBasedLoadByX methods"

    <IndexInfoItem("PK_tblEndorsement", "", True, True, True, "tblEndorsement", "EndorsementID"), _
        System.ComponentModel.Description("Load a collection based on the PK_tblEndorsement index on the EndorsementID column (PRIMARY KEY)"), _
        System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByEndorsementID(ByVal pEndorsementID As Integer) As Integer
        Dim cmdstring As String
        ' The key goes in as a parameter, not into the text. NOLOCK reads without shared locks, so
        ' uncommitted rows can appear.
        cmdstring = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EndorsementID = @EndorsementID"
        Dim sqlCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(cmdstring)
        sqlCmd.Parameters.Add(_DB.Param("@EndorsementID", pEndorsementID))
        Dim lngReturn As Integer = Load(sqlCmd)
        sqlCmd.Dispose()
        Return lngReturn
    End Function
#End Region

#Region "IndexBasedGetByX methods"

    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblEndorsement index on the EndorsementID column (PRIMARY KEY)"), _
        System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByEndorsementID(ByVal pEndorsementID As Integer) As cEndorsement
        ' Returns Nothing when no loaded item matches, and the first match if several do.
        Return Me.Where(Function(x) x.EndorsementID = pEndorsementID).FirstOrDefault
    End Function

#End Region

#Region "Method Overloads"

#Region "Add and Remove"
#End Region

#Region "Item Method (Returns object for given Key)"
#End Region

#Region "GetCSVListofDBFields"
#End Region

#Region "Class Specific Collection Functions"
#End Region

#End Region

#Region " IDisposable Support "

    ' IDisposable
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Cleared after base disposal, so GlobalClass then returns the shared global.
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
