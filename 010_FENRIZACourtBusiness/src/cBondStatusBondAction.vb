Imports System.ComponentModel

Imports FENRIZA.SharedRemoting

''' <summary>
''' Collection of cBondStatusBondAction objects for tblBondStatusBondAction Table
''' </summary>
''' <remarks></remarks>
<description("Holds data about what status a bond moves to when an action is performed on the bond - Collection of cBondStatusBondAction objects for tblBondStatusBondAction Table")> _
Public Class cBondStatusBondActions
    Inherits cBaseBondStatusBondActions

#Region " GLOBAL COMMANDS and CONSTRUCTORS GO HERE "

    ''' <summary>
    ''' Gives the lookup below its GlobalClass and database. Rows are expected to be loaded
    ''' through an instance built this way.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' This leaves the collection without a database or global object, so it is only for GUI
    ''' binding.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'does nothing.
        'required for binding into the gui.
    End Sub


    ''' <summary>
    ''' Gets Item by a BondActionID
    ''' </summary>
    ''' <param name="pbondActionID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetByBondActionAndUndo(ByVal pbondActionID As Integer, ByVal pUndo As Boolean) As cBondStatusBondAction

        ' Rows are scanned in collection order and the first suitable row wins. If several
        ' rows share an action ID, an earlier row that allows the requested direction hides
        ' later ones.
        For Each _Act As cBondStatusBondAction In Me
            If _Act.BondActionID = pbondActionID Then
                ' pUndo picks the flag that must be set: AllowAction when doing the action,
                ' AllowUndoAction when undoing it. A row for the right action with the wrong
                ' flag is skipped, and the scan moves on to later rows.
                If pUndo = False Then
                    If _Act.AllowAction = True Then
                        Return _Act
                    End If
                Else
                    If _Act.AllowUndoAction = True Then
                        Return _Act
                    End If
                End If
            End If
        Next

        ' Nothing means no row has this action ID, or none permits the requested direction.
        ' Callers must check for it before reading the target status.
        Return Nothing

    End Function

#End Region
End Class

''' <summary>
''' Individual Row Class for the tblBondStatusBondAction Table
''' </summary>
''' <remarks></remarks>
<description("Holds data about what status a bond moves to when an action is performed on the bond - Individual Row Class for the tblBondStatusBondAction Table")> _
Public Class cBondStatusBondAction
    Inherits cBaseBondStatusBondAction

#Region " GLOBAL COMMANDS and CONSTRUCTORS GO HERE "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'does nothing.
        'required for binding into the gui.
    End Sub


#End Region

End Class
