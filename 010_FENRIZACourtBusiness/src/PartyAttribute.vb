#Region "Imports"

Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

#End Region

''' <summary>
''' Collection of cPartyAttribute objects for tblPartyAttribute Table
''' </summary>
''' <remarks></remarks>

<Description("Additional fields available to be customized for tracking additional case information. - Collection of cPartyAttribute objects for tblPartyAttribute Table")> _
Public Class cPartyAttributes
    Inherits cBasePartyAttributes

#Region "Constructors"
    ''' <summary>
    ''' constructor
    ''' </summary>
    ''' <param name="pDB">You can pass either the System.Data.SqlClient.SqlConnection, System.Data.SqlClient.SqlTransaction or a string connection value as the connection</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        ' Preferred constructor; the row uses the database and globals the caller passes in.
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Obsolete without IsError, so a call gives a compiler warning, not an error.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

End Class

''' <summary>
''' Individual Row Class for the tblPartyAttribute Table
''' </summary>
''' <remarks>Additional fields available to be customized for tracking additional case information.</remarks>
<Description("Additional fields available to be customized for tracking additional case information. - Individual Row Class for the tblPartyAttribute Table")> _
Public Class cPartyAttribute
    Inherits cBasePartyAttribute

#Region "Constructors"
    ''' <summary>
    ''' constructor
    ''' </summary>
    ''' <param name="pDB">You can pass either the System.Data.SqlClient.SqlConnection, System.Data.SqlClient.SqlTransaction or a string connection value as the connection</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Same as the collection: calling this constructor gives a warning only.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

End Class
