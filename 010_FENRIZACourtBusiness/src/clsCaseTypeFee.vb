Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports ElvaRo
Imports FENRIZA.SharedRemoting

''' <summary>
''' (tblCaseTypeFee table has no MS_Description Extended Property) - Collection of cCaseTypeFee objects for tblCaseTypeFee Table
''' </summary>
''' <remarks></remarks>
<Description("(tblCaseTypeFee table has no MS_Description Extended Property) - Collection of cCaseTypeFee objects for tblCaseTypeFee Table")> _
Public Class cCaseTypeFees
    Inherits cBaseCaseTypeFees

    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub


    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    End Sub
End Class
''' <summary>
''' (tblCaseTypeFee table has no MS_Description Extended Property) - Individual Row Class for the tblCaseTypeFee Table
''' </summary>
''' <remarks></remarks>
<Description("(tblCaseTypeFee table has no MS_Description Extended Property) - Individual Row Class for the tblCaseTypeFee Table")> _
Public Class cCaseTypeFee
    Inherits cBaseCaseTypeFee
    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub


    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    End Sub

#Region "   Constructed Properties "
    Public ReadOnly Property Fee() As cFee
        Get
            ' Returns Nothing rather than throwing when FeeID is not in GlobalClass.Fees.
            If GlobalClass.Fees.Contains(FeeID) Then
                Return GlobalClass.Fees(FeeID)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Private _Parser As FENRIZAParser = Nothing
    Public Property Parser() As FENRIZAParser
        Get
            If _Parser Is Nothing Then
                ' Created on first read and reused by every CheckConditionals call on this
                ' row.
                _Parser = New FENRIZAParser(False, False)
            End If
            Return _Parser
        End Get
        Set(ByVal value As FENRIZAParser)
            _Parser = value
        End Set
    End Property

    Public Function CheckConditionals(ByVal Item As FENRIZABaseClassItem, ByVal ParentCase As cCase) As Boolean
        Dim Ret As Boolean = True
        Try
            'Smart Flags
            If ConditionalCompares.Length > 0 Then
                Ret = cAutoDocketField.CompareClause(ConditionalCompares, Item, ParentCase, GlobalClass, Me, Parser)
            Else
                Ret = True
            End If
        Catch ex As Exception
            GlobalClass.LogMessage("Could not parse conditional fields on autodocketid = " & ID.ToString & " using item " & GetObjectName(Item) & " on Parent Case " & cGlobal.GetCaseString(ParentCase) & ": " & ex.Message, ex, TraceEventType.Warning, False)
            ' Any failure while evaluating the clause is logged as a warning and treated as
            ' not matching. A bad clause drops the fee instead of throwing.
            Return False
        End Try
        Return Ret
    End Function

    Public Overrides Sub Dispose()
        MyBase.Dispose()
        ' The parser is released after the base class is disposed.
        If _Parser IsNot Nothing Then
            _Parser.Dispose()
        End If
    End Sub

#End Region

End Class
