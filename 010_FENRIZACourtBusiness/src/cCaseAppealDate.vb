' Row class for tblCaseAppealDate that adds nothing to its generated base and only forwards
' construction to cBaseCaseAppealDate.
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

<Description("(tblCaseAppealDate table has no MS_Description Extended Property) - Individual Row Class for the tblCaseAppealDate Table")>
Public Class cCaseAppealDate
    Inherits cBaseCaseAppealDate

#Region "Constructors"
    ''' <summary>
    ''' Default constructor, replaced by parameterized constructor because the global FENRIZADatabase object is passed
    ''' </summary>
    ''' 
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The database and cGlobal objects go straight to the base; the Obsolete message names
        ' this as the constructor for code that runs on the web.
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        ' Builds the base with no database or global objects; the Obsolete attribute makes the
        ' compiler warn at every caller.
        MyBase.New()
    End Sub
#End Region


End Class
