Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports ElvaRo
Imports CourtFunctions

''' <summary>
''' Collection of cStatuteFeeGroup objects for tblStatuteFeeGroup Table
''' </summary>
''' <remarks></remarks>
<Global.System.ComponentModel.Description("FeeGroups available by StatuteID and disposition. - Collection of cStatuteFeeGroup objects for tblStatuteFeeGroup Table")> _
Public Class cStatuteFeeGroups : Inherits cBaseStatuteFeeGroups
    ''' <summary>
    ''' Creates a cStatuteFeeGroups collection object and specifies any optional parameters available
    ''' </summary>
    ''' <param name="pDB">Database Connection to be Used by the cStatuteFeeGroups object [Database connection - default is the shared connection]</param>
    ''' <param name="pGlobal">Used to pass a unique Global WebSession object, otherwise will default to a the BMWSGlobal object if running on a web server or the BMGlobal object if running from the desktop</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' This constructor only forwards both arguments; any rule for a Nothing or shared
        ' connection or global is applied in the base collection class.
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' Creates a cStatuteFeeGroups collection object 
    ''' </summary>
    ''' <remarks>DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead</remarks>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' The Obsolete attribute gives every call site a compiler warning but does not stop
        ' the build; prefer the overload that takes the connection and the global.
        MyBase.New()
    End Sub
End Class

''' <summary>
''' Individual Row Class for the tblStatuteFeeGroup Table
''' </summary>
<Global.System.ComponentModel.Description("FeeGroups available by StatuteID and disposition. - Individual Row Class for the tblStatuteFeeGroup Table")> _
Public Class cStatuteFeeGroup : Inherits cBaseStatuteFeeGroup
    ''' <summary>
    ''' Creates a cStatuteFeeGroupcollection object 
    ''' </summary>
    ''' <remarks>DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead</remarks>
    ''' <param name="pDB">Database Connection to be Used by the cStatuteFeeGroup object</param>
    ''' <param name="pGlobal">Used to pass a unique Global WebSession object, otherwise will default to a the BMWSGlobal object if running on a web server or the BMGlobal object if running from the desktop</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor keeps pGlobal only when it is not Nothing and not the shared
        ' global, and keeps pDB only when it is neither Nothing nor the shared connection. It
        ' then runs Init.
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' Creates a cStatuteFeeGroup collection object 
    ''' </summary>
    ''' <remarks>DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead</remarks>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' The base path here stores no global, so GlobalClass returns the shared global unless
        ' _GlobalClass is assigned later.
        MyBase.New()
    End Sub

End Class
