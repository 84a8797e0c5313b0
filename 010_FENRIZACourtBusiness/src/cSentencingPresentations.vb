' Collection of sentencing presentation rows that adds a lookup by code on top of the base
' collection's constructors.
Imports FENRIZA.SharedRemoting
Imports System.ComponentModel

<Description("Stores info on how to display sentencing to the user - Collection of cSentencingPresentation objects for tblSentencingPresentation Table")> _
Public Class cSentencingPresentations
    Inherits cBaseSentencingPresentations

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Compares trimmed, lower-cased codes, so " Standard" finds a row coded "standard "; the first
    ''' match in collection order is returned, or Nothing if none match.
    ''' </summary>
    Public Function GetByCode(ByVal code As String) As cSentencingPresentation
        For Each sp As cSentencingPresentation In Me
            If sp.Code.Trim.ToLower = code.Trim.ToLower Then
                Return sp
            End If
        Next
        Return Nothing
    End Function

End Class
