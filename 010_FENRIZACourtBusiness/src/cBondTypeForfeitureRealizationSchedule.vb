Imports System.ComponentModel

Imports FENRIZA.SharedRemoting

''' <summary>
''' Collection of cBondTypeForfeitureRealizationSchedule objects for tblBondTypeForfeitureRealizationSchedule Table
''' </summary>
''' <remarks></remarks>
<description("Holds information about the realization schedule for forfeited bonds. - Collection of cBondTypeForfeitureRealizationSchedule objects for tblBondTypeForfeitureRealizationSchedule Table")> _
Public Class cBondTypeForfeitureRealizationSchedules
    Inherits cBaseBondTypeForfeitureRealizationSchedules

#Region " GLOBAL COMMANDS and CONSTRUCTORS GO HERE "

    ''' <summary>
    ''' The schedule collection carries the database and global object that its rows and loads
    ''' use.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' No database or global object is set, so this is for the designer only.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'does nothing.
        'required for binding into the gui.
    End Sub


#End Region

End Class

''' <summary>
''' Individual Row Class for the tblBondTypeForfeitureRealizationSchedule Table
''' </summary>
''' <remarks></remarks>
<description("Holds information about the realization schedule for forfeited bonds. - Individual Row Class for the tblBondTypeForfeitureRealizationSchedule Table")> _
Public Class cBondTypeForfeitureRealizationSchedule
    Inherits cBaseBondTypeForfeitureRealizationSchedule

#Region " GLOBAL COMMANDS and CONSTRUCTORS GO HERE "

    ''' <summary>
    ''' Each schedule row should share the database and global object of the collection that
    ''' loads it.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Rows built with this constructor have no database or global object from the caller.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'does nothing.
        'required for binding into the gui.
    End Sub


#End Region

End Class
