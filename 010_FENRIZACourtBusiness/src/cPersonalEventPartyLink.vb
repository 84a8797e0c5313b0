Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

''' <summary>
'''  (tblPersonalEventPartyLink table has no MS_Description Extended Property) - Individual Row Class for the tblPersonalEventPartyLink Table 
''' </summary>
''' <remarks>
''' </remarks>
<DescriptionAttribute("(tblPersonalEventPartyLink table has no MS_Description Extended Property) - Individual Row Class for the tblPersonalEventPartyLink Table")> _
Public Class cPersonalEventPartyLink
    Inherits cBasePersonalEventPartyLink

    ''' <summary>
    ''' Nothing means the name has not been looked up yet. Each getter fills its field on first
    ''' use and returns the cached text after that.
    ''' </summary>
    Dim _editingPartyDisplayName As String = Nothing
    Dim _createdByDisplayName As String = Nothing
    Dim _modifiedByDisplayName As String = Nothing

    ''' <summary>
    ''' Creates a new instance of this class of objects
    ''' </summary>
    ''' <param name="pDB">This value cannot be nothing.  This is the current valid database pointer.  Usually the Global_DB is passed.</param>
    ''' <param name="pGlobal">This value may be set to Nothing to use a default cGlobal Object, set this pointer to the application Globals pointer</param>
    ''' <remarks>This object is usually protected as methods that call the New are usually overridden to handle the data being pulled.</remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' Both pointers go to the base, which keeps only those that differ from the shared
        ' ones.
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' New constructor you must override and use the Global Base Class and Database Pointers.  You Should not be using this if any FK parent loads exist.
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub

    Public Function GetEditingPartyDisplayName() As String
        If _editingPartyDisplayName Is Nothing Then
            ' A Nothing result is not cached, so the lookup runs again on the next call.
            _editingPartyDisplayName = cParty.GetPartyDisplayName(EditingPartyID)
        End If
        Return _editingPartyDisplayName
    End Function

    Public Function GetCreatedByDisplayName() As String
        If _createdByDisplayName Is Nothing Then
            ' The audit user IDs are tblParty keys, so they resolve through the same party
            ' lookup.
            _createdByDisplayName = cParty.GetPartyDisplayName(CreateByUserID)
        End If
        Return _createdByDisplayName
    End Function

    Public Function GetModifiedByDisplayName() As String
        If _modifiedByDisplayName Is Nothing Then
            _modifiedByDisplayName = cParty.GetPartyDisplayName(ModifyByUserID)
        End If
        Return _modifiedByDisplayName
    End Function

End Class
