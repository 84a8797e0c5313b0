Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

''' <summary>Stores Groups of docket codes per court type - Individual Row Class for the tblDocketGroup Table</summary>
<Description("Stores Groups of docket codes per court type - Individual Row Class for the tblDocketGroup Table")> _
Public Class cDocketGroup
    Inherits cBaseDocketGroup

#Region " Startup Code "

    ''' <summary>
    ''' Hands the database and global objects to the base class, which the parameterless
    ''' constructor never passes.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class

''' <summary>Stores the docket codes that are in a particular group. - Collection of cDocketGroupDocketCode objects for tblDocketGroupDocketCode Table</summary>
<Description("Stores the docket codes that are in a particular group. - Collection of cDocketGroupDocketCode objects for tblDocketGroupDocketCode Table")> _
Public Class cDocketGroupDocketCodes
    Inherits cBaseDocketGroupDocketCodes

#Region "New Classes"

    ''' <summary>
    ''' As with the group row, pass the database and global objects through this constructor.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Sub Classes"

    ''' <summary>
    ''' Returns the Docket Group Docket Code Object who's sequence is the lowest
    ''' </summary>
    Public Function GetFirstInSequence() As cDocketGroupDocketCode
        ' An empty collection has no first code, so callers get Nothing and must check for it
        ' before use.
        If Me.Count = 0 Then Return Nothing

        Dim p As cDocketGroupDocketCode
        ' Seeding with the first item means the loop below compares it with itself, which is
        ' harmless since the test is strict.
        p = MyBase.Items(0)

        For Each DKTGrpDKTCode As cDocketGroupDocketCode In Me
            ' Strict less-than keeps the earliest item on ties: sequences 3, 1, 1 return the
            ' second item, not the third.
            If DKTGrpDKTCode.Sequence < p.Sequence Then p = DKTGrpDKTCode
        Next

        Return p

    End Function

#End Region

End Class

''' <summary>Stores the docket codes that are in a particular group. - Individual Row Class for the tblDocketGroupDocketCode Table</summary>
<Description("Stores the docket codes that are in a particular group. - Individual Row Class for the tblDocketGroupDocketCode Table")> _
Public Class cDocketGroupDocketCode
    Inherits cBaseDocketGroupDocketCode

#Region "New Classes"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead</summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class
