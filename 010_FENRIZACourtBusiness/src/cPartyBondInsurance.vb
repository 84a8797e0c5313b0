' Defines the bond insurance collection and row class, both tagged with type code BI. The
' collection constructs cPartyBondInsurance items through CreateTypeInstance and loads the rows
' whose primary party type is BI. It throws when an item of another type is loaded or added. It
' has only the parameterized constructor, so a database and a global object must be supplied.
Option Strict On
Option Explicit On
Imports System.Collections.ObjectModel
Imports FENRIZA.SharedRemoting
Imports BMDLLib

<System.ComponentModel.Description("Stores party information.  Parties can be either a plaintiff or a defendant. - Collection of cParty objects for tblParty Table")> _
Public Class cPartyBondInsurances
    Inherits cParties
    Implements ISubPartyCollectionClass
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    Protected Overrides Function CreateTypeInstance() As cParty
        Return New cPartyBondInsurance(Me._DB_, Me._GlobalClass)
    End Function
    Public Overrides Overloads Function Load() As Integer Implements ISubPartyCollectionClass.Load
        Return MyBase.LoadByPrimaryPartyType(Me.AssociatedPartyType)
    End Function

    Protected Overrides Function ValidateItemValid(ByVal pItem As cParty) As Boolean
        ' Throwing rather than returning False stops the load or add outright, with a message that
        ' names the party ID and both type codes.
        If pItem.PrimaryPartyType <> Me.AssociatedPartyType Then Throw New ApplicationException("Attempted to load/add a partyid (" + pItem.ID.ToString + ") that does not have a primarypartyof " + Me.AssociatedPartyType.ToString + ", instead it had " + pItem.PrimaryPartyType)
        Return True
    End Function

    Public ReadOnly Property AssociatedPartyType() As String Implements ISubPartyCollectionClass.AssociatedPartyType
        Get
            Return "BI"
        End Get
    End Property
End Class

<System.ComponentModel.Description("Stores Bond Insurance information.  Parties can be either a plaintiff or a defendant. - Individual Row Class for the tblParty Table")> _
Public Class cPartyBondInsurance
    Inherits cParty
    Implements ISubPartySingleItemClass
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' Returns the same BI code as the collection; keep the two in step.
    ''' </summary>
    Public ReadOnly Property AssociatedPartyType() As String Implements ISubPartySingleItemClass.AssociatedPartyType
        Get
            Return "BI"
        End Get
    End Property
End Class
