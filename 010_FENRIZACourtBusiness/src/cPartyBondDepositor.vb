' Pairs a collection class and a row class for bond depositor parties, both keyed to type code BD.
' The collection creates cPartyBondDepositor items through CreateTypeInstance. It fills itself
' with LoadByPrimaryPartyType using the same code, so the load filter and the validation rule stay
' in step. Any item whose primary party type is not BD raises an exception during a load or an
' add.
Option Strict On
Option Explicit On
Imports System.Collections.ObjectModel
Imports FENRIZA.SharedRemoting
Imports BMDLLib
<System.ComponentModel.Description("Stores party information.  Parties can be either a plaintiff or a defendant. - Collection of cParty objects for tblParty Table")> _
Public Class cPartyBondDepositors
    Inherits cParties
    Implements ISubPartyCollectionClass

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' Carries the Obsolete error flag, so calling it from code is a compile error; it passes
    ''' Nothing for the database and the global object.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New(Nothing, Nothing)
    End Sub
    Protected Overrides Function CreateTypeInstance() As cParty
        Return New cPartyBondDepositor(Me._DB_, Me._GlobalClass)
    End Function
    Public Overrides Overloads Function Load() As Integer Implements ISubPartyCollectionClass.Load
        ' Filters on AssociatedPartyType, so changing that property changes both which rows load
        ' and which rows pass ValidateItemValid.
        Return MyBase.LoadByPrimaryPartyType(Me.AssociatedPartyType)
    End Function
    Protected Overrides Function ValidateItemValid(ByVal pItem As cParty) As Boolean
        If pItem.PrimaryPartyType <> Me.AssociatedPartyType Then Throw New ApplicationException("Attempted to load/add a partyid (" + pItem.ID.ToString + ") that does not have a primarypartyof " + Me.AssociatedPartyType.ToString + ", instead it had " + pItem.PrimaryPartyType)
        Return True
    End Function
    Public ReadOnly Property AssociatedPartyType() As String Implements ISubPartyCollectionClass.AssociatedPartyType
        Get
            ' The collection and the row class each return BD on their own, so both must change
            ' together.
            Return "BD"
        End Get
    End Property
End Class
<System.ComponentModel.Description("Stores party information.  Parties can be either a plaintiff or a defendant. - Individual Row Class for the tblParty Table")> _
Public Class cPartyBondDepositor
    Inherits cParty
    Implements ISubPartySingleItemClass
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New(Nothing, Nothing)
    End Sub
    Public ReadOnly Property AssociatedPartyType() As String Implements ISubPartySingleItemClass.AssociatedPartyType
        Get
            Return "BD"
        End Get
    End Property
End Class
