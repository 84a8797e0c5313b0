' Collection class for tblIcpPresentationQuickLinksButton rows, typed over
' cIcpPresentationQuickLinksButton. It carries the same optional database and global context as
' the row class, plus an optional reference to the owning cIcpPresentation. That reference stays
' Nothing until something assigns it.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports BMDLInterface.DataAccess

<FENRIZATableInfo("tblIcpPresentationQuickLinksButton", "stores visibility,caption, and sequence information for icp quick link buttons", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cIcpPresentationQuickLinksButton", CollectionClassName:="cIcpPresentationQuickLinksButtons", HasGlobalPointer:=True, IsSettingsClass:=False, IsAdminClass:=True)>
<Serializable(), ComponentModel.Description("Collection of cIcpPresentationQuickLinksButton objects for tblIcpPresentationQuickLinksButton Table - stores visibility,caption, and sequence information for icp quick link buttons")>
Public MustInherit Class cBaseIcpPresentationQuickLinksButtons
  Inherits FENRIZABaseClassCollection(Of cIcpPresentationQuickLinksButton)

  Protected _GlobalClass As cGlobal = Nothing
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' Falls back to GlobalsShared whenever no distinct context was stored or after disposal.
      If _GlobalClass Is Nothing Then
        Return GlobalsShared
      Else
        Return _GlobalClass
      End If
    End Get
  End Property
  ''' <summary>
  ''' Keeps pGlobal and pDB only when they are non-null and differ from the shared instances, then
  ''' runs Init after both are set.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
      _GlobalClass = pGlobal
    End If
    If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
      _DB_ = pDB
    End If
    Init()
  End Sub
  Public Sub New()
    Init()
  End Sub

  ''' <summary>
  ''' Plain field with no change tracking; assigning the parent raises no event and does not touch
  ''' the items.
  ''' </summary>
  Protected _FKP_IcpPresentation As cIcpPresentation = Nothing
  <ForeignKeyTable("tblIcpPresentationQuickLinksButton", "IcpPresentationID", "tblIcpPresentationQuickLinksButton", "IcpPresentationID", ParentLink:=True, CascadeSave:=True), Browsable(False), ListBindable(False), Bindable(False), Category("ForeignKeyParent"), ComponentModel.Description("Returns a Single cIcpPresentation Item from tblIcpPresentation (Stores information about how to display icp) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")>
  Public Overridable Property ParentIcpPresentation() As cIcpPresentation
    Get
      Return _FKP_IcpPresentation
    End Get
    Set(ByVal value As cIcpPresentation)
      _FKP_IcpPresentation = value
    End Set
  End Property

  ''' <summary>
  ''' Base disposal runs first, then the parent and global references are cleared, so the collection
  ''' no longer holds the presentation.
  ''' </summary>
  Protected Overrides Sub Dispose(disposing As Boolean)
    MyBase.Dispose(disposing)
    _FKP_IcpPresentation = Nothing
    _GlobalClass = Nothing
  End Sub
End Class
