Imports Newtonsoft.Json
Imports FENRIZA.Court.BusinessInterface
Imports SydeRen
Imports SydeRen.BaseDTOs
Imports SydeRen.DetailDTOs
Imports BMDLInterface.BMDataItems
Imports BMDLInterface.BMModels

''' <summary>
''' Collection of cRight items that adds a lookup by description and category to the base
''' collection.
''' </summary>
Public Class cRights
    Inherits cBaseRights

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' The True argument makes any use of this parameterless constructor a compile error, which
    ''' forces callers to supply the database and global objects.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
    End Sub

    Public Function GetByRightCategoryRightDescription(pDescription As String, pCategory As String) As cRight
        For Each r As cRight In Me
            ' Both description and category must match, each ignoring case; the first right that
            ' matches is returned, and Nothing means no right has that pair.
            If String.Compare(r.RightDescription, pDescription, True) = 0 AndAlso String.Compare(r.RightCategory, pCategory, True) = 0 Then Return r
        Next
        Return Nothing
    End Function

End Class

Public Class cRight
    Inherits cBaseRight

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
    End Sub

End Class

Public Class cRoles
    Inherits cBaseRoles

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
    End Sub

End Class

Public Class cRole
    Inherits cBaseRole

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
    End Sub

End Class
