''' <summary>
''' Collection class for tblCustomAlert that adds only constructors. The parameterized one forwards
''' the database connection and global context to its base, and the parameterless one is marked
''' Obsolete.
''' </summary>
<System.ComponentModel.Description("(tblCustomAlert table has no MS_Description Extended Property) - Collection of cCustomAlert objects for tblCustomAlert Table")> _
Public Class cCustomAlerts
    Inherits cBaseCustomAlerts
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
		MyBase.New()
	End Sub
End Class
