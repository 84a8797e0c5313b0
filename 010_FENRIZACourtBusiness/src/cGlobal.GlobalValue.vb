' Partial cGlobal code with three parts: a stored base report path, a shared helper that places an
' integer's digits into a pattern of '#' placeholders, and a dispatcher that reads one field from
' one record of a named cGlobal collection. GetGlobalValue turns a collection name string into the
' matching collection property, picks the record with Item(pID) and returns
' FieldByName(pPropertyName). Callers can therefore read any lookup value from three plain values
' without knowing the record type. None of these members depends on another, so no call order is
' needed.
Imports FENRIZA.Core
Imports FENRIZA.Court.Business.CourtConstants

Partial Public Class cGlobal
    Implements IDisposable

    'class member variables:
    Private _BaseReportPath As String

    Public Event GlobalsReloaded As GlobalsReloadedEventHandler

#Region " Helper Functions "

    ''' <summary>
    ''' Fills the format pattern from left to right, putting the next digit of number at each '#'
    ''' and copying every other character as it is. For example, 12345 with "##-##" gives "12-34"
    ''' after the loop, and the leftover 5 is then appended, giving "12-345". 12 with "###-##" gives
    ''' "12-", because the surplus placeholders add nothing while literals still appear. An empty
    ''' format returns the plain digits.
    ''' </summary>
    Public Shared Function NumericFormat(ByVal number As Integer, ByVal format As String) As String
        Dim s As String = ""

        ' Splits the decimal text one character per entry, so a negative number's leading "-" is
        ' used as the first "digit" and fills the first placeholder.
        Dim digits As New List(Of String)
        For i As Integer = 0 To number.ToString.Length - 1
            digits.Add(number.ToString.Substring(i, 1))
        Next

        ' Starts at -1 so the first '#' increments it to 0 and takes the first digit; after the
        ' loop it holds the index of the last digit a placeholder asked for.
        Dim currentdigit As Integer = -1
        For index As Integer = 0 To format.Length - 1
            Dim c As String = format.Substring(index, 1)
            If c.ToLower = "#" Then
                currentdigit += 1
                ' A placeholder past the last digit adds nothing, which is why a short number
                ' leaves the pattern's trailing literals behind with no digits between them.
                If currentdigit >= 0 And currentdigit < digits.Count Then
                    s &= digits(currentdigit)
                End If
            Else
                ' Every non-'#' character is copied wherever it appears, including before any
                ' digit or after the digits run out.
                s &= c
            End If
        Next
        ' Digits that had no placeholder are added at the end, so a pattern shorter than the
        ' number never drops digits, and it simply lengthens the final group.
        If currentdigit + 1 <= digits.Count - 1 Then
            For i As Integer = currentdigit + 1 To digits.Count - 1
                s &= digits(i)
            Next
        End If

        Return s
    End Function

#End Region

    ''' <summary>
    ''' Only stores and returns the value, with no checks, trimming or defaults, so callers see
    ''' Nothing until something assigns it.
    ''' </summary>
    Public Property BaseReportPath As String
        Get
            Return _BaseReportPath
        End Get
        Set(value As String)
            _BaseReportPath = value
        End Set
    End Property

#Region " Other Global Collections "


#End Region

    ''' <summary>
    ''' Maps pCollectionPropertyName to one of the class's collection properties, passes pID to that
    ''' collection's Item, and returns FieldByName for pPropertyName from the resulting record. To
    ''' add a collection, add a matching Case with its exact name string. The result is typed as
    ''' Object, so callers must cast it to the field's real type.
    ''' </summary>
    Public Function GetGlobalValue(pCollectionPropertyName As String, pID As Integer, pPropertyName As String) As Object
        Select Case pCollectionPropertyName
            Case "Actions"
                Return Actions.Item(pID).FieldByName(pPropertyName)
            Case "AgencyJurisdictions"
                Return AgencyJurisdictions.Item(pID).FieldByName(pPropertyName)
            Case "AutoDocketFields"
                Return AutoDocketFields.Item(pID).FieldByName(pPropertyName)
            Case "AutoAssignAttorneyGroups"
                Return AutoAssignAttorneyGroups.Item(pID).FieldByName(pPropertyName)
            Case "Banks"
                Return Banks.Item(pID).FieldByName(pPropertyName)
            Case "BondActions"
                Return BondActions.Item(pID).FieldByName(pPropertyName)
            Case "BondStatuses"
                Return BondStatuses.Item(pID).FieldByName(pPropertyName)
            Case "BondStatusBondActions"
                Return BondStatusBondActions.Item(pID).FieldByName(pPropertyName)
            Case "BondTypeBondStatuses"
                ' Visual Basic names are case-insensitive, so "item" here calls the same Item
                ' member as the other branches.
                Return BondTypeBondStatuses.item(pID).FieldByName(pPropertyName)
            Case "BondTypes"
                Return BondTypes.Item(pID).FieldByName(pPropertyName)
            Case "CaseFileLocations"
                Return CaseFileLocations.Item(pID).FieldByName(pPropertyName)
            Case "CaseTypes"
                Return CaseTypes.Item(pID).FieldByName(pPropertyName)
            Case "CasePartyTypes"
                Return CasePartyTypes.Item(pID).FieldByName(pPropertyName)
            Case "CheckAccounts"
                Return CheckAccounts.Item(pID).FieldByName(pPropertyName)
            Case "CommandMaps"
                Return CommandMaps.Item(pID).FieldByName(pPropertyName)
            Case "Counties"
                Return Counties.Item(pID).FieldByName(pPropertyName)
            Case "CountyBranches"
                Return CountyBranches.Item(pID).FieldByName(pPropertyName)
            Case "CourtTerms"
                Return CourtTerms.Item(pID).FieldByName(pPropertyName)
            Case "CourtTypeDivisions"
                Return CourtTypeDivisions.Item(pID).FieldByName(pPropertyName)
            Case "CourtTypeEventTypes"
                Return CourtTypeEventTypes.Item(pID).FieldByName(pPropertyName)
            Case "CourtTypeFees"
                Return CourtTypeFees.Item(pID).FieldByName(pPropertyName)
            Case "CourtTypeJudges"
                Return CourtTypeJudges.Item(pID).FieldByName(pPropertyName)
            Case "CourtTypeQueries"
                Return CourtTypeQueries.Item(pID).FieldByName(pPropertyName)
            Case "CourtTypes"
                Return CourtTypes.Item(pID).FieldByName(pPropertyName)
            Case "CourtTypeProcessActionTypes"
                Return CourtTypeProcessActionTypes.Item(pID).FieldByName(pPropertyName)
            Case "Departments"
                Return Departments.Item(pID).FieldByName(pPropertyName)
            Case "Divisions"
                Return Divisions.Item(pID).FieldByName(pPropertyName)
            Case "DocketCodes"
                Return DocketCodes.Item(pID).FieldByName(pPropertyName)
            Case "EscrowAccounts"
                Return EscrowAccounts.Item(pID).FieldByName(pPropertyName)
            Case "EventTypes"
                Return EventTypes.Item(pID).FieldByName(pPropertyName)
            Case "EvidenceTypes"
                Return EvidenceTypes.Item(pID).FieldByName(pPropertyName)
            Case "FeeGroupFees"
                Return FeeGroupFees.Item(pID).FieldByName(pPropertyName)
            Case "FeeGroups"
                Return FeeGroups.Item(pID).FieldByName(pPropertyName)
            Case "Fees"
                Return Fees.Item(pID).FieldByName(pPropertyName)
            Case "GLs"
                Return GLs.Item(pID).FieldByName(pPropertyName)
            Case "Holidays"
                Return Holidays.Item(pID).FieldByName(pPropertyName)
            Case "InterestRates"
                Return InterestRates.Item(pID).FieldByName(pPropertyName)
            Case "InterestTypes"
                Return InterestTypes.Item(pID).FieldByName(pPropertyName)
            Case "JudgeDocketHighlights"
                Return JudgeDocketHighlights.Item(pID).FieldByName(pPropertyName)
            Case "Jurisdictions"
                Return Jurisdictions.Item(pID).FieldByName(pPropertyName)
            Case "Lookups"
                Return Lookups.Item(pID).FieldByName(pPropertyName)
            Case "MasterAccounts"
                Return MasterAccounts.Item(pID).FieldByName(pPropertyName)
            Case "MasterFunds"
                Return MasterFunds.Item(pID).FieldByName(pPropertyName)
            Case "MasterGLs"
                Return MasterGLs.Item(pID).FieldByName(pPropertyName)
            Case "PartyTypes"
                Return PartyTypes.Item(pID).FieldByName(pPropertyName)
            Case "PaymentPlanActions"
                Return PaymentPlanActions.Item(pID).FieldByName(pPropertyName)
            Case "PaymentPlanStatuses"
                Return PaymentPlanStatuses.Item(pID).FieldByName(pPropertyName)
            Case "PaymentTypes"
                Return PaymentTypes.Item(pID).FieldByName(pPropertyName)
            Case "ProcessActionTypes"
                Return ProcessActionTypes.Item(pID).FieldByName(pPropertyName)
            Case "ProsecutorFinalActions"
                Return ProsecutorFinalActions.Item(pID).FieldByName(pPropertyName)
            Case "Queries"
                Return Queries.Item(pID).FieldByName(pPropertyName)
            Case "Abbreviations"
                Return Abbreviations.Item(pID).FieldByName(pPropertyName)
            Case "RelatedFees"
                Return RelatedFees.Item(pID).FieldByName(pPropertyName)
            Case "Rights"
                Return Rights.Item(pID).FieldByName(pPropertyName)
            Case "Roles"
                Return Roles.Item(pID).FieldByName(pPropertyName)
            Case "SequenceNumbers"
                Return SequenceNumbers.Item(pID).FieldByName(pPropertyName)
            Case "Settings"
                Return Settings.Item(pID).FieldByName(pPropertyName)
            Case "ServiceSettings"
                Return ServiceSettings.Item(pID).FieldByName(pPropertyName)
            Case "Services"
                Return Services.Item(pID).FieldByName(pPropertyName)
            Case "Statutes"
                Return Statutes.Item(pID).FieldByName(pPropertyName)
            Case "StorageLocations"
                Return StorageLocations.Item(pID).FieldByName(pPropertyName)
            Case "StorageItemTypes"
                Return StorageItemTypes.Item(pID).FieldByName(pPropertyName)
            Case "TaskTypes"
                Return TaskTypes.Item(pID).FieldByName(pPropertyName)
            Case "TemplateObjects"
                Return TemplateObjects.Item(pID).FieldByName(pPropertyName)
            Case "Templates"
                Return Templates.Item(pID).FieldByName(pPropertyName)
            Case "UserPreferences"
                Return UserPreferences.Item(pID).FieldByName(pPropertyName)
            Case "WaiveReasons"
                Return WaiveReasons.Item(pID).FieldByName(pPropertyName)
            ' A collection name that no Case matches returns Nothing rather than raising an error,
            ' so to a caller it looks the same as a field whose value is Nothing.
            Case Else
                Return Nothing
        End Select
    End Function

End Class
