''' <summary>
''' Pairs a collection class and a row class for tblBreach that add nothing but constructors. Each
''' parameterized constructor passes the database connection and global context straight to its base
''' class.
''' </summary>
<System.ComponentModel.Description("Stores information for Breach text for a party. - Collection of cBreach objects for tblBreach Table")> _
Public Class cBreaches
    Inherits cBaseBreaches

	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
    ''' <summary>
    ''' The parameterless form is marked Obsolete, so the compiler warns on direct use, and it
    ''' passes no connection or global context to the base.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
		MyBase.New()
	End Sub
End Class

<System.ComponentModel.Description("Stores information for Breach text for a party. - Individual Row Class for the tblBreach Table")> _
Public Class cBreach
    Inherits cBaseBreach

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
	End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
        Public Sub New()
        MyBase.New()
    End Sub
End Class
