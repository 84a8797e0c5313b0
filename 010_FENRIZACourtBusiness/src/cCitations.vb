' Works on a set of citations: it counts them, and saves or validates them in batches, choosing
' which ones by TCATSLastID or CaseDocketID. It also has shared loaders that fetch citations
' through stored procedures without needing an existing collection.
Imports FENRIZA.SharedRemoting

Public Class cCitations
    Inherits cBaseCitations

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Counts the citations with a CaseDocketID greater than 0. The count is 0 for an empty
    ''' collection.
    ''' </summary>
    Public Function CountWithAttachedCaseDockets() As Int32
        Dim intReturn As Int32 = 0
        For Each cit As cCitation In Me
            If cit.CaseDocketID > 0 Then
                intReturn += 1
            End If
        Next

        Return intReturn
    End Function

    ''' <summary>
    ''' Saves only the citations whose TCATSLastID is 0. Each one has DoTCATSValidation set before
    ''' Save, so the save runs with that flag on, and the other citations are not touched.
    ''' </summary>
    Public Sub SaveForTCATS()
        For Each Citation As cCitation In Me
            If Citation.TCATSLastID = 0 Then
                Citation.DoTCATSValidation = True
                Citation.Save()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Uses the same test as SaveForTCATS, so it gives the number of citations that method would
    ''' save.
    ''' </summary>
    Public Function CountNotSentToTCATS() As Int32
        Dim intReturn As Int32 = 0
        For Each cit As cCitation In Me
            If cit.TCATSLastID = 0 Then
                intReturn += 1
            End If
        Next
        Return intReturn
    End Function

    Public Sub ValidateForTCATS()
        ' Validates every item, passing False to each call.
        For intIndex As Int32 = 0 To Me.Count() - 1
            Me.Items(intIndex).ValidateTCATS(False)
        Next
    End Sub


    Public Shared Function GetNextCitation(ByVal partyId As Integer) As cCitation
        ' Built with Nothing for the database and global objects, then filled by the stored
        ' procedure for the given party.
        Dim returnValue As New cCitation(Nothing, Nothing) ' needed so that the JSON object will get format correct

        returnValue.LoadProcedure("win_GetNextCitation_2_4", "@PartyID", partyId)

        Return returnValue
    End Function

    Public Shared Function GetCitationByCitationNumber(ByVal citationNumber As String) As cCitation
        Dim returnValue As New cCitation(Nothing, Nothing) ' needed so that the JSON object will get format correct

        returnValue.LoadProcedure("win_GetCitationByCitationNumber_2_4", "@CitationNumber", citationNumber)

        Return returnValue
    End Function

    Public Shared Function GetIncompleteCitations() As List(Of String)
        Dim returnValue As New List(Of String)

        ' Returns the first column of each row in the first result table, as text. The list is
        ' empty when there are no rows.
        Using ds As DataSet = CourtDataLayer.DataBaseShared.GetDataSetFromProcedure("win_IncompleteCitationList_2_4", Nothing)
            Dim citationTable As DataTable = ds.Tables(0)
            For Each row As DataRow In citationTable.Rows
                returnValue.Add(row(0).ToString())
            Next
        End Using

        Return returnValue
    End Function

End Class
