' Declares a collection class and a row class for the party marriage table. Each adds nothing of
' its own: every constructor only forwards the database handle and global context to the matching
' base class.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("Stores information regarding marriage(s) of a party. - Collection of cPartyMarriage objects for tblPartyMarriage Table")> _
Public Class cPartyMarriages
    Inherits cBasePartyMarriages


#Region "Constructors"

    ''' <summary>
    ''' Use this overload so the collection gets the same database handle and global context as the
    ''' code that creates it.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class


<System.ComponentModel.Description("Stores information regarding marriage(s) of a party. - Individual Row Class for the tblPartyMarriage Table")> _
Public Class cPartyMarriage
    Inherits cBasePartyMarriage

#Region "Constructors"

    ''' <summary>
    ''' Use this overload; the row gets its database handle and global context here and passes both
    ''' straight to the base row class.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class
