' Declares a collection class and a row class for the party unmerge table. The row class holds a
' block of SQL text, and DoUnMerge runs that SQL directly against the database and then records on
' the row that it has run. The collection class adds nothing to its base.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("Stores the UnMerge sql for primary party merges - Collection of cPartyUnMerge objects for tblPartyUnMerge Table")> _
Public Class cPartyUnMerges
    Inherits cBasePartyUnmerges


#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class


<System.ComponentModel.Description("Stores the UnMerge sql for primary party merges")> _
Public Class cPartyUnMerge
    Inherits cBasePartyUnMerge

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region
#Region "Extra Methods"

    ''' <summary>
    ''' Runs UnMergeSql as one command on its own connection, built from the row's connection
    ''' string. The SQL has no parameters and no transaction. If the command throws, HasBeenUnMerged
    ''' is not set and nothing is saved. This method does not check HasBeenUnMerged first, so
    ''' callers must not call it again on a row that has already run.
    ''' </summary>
    Public Sub DoUnMerge()
        Using _cn As New SqlClient.SqlConnection(_DB_.ConnectionString)
            _cn.Open()
            Using _cmd As New SqlClient.SqlCommand(UnMergeSql, _cn)
                _cmd.ExecuteNonQuery()
            End Using
        End Using
        ' The flag is set and saved only after the SQL has finished, so a saved true means the
        ' command completed.
        Me.HasBeenUnMerged = True
        Me.Save()
    End Sub

#End Region

End Class
