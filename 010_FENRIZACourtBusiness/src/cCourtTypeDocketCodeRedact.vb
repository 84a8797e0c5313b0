''' <summary>
''' Row object for one court-type docket-code redaction record that adds only constructors. The
''' parameterized constructor passes the database connection and global context on to the base row
''' class.
''' </summary>
<System.ComponentModel.Description("(tblCourtTypeDocketCodeRedact table has no MS_Description Extended Property) - Individual Row Class for the tblCourtTypeDocketCodeRedact Table")>
Public Class cCourtTypeDocketCodeRedact
    Inherits cBaseCourtTypeDocketCodeRedact

#Region "Constructors"

    Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class
