' Collection class for the recurrence table; it only forwards its database handle and global
' context to the base collection.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("Stores recurrence data linked by tablename, fieldname. - Collection of cRecurrence objects for tblRecurrence Table")> _
Public Class cRecurrences
    Inherits cBaseRecurrences

#Region "Constructors"

    ''' <summary>
    ''' Use this overload; the base collection gets both arguments unchanged.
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
