' Collection class for cCaseAppeal rows that adds no members of its own and only forwards
' construction to cBaseCaseAppeals.
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

<Description("(tblCaseAppeal table has no MS_Description Extended Property) - Collection of cCaseAppeal objects for tblCaseAppeal Table")>
Public Class cCaseAppeals
    Inherits cBaseCaseAppeals

#Region "Constructors"
    ''' <summary>
    ''' Default constructor, replaced by parameterized constructor because the global FENRIZADatabase object is passed
    ''' </summary>
    ''' 
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' Hands the database and cGlobal objects to the base collection; the Obsolete message
        ' names this as the constructor that works on the web.
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        ' Builds the base collection without database or global objects; the Obsolete attribute
        ' makes the compiler warn wherever it is called.
        MyBase.New()
    End Sub
#End Region


End Class
