' Wraps the tblRelatedCaseBond table with a collection class and a row class built on their
' generated base classes. The row adds a CaseBond property that loads the linked bond on demand
' and keeps it cached. It reloads the bond when the row's CaseBondID changes, and returns Nothing
' while that ID is 0 or below.
Imports System.ComponentModel
<Description("(tblRelatedCaseBond table has no MS_Description Extended Property) - Collection of cRelatedCaseBond objects for tblRelatedCaseBond Table")>
Public Class cRelatedCaseBonds
    Inherits cBaseRelatedCaseBonds
#Region "CONSTRUCTORS AND DESTRUCTORS"
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
End Class
<Description("(tblRelatedCaseBond table has no MS_Description Extended Property) - Individual Row Class for the tblRelatedCaseBond Table")>
Public Class cRelatedCaseBond
    Inherits cBaseRelatedCaseBond
#Region "CONSTRUCTORS AND DESTRUCTORS"
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
#Region "Navigation and 1 to 1 relationships"
    ''' <summary>
    ''' Cached linked bond, owned and disposed by this row when it goes stale.
    ''' </summary>
    Private _CaseBond As cCaseBond = Nothing
    Public ReadOnly Property CaseBond() As cCaseBond
        Get
            ' A cached bond whose CaseBondID has dropped to 0 or no longer matches this row's
            ' CaseBondID is disposed and dropped so it can be reloaded.
            If _CaseBond IsNot Nothing AndAlso (_CaseBond.CaseBondID = 0 OrElse _CaseBond.CaseBondID <> Me.CaseBondID) Then
                _CaseBond.Dispose()
                _CaseBond = Nothing
            End If
            ' A CaseBondID of 0 or below returns Nothing without any database read.
            If CaseBondID > 0 AndAlso _CaseBond Is Nothing Then
                ' The bond is created against the same database and global objects as this row,
                ' then loaded by ID.
                _CaseBond = New cCaseBond(Me.GlobalClass.Database, GlobalClass)
                _CaseBond.Load(Me.CaseBondID)
            End If
            Return _CaseBond
        End Get
    End Property
#End Region
End Class
