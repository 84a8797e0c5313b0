' Row type linking a statute to a fee that can be assigned by default. Fee resolves FeeID against
' the global fee collection. CheckConditionals evaluates the row's ConditionalCompares text
' against an item and its parent case through cAutoDocketField.CompareClause, using Parser. The
' parser is created on demand and is always disposed and cleared when the check ends.
Imports FENRIZA.SharedRemoting

'''<summary>Links default fee types to statutes to determine which fees are automatically assigned to a case when the statute is entered.</summary>
'''<remarks>Individual Row Class for the tblStatuteFee Table</remarks>
<System.ComponentModel.Description("Links default fee types to statutes to determine which fees are automatically assigned to a case when the statute is entered. - Individual Row Class for the tblStatuteFee Table")>
Public Class cStatuteFee
    Inherits cBaseStatuteFee

    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New(Nothing, Nothing)
    End Sub

    Public Shadows ReadOnly Property Fee() As cFee
        Get
            ' A FeeID of zero or below yields Nothing without touching the global fees.
            If Me.FeeID > 0 Then
                Return GlobalClass.Fees.Item(Me.FeeID)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Private _Parser As ElvaRo.FENRIZAParser = Nothing
    Public Property Parser As ElvaRo.FENRIZAParser
        Get
            ' A default parser is created lazily, so each CheckConditionals call after the
            ' previous disposal gets a new one.
            If _Parser Is Nothing Then
                _Parser = New ElvaRo.FENRIZAParser(False, False)
            End If
            Return _Parser
        End Get
        Set(value As ElvaRo.FENRIZAParser)
            _Parser = value
        End Set
    End Property
    Public Function CheckConditionals(ByVal Item As FENRIZABaseClassItem, ByVal ParentCase As cCase) As Boolean
        Dim res As Boolean = True
        Try
            Try
                ' An empty ConditionalCompares means there is no condition, so the check passes.
                If Me.ConditionalCompares.Length > 0 Then
                    res = cAutoDocketField.CompareClause(Me.ConditionalCompares, Item, ParentCase, GlobalClass, Me, Me.Parser)
                Else
                    res = True
                End If
            Catch ex As Exception
                ' A parse or compare failure is logged as a warning and treated as not matching,
                ' so the result is False instead of an exception.
                GlobalClass.LogMessage("Could not parse conditional fields on autodocketid = " & Me.ID.ToString & " using item " & ElvaRo.Conversion.GetObjectName(Item) & " on Parent Case " & cGlobal.GetCaseString(ParentCase) & ": " & ex.Message, ex, TraceEventType.Warning, False)
                Return False
            End Try
        Finally
            ' This runs on every exit, including the early Return False. A parser assigned through
            ' the Parser setter is disposed here as well.
            If Me._Parser IsNot Nothing Then
                Me._Parser.Dispose()
                Me._Parser = Nothing
            End If
        End Try
        Return res
    End Function
End Class
