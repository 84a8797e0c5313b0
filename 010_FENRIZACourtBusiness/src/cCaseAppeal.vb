Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

''' <summary>
''' Row class with nothing beyond its base. Instances need the database and global objects from
''' the parameterized constructor.
''' </summary>
<Description("(tblCaseAppeal table has no MS_Description Extended Property) - Individual Row Class for the tblCaseAppeal Table")>
Public Class cCaseAppeal
    Inherits cBaseCaseAppeal

#Region "Constructors"
    ''' <summary>
    ''' Default constructor, replaced by parameterized constructor because the global FENRIZADatabase object is passed
    ''' </summary>
    ''' 
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region


End Class
