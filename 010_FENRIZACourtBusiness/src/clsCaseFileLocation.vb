Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

''' <summary>
''' Table contains all of the locations that a physical case file may exist or be moved to. - Collection of cCaseFileLocation objects for tblCaseFileLocation Table
''' </summary>
''' <remarks></remarks>
<Description("Table contains all of the locations that a physical case file may exist or be moved to. - Collection of cCaseFileLocation objects for tblCaseFileLocation Table")> _
Public Class cCaseFileLocations
    Inherits cBaseCaseFileLocations

    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub


    ''' <summary>
    ''' Without the True argument, using this constructor is only a compiler warning.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    End Sub

    Public Function GetByLocationDescription(ByVal name As String) As cCaseFileLocation
        ' name must not be Nothing. An empty name returns Nothing without scanning.
        If name.Length = 0 Then Return Nothing
        For Each item As cCaseFileLocation In Me
            ' The match ignores case but not padding. The first matching location in
            ' collection order is returned.
            If String.Compare(name, item.LocationDescription, True) = 0 Then
                Return item
            End If
        Next
        Return Nothing
    End Function

End Class

''' <summary>
''' Table contains all of the locations that a physical case file may exist or be moved to. - Individual Row Class for the tblCaseFileLocation Table
''' </summary>
''' <remarks></remarks>
<Description("Table contains all of the locations that a physical case file may exist or be moved to. - Individual Row Class for the tblCaseFileLocation Table")> _
Public Class cCaseFileLocation
    Inherits cBaseCaseFileLocation

    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub


    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    End Sub

    Public ReadOnly Property CodeLocationDescription() As String
        Get
            ' Both parts are trimmed, so "A1  " and " Vault" give "A1 - Vault". Both values
            ' must be non-Nothing.
            Return String.Format("{0} - {1}", LocationCode.Trim, LocationDescription.Trim)
        End Get
    End Property

End Class
