' Defines the law firm collection and row class, both tagged with type code LF. The collection
' creates cPartyLawFirm items through CreateTypeInstance and loads the rows whose primary party
' type is LF. It throws when a party of any other type is loaded or added, so a mixed set never
' reaches callers.
Option Strict On
Option Explicit On
Imports System.Collections.ObjectModel
Imports FENRIZA.SharedRemoting
Imports BMDLLib

<System.ComponentModel.Description("Stores party information.  Parties can be either a plaintiff or a defendant. - Collection of cParty objects for tblParty Table")> _
Public Class cPartyLawFirms
    Inherits cParties
    Implements ISubPartyCollectionClass
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    Protected Overrides Function CreateTypeInstance() As cParty
        Return New cPartyLawFirm(Me._DB_, Me._GlobalClass)
    End Function


    Public Overrides Overloads Function Load() As Integer Implements ISubPartyCollectionClass.Load
        Return MyBase.LoadByPrimaryPartyType(Me.AssociatedPartyType)
    End Function
    Protected Overrides Function ValidateItemValid(ByVal pItem As cParty) As Boolean
        ' The exception message carries the offending party ID and both type codes, which shows
        ' which row broke a load.
        If pItem.PrimaryPartyType <> Me.AssociatedPartyType Then Throw New ApplicationException("Attempted to load/add a partyid (" + pItem.ID.ToString + ") that does not have a primarypartyof " + Me.AssociatedPartyType.ToString + ", instead it had " + pItem.PrimaryPartyType)
        Return True
    End Function
    Public ReadOnly Property AssociatedPartyType() As String Implements ISubPartyCollectionClass.AssociatedPartyType
        Get
            Return "LF"
        End Get
    End Property
End Class

<System.ComponentModel.Description("Stores Bond Insurance information.  Parties can be either a plaintiff or a defendant. - Individual Row Class for the tblParty Table")> _
Public Class cPartyLawFirm
    Inherits cParty
    Implements ISubPartySingleItemClass

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' Returns LF to match the collection; the two codes are written separately and must change
    ''' together.
    ''' </summary>
    Public ReadOnly Property AssociatedPartyType() As String Implements ISubPartySingleItemClass.AssociatedPartyType
        Get
            Return "LF"
        End Get
    End Property
End Class
