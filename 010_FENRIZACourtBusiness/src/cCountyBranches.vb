Imports FENRIZA.SharedRemoting

#Region " cCountyBranches and cCountyBranch "

''' <summary>
''' Holds a collection of cCountyBranch objects
''' </summary>
Public Class cCountyBranches
    Inherits cBaseCountyBranches

#Region " Constructors "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <exclude/>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

    ''' <summary>
    ''' Gets a county branch, based on a given county branch code
    ''' </summary>
    ''' <param name="psBranchCode">Code to look for</param>
    ''' <returns>A cCountyBranch object if found, NULL if not</returns>
    Public Function GetByCountyBranchCode(ByVal psBranchCode As String) As cCountyBranch
        ' Only the stored code is trimmed, so pass a trimmed code. The match ignores case, and the
        ' first match is returned when codes repeat. A Nothing argument throws on ToLower.
        For Each pBranch As cCountyBranch In Me
            If pBranch.CountyBranchCode.Trim.ToLower = psBranchCode.ToLower Then
                Return pBranch
            End If
        Next
        Return Nothing
    End Function

End Class

''' <summary>
''' Represents a cCountyBranch object
''' </summary>
Public Class cCountyBranch
    Inherits cBaseCountyBranch

#Region " Constructors "

    ''' <summary>
    ''' Build through this constructor so the base receives the database and global objects. The
    ''' parameterless one cannot be called because its Obsolete flag is True.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <exclude/>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class

#End Region
