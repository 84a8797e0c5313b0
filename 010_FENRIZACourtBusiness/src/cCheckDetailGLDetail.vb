Imports System.ComponentModel

''' <summary>
''' stores gldetailids that are related to the check detail - Collection of cCheckDetailGLDetail objects for tblCheckDetailGLDetail Table
''' </summary>
''' <remarks></remarks>
<Description("stores gldetailids that are related to the check detail - Collection of cCheckDetailGLDetail objects for tblCheckDetailGLDetail Table")>
Public Class cCheckDetailGLDetails
    Inherits cBaseCheckDetailGLDetails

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
''' stores gldetailids that are related to the check detail - Individual Row Class for the tblCheckDetailGLDetail Table
''' </summary>
''' <remarks></remarks>
<Description("stores gldetailids that are related to the check detail - Individual Row Class for the tblCheckDetailGLDetail Table")>
Public Class cCheckDetailGLDetail
    Inherits cBaseCheckDetailGLDetail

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
