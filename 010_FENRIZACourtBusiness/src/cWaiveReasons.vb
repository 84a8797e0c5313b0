Imports System

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court
Imports FENRIZA.Court.BusinessInterfaces

''' <summary>
''' Collection of cWaiveReason rows, with a lookup by description over the rows already loaded.
''' </summary>
<System.ComponentModel.Description("Stores waive reasons and data concerning them. - Collection of cWaiveReason objects for tblWaiveReason Table")> _
Public Class cWaiveReasons
    Inherits cBaseWaiveReasons

    ''' <summary>
    ''' Preferred constructor. The database and global object are passed straight to the base class.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Obsolete without the error flag, so using it compiles with a warning.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Searches loaded items only and returns the first match, or Nothing. VB string = treats
    ''' Nothing as "", so a Nothing argument matches an empty description.
    ''' </summary>
    Public Function GetByDescription(ByVal pdesc As String) As cWaiveReason
        ' Items are scanned in enumeration order, so when two reasons share a description the
        ' earlier one is returned.
        For Each oItem As cWaiveReason In Me
            If oItem.Description = pdesc Then Return oItem
        Next
        ' Reached when the collection is empty or no description matches.
        Return Nothing
    End Function

End Class

''' <summary>
''' One row of tblWaiveReason, supplying the Description that GetByDescription compares.
''' </summary>
<System.ComponentModel.Description("Stores waive reasons and data concerning them. - Individual Row Class for the tblWaiveReason Table")> _
Public Class cWaiveReason
    Inherits cBaseWaiveReason

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

End Class
