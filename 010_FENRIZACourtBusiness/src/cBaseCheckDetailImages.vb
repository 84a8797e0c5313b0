Imports System
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cCheckDetailImage objects for tblCheckDetailImage Table - (tblCheckDetailImage table has no MS_Description Extended Property)
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblCheckDetailImage", "(tblCheckDetailImage table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.CollectionClass, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCheckDetailImage", CollectionClassName:="cCheckDetailImages", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
Description("Collection of cCheckDetailImage objects for tblCheckDetailImage Table - (tblCheckDetailImage table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseCheckDetailImages
    Inherits FENRIZABaseClassCollection(Of cCheckDetailImage)
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Gets the global.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="pDB">A FENRIZADataBase object to associate with this object for it's Database access.</param>
    ''' <param name="pGlobal">A cGlobal object to associate with this object for Global access.</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A private global is stored only when it is non-null and not GlobalsShared. Otherwise
        ' GlobalClass returns the shared one.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is set only for a database that is neither shared nor Nothing.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs after both references are assigned.
        Init()
    End Sub
    Public Sub New()
        ' Without arguments no private global is kept, so GlobalClass returns GlobalsShared.
        Init()
    End Sub
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base dispose runs before the global is cleared.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub
End Class
