' Represents one field row of a select/sort mode. SelectValue is held only in memory:
' cSelectSortMode.InitializeSelect fills it, and SelectItem compares items against it. eMatchType
' maps the stored MatchType text to and from the SelectMatchType enum by member name.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

<Description("holds the fields to select/sort when using a cSelectSortMode. - Individual Row Class for the tblSelectSortModeField Table")> _
Public Class cSelectSortModeField
    Inherits cBaseSelectSortModeField

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    Public Property SelectValue As Object

    Public Property eMatchType() As SelectMatchType
        Get
            ' Enum.Parse is case-sensitive here, so MatchType must read exactly MATCH or VALUE.
            Return CType([Enum].Parse(GetType(SelectMatchType), MatchType), Integer)
        End Get
        Set(ByVal value As SelectMatchType)
            MatchType = [Enum].GetName(GetType(SelectMatchType), value)
        End Set
    End Property

    Public Enum SelectMatchType
        MATCH
        VALUE
    End Enum


End Class
