' Party collection that adds loaders for parties by primary type, by non-empty login, or through
' the global party cache, plus lookups by ID, name and login. Parties loaded by LoadViaOpenParty
' come from GlobalClass.OpenGlobalParty and set _LoadedByOpenGlobalParties. Clear and Dispose
' check that flag and give each such party back through CloseGlobalParty rather than simply
' dropping it. Init removes the instance-create delegate that the base class sets up.
Imports FENRIZA.SharedRemoting
Imports System.Web
Imports System.ComponentModel
Imports ElvaRo

Public Class cParties
    Inherits cBaseParties

    Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub 'New
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
    End Sub 'New
#Region "Override Methods"

    Public Overrides Sub Init()
        MyBase.Init()
        'Don't let the base.Init set this.  This is a seperate procedure for logging in.
        _InstanceCreateDelegate = Nothing
    End Sub 'Init

    Public Overrides Function LoadByPrimaryPartyType(ByVal pPrimaryPartyType As String) As Integer

        Try

            ' Calls the stored procedure with the type as the @PrimaryPartyType parameter; the
            ' Try/Catch only rethrows.
            Return LoadProcedure("win_PartyByPrimaryPartyType_2_4", "@PrimaryPartyType", pPrimaryPartyType)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' This will be deprecated as we seem to alter the SQL in code elsewhere.  Placing bandaid solution.
    ''' </summary>
    Public Function LoadAllLogins() As Integer
        ' if using open global collection can load empty, do not trim
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK)" & _
              " WHERE UserLogin  <> ''"
        ' Rows with an empty UserLogin are excluded. The field list and table name come from the
        ' base class, and the NOLOCK hint lets the read see uncommitted rows.
        Dim cmd As Common.DbCommand = _DB.GetCommand(sSQL)
        Return Load(cmd)
    End Function 'LoadAllLogins

    ''' <summary>
    ''' Loads a party collection based upon the PrimaryPartyType field.
    ''' </summary>
    ''' <param name="pPrimaryPartyType">PrimaryPartyType field value to load based upon.</param>
    ''' <returns>Integer value denoting the number of parties found of the Primary Party Type.</returns>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblParty_PrimaryPartyType", "", False, False, False, "tblParty", "PrimaryPartyType"), _
    Description("Load a collection based on the IX_tblParty_PrimaryPartyType index on the PrimaryPartyType column")> _
    Public Overridable Function LoadByPrimaryPartyTypeViaOpenGlobalParty(ByRef pPrimaryPartyType As String) As Integer
        ' Only the ID column is selected, because the full objects are taken from the global cache
        ' in LoadViaOpenParty. The type value is passed as a parameter, not placed in the SQL
        ' text.
        Dim sSQL As String = "SELECT " & IDFieldName & " FROM " & GetTableName & " WITH (NOLOCK) WHERE PrimaryPartyType = @PrimaryPartyType"
        Dim cmd As Common.DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@PrimaryPartyType", pPrimaryPartyType))
        Dim iReturn As Integer = LoadViaOpenParty(cmd)
        cmd.Dispose()
        Return iReturn
    End Function 'LoadByPrimaryPartyTypeViaOpenGlobalParty()

    Public Function LoadViaOpenParty(ByRef pCmd As Common.DbCommand) As Integer
        Dim dt As DataTable = _DB.GetDataSet(pCmd, False).Tables(0)
        Dim myKeyName As String = IDFieldName
        ' Clearing first means parties opened through the global cache by an earlier load are
        ' closed before the refill.
        Clear()
        Dim i As Integer = 0
        For Each dr As DataRow In dt.Rows
            ' Each ID is resolved through OpenGlobalParty. IDs it cannot resolve are logged as
            ' warnings and skipped, so the returned count can be lower than the row count.
            Dim myParty As cParty = GlobalClass.OpenGlobalParty(CInt(dr(myKeyName)))
            If myParty Is Nothing Then
                GlobalClass.LogMessage("On cParties load, passed in PartyID " & dr(myKeyName).ToString & " but not found by OpenGlobalParty!", Nothing, TraceEventType.Warning, False)
            Else
                i += 1
                Me.AddItemNoEvents(myParty)
            End If
        Next
        ' The flag is set even when no rows came back, so later Clear and Dispose take the closing
        ' path.
        _LoadedByOpenGlobalParties = True
        Return i
    End Function

    Protected _LoadedByOpenGlobalParties As Boolean = False
    Public Function GetDisplayNameForID(ByVal piPartyID As Integer) As String
        Dim returnString As String = "(PartyID# " & piPartyID.ToString & " not found in Collection)"
        Dim MypParty As cParty = Me.Item(piPartyID)
        If Not MypParty Is Nothing Then
            Return MypParty.DisplayName
        Else
            Return returnString
        End If
    End Function

    ''' <summary>
    ''' Check current list for party by name.
    ''' </summary>
    Public Overridable Function GetByName(ByVal psLast As String, ByVal psFirst As String, ByVal psMiddle As String) As cParty
        Dim lpParty As cParty = Nothing
        Try
            For Each myParty As cParty In Me
                ' Only each party's first name entry (Items(0)) is compared, with exact,
                ' case-sensitive matches on all three parts. Any exception while reading the names
                ' is wrapped in an ApplicationException that carries the searched name.
                If myParty.PartyNames.Items(0).LastOrBusinessName = psLast AndAlso _
                    myParty.PartyNames.Items(0).FirstName = psFirst AndAlso _
                    myParty.PartyNames.Items(0).MiddleName = psMiddle Then

                    lpParty = myParty
                    Exit For
                End If
            Next
        Catch ex As Exception
            Throw New ApplicationException("Error trying to get a party name with " & StringUtils.GetString(psLast, "") & " " & StringUtils.GetString(psMiddle, "") & " " & StringUtils.GetString(psFirst, "") & ":" & ex.Message, ex)
        End Try
        Return lpParty

    End Function

    Public Overrides Function GetByUserLogin(ByVal pUserLogin As String) As cParty
        ' Both sides are lowercased, so "Admin" matches "admin"; returns Nothing when no party
        ' matches.
        Return Me.Where(Function(x) x.UserLogin.ToLower = pUserLogin.ToLower).FirstOrDefault
    End Function

    Public Overrides Sub Dispose()
        ' Globally opened parties are closed before the base disposal runs.
        If _LoadedByOpenGlobalParties Then
            Clear()
        End If
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Shadows means a call made through a cBaseParties reference reaches the base Clear and skips
    ''' the closing step.
    ''' </summary>
    Public Shadows Sub Clear()
        If _LoadedByOpenGlobalParties Then
            ' The loop walks backwards so that RemoveAt(i) does not shift the indexes still to be
            ' visited. Each party leaves the list before it is handed to CloseGlobalParty.
            For i As Integer = Count() - 1 To 0 Step -1
                Dim myParty As cParty = Items(i)
                MyBase.RemoveAt(i)
                GlobalClass.CloseGlobalParty(myParty)
            Next
        End If
        ' Runs whether or not the flag is set, and clears anything left.
        MyBase.Clear()
    End Sub

#End Region 'Override Methods

End Class 'cParties
