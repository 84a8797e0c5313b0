Imports FENRIZA.SharedRemoting

'''<summary>Describes the final action of the prosecutor.  Which phase, dispositions, etc.</summary>
'''<remarks>Collection of cProsecutorFinalAction objects for tblProsecutorFinalAction Table</remarks>
<System.ComponentModel.Description("Describes the final action of the prosecutor.  Which phase, dispositions, etc. - Collection of cProsecutorFinalAction objects for tblProsecutorFinalAction Table")>
Public Class cProsecutorFinalActions
    Inherits cBaseProsecutorFinalActions

    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' This function returns the object that has pdesc as its description.  Also note that
    ''' this function does NOT do a compare on likeness, but a straight compare on eqaulity.
    ''' </summary>
    Public Function GetByDescription(ByVal pdesc As String) As cProsecutorFinalAction

        ' pdesc must not be Nothing. A blank or whitespace-only value returns Nothing without
        ' scanning.
        If pdesc.Trim.Length = 0 Then
            Return Nothing
        End If

        For Each pfa As cProsecutorFinalAction In Me
            ' Both sides are trimmed and compared ignoring case, so " Dismissed " matches
            ' "dismissed". The first match wins.
            If String.Compare(pfa.Description.Trim, pdesc.Trim, True) = 0 Then
                Return pfa
            End If
        Next

        Return Nothing

    End Function
    ''' <summary>Returns the 'Default' prosecutor code object from the in memory-collection.</summary>
    Public Function GetDefaultProsecutorCode() As cProsecutorFinalAction
        ' Returns the first row flagged as default, or Nothing when none is flagged.
        For Each pfa As cProsecutorFinalAction In Me
            If pfa.DefaultProsecutorCode Then
                Return pfa
            End If
        Next

        Return Nothing
    End Function
End Class
