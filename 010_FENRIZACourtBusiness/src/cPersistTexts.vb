Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

''' <summary>
''' Stores text replacements for the text properties of controls used in BM Client - Collection of cPersistText objects for tblPersistText Table
''' </summary>
<Description("Stores text replacements for the text properties of controls used in BM Client - Collection of cPersistText objects for tblPersistText Table")> _
Public Class cPersistTexts
    Inherits cBasePersistTexts

#Region "Constructor(s)"
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Sets no database or globals here. The Obsolete attribute turns any direct call into a
    ''' compiler warning.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub
#End Region

End Class
