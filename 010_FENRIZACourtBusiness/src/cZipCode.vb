Option Explicit On
Option Strict On

Imports System
Imports System.Text
Imports FENRIZA
Imports FENRIZA.Core
Imports ElvaRo
Imports PTGCSLib
Imports FENRIZA.SharedRemoting

''' <summary>
''' Holds a list of Postal ZIP Codes - Individual Row Class for the tblZipCode Table
''' </summary>
<System.ComponentModel.Description("Holds a list of Postal ZIP Codes - Individual Row Class for the tblZipCode Table")> _
Public Class cZipCode
    Inherits cBaseZipCode

#Region "New() Constructor"

    ''' <summary>
    ''' Class Constructor, Pass in the Global Class, it may be needed here
    ''' </summary>
    ''' <param name="pDB">Inherited Database Class</param>
    ''' <param name="pGlobal">Inherited Global Class</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()

    End Sub

#End Region

#Region "Class Methods"

    ''' <summary>[ Boolean ]
    ''' Returns True if the zipCode, city, state combination supplied from this instance already exists in the database, else False. 
    ''' Any parameters passed in as (nothing), or omitted, are not compared.
    ''' </summary> 
    Public Function Exists() As Boolean
        Return Me.Exists(ZipCode, City, State)
    End Function

    ''' <summary>[ Boolean ]
    ''' Returns True if a record exists matching the selected zipCode, city, state combinations. 
    ''' Any parameters passed in as (nothing), or omitted, are not compared.
    ''' </summary>
    ''' <param name="zipCode">Required. USPS zip code.</param>
    ''' <param name="city">(optional) The City that matches the value in the ZipCode field.</param>
    ''' <param name="state">(optional) The State that matches the City and ZipCode combination.</param>
    Public Function Exists(ByVal zipCode As String, Optional ByVal city As String = Nothing, Optional ByVal state As String = Nothing) As Boolean
        Dim oSQL As New System.Text.StringBuilder
        Dim result As Object = Nothing
        Dim iCount As Integer = 0

        oSQL.Append("SELECT COUNT(ZipCodeID) FROM tblZipCode WHERE ZipCode LIKE '").Append(If(zipCode, String.Empty).Replace("'", "''")).Append("'")
        If city IsNot Nothing Then oSQL.Append(" AND City LIKE '").Append(city.Replace("'", "''")).Append("'")
        If state IsNot Nothing Then oSQL.Append(" AND State LIKE '").Append(state.Replace("'", "''")).Append("'")

        result = Me.GlobalClass.Database.ExecuteScalar(oSQL.ToString)
        If result IsNot Nothing Then Integer.TryParse(Convert.ToString(result), iCount)
        Return (iCount > 0)
    End Function

#End Region

End Class
