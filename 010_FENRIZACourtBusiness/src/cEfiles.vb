Imports System.Collections.ObjectModel
Imports FENRIZA.SharedRemoting
Imports ElvaRo
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Web.HttpContext
Imports Newtonsoft.Json
Imports System.ComponentModel

'Table Description : (tblEfile table has no MS_Description Extended Property)
<Description("(tblEfile table has no MS_Description Extended Property) - Collection of cEfile objects for tblEfile Table")> Public Class cEfiles
    Inherits cBaseEfiles

#Region "Constructors"

    ''' <summary>
    ''' Default constructor that accepts a Connection Object
    ''' </summary>
    ''' <param name="pDB">an Open Valid SQL Connection</param>
    ''' <remarks>needed by the cBaseEfiles</remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' All connection and settings handling is left to cBaseEfiles. This class adds no state of
        ' its own.
        MyBase.New(pDB, pGlobal)

    End Sub

    ''' <summary>
    ''' Obsolete without the error flag only warns callers at compile time. This constructor passes
    ''' no database or settings to the base class.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
    End Sub

#End Region


End Class
