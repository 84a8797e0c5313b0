Imports System.ComponentModel

''' <summary>
''' (tblCaseUCR table has no MS_Description Extended Property) - Collection of cCaseUCR objects for tblCaseUCR Table
''' </summary>
''' <remarks></remarks>
<Description("(tblCaseUCR table has no MS_Description Extended Property) - Collection of cCaseUCR objects for tblCaseUCR Table")>
Public Class cCaseUCRs
    Inherits cBaseCaseUCRs

#Region "Constructors"

    ''' <summary>
    ''' Use this constructor: the database and global object passed here go to the base class.
    ''' The parameterless form below is marked Obsolete.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    '!DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        '!NOTE: The Obsolete Attribute makes it so this Constructor can not be called from the code.
        MyBase.New()
    End Sub

#End Region 'Constructors

End Class

''' <summary>
''' (tblCaseUCR table has no MS_Description Extended Property) - Individual Row Class for the tblCaseUCR Table
''' </summary>
''' <remarks></remarks>
<Description("(tblCaseUCR table has no MS_Description Extended Property) - Individual Row Class for the tblCaseUCR Table")>
Public Class cCaseUCR
    Inherits cBaseCaseUCR

#Region "Constructors"

    ''' <summary>
    ''' Use this constructor: the database and global object passed here go to the base class.
    ''' The parameterless form below is marked Obsolete.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    '!DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        '!NOTE: The Obsolete Attribute makes it so this Constructor can not be called from the code.
        MyBase.New()
    End Sub

#End Region 'Constructors

End Class
