Imports FENRIZA.SharedRemoting

Partial Public Class cBondTypeFee
    Inherits cBaseBondTypeFee

    ' **********************************************************************************
    ' ***                Start cBondTypeFee Class Partial Definition                 ***
    ' **********************************************************************************
#Region "BondTypeFee Class"
    ' *************************************************************************
    ' ***          The following code block is dependant on the            ***
    ' ***              options specified when this Namespace               ***
    ' ***            was added to the FENRIZA_Schema.mdb database              ***
    ' ***       and processed by the FENRIZA .NET Auto Code Generator.         ***
    ' *************************************************************************
#Region "Class Initialization and Properites"
    ''' -----------------------------------------------------------------------------
    ''' Procedure:      Init
    ''' Description:    The class initializer
    ''' -----------------------------------------------------------------------------
    Public Overrides Sub Init()
        ' The base runs first, so _HasChildTable is already set before any later steps added
        ' to this partial class.
        MyBase.Init()
    End Sub
#End Region
#End Region
    ' *************************************************************************
    ' ***               The following code block is for the class           ***
    ' ***             Read, Write, Update and Delete methods.               ***
    ' *************************************************************************
#Region "DB Read, Write, Update, Delete"
    ''' -----------------------------------------------------------------------------
    ''' Procedure:      Delete
    ''' Description:    Delete the passed class from the database.
    ''' -----------------------------------------------------------------------------
    Public Overloads Function Delete(ByVal pBondTypeFee As cBondTypeFee) As Boolean
        ' Deletes by the passed record's ID, not by this instance's ID. A Nothing argument
        ' throws NullReferenceException before any database call.
        Return Delete(pBondTypeFee.ID)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' Procedure:      Delete
    ''' Description:    Delete the passed class from the database.
    ''' -----------------------------------------------------------------------------
    Public Overloads Function Delete(ByVal pBondTypeFeeID As Integer) As Boolean
        ' Only the key is passed on, so the field values held in memory play no part in
        ' choosing the row.
        Dim strSQL As String = "DELETE FROM tblBondTypeFee WHERE BondTypeFeeID = @BondTypeFeeID"
        ' The Boolean from ExecuteNonQuery is handed straight back. Nothing here retries or
        ' throws on a false result.
        Return _DB.ExecuteNonQuery(strSQL, New List(Of KeyValuePair(Of String, Object)) From {New KeyValuePair(Of String, Object)("@BondTypeFeeID", pBondTypeFeeID)}) > 0
    End Function
#End Region

End Class
