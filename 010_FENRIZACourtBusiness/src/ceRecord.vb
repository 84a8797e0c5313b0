#Region " eRecordSet "
<System.ComponentModel.Description("(Electronic-Record Packages, Including XML, Pages, ect, for when something is E-Recorded to the Official Records. - Individual Row Class for the tbleRecord Table) - Collection of ceRecord objects for tbleRecord Table")> _
Public Class ceRecords
    Inherits cBaseeRecords

#Region " OverRides Of a Few MyBase Methods  "

    ''' <summary>Standard sub-New with a couple arguments passed to it</summary>
    ''' <param name="pDB"> - And instance of the DataBase class</param>
    ''' <param name="pGlobal"> - An instance of cGlobal - a global-like class made by the developer</param>
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead</summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class
#End Region

#Region " eRecord "
<System.ComponentModel.Description("Electronic-Record Packages, Including XML, Pages, ect, for when something is E-Recorded to the Official Records. - Individual Row Class for the tbleRecord Table - Individual Row Class for the tbleRecord Table")> _
Public Class ceRecord
    Inherits cBaseeRecord

#Region " OverRides Of a Few MyBase Methods  "

    ''' <summary>Standard sub-New with a couple arguments passed to it</summary>
    ''' <param name="pDB"> - And instance of the DataBase class</param>
    ''' <param name="pGlobal"> - An instance of cGlobal - a global-like class made by the developer</param>
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead</summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Used for covering other items (this won't load/save anything except for specific Offline data tracking, which is purposeful, this is just to associate a case and to those offline paid records).
    ''' </summary>
    ''' <value>FENRIZABaseClassItem(s)</value>
    ''' <returns>FENRIZABaseClassItem</returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property AlternateParentItem() As FENRIZA.SharedRemoting.FENRIZABaseClassItem
        Get
            ' Follows document to docket entry to case. With several linked dockets, TOP 1 has
            ' no ORDER BY, so any one of their cases may be returned.
            Dim sql As String = "select top 1 caseid from tblcasedocket with(nolock) where casedocketid in (select sourcetableid from tbldocument with(nolock) where erecordid = " & Me.eRecordID.ToString & ")"
            ' With no matching row Nothing is returned and no case is loaded. Every read runs
            ' this query again and loads a new cCase.
            Dim objCaseID As Object = _DB.ExecuteScalar(sql)
            If objCaseID Is Nothing OrElse IsDBNull(objCaseID) Then Return Nothing
            Dim lngCaseID As Integer = CInt(objCaseID)
            Dim c As New cCase(GlobalClass.Database, GlobalClass)
            c.Load(lngCaseID)
            Return c
        End Get
    End Property

    ''' <summary>
    ''' Empty when eRecordID is not positive, when no document is linked, when none points at
    ''' tblCaseDocket, or when its parent is not a cCaseDocket.
    ''' </summary>
    Public ReadOnly Property DocketCode() As String
        Get
            Dim result As String = String.Empty
            If Me.eRecordID > 0 Then
                ' get the document(s) linked to this eRecord
                Using d As New cDocuments(GlobalClass.Database, GlobalClass)
                    ' The docket code is copied into a string before the Using block disposes
                    ' the documents.
                    d.LoadByeRecordID(Me.eRecordID)
                    If Not d Is Nothing AndAlso d.Count > 0 Then
                        ' there are documents, first try to get a casedocket document
                        Dim b As cDocument = (From x In d Where x.SourceTableName = "tblCaseDocket" AndAlso x.SourceTableID > 0).FirstOrDefault
                        ' did we get one?
                        If Not b Is Nothing Then
                            ' yes, ... get the parent image for this cDocument (in this case it *should* be cCaseDocket)
                            If Not b.ImageParent Is Nothing Then
                                Dim cd As cCaseDocket = TryCast(b.ImageParent, cCaseDocket)
                                ' is it a cCaseDocket?
                                If Not cd Is Nothing Then
                                    ' yes, so set result to the cCaseDocket.DocketCode
                                    result = cd.DocketCode
                                End If
                            End If
                        End If
                    End If
                End Using
            End If

            Return result
        End Get
    End Property

    ''' <summary>
    ''' Shortcut to the Parent (via Parent Case Assigned) for this Receipt (will return cCase, or Nothing if no Case)
    ''' </summary>
    ''' <value>cCase</value>
    ''' <returns>cCase</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ParentCase() As cCase
        Get
            ' Inherits the query-and-load cost of AlternateParentItem on every read.
            Return TryCast(AlternateParentItem, cCase)
        End Get
    End Property

    ''' <summary>
    ''' Evaluates the Amount of the Consideration (if any) on the Case
    ''' </summary>
    ''' <returns>Consideration Amount as Decimal</returns>
    ''' <remarks></remarks>
    Public Function GetConsiderationAmount(ByVal caseId As Integer) As Decimal
        Dim value As Decimal = 0

        If Not String.IsNullOrEmpty(GlobalClass.Settings.ConsiderationExpression) Then
            If caseId > 0 Then
                Dim c As cCase = Nothing
                Try
                    c = GlobalClass.OpenGlobalCase(caseId)
                    If Not c Is Nothing Then
                        Using parser As New ElvaRo.FENRIZAParser(False, False)
                            Dim b As Boolean = False
                            Dim response As String = Nothing
                            parser.OwnerObject = c
                            parser.Text = GlobalClass.Settings.ConsiderationExpression
                            response = parser.Run(b, True)
                            If Not String.IsNullOrEmpty(response) Then
                                ' TryParse uses the current culture and leaves value at 0 when
                                ' parsing fails.
                                Decimal.TryParse(response, value)
                            End If
                        End Using
                    End If
                Catch ex As Exception
                Finally
                    ' The case opened above is always closed here, including after an
                    ' exception.
                    If Not c Is Nothing Then
                        GlobalClass.CloseGlobalCase(c, False)
                    End If
                End Try
            End If
        End If

        Return value
    End Function

#End Region

End Class
#End Region
