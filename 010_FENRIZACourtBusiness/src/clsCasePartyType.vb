' Extends the case party type collection and row with queries that choose party types for a court
' type and case type. Most lookups scan the loaded collection in memory; LoadByCourtTypeID instead
' runs a parameterized query into a new collection. The responding, filing and special-use lookups
' prefer rows tied to the given case type. They fall back to court-level rows, those with
' CaseTypeID 0, only when no case-type row matches. GetWebInclusionListSQL turns the searchable
' types into an IN clause fragment for a public search query.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports FENRIZA.Core
Imports FENRIZA.SharedRemoting
Imports ElvaRo

''' <summary>
''' Stores CasePartyTypes allowed per CourtType. - Collection of cCasePartyType objects for tblCasePartyType Table
''' </summary>
''' <remarks></remarks>
<Description("Stores CasePartyTypes allowed per CourtType. - Collection of cCasePartyType objects for tblCasePartyType Table")> _
Public Class cCasePartyTypes
    Inherits cBaseCasePartyTypes
    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub


    ''' <summary>
    ''' Without the True argument, calling this constructor gives only a compiler warning.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    End Sub

    ''' <summary>
    ''' Returns the first row flagged as responding party, or an empty string when there is none.
    ''' </summary>
    Public ReadOnly Property RespondingPartyType() As String
        Get
            For Each CPT As cCasePartyType In Me
                If CPT.RespondingParty Then
                    Return CPT.CasePartyType
                End If
            Next
            Return String.Empty
        End Get
    End Property

    Public Function GetByCaseTypeIDCasePartyType(ByVal pCaseTypeID As Integer, ByVal pCasePartyType As String) As cCasePartyType
        ' The party type is compared with a case-sensitive equality. Nothing is returned when no
        ' row matches.
        Return (From CPT As cCasePartyType In Me Where CPT.CaseTypeID = pCaseTypeID AndAlso CPT.CasePartyType = pCasePartyType).FirstOrDefault
    End Function

    Public Function LoadByCourtTypeID(ByVal pCourtTypeID As Integer) As cCasePartyTypes
        ' The new collection receives Nothing as its global object, so its rows do not share this
        ' collection's global object.
        Dim collResult As New cCasePartyTypes(_DB, Nothing)
        ' Only the court type is filtered. Rows for every case type under that court type are
        ' loaded.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
        Using dbcomm As Common.DbCommand = _DB.GetCommand(strSQL)
            dbcomm.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
            collResult.Load(dbcomm)
        End Using
        Return collResult
    End Function

    ''' <summary>Extension property for PublicWeb site. Returns the CasePartyTypes allowed for a search on tblCases as a SQL Where Clause.</summary>
    Public Function GetWebInclusionListSQL() As String
        ' The VB Collection keys are compared ignoring case, and the keys are trimmed and lowered
        ' as well. As a result, "Def" and "def " appear only once, in the form seen first.
        Dim strRET As New Text.StringBuilder
        Dim oKeyValueSetAddedAlready As New Collection
        For Each item As cCasePartyType In Me
            If Not item.ExcludeFromSearchResultsOnWeb Then
                'Don't want it in if its already in
                If Not (oKeyValueSetAddedAlready.Contains(item.CasePartyType.Trim.ToLower)) Then
                    'Delimiter
                    If strRET.Length = 0 Then
                        strRET.Append(" AND tblCaseParty.CasePartyType IN (")
                    Else
                        strRET.Append(",")
                    End If
                    ' Single quotes are doubled so a party type containing an apostrophe stays one
                    ' SQL literal.
                    strRET.Append("'" & item.CasePartyType.Replace("'", "''") & "'")
                    'Marked this key as being already added, so skip
                    oKeyValueSetAddedAlready.Add(Key:=item.CasePartyType.Trim.ToLower, Item:=item.CasePartyType.Trim.ToLower)
                End If
            End If
        Next item
        'Last Close Paren
        If strRET.Length > 0 Then
            ' Example: "PL" and "Def" become " AND tblCaseParty.CasePartyType IN ('PL','Def') ".
            ' When no type is included, an empty string is returned and nothing is added to the
            ' query.
            strRET.Append(") ")
        End If
        Return strRET.ToString
    End Function

    ''' <summary>
    ''' The first pass matches on case type alone, without checking the court type. Passing a
    ''' caseTypeID of 0 or less matches nothing there, because of CaseTypeID &gt; 0, and goes
    ''' straight to the court-level pass. Example: caseTypeID 7 with no responding rows returns the
    ''' responding rows with CourtTypeID 3 and CaseTypeID 0.
    ''' </summary>
    Public Function CasePartyType_For_RespondingParty_By_CourtTypeID_CaseTypeID(courtTypeID As Integer, caseTypeID As Integer) As List(Of String)
        Dim result As New List(Of String)
        For Each cpt As cCasePartyType In Me
            If cpt.CaseTypeID > 0 AndAlso cpt.CaseTypeID = caseTypeID AndAlso cpt.RespondingParty Then
                result.Add(cpt.CasePartyType)
            End If
        Next
        If result.Count = 0 Then '   Default to CourtType Level
            For Each cpt As cCasePartyType In Me
                If cpt.CourtTypeID = courtTypeID AndAlso cpt.CaseTypeID = 0 AndAlso cpt.RespondingParty Then
                    result.Add(cpt.CasePartyType)
                End If
            Next
        End If
        Return result
    End Function

    ''' <summary>
    ''' Same two-pass order as the responding lookup, but on the FilingParty flag.
    ''' </summary>
    Public Function CasePartyType_For_FilingParty_By_CourtTypeID_CaseTypeID(courtTypeID As Integer, caseTypeID As Integer) As List(Of String)
        Dim result As New List(Of String)
        For Each cpt As cCasePartyType In Me
            If cpt.CaseTypeID > 0 AndAlso cpt.CaseTypeID = caseTypeID AndAlso cpt.FilingParty Then
                result.Add(cpt.CasePartyType)
            End If
        Next
        If result.Count = 0 Then '   Default to CourtType Level
            For Each cpt As cCasePartyType In Me
                If cpt.CourtTypeID = courtTypeID AndAlso cpt.CaseTypeID = 0 AndAlso cpt.FilingParty Then
                    result.Add(cpt.CasePartyType)
                End If
            Next
        End If
        Return result
    End Function

    Public Function CasePartyTypeBy_CourtTypeID_CaseTypeID_CasePartyTypeSpecialUseCode(courtTypeID As Integer, caseTypeID As Integer, code As CasePartyTypeSpecialUseCode) As List(Of String)
        Dim result As New List(Of String)
        ' A case type of 0 or less skips the case-level pass entirely.
        If caseTypeID > 0 Then
            For Each cpt As cCasePartyType In Me
                ' The enum is converted to Short to compare with the stored special-use code.
                If cpt.CaseTypeID > 0 AndAlso cpt.CaseTypeID = caseTypeID AndAlso cpt.SpecialUseCode = CShort(code) Then
                    result.Add(cpt.CasePartyType)
                End If
            Next
        End If
        If result.Count = 0 Then '   Default to CourtType Level
            For Each cpt As cCasePartyType In Me
                If cpt.CourtTypeID = courtTypeID AndAlso cpt.CaseTypeID = 0 AndAlso cpt.SpecialUseCode = CShort(code) Then
                    ' Duplicate party type strings are removed only in the court-level pass; the
                    ' case-level pass keeps repeats.
                    If Not result.Contains(cpt.CasePartyType) Then
                        result.Add(cpt.CasePartyType)
                    End If
                End If
            Next
        End If
        Return result
    End Function


End Class

''' <summary>
''' Stores CasePartyTypes allowed per CourtType. - Individual Row Class for the tblCasePartyType Table
''' </summary>
''' <remarks></remarks>
<Description("Stores CasePartyTypes allowed per CourtType. - Individual Row Class for the tblCasePartyType Table")> _
Public Class cCasePartyType
    Inherits cBaseCasePartyType

    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub


    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    End Sub

    Public ReadOnly Property CasePartyTypeWithDescription() As String
        Get
            Return String.Format("{0} - {1}", CasePartyType, Description)
        End Get
    End Property

    ''' <summary>
    ''' Shows the row ID in parentheses followed by the description, not the party type code.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return "(" & MyBase.ID.ToString & ")  " & Description
    End Function

End Class
