Option Explicit On
Option Strict On
Imports System.ComponentModel
Imports ElvaRo
Imports FENRIZA.SharedRemoting
<Description("Auto-Disposition values to be used when auto-disposing a case. - Collection of cAutoDisposition objects for tblAutoDisposition Table")> _
Public Class cAutoDispositions
    Inherits cBaseAutoDispositions

    ''' <summary>
    ''' Creates a new instance of cAutoDispositions
    ''' </summary>
    ''' <param name="pDB">FENRIZADatabase Connection should be from a cGlobals object the class is going to be attached to.</param>
    ''' <param name="pGlobal">cGlobals, this is the global class the class is going to be attached too.</param>
    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <System.Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

End Class


<Description("Auto-Disposition values to be used when auto-disposing a case. - Individual Row Class for the tblAutoDisposition Table")> _
Public Class cAutoDisposition
    Inherits cBaseAutoDisposition

    ''' <summary>
    ''' Creates a new instance of cAutoDisposition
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
    ''' Created on first read of Parser and cleared again after every CheckConditionalCompares
    ''' call.
    ''' </summary>
    Private _parser As FENRIZAParser = Nothing
    Public Property Parser() As FENRIZAParser
        Get
            If _parser Is Nothing Then
                _parser = New FENRIZAParser(False, False)
            End If
            Return _parser
        End Get
        Set(ByVal value As FENRIZAParser)
            _parser = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True when ConditionalCompares is empty or whitespace, so a disposition with no
    ''' conditions always applies. An exception during comparison is logged as a warning and
    ''' gives False instead of propagating.
    ''' </summary>
    Public Function CheckConditionalCompares(ByVal Item As FENRIZABaseClassItem, ByVal ParentCase As cCase) As Boolean
        CheckConditionalCompares = True
        Try
            Try
                If Not String.IsNullOrWhiteSpace(Me.ConditionalCompares) Then
                    ' Reading Parser here creates a new parser if none is set.
                    CheckConditionalCompares = cAutoDocketField.CompareClause(Me.ConditionalCompares, Item, ParentCase, GlobalClass, Me, Parser)
                End If
            Catch exParse As Exception
                GlobalClass.LogMessage("Could not parse conditional fields on AutoDisposition = " & Me.ID.ToString & " using item " & Conversion.GetObjectName(Item) & " on Parent Case " & cGlobal.GetCaseString(ParentCase) & ": " & exParse.Message, exParse, TraceEventType.Warning, False)
                CheckConditionalCompares = False
                ' Exit Function still runs the Finally block, so the parser is released on
                ' this path too.
                Exit Function
            End Try
        Finally
            ' Disposes the parser even when a caller assigned it through the setter. The next
            ' read of Parser builds a new one, so a caller must not keep using a parser it
            ' assigned.
            If Not _parser Is Nothing Then
                _parser.Dispose()
                _parser = Nothing
            End If
        End Try
    End Function
End Class
