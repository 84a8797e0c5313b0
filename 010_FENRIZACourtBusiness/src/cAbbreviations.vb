Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports ElvaRo
Imports FENRIZA.SharedRemoting

<Description("(tblAbbreviation table has no MS_Description Extended Property) - Collection of cAbbreviation objects for tblAbbreviation Table")> _
Public Class cAbbreviations
    Inherits cBaseAbbreviations

    ''' <summary>
    ''' Creates a new instance of cAbbreviations
    ''' </summary>
    ''' <param name="pDB">FENRIZADatabase Connection should be from a cGlobals object the class is going to be attached to.</param>
    ''' <param name="pGlobal">cGlobals, this is the global class the class is going to be attached too.</param>
    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' This attribute only raises a compiler warning, so existing callers still build.
    ''' </summary>
    <System.Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Returns the first row whose Abbreviation equals key, ignoring case, or Nothing when none
    ''' matches. Later rows with the same abbreviation are never returned.
    ''' </summary>
    Public Function GetByAbbreviation(ByVal key As String) As cAbbreviation
        Dim _Return As cAbbreviation = Nothing
        For Each oItem As cAbbreviation In Me
            If String.Compare(key, oItem.Abbreviation, True) = 0 Then
                _Return = oItem
                Exit For
            End If
        Next
        Return _Return
    End Function

    ''' <summary>
    ''' Uses the same case-insensitive match as GetByAbbreviation, so a True result here means
    ''' GetByAbbreviation returns a row for the same key.
    ''' </summary>
    Public Function ContainsKey(ByVal key As String) As Boolean
        Dim _Return As Boolean = False
        For Each oAbbreviation As cAbbreviation In Me
            If String.Compare(key, oAbbreviation.Abbreviation, True) = 0 Then
                _Return = True
                Exit For
            End If
        Next
        Return _Return
    End Function
End Class

<Description("(tblAbbreviation table has no MS_Description Extended Property) - Individual Row Class for the tblAbbreviation Table")> _
Public Class cAbbreviation
    Inherits cBaseAbbreviation

    ''' <summary>
    ''' Creates a new instance of cAbbreviation
    ''' </summary>
    ''' <param name="pDB">FENRIZADatabase Connection should be from a cGlobals object the class is going to be attached to.</param>
    ''' <param name="pGlobal">cGlobals, this is the global class the class is going to be attached too.</param>
    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <System.Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' A Substitution made only of spaces counts as having no substitution.
    ''' </summary>
    Public ReadOnly Property HasSubstitution() As Boolean
        Get
            Return Substitution.Trim.Length > 0
        End Get
    End Property
End Class
