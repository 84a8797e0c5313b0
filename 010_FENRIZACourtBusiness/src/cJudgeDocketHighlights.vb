' Judge docket highlight collection and row classes. The row adds a conversion of its stored ARGB
' highlight value into a six-digit hex color string for web pages.
Imports System.Drawing
Imports FENRIZA.SharedRemoting

#Region "cJudgeDocketHighlights - collection"
<System.ComponentModel.Description("(tblJudgeDocketHighlight table has no MS_Description Extended Property) - Collection of cJudgeDocketHighlight objects for tblJudgeDocketHighlight Table")> _
Public Class cJudgeDocketHighlights
    Inherits cBaseJudgeDocketHighlights

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ' This is a temp change for Cancel changes
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub

End Class
#End Region

#Region "cJudgeDocketHighlight - row"
<System.ComponentModel.Description("(tblJudgeDocketHighlight table has no MS_Description Extended Property) - Individual Row Class for the tblJudgeDocketHighlight Table")> _
Public Class cJudgeDocketHighlight
    Inherits cBaseJudgeDocketHighlight

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ' This is a temp change for Cancel changes
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Formats the ARGB value as eight hex digits and drops the first two, which hold alpha,
    ''' leaving RRGGBB. For example, FFFF0000 yields "FF0000".
    ''' </summary>
    Public Function ToWebColor() As String
        Return Me.HighlightArgb.ToString("X8").Substring(2, 6)
    End Function

End Class
#End Region
