''' <summary>
''' Defines concrete collection and row classes for service settings. Each adds only constructors
''' that pass a database handle and a global object to its base class.
''' </summary>
<ComponentModel.Description("Stores the settings or configuration for the Services defined in tblService - Collection of cServiceSetting objects for tblServiceSetting Table")>
Public Class cServiceSettings
    Inherits cBaseServiceSettings


    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' The attribute makes callers get a compiler warning. This constructor calls the base default
    ''' constructor without a database or global object.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

End Class

<ComponentModel.Description("Stores the settings or configuration for the Services defined in tblService - Individual Row Class for the tblServiceSetting Table")>
Public Class cServiceSetting
    Inherits cBaseServiceSetting

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' This constructor works the same way as the obsolete collection constructor.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
End Class
