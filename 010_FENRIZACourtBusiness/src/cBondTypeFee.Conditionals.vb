' Defines the bond-type fee collection and row classes. The row class adds CheckConditionals,
' which decides whether a fee applies to a given item and its parent case. It hands the row's
' ConditionalCompare text to cAutoDocketField.CompareClause, along with GlobalClass, the row
' itself and the caller's parser. An empty clause means the fee applies without any evaluation.
' Any exception raised during evaluation is logged as a warning and turned into False, so a clause
' that fails to evaluate excludes the fee rather than including it.
Imports System.ComponentModel

Imports FENRIZA.SharedRemoting
Imports ElvaRo

''' <summary>
''' Collection of cBondTypeFee objects for tblBondTypeFee Table
''' </summary>
''' <remarks></remarks>
<description("Holds relationships between BondTypes and Fees. - Collection of cBondTypeFee objects for tblBondTypeFee Table")> _
Public Class cBondTypeFees
    Inherits cBaseBondTypeFees

#Region " GLOBAL COMMANDS and CONSTRUCTORS GO HERE "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'does nothing.
        'required for binding into the gui.
    End Sub


#End Region

End Class

''' <summary>
''' Individual Row Class for the tblBondTypeFee Table
''' </summary>
''' <remarks></remarks>
<description("Holds relationships between BondTypes and Fees. - Individual Row Class for the tblBondTypeFee Table")> _
Public Class cBondTypeFee
    Inherits cBaseBondTypeFee

#Region " GLOBAL COMMANDS and CONSTRUCTORS GO HERE "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'does nothing.
        'required for binding into the gui.
    End Sub

    ''' <summary>
    ''' Worked case: a ConditionalCompare of "" returns True without calling CompareClause. A
    ''' non-empty clause returns whatever CompareClause yields for Item and ParentCase.
    ''' </summary>
    Public Function CheckConditionals(ByVal Item As FENRIZABaseClassItem, ByVal ParentCase As cCase, ByVal pParser As FENRIZAParser) As Boolean
        Dim retVal As Boolean = True

        Try

            ' If ConditionalCompare is Nothing, reading Length throws and the catch block returns
            ' False, not True.
            If Me.ConditionalCompare.Length > 0 Then
                retVal = cAutoDocketField.CompareClause(Me.ConditionalCompare, Item, ParentCase, GlobalClass, Me, pParser)
            Else
                retVal = True
            End If
        Catch ex As Exception
            ' The exception is logged with this row's ID, the item name and the case string, and
            ' is not rethrown, so callers only ever see False.
            GlobalClass.LogMessage("Could not parse conditional fields on autodocketid = " & Me.ID.ToString & " using item " & ElvaRo.Conversion.GetObjectName(Item) & " on Parent Case " & cGlobal.GetCaseString(ParentCase) & ": " & ex.Message, ex, TraceEventType.Warning, False)
            Return False
        End Try

        Return retVal

    End Function
#End Region

End Class
