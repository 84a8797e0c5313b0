' Collection of cSelectSortModeField rows that adds only constructors. The database and global
' objects are passed on to the base collection, and the parameterless form is marked obsolete.
Imports FENRIZA.SharedRemoting
Imports System.ComponentModel
<Description("holds the fields to select/sort when using a cSelectSortMode. - Collection of cSelectSortModeField objects for tblSelectSortModeField Table")> _
Public Class cSelectSortModeFields
    Inherits cBaseSelectSortModeFields

    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal as cGlobal)
        MyBase.New(pDB,pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

End Class
