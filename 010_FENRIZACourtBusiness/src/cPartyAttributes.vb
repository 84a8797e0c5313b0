Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

''' <summary>
''' Business Logic Partial For Collection of cPartyAttribute objects.  Use this file to add additional properties and functionality to the Collection object.
''' </summary>
''' <remarks></remarks>
Partial Public Class cPartyAttributes
    Inherits cBasePartyAttributes

#Region "Constructors for the object"
    'You can have multiple constructors, but have to properly handle them.  You should call the New() constructor on partial classes!
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' Passes both pointers to the base constructor, which keeps pGlobal and pDB only when
        ' they differ from the shared instances.
        MyBase.New(pDB, pGlobal)
        'Add additional code here
    End Sub
    Public Sub New()
        ' The base parameterless constructor also calls Init, so setup added here runs after
        ' Init.
        MyBase.New()
        'Add additional code here
    End Sub
#End Region

End Class
