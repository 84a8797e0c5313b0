' Represents one party address row, with formatted address text, lookups of where the address is
' used, and relinking of case parties to it. The display properties build text from the trimmed
' Address1, Address2, City, State and Zip values and skip blank parts. The queries read through
' the _DB connection and GlobalClass passed to the constructor.
' MakeCasePartiesUseThisAsTheDefaultAddress writes link rows, then either pops or rolls back the
' database transaction.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("Links party addresses to a party. - Individual Row Class for the tblPartyAddress Table")> _
Public Class cPartyAddress
    Inherits cBasePartyAddress

    Public PrimaryCitationAddress As Boolean = False

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Obsolete is flagged as an error, so any call to this constructor fails to compile.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Function ToString() As String
        Return DisplayAddress
    End Function

    Public Property UseForCitation As Boolean = False
    Private _modifiedByDisplayName As String = Nothing
    ''' <summary>
    ''' Address1 always comes first. Each other non-blank part follows a comma, except Zip, which
    ''' follows two spaces. For example 12 Main St, a blank Address2, Springfield, IL and 62701 give
    ''' 12 Main St, Springfield, IL  62701.
    ''' </summary>
    Public ReadOnly Property DisplayAddress() As String
        Get
            Dim Output As String = String.Empty
            Output = Address1.Trim
            If Address2.Trim.Length <> 0 Then
                Output &= ", " & Address2.Trim
            End If
            If City.Trim.Length <> 0 Then
                Output &= ", " & City.Trim
            End If
            If State.Trim.Length <> 0 Then
                Output &= ", " & State.Trim
            End If
            If Zip.Trim.Length <> 0 Then
                Output &= "  " & Zip.Trim
            End If

            Return Output
        End Get
    End Property

    ''' <summary>
    ''' Address1 goes on its own line and Address2 on the next if present, then city, state and zip
    ''' share the last line. The closing Trim drops the trailing line break when city, state and zip
    ''' are all blank.
    ''' </summary>
    Public ReadOnly Property DisplayAddressAsLabel() As String
        Get
            Dim oString As New System.Text.StringBuilder()
            oString.AppendLine(Address1.Trim())
            If (Address2.Trim.Length <> 0) Then
                oString.AppendLine(Address2.Trim)
            End If
            If (City.Trim.Length <> 0) Then
                oString.Append(City.Trim())
            End If
            If (State.Trim.Length <> 0) Then
                oString.Append(", ")
                oString.Append(State.Trim())
            End If
            If (Zip.Trim.Length <> 0) Then
                oString.Append("  ")
                oString.Append(Zip.Trim)
            End If
            Return oString.ToString().Trim()
        End Get
    End Property

    ''' <summary>
    ''' A separator is written only after earlier text, so a blank City with IL and 62701 gives IL
    ''' 62701 with no leading comma.
    ''' </summary>
    Public ReadOnly Property CityStateZip() As String
        Get
            Dim Temp As String = String.Empty
            Dim delimiter As String = String.Empty 'used for commas, spaces, etc
            If City.Trim.Length <> 0 Then
                Temp &= City.Trim
            End If
            If State.Trim.Length <> 0 Then
                If Temp = String.Empty Then delimiter = String.Empty Else delimiter = ", "
                Temp &= delimiter & State.Trim
            End If
            If Zip.Trim.Length <> 0 Then
                If Temp = String.Empty Then delimiter = String.Empty Else delimiter = "  "
                Temp &= delimiter & Zip.Trim
            End If
            Return Temp
        End Get
    End Property

    ''' <summary>
    ''' Walks from this address's case-party links through case party and case to the court type.
    ''' Each non-null court type name is returned once. The NOLOCK hints read without waiting on
    ''' locks.
    ''' </summary>
    Public Function CourtTypesUsingthisPartyAddress() As List(Of String)
        Dim Sql As String = String.Empty
        Sql &= "select distinct ct.courttype " & vbCrLf
        Sql &= " " & vbCrLf
        Sql &= "from  tblCasePartyAddress pa WITH (NOLOCK) inner join " & vbCrLf
        Sql &= "      tblCaseParty cp WITH (NOLOCK) on cp.casepartyid=pa.casepartyid inner join " & vbCrLf
        Sql &= "      tblcase c WITH (NOLOCK) on c.caseid=cp.caseid inner join " & vbCrLf
        Sql &= "      tblcourttype ct WITH (NOLOCK) on ct.courttypeid=c.courttypeid " & vbCrLf
        Sql &= " " & vbCrLf
        Sql &= "where pa.PartyAddressID = " & Me.PartyAddressID & vbCrLf
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(Sql)
        Dim DT As String = String.Empty
        Dim ToReturnList As New List(Of String)
        Using dr As System.Data.Common.DbDataReader = _DB.GetDataReader(cmd, CommandBehavior.Default)
            While dr.Read
                If Not dr.IsDBNull(0) Then
                    DT = dr.GetString(0)
                    If Not ToReturnList.Contains(DT) Then
                        ToReturnList.Add(DT)
                    End If
                End If
            End While
        End Using
        Return ToReturnList
    End Function

    ''' <summary>
    ''' Keeps the ID of each court type whose right, named AccessCourtType_ plus the court type
    ''' name, exists for the current user and allows updating. A missing right is skipped.
    ''' </summary>
    Public Function GetListOfCourtTypeIDSThatTheCurrentUserHasAccessTo() As IEnumerable(Of Integer)
        Dim ToReturn As New List(Of Integer)
        For Each CT In GlobalClass.CourtTypes
            If _DB.CurrentUser.Rights.Item("AccessCourtType_" & CT.CourtType) IsNot Nothing AndAlso _
               _DB.CurrentUser.Rights.Item("AccessCourtType_" & CT.CourtType).CanUpdate Then ToReturn.Add(CT.CourtTypeID)
        Next
        Return ToReturn
    End Function

    Public Function GetPartyAddressToUpdate() As IEnumerable(Of PartyAddressUpdateResult)
        Dim DS As DbDataReader 'Query and return a dataset
        Dim P() As KeyValuePair(Of String, Object) = {
            New KeyValuePair(Of String, Object)("@PartyAddressID", PartyAddressID)
        }
        DS = GlobalClass.Database.ExecuteProcedure("win_GetPartyAddressesToBeUpdated_2_5", P)
        Return Utilities.ReaderToCoreObjectCollection(Of List(Of PartyAddressUpdateResult), PartyAddressUpdateResult)(DS)
    End Function

    ''' <summary>
    ''' Each case party's existing address links are deleted before one link to this address is
    ''' inserted, so this becomes its only linked address.
    ''' </summary>
    Public Sub MakeCasePartiesUseThisAsTheDefaultAddress(casePartyIDs As IEnumerable(Of Integer))
        Dim sql As String = ""
        Dim DS As DataSet = Nothing
        Try
            For Each cpID In casePartyIDs
                sql = "DELETE FROM tblCasePartyAddress WHERE CasePartyID=" & cpID
                _DB.ExecuteNonQuery(sql)
                sql = "INSERT INTO tblCasePartyAddress(CasePartyID,PartyAddressID) VALUES(" & cpID & "," & PartyAddressID & ")"
                _DB.ExecuteNonQuery(sql)
            Next

            ' If cPartyAddress.txt exists in the application base directory, an exception is
            ' raised, so the rollback and critical-error report below run instead of PopTrans.
            If My.Computer.FileSystem.FileExists(AppDomain.CurrentDomain.BaseDirectory & "cPartyAddress.txt") = True Then
                Throw New Exception("Test Party Address Error")
            End If

            _DB.PopTrans()
        Catch ex As Exception
            _DB.RollbackTransNow()
            _DB.SendRollBackMessage(New cRollBackException(enumRollBackExceptionType.CriticalError, ex, True))
        End Try
    End Sub

    ''' <summary>
    ''' Counts links to this address from case parties other than the given one and other than 0.
    ''' For example, links from parties 5 and 9 with 5 passed give a count of 1, so True.
    ''' </summary>
    Public Function PartyAddressUsedByOtherCases(ByVal CasePartyID As Integer) As Boolean
        Dim sql As String = "SELECT COUNT(*) FROM tblCasePartyAddress WITH (NOLOCK) WHERE PartyAddressID>0 AND PartyAddressID=" & PartyAddressID.ToString & " AND CasePartyID<>0 AND CasePartyID<>" & CasePartyID.ToString

        Return ElvaRo.Conversion.CIntFromObj(_DB.ExecuteScalar(sql)) > 0
    End Function

    Public ReadOnly Property ModifiedByDisplayName As String
        Get
            ' VB treats an empty string as equal to Nothing, so an empty name is reloaded on every
            ' read.
            If _modifiedByDisplayName = Nothing Then
                Dim newModifiedByUser As New cParty(GlobalClass.Database, GlobalClass)
                newModifiedByUser.Load(_ModifyByUserID)
                _modifiedByDisplayName = newModifiedByUser.DisplayName
                newModifiedByUser.Dispose()
                newModifiedByUser = Nothing
            End If
            Return _modifiedByDisplayName
        End Get
    End Property


End Class
