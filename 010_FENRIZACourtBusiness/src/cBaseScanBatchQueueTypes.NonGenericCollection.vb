Imports FENRIZA.Core
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Utilities

<Serializable()> Partial Public MustInherit Class cBaseScanBatchQueueTypes : Inherits FENRIZABaseClassCollection

#Region "Constructors"
    ''' <summary>
    ''' Init is called explicitly, so construction always leaves _HasChildTable False.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' Base Init runs first, so the False assignment below is not overwritten by it.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        'This Collection class will not hold a ChildTable within its object 
        'or its individual rows reference them
        _HasChildTable = False
    End Sub

#End Region

#Region "Events"
#End Region

#Region "Properties"
#Region "Dependent Properties"
#End Region
#End Region
#Region "Disposed Code"
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
