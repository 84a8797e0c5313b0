Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports ElvaRo
Imports CourtFunctions

''' <summary>
''' (tblStatuteFineGroup table has no MS_Description Extended Property) - Collection of cStatuteFineGroup objects for tblStatuteFineGroup Table
''' </summary>
''' <remarks></remarks>
<Global.System.ComponentModel.Description("(tblStatuteFineGroup table has no MS_Description Extended Property) - Collection of cStat" & _
    "uteFineGroup objects for tblStatuteFineGroup Table")> _
Public Class cStatuteFineGroups : Inherits cBaseStatuteFineGroups
    ''' <summary>
    ''' Creates a cStatuteFineGroups collection object and specifies any optional parameters available
    ''' </summary>
    ''' <param name="pDB">Database Connection to be Used by the cStatuteFineGroups object [Database connection - default is the shared connection]</param>
    ''' <param name="pGlobal">Used to pass a unique Global WebSession object, otherwise will default to a the BMWSGlobal object if running on a web server or the BMGlobal object if running from the desktop</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' This constructor only forwards both arguments; any handling of Nothing or shared
        ' arguments happens in the base class.
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' Creates a cStatuteFineGroups collection object 
    ''' </summary>
    ''' <remarks>DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead</remarks>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' Obsolete without the error flag produces a compiler warning, so existing callers
        ' still build. New code should pass the connection and the global explicitly.
        MyBase.New()
    End Sub
End Class

''' <summary>
''' (tblStatuteFineGroup table has no MS_Description Extended Property) - Individual Row Class for the tblStatuteFineGroup Table
''' </summary>
<Global.System.ComponentModel.Description("(tblStatuteFineGroup table has no MS_Description Extended Property) - Individual Row Cla" & _
    "ss for the tblStatuteFineGroup Table")> _
Public Class cStatuteFineGroup : Inherits cBaseStatuteFineGroup
    ''' <summary>
    ''' Creates a cStatuteFineGroupcollection object 
    ''' </summary>
    ''' <remarks>DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead</remarks>
    ''' <param name="pDB">Database Connection to be Used by the cStatuteFineGroup object</param>
    ''' <param name="pGlobal">Used to pass a unique Global WebSession object, otherwise will default to a the BMWSGlobal object if running on a web server or the BMGlobal object if running from the desktop</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' Both arguments are forwarded unchanged. This row class declares no fields of its
        ' own, so all column behaviour comes from cBaseStatuteFineGroup.
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' Creates a cStatuteFineGroup collection object 
    ''' </summary>
    ''' <remarks>DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead</remarks>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' This gives the same Obsolete warning as the collection's parameterless constructor.
        ' Code that needs a specific connection or global must use the two-argument overload.
        MyBase.New()
    End Sub

End Class
