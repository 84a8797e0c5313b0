Option Explicit On
Option Strict On

Imports System
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.cDBReturnObjects
Imports FENRIZA.SharedRemoting.FENRIZAErrorCode

''' <summary>
'''Collection of cIcpActivity objects for tblIcpActivity Table - (tblIcpActivity table has no MS_Description Extended Property)
''' </summary>
<Serializable(), FENRIZATableInfo("tblIcpActivity", _
    "(tblIcpActivity table has no MS_Description Extended Property)", _
    FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, _
    ExcludeAudit:=False, ExcludeModify:=False, _
    SingleClassName:="cIcpActivity", CollectionClassName:="cIcpActivitys", _
    HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
    System.ComponentModel.Description("Collection of cIcpActivity objects for tblIcpActivity Table - (tblIcpActivity table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseIcpActivitys
    Inherits FENRIZABaseClassCollection(Of cIcpActivity)

    ''' <summary>
    ''' Implements base "Global" class if any for nested classes that might
    ''' be in a user specific dll.
    ''' </summary>
    ''' <remarks>Other than base constructor, the only place to set "_GlobalClass" 
    ''' is on the constructor.</remarks>
    Protected _GlobalClass As Business.cGlobal
    Public ReadOnly Property GlobalClass() As Business.cGlobal
        Get
            If _GlobalClass Is Nothing Then
                Return Business.CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As Business.cGlobal)
        MyBase.New(pDB)
        _GlobalClass = Nothing
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot Business.CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        If pDB IsNot Business.CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        Me.Init()
    End Sub

    ''' <summary>
    ''' This constructor should only be used by client applications.
    ''' The DB object will be set to default value.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _GlobalClass = Nothing
        Me.Init()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
