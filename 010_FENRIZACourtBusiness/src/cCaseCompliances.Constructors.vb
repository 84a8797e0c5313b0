Imports FENRIZA.Court.BusinessInterface
Imports FENRIZA.eRecord.Business
''' <summary>
''' Keeps track of compliance information for various sentencing terms, between Case Fees and Charges/Sentencing. - Collection of cCaseCompliance objects* for tblCaseCompliance Table 
''' (*cCaseCompliance contains a reference to this Class cCaseCompliances via ParentCaseCompliances property)
''' </summary>
Partial Public Class cCaseCompliances
    Inherits cBaseCaseCompliances
    ''' <summary>
    ''' Use this constructor. It passes the database and global context down to the base
    ''' collection.
    ''' </summary>
    Public Sub New(pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.new(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
End Class
