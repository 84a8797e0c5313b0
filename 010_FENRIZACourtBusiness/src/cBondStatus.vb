Imports System.ComponentModel

Imports FENRIZA.SharedRemoting

''' <summary>
''' Collection of cBondStatus objects for tblBondStatus Table
''' </summary>
''' <remarks></remarks>
<description("Holds data for bond statuses. - Collection of cBondStatus objects for tblBondStatus Table")> _
Public Class cBondStatuses
    Inherits cBaseBondStatuses

#Region " GLOBAL COMMANDS and CONSTRUCTORS GO HERE "

    ''' <summary>
    ''' Passes the database and global object on to the base class. Web code must use this
    ''' constructor so each status row reaches its own data.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Creates an empty object with no database or global object passed to the base. It exists
    ''' only so designers can bind to the type.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'does nothing.
        'required for binding into the gui.
    End Sub


#End Region

End Class

''' <summary>
''' Individual Row Class for the tblBondStatus Table
''' </summary>
''' <remarks></remarks>
<description("Holds data for bond statuses. - Individual Row Class for the tblBondStatus Table")> _
Public Class cBondStatus
    Inherits cBaseBondStatus

#Region " GLOBAL COMMANDS and CONSTRUCTORS GO HERE "

    ''' <summary>
    ''' Each status row needs the same database and global object as the collection that loads
    ''' it.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' The designer uses this one. Rows made with it have no database or global object from the
    ''' caller.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'does nothing.
        'required for binding into the gui.
    End Sub

#End Region

End Class
