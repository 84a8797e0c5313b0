' Defines the officer collection and row class, both tagged with type code OFF. Besides the usual
' load by primary party type, the collection has two ways to get active officers. LoadActive
' returns a new, fully populated collection read straight from the party table. LoadActiveCombo
' returns lightweight combo items that Dapper maps from a stored procedure. Items of any other
' type make ValidateItemValid throw.
Option Strict On
Option Explicit On
Imports System.Collections.ObjectModel
Imports FENRIZA.SharedRemoting
Imports BMDLLib
Imports System.Linq
Imports System.Data.Common
Imports FENRIZA.Shared

<System.ComponentModel.Description("Stores party information.  Parties can be either a plaintiff or a defendant. - Collection of cParty objects for tblParty Table")> _
Public Class cPartyOfficers
    Inherits cParties
    Implements ISubPartyCollectionClass
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    Protected Overrides Function CreateTypeInstance() As cParty
        Return New cPartyOfficer(Me._DB_, Me._GlobalClass)
    End Function
    Public Overrides Overloads Function Load() As Integer Implements ISubPartyCollectionClass.Load
        Return MyBase.LoadByPrimaryPartyType(Me.AssociatedPartyType)
    End Function
    Protected Overrides Function ValidateItemValid(ByVal pItem As cParty) As Boolean
        If pItem.PrimaryPartyType <> Me.AssociatedPartyType Then Throw New ApplicationException("Attempted to load/add a partyid (" + pItem.ID.ToString + ") that does not have a primarypartyof " + Me.AssociatedPartyType.ToString + ", instead it had " + pItem.PrimaryPartyType)
        Return True
    End Function

    ''' <summary>
    ''' Unlike cPartyJudges.LoadActive, this ignores the current contents and queries the database,
    ''' so it works on an empty collection. The type code is written into the SQL rather than taken
    ''' from AssociatedPartyType.
    ''' </summary>
    Public Function LoadActive() As cPartyOfficers
        Dim oOfficers As New cPartyOfficers(Me._DB_, Me._GlobalClass)
        oOfficers.Load("SELECT * FROM tblParty WITH(NOLOCK) WHERE PrimaryPartyType='OFF' AND Active=1")
        Return oOfficers
    End Function

    Public Function LoadActiveCombo() As List(Of cPartyComboItem)
        ' Dapper maps result columns to cPartyComboItem properties by name; ToList reads every row
        ' before the Using block closes the connection.
        Using con As DbConnection = Me._DB.GetConnection()
            Return Dapper.SqlMapper.Query(Of cPartyComboItem)(con, "win_LoadActiveOfficers_2_8", Nothing, commandType:=CommandType.StoredProcedure).ToList
        End Using
    End Function

    Public ReadOnly Property AssociatedPartyType() As String Implements ISubPartyCollectionClass.AssociatedPartyType
        Get
            Return "OFF"
        End Get
    End Property
End Class
<System.ComponentModel.Description("Stores Bond Insurance information.  Parties can be either a plaintiff or a defendant. - Individual Row Class for the tblParty Table")> _
Public Class cPartyOfficer
    Inherits cParty
    Implements ISubPartySingleItemClass

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    Public ReadOnly Property AssociatedPartyType() As String Implements ISubPartySingleItemClass.AssociatedPartyType
        Get
            Return "OFF"
        End Get
    End Property

End Class
