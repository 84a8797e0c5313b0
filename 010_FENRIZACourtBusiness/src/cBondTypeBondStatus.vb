' Defines the collection and row classes for rows linking bond types to bond statuses per court
' type, and adds two lookups to the collection. Both lookups scan only the rows already loaded
' into the collection and run no query of their own. GetByBondStatus takes a status as text and
' resolves it to an ID through the shared BondStatuses list on GlobalClass. It then matches that
' ID against each row's BondStatusID. ExistsItemWithCourtTypeID only reports whether any loaded
' row carries a given court type.
Imports System.ComponentModel

Imports FENRIZA.SharedRemoting

''' <summary>
''' Collection of cBondTypeBondStatus objects for tblBondTypeBondStatus Table
''' </summary>
''' <remarks></remarks>
<description("Holds data relating bond types to bond statuses per court type. - Collection of cBondTypeBondStatus objects for tblBondTypeBondStatus Table")> _
Public Class cBondTypeBondStatuses
    Inherits cBaseBondTypeBondStatuses

#Region " GLOBAL COMMANDS and CONSTRUCTORS GO HERE "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'does nothing.
        'required for binding into the gui.
    End Sub


    ''' <summary>
    ''' Returns the first loaded row whose BondStatusID equals the ID of the status found by text in
    ''' GlobalClass.BondStatuses. It returns Nothing when the text matches no known status, when no
    ''' row has that ID, or when the collection is empty.
    ''' </summary>
    Public Function GetByBondStatus(ByVal pbondStatus As String) As cBondTypeBondStatus
        For Each _bondTypeBondStatus As cBondTypeBondStatus In Me
            'based on Bond Status Strings
            If GlobalClass.BondStatuses.GetByBondStatus(pbondStatus) Is Nothing = False _
            AndAlso GlobalClass.BondStatuses.GetByBondStatus(pbondStatus).BondStatusID = _bondTypeBondStatus.BondStatusID Then
                Return _bondTypeBondStatus
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns True at the first row with a matching CourtTypeID, and False when none match or no
    ''' rows are loaded.
    ''' </summary>
    Public Function ExistsItemWithCourtTypeID(ByVal pCourtTypeID As Integer) As Boolean
        For Each _AP As cBondTypeBondStatus In Me
            If _AP.CourtTypeID = pCourtTypeID Then Return True
        Next
        Return False
    End Function

#End Region
End Class

''' <summary>
''' Individual Row Class for the tblBondTypeBondStatus Table
''' </summary>
''' <remarks></remarks>
<description("Holds data relating bond types to bond statuses per court type. - Individual Row Class for the tblBondTypeBondStatus Table")> _
Public Class cBondTypeBondStatus
    Inherits cBaseBondTypeBondStatus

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
