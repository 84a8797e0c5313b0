Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

''' <summary>
'''  (tblPersonalEventPartyLink table has no MS_Description Extended Property) - Collection of cPersonalEventPartyLink objects for tblPersonalEventPartyLink Table 
''' </summary>
''' <remarks>
''' </remarks>
<DescriptionAttribute("(tblPersonalEventPartyLink table has no MS_Description Extended Property) - Collection of cPersonalEventPartyLink objects for tblPersonalEventPartyLink Table")> _
Public Class cPersonalEventPartyLinks
    Inherits cBasePersonalEventPartyLinks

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
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Loads the links where the given party is the editor, meaning the parties whose events it
    ''' may edit. Unlike the primary-key load, this goes through a stored procedure, not inline
    ''' SQL.
    ''' </summary>
    Public Function LoadByEditorPartyID(ByVal editorPartyId As Int32) As Integer
        Dim params As New List(Of KeyValuePair(Of String, Object))
        params.Add(New KeyValuePair(Of String, Object)("@EditorPartyID", editorPartyId))
        ' The function returns whatever LoadProcedure returns for this call.
        LoadByEditorPartyID = LoadProcedure("win_LoadPersonalEventPartyLinksByEditorPartyID_2_5", params)
        params.Clear()
        params = Nothing
    End Function

End Class
