' Case type templates get a collection class and an item class, each layered on its base class
' with only constructors added. Both constructors hand the database and global context straight to
' the base. Their parameterless constructors are marked Obsolete with error set, so only the
' (database, global) form compiles.
Imports FENRIZA.SharedRemoting

''' <summary>
''' Holds a collection of cCaseTypeTemplate objects
''' </summary>
Public Class cCaseTypeTemplates
    Inherits cBaseCaseTypeTemplates

#Region " Constructors "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <exclude/>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        ' The Obsolete attribute's True flag makes any direct call a compile error.
        MyBase.New()
    End Sub

#End Region

End Class

''' <summary>
''' Represents a cCaseTypeTemplate object
''' </summary>
Public Class cCaseTypeTemplate
    Inherits cBaseCaseTypeTemplate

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

End Class
