Imports FENRIZA.SharedRemoting

''' <summary>
''' Collection class for tblRenreTia rows, the export information for renretia files.
''' </summary>
<System.ComponentModel.Description("Export Information for RenreTia files - Collection of cRenreTia objects for tblRenreTia Table")> _
Public Class cRenreTias
    Inherits cBaseRenreTias


#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' The Obsolete attribute has only a message, so a direct call compiles with a warning, not
    ''' an error.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class


''' <summary>
''' Row class for tblRenreTia, holding export information for one renretia file.
''' </summary>
<System.ComponentModel.Description("Export Information for RenreTia files - Individual Row Class for the tblRenreTia Table")> _
Public Class cRenreTia
    Inherits cBaseRenreTia

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class
