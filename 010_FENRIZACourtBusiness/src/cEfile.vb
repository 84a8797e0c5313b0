Imports System.Data.Common
Imports System.IO
Imports System.Windows.Forms
Imports FENRIZA.SharedRemoting.FENRIZAExports
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Core.Extensions
Imports FENRIZA.Court.CourtFunctions
Imports FENRIZA.Validation
Imports FENRIZA.Functions

<System.ComponentModel.Description("(tblEfile table has no MS_Description Extended Property) - Individual Row Class for the tblEfile Table")> _
Public Class cEfile
    Inherits cBaseEfile

    ''' <summary>
    ''' Only the PotentialDuplicateCount property reads or writes this count; nothing else in this
    ''' class computes it, so it stays 0 until a caller sets it.
    ''' </summary>
    Private _potentialDuplicateCount As Integer = 0
    ''' <summary>
    ''' Cache behind FilingCase. It is filled on the first read when CaseID is above zero and is
    ''' then returned as is, so a later change to CaseID does not reload it.
    ''' </summary>
    Private _case As cCase
    ''' <summary>
    ''' GetDigest puts this salt on both sides of the email address before hashing.
    ''' </summary>
    Private Const SecretSalt As String = "YOUR_SECRET_SALT"
    Private Const _unsubscribe As String = "/Home.aspx/Unsubscribe.aspx?"

    ''' <summary>
    ''' Passes the database and global context to the base row class. FilingCase, SendEmail and
    ''' AcceptFiling all rely on GlobalClass being set.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
           Public Sub New()
        MyBase.New()
    End Sub

    Public ReadOnly Property CourtTypeDescription() As String
        Get
            ' An empty string is the result for an unset id (zero or below) and for any lookup
            ' failure.
            Dim rStr As String = String.Empty
            If CourtTypeId > 0 Then
                Try
                    ' The cached court type table is indexed by id. Any exception, such as a
                    ' missing key, is swallowed and leaves the empty string.
                    rStr = GlobalClass.CourtTypes(CourtTypeId).CourtTypeDescription
                Catch ex As Exception
                End Try
            End If
            Return rStr
        End Get
    End Property

    Public ReadOnly Property CaseTypeDescription() As String
        Get
            Dim rStr As String = String.Empty
            If CaseTypeId > 0 Then
                Try
                    ' This is the same pattern as CourtTypeDescription, applied to the cached case
                    ' type table. An unknown CaseTypeId yields an empty string rather than an
                    ' error.
                    rStr = GlobalClass.CaseTypes(CaseTypeId).CaseTypeDescription
                Catch ex As Exception
                End Try
            End If
            Return rStr
        End Get
    End Property

    Public ReadOnly Property SubmissionDateString() As String
        Get
            Dim rStr As String = String.Empty
            ' For a Date, Nothing is DateTime.MinValue, so an unset submission date gives an empty
            ' string instead of the minimum date's short form.
            If SubmissionDate <> Nothing Then rStr = SubmissionDate.ToShortDateString
            Return rStr
        End Get
    End Property

    Public ReadOnly Property AcceptedDateString() As String
        Get
            Dim rStr As String = String.Empty
            ' An unset accepted date, still at DateTime.MinValue, shows as empty. AcceptFiling is
            ' the method in this class that fills this date.
            If AcceptedDate <> Nothing Then rStr = AcceptedDate.ToShortDateString
            Return rStr
        End Get
    End Property

    Public ReadOnly Property RejectedDateString() As String
        Get
            Dim rStr As String = String.Empty
            ' An unset rejected date shows as empty. RejectFiling is the method in this class that
            ' fills this date.
            If RejectedDate <> Nothing Then rStr = RejectedDate.ToShortDateString
            Return rStr
        End Get
    End Property

    Public ReadOnly Property FilingParty() As cParty
        Get
            Dim rParty As cParty = Nothing
            If FilingPartyId > 0 Then
                ' Each read builds a new party with no database or global context and loads it
                ' again. Unlike FilingCase there is no caching, so SendEmail's repeated use of
                ' FilingParty loads the party more than once.
                rParty = New cParty(Nothing, Nothing)
                rParty.Load(FilingPartyId)
            End If
            Return rParty
        End Get
    End Property

    Public ReadOnly Property ReviewedBy() As cParty
        Get
            Dim rParty As cParty = Nothing
            If ReviewedByUserID > 0 Then
                ' ReviewedByUserID is loaded as a party id. AcceptFiling and RejectFiling store
                ' the logged-in party's PartyID here.
                rParty = New cParty(Nothing, Nothing)
                rParty.Load(ReviewedByUserID)
            End If
            Return rParty
        End Get
    End Property

    Public ReadOnly Property FilingCase() As cCase
        Get
            ' The case loads only once and only for a positive CaseID. For CaseID 0 the property
            ' returns the cached value, which is Nothing unless an earlier read loaded a case.
            If CaseID > 0 AndAlso _case Is Nothing Then
                _case = New cCase(GlobalClass.Database, GlobalClass)
                _case.Load(CaseID)
            End If
            Return _case
        End Get
    End Property

    Public ReadOnly Property DocumentType() As String
        Get
            ' Returns the EFileDescription of the first eFile document in collection order, or
            ' Nothing when there are no documents.
            Return EfileDocuments.Select(Function(x) x.EFileDescription).FirstOrDefault
        End Get
    End Property

    Public Property PotentialDuplicateCount() As Integer
        Get
            Return _potentialDuplicateCount
        End Get
        Set(ByVal value As Integer)
            _potentialDuplicateCount = value
        End Set
    End Property

    Public ReadOnly Property CourtDescription As String
        Get
            ' Reading FilingCase may trigger the lazy case load. The Court check guards the
            ' CourtDescription call on the loaded case.
            If Me.FilingCase IsNot Nothing AndAlso Me.FilingCase.Court IsNot Nothing Then
                Return Me.FilingCase.CourtDescription
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Shared Function ExistsForCrossRefNumber(ByVal crossRefNumber As String) As Boolean
        ' Any id above zero counts as existing, so this shares the lookup in
        ' GetEfileIdForCrossRefNumber.
        Return GetEfileIdForCrossRefNumber(crossRefNumber) > 0
    End Function

    Public Shared Function GetEfileIdForCrossRefNumber(ByVal crossRefNumber As String) As Integer
        ' NOLOCK lets the read see uncommitted rows. When several rows share a CrossRefNumber,
        ' ExecuteScalar returns the EFileID from the first row the server returns.
        Dim sql As String = "SELECT EFileID FROM tblEFile (NOLOCK) WHERE CrossRefNumber = @CrossRefNumber"
        ' Uses the shared data layer connection rather than an instance database, so a shared
        ' caller needs no cEfile object.
        Using cmd As DbCommand = CourtDataLayer.DataBaseShared.GetCommand(sql)
            cmd.Parameters.Add(CourtDataLayer.DataBaseShared.Param("@CrossRefNumber", crossRefNumber))
            Dim cResult As Object = cmd.ExecuteScalar
            Return ElvaRo.Conversion.CIntFromObj(cResult)
        End Using
    End Function

    Public Function LoadByCrossRefnumber(ByVal crossRefNumber As String) As Integer
        ' The column list and table name come from the base class, so the fields loaded here match
        ' what the base Load expects.
        Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK)" & _
                            " WHERE CrossRefNumber = @CrossRefNumber"

        ' Unlike the shared lookup above, this goes through the instance database. The base Load
        ' fills this object from the command and its integer result is returned.
        Dim cmd As DbCommand = _DB.GetCommand(sql)
        cmd.Parameters.Add(_DB.Param("@CrossRefNumber", crossRefNumber))
        Return Load(cmd)
    End Function

    Public Sub SendEmail(ByVal sendAttachment As Boolean)
        ' Nothing is sent when the filing party id is unset.
        If FilingParty Is Nothing Then Return

        ' Collects every non-empty address on the filing party. Addresses are used as stored,
        ' without trimming.
        Dim emailAddresses As List(Of String) = FilingParty.PartyEMails.Where(Function(x) Not String.IsNullOrEmpty(x.EMailAddress)).Select(Function(x) x.EMailAddress).ToList

        Dim settingSend As Boolean = False
        ' When the setting exists and parses as a Boolean, a value of False stops sending. A
        ' missing or unparseable setting lets sending go on.
        Dim emailAfterCompletion As cSetting = GlobalClass.Settings.GetBySettingKey("eFileEmailAfterCompletion")
        If emailAfterCompletion IsNot Nothing AndAlso Boolean.TryParse(emailAfterCompletion.SettingValue, settingSend) Then
            If Not settingSend Then Return
        End If

        ' This check runs after the setting check, so an empty address list returns before the
        ' template settings are read.
        If emailAddresses.Count = 0 Then Return

        ' These three settings must exist. Their SettingValue is read below with no null check.
        Dim subjectSetting As cSetting = GlobalClass.Settings.GetBySettingKey("eFileEmailSubject")
        Dim bodySetting As cSetting = GlobalClass.Settings.GetBySettingKey("eFileEmailBody")
        Dim footerSetting As cSetting = GlobalClass.Settings.GetBySettingKey("eFileEmailFooter")

        Dim subject As String = subjectSetting.SettingValue
        Dim body As String = bodySetting.SettingValue
        Dim footer As String = footerSetting.SettingValue

        Dim attachments As New List(Of System.Net.Mail.Attachment)
        ' A single parser instance with OwnerObject set to this eFile runs subject, body and
        ' footer in turn, so the templates can draw on this filing.
        Dim FENRIZAParser As New ElvaRo.FENRIZAParser(False, False)
        FENRIZAParser.OwnerObject = Me
        Try
            ' Run's result is assigned only when it returns, so a template that throws is sent as
            ' its raw unparsed text.
            FENRIZAParser.Text = subject
            subject = FENRIZAParser.Run(False, True)
        Catch ex As Exception
        End Try

        Try
            FENRIZAParser.Text = body
            body = FENRIZAParser.Run(False, True)
        Catch ex As Exception
        End Try

        Try
            FENRIZAParser.Text = footer
            footer = FENRIZAParser.Run(False, True)
        Catch ex As Exception
        End Try

        Dim memStream As MemoryStream = Nothing
        If sendAttachment Then
            Try
                ' Attaches the first document collection's PDF for each document-type entry. The
                ' try wraps the whole loop, so one failure stops further attachments while keeping
                ' those already added.
                For Each doc In EfileDocuments.Where(Function(x) x.Type = enmEfileDocumentType.Document)
                    ' One attachment list is built once and passed to every recipient's send
                    ' below.
                    attachments.Add(New System.Net.Mail.Attachment(New MemoryStream(doc.Documents(0).GetPDF), New System.Net.Mime.ContentType("application/pdf")))
                Next
            Catch ex As Exception
            End Try
        End If

        Dim mailConfig As SMTPConfig = GlobalClass.GetSMTPConfig()
        ' The MailAddress constructor throws on an empty or malformed address. That would end
        ' SendEmail before any mail goes out.
        Dim fromAddress = New System.Net.Mail.MailAddress(GlobalClass.Settings.SmtpFromAddress)

        ' When the SMTP configuration is not valid, the method ends without sending and without
        ' reporting why.
        If mailConfig.IsValid AndAlso fromAddress.Address IsNot Nothing Then
            For Each email As String In emailAddresses

                Dim parameters As New List(Of KeyValuePair(Of String, Object))
                parameters.Add(New KeyValuePair(Of String, Object)("@Email", email))
                ' The stored procedure decides per address whether it has opted out. Opted-out
                ' addresses are skipped, while the rest of the list is still sent.
                Dim isEmailUnsubscribed As Boolean = Convert.ToBoolean(GlobalClass.Database.ExecuteScalarProcedure("win_IsEmailUnsubscribed", parameters))
                If (isEmailUnsubscribed) Then
                    Continue For
                End If

                Dim toAddress As New System.Net.Mail.MailAddress(email)

                ' Builds the unsubscribe link from the configured web URL, the address and its
                ' digest. Both query values are URL-encoded because the Base64 digest can hold '+'
                ' and '/'.
                Dim unsubscribe As String = "<br /><br /><a href='" & GlobalClass.Settings.BenchmarkWebUrl & "/Home.aspx/Unsubscribe.aspx?email=" & System.Web.HttpUtility.UrlEncode(email) & "&digest=" & System.Web.HttpUtility.UrlEncode(GetDigest(email)) & "'>Unsubscribe</a>"

                ' Each recipient gets a separate message whose body is the parsed body, the parsed
                ' footer and that recipient's own unsubscribe link.
                cGlobal.SendEmailUsingSMTP(mailConfig.SmtpHost, mailConfig.SmtpPort, mailConfig.SmtpUser, mailConfig.SmtpPassword, mailConfig.SmtpDomain, fromAddress, toAddress, Nothing, subject, body & "<br /><br />" & footer & unsubscribe, attachments, mailConfig.SmtpEnableSsl)
            Next
        End If

        'Dispose memory stream
        If memStream IsNot Nothing Then
            memStream.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Produces a value tied to one email address for the unsubscribe link. The same address always
    ''' gives the same digest, because only the salt constant and the address feed the hash.
    ''' </summary>
    Private Function GetDigest(ByVal tamperProofParams As String) As String
        Dim digest As String = String.Empty

        Dim timestamp As String = DateTime.Now.ToShortDateString.Replace("/", "") & DateTime.Now.ToShortTimeString.Replace(":", "")

        ' The input to the hash is the salt, then the address, then the salt again, encoded as
        ' UTF-8 bytes.
        Dim stringToHash As String = SecretSalt & tamperProofParams & SecretSalt
        Dim hashedPassword As Byte() = Nothing

        Dim utf8Encoding As New System.Text.UTF8Encoding()
        Dim MD5Service As New System.Security.Cryptography.MD5CryptoServiceProvider()
        ' MD5 yields 16 bytes. Base64 turns those into 24 characters ending in "==".
        hashedPassword = MD5Service.ComputeHash(utf8Encoding.GetBytes(stringToHash))

        ' base64 encoded hash, trim excess
        digest = Convert.ToBase64String(hashedPassword).TrimEnd("=".ToCharArray)
        ' With the trailing '=' padding removed, the returned digest is 22 characters, for example
        ' 24 minus 2.
        Return digest
    End Function

    ''' <summary>
    ''' Turns a pending eFile into case records. It opens or creates the case, then adds parties,
    ''' attorneys, publisher, email links, foreclosure, parcel and recording rows, then dockets and
    ''' documents or evidence. It finishes with the case's new-case details and stamps this eFile as
    ''' accepted. Any exception is rethrown after the global case is closed.
    ''' </summary>
    Public Sub AcceptFiling()
        Dim debugLogPrefix As String = "Accept eFile"
        GlobalClass.LogMessage(debugLogPrefix + String.Format(":  Starting eFile Accept Process for eFileID {0}.", Me.EfileID), Nothing, TraceEventType.Information, False)
        'Get the case into memory...

        Dim tCase As cCase = Nothing
        Try
            ' Opens the filing's case through the global case holder. When none is returned, for
            ' example with CaseID 0 on a new filing, a fresh case is built using this eFile's
            ' court and case types.
            tCase = GlobalClass.OpenGlobalCase(Me.CaseID)
            If tCase Is Nothing Then
                tCase = New cCase(Me._DB, Me.GlobalClass)
                tCase.CourtTypeID = Me.CourtTypeId
                tCase.CaseTypeID = Me.CaseTypeId
            End If

            Dim firstPlaintiff As cCaseParty = Nothing
            Dim firstDefendant As cCaseParty = Nothing
            ' Database time taken once here becomes the default open date and, at the end,
            ' AcceptedDate.
            Dim currentTime As DateTime = GlobalClass.Database.GetCurrentDateTime()
            ' A filing type of "new", in any letter case, marks a filing that opens a case. Other
            ' types attach to the case already loaded.
            Dim isForNewCase As Boolean = (String.Equals(Me.EfileType, "new", StringComparison.CurrentCultureIgnoreCase))
            If (isForNewCase) Then
                Dim caseOpenDate As DateTime = currentTime
                ' With the setting on, the case opens on the FACC submission date, which is also
                ' written to the case. Otherwise the database time is passed only to
                ' CreateNewCase.
                If (GlobalClass.Settings.UseFACCSubmissionDate = True) Then
                    caseOpenDate = Me.FACCSubmissionDate
                    tCase.CaseOpenDate = caseOpenDate
                End If
                tCase.CreateNewCase(caseOpenDate, False, 0, False, False, False)
            End If


            Dim casePartyNew As cCaseParty
            Dim casePartyType As cCasePartyType
            Dim casePartyTypeCode As String = String.Empty
            Dim partyAddressID As Integer = 0
            Dim partyWasPreviouslyAdded As Boolean = False

            Dim tParty2Process As cEfileParty

            ' Each entry pairs a PartyID with the PartyEMail ids saved for it during this run.
            ' Entries are turned into case-party email links once the case parties exist.
            Dim partiesEmailAddressToBeAssociated As New List(Of KeyValuePair(Of Integer, List(Of Integer)))
            For Each tParty2Process In Me.EfilePartys
                partyAddressID = 0
                Dim casePartyTypeDescription As String = String.Empty
                ' An unknown case party type leaves an empty type code and description. An empty
                ' code is then used when looking up or creating the case party.
                casePartyType = GlobalClass.CasePartyTypes(tParty2Process.CasePartyTypeID)
                If (casePartyType IsNot Nothing) Then
                    casePartyTypeCode = casePartyType.CasePartyType
                    casePartyTypeDescription = casePartyType.Description
                Else
                    casePartyTypeCode = String.Empty
                End If

                Dim createNewPartyIfDoesNotExist As Boolean = True
                Dim suppressParty As Boolean = False


                ' When the setting is on, parties typed "Other", compared ignoring case, are
                ' neither created nor added to the case.
                If (GlobalClass.Settings.SuppressOtherPartiesFromCase = True And
                    String.Compare(casePartyTypeDescription, "other", True) = 0) Then
                    createNewPartyIfDoesNotExist = False
                    suppressParty = True
                End If

                ' A filled AttorneyID replaces PartyID, so an attorney entry always refers to the
                ' existing attorney party.
                If (tParty2Process.AttorneyID > 0) Then tParty2Process.PartyID = tParty2Process.AttorneyID

                'if PartyID of the party to process is 0 then search for existing party to associate the new case with based on bar number info
                If (tParty2Process.PartyID = 0) Then
                    ' Bar number matching runs only for entries without a party. A match reuses
                    ' that attorney and skips creating a new party.
                    Dim barNumber As String = String.Empty
                    If (Not String.IsNullOrEmpty(tParty2Process.BarNumber)) Then
                        barNumber = tParty2Process.BarNumber.Trim()
                        Dim tempParty As cParty = cParty.PartyAttorneys.GetByBarNumber(barNumber)
                        If (tempParty IsNot Nothing) Then
                            createNewPartyIfDoesNotExist = False
                            tParty2Process.PartyID = tempParty.PartyID
                        End If
                    End If

                    ' When a suppressed "Other" entry has no PartyID, creation is skipped and its
                    ' PartyID stays 0.
                    If (createNewPartyIfDoesNotExist = True) Then
                        Using newParty As New cParty(Nothing, Nothing)
                            With newParty

                                .DOB = tParty2Process.DOB
                                .DOD = tParty2Process.DOD
                                .SSN = tParty2Process.SSN
                                .NeedsInterpreterLanguage = tParty2Process.NeedsInterpreterLanguage

                                ' IMPORTANT - ERRORS WHEN TRYING TO CREATE A NEW PARTY AND A ATTORNEY HAS ALREADY BEEN BARRED/DISBARRED
                                ' ATTORNEY ENDORSEMENT BELOW TO FIX
                                .Active = True


                                'Ensure to set attorney PartyType prior to save based on party type requested
                                '   Additional validation (cparty.Save method) enforces the party to have a bar number
                                '   assigned to when the attorney primary (+secondary) type is assigned.
                                If Not (String.IsNullOrEmpty(tParty2Process.BarNumber)) Then
                                    ' A bar number marks the new party as an attorney before the
                                    ' first Save, which is needed because Save enforces the bar
                                    ' number for that type.
                                    .PrimaryPartyType = "ATT"
                                    ' Every "FL" in the bar number is removed, case-sensitively.
                                    ' For example, "FL012345" is stored as "012345".
                                    .BarNumber = tParty2Process.BarNumber.Replace("FL", "")
                                End If
                                ' This first Save assigns PartyID, which the eFile party and every
                                ' child record below need.
                                .Save()

                                tParty2Process.PartyID = .PartyID
                                ' Saving the eFile party now keeps its link to the created party
                                ' even if a later step fails.
                                tParty2Process.Save()

                                'Creating newParty.EMailAddress
                                Dim primaryEmailType As String
                                Dim partyEmailIDs As New List(Of Integer)
                                Dim arrEMails() As String


                                'Parse the semicolon-delimited string ' adding email address
                                If Not String.IsNullOrEmpty(tParty2Process.EmailAddress) Then

                                    'Splitting EmailAddress by semicolon and assigning it to the arrEMails 
                                    arrEMails = tParty2Process.EmailAddress.Split(";")

                                    If arrEMails IsNot Nothing AndAlso arrEMails.Count > 0 Then

                                        Dim hasPrimaryEmail As Boolean = False

                                        'Check primary email address 
                                        For Each email In arrEMails

                                            If Not (newParty Is Nothing) Then

                                                'assign primary email address to the newParty.PartyEMails 
                                                Dim addressList2Check2 As List(Of cPartyEMail) = (From t In newParty.PartyEMails Where t.Active = True And String.Compare(t.EMailType, "primary", True) = 0).ToList

                                                If Not addressList2Check2 Is Nothing AndAlso addressList2Check2.Count > 0 Then
                                                    hasPrimaryEmail = True
                                                    addressList2Check2.Clear()
                                                    addressList2Check2 = Nothing
                                                End If
                                            End If

                                            primaryEmailType = String.Empty
                                            ' Saved addresses get SECONDARY once an active PRIMARY
                                            ' email exists on the party, and PRIMARY until then.
                                            If hasPrimaryEmail Then
                                                primaryEmailType = "SECONDARY"
                                            Else
                                                primaryEmailType = "PRIMARY"

                                            End If

                                            'Creating newParty.EMailAddress
                                            Using newEMail As cPartyEMail = newParty.PartyEMails.CreateNew
                                                newEMail.EMailType = primaryEmailType
                                                newEMail.Active = True
                                                newEMail.CreatedWithinCaseID = 0
                                                newEMail.EMailAddress = email
                                                newEMail.Save()
                                                partyEmailIDs.Add(newEMail.PartyEMailID)
                                            End Using
                                        Next
                                        arrEMails = Nothing
                                    End If
                                End If

                                ' Only parties that got at least one email are queued for linking
                                ' email addresses to their case party.
                                If Not partyEmailIDs Is Nothing AndAlso partyEmailIDs.Count > 0 Then
                                    Dim partyEmailIds1 As New KeyValuePair(Of Integer, List(Of Integer))(newParty.PartyID, partyEmailIDs)
                                    partiesEmailAddressToBeAssociated.Add(partyEmailIds1)
                                End If

                                'Creating newParty.PartyPhone
                                Using partyPhone As cPartyPhone = newParty.PartyPhones.CreateNew
                                    partyPhone.PartyID = newParty.PartyID
                                    partyPhone.PhoneNumber = tParty2Process.PhoneNumber
                                    partyPhone.Save()
                                End Using

                                'Creating newParty.PartyAddress
                                Using partyAddress As cPartyAddress = newParty.PartyAddresses.CreateNew
                                    partyAddress.PartyID = newParty.PartyID
                                    partyAddress.Address1 = tParty2Process.Address1
                                    partyAddress.Address2 = tParty2Process.Address2
                                    partyAddress.City = tParty2Process.City
                                    partyAddress.State = tParty2Process.State
                                    partyAddress.Zip = tParty2Process.Zip
                                    partyAddress.CreatedWithinCaseID = Me.CaseID
                                    partyAddress.Save()
                                    ' Keeps the new address id so the case party created below can
                                    ' point at it. It was reset to 0 for each party, so existing
                                    ' parties get no address link.
                                    partyAddressID = partyAddress.PartyAddressID
                                End Using

                                'Creating newParty.PartyName
                                Using partyName As cPartyName = newParty.PartyNames.CreateNew
                                    partyName.PartyID = newParty.PartyID
                                    partyName.FirstName = tParty2Process.FirstName
                                    partyName.LastOrBusinessName = tParty2Process.LastOrBusinessName
                                    ' Periods are removed from middle and suffix names, for
                                    ' example "J." becomes "J". Both values must be non-null for
                                    ' Replace to run.
                                    partyName.MiddleName = tParty2Process.MiddleName.Replace(".", "")
                                    partyName.SuffixName = tParty2Process.SuffixName.Replace(".", "")
                                    partyName.Save()
                                End Using

                                ' The final Save runs after the phone, address, name and email
                                ' children are saved.
                                .Save()
                            End With
                        End Using
                    End If
                Else

                    Dim partyContactAttorney As cParty

                    ' For an existing party, only the interpreter language is copied over.
                    ' NeedsInterpreterLanguage must not be Nothing, because its Length is read.
                    If tParty2Process.NeedsInterpreterLanguage.Length > 0 Then
                        Using tempParty As New cParty(Nothing, Nothing)
                            tempParty.Load(tParty2Process.PartyID)
                            partyContactAttorney = tempParty
                            partyContactAttorney.NeedsInterpreterLanguage = tParty2Process.NeedsInterpreterLanguage

                            tempParty.Save()
                        End Using
                    End If

                End If


                partyWasPreviouslyAdded = False
                ' A party already on the case, matched by PartyID under any type, is not added
                ' again. Its interpreter update above still applies.
                For Each casePartyTemp In tCase.CaseParties
                    If (casePartyTemp.PartyID = tParty2Process.PartyID) Then
                        partyWasPreviouslyAdded = True
                        Exit For
                    End If
                Next

                If (partyWasPreviouslyAdded = True) Then
                    'Do nothing, we have already added this party
                Else
                    ' Plaintiff's and defendant's attorneys and suppressed parties are not added
                    ' as case parties in this loop. Attorneys are attached to the first plaintiff
                    ' or defendant in the next loop.
                    If (Not tParty2Process.PlaintiffsAttorney And Not tParty2Process.DefendantsAttorney And Not suppressParty) Then
                        'Does the case already have this party type, on this case?
                        casePartyNew = tCase.CaseParties.GetByPartyIDCasePartyType(tParty2Process.PartyID, casePartyTypeCode)
                        If (casePartyNew Is Nothing) Then
                            'It does not exist on the case yet, add it...
                            casePartyNew = tCase.CaseParties.CreateNew(casePartyTypeCode)
                            casePartyNew.PartyID = tParty2Process.PartyID
                            casePartyNew.Save()
                        End If
                        ' A newly created party's address either replaces the address on the case
                        ' party's first address row or creates a row when there is none.
                        If (partyAddressID <> 0) Then
                            If (casePartyNew.CasePartyAddresses.Count() > 0) Then
                                Using casePartyAddress As cCasePartyAddress = casePartyNew.CasePartyAddresses.Items(0)
                                    casePartyAddress.PartyAddressID = partyAddressID
                                    casePartyAddress.Save()
                                End Using
                            Else
                                Using casePartyAddress As cCasePartyAddress = casePartyNew.CasePartyAddresses.CreateNew()
                                    casePartyAddress.CasePartyID = casePartyNew.CasePartyID
                                    casePartyAddress.PartyAddressID = partyAddressID
                                    casePartyAddress.Save()
                                End Using
                            End If
                        End If
                        ' Entries are processed in EfilePartys order. The first plaintiff and the
                        ' first defendant reached here decide where attorneys attach and which
                        ' parties head the case.
                        If (casePartyNew.IsADefendant And firstDefendant Is Nothing) Then firstDefendant = casePartyNew
                        If (casePartyNew.IsAPlaintiff And firstPlaintiff Is Nothing) Then firstPlaintiff = casePartyNew
                    End If
                End If
            Next

            ' wrap up first copy in foreach loop for adding attorney to existing or newly created case party
            Dim addedAttorneysParts = (From t In Me.EfilePartys Where t.PlaintiffsAttorney = True Or t.DefendantsAttorney = True)
            For Each paddedAttorney In addedAttorneysParts
                Dim addedAttorneyPart As cCaseParty = Nothing
                ' if this attorney is a attorney for plantiff then check for first plantiff
                'if first plantiff will be equals to case party then check if attorney is already exist on case party
                If (paddedAttorney.PlaintiffsAttorney And Not firstPlaintiff Is Nothing) Then

                    ' An attorney attaches only when the first plaintiff has no attorney yet. An
                    ' entry flagged for both sides is tried on both, and the defendant's result is
                    ' the one kept.
                    If (firstPlaintiff.Attorneys.Count = 0) Then
                        addedAttorneyPart = firstPlaintiff.AddAttorney(paddedAttorney.PartyID)
                    End If
                End If

                ' check for first defendent and if defendent is equal to casepary then check attorney
                If (paddedAttorney.DefendantsAttorney And Not firstDefendant Is Nothing) Then
                    If (firstDefendant.Attorneys.Count = 0) Then
                        addedAttorneyPart = firstDefendant.AddAttorney(paddedAttorney.PartyID)
                    End If

                End If
                If Not addedAttorneyPart Is Nothing Then
                    ' FirstOrDefault on a list of KeyValuePair returns Key 0 and Value Nothing
                    ' when nothing matches. The branch is therefore taken for attorneys with no
                    ' queued emails, such as existing parties found by bar number or AttorneyID.
                    If (Not partiesEmailAddressToBeAssociated Is Nothing AndAlso partiesEmailAddressToBeAssociated.FirstOrDefault(Function(x) x.Key = paddedAttorney.PartyID).Value Is Nothing) Then
                        'check if attorney email address is not null
                        If (Not String.IsNullOrEmpty(paddedAttorney.EmailAddress)) Then
                            ' if he has primary email address then assign the same to the parties attorney
                            Dim fe() As String = paddedAttorney.EmailAddress.Split(";")
                            ' Matches the eFile's semicolon-separated addresses, ignoring case,
                            ' against the attorney party's stored emails. The matching ids are
                            ' queued under the attorney case party's PartyID.
                            If Not fe Is Nothing AndAlso fe.Count > 0 Then
                                Dim partyEmail As KeyValuePair(Of Integer, List(Of Integer)) = partiesEmailAddressToBeAssociated.FirstOrDefault(Function(x) x.Key = addedAttorneyPart.PartyID)
                                ' An empty queued list is removed and replaced. The default pair,
                                ' with Key 0, has nothing to remove.
                                If ((partyEmail.Value Is Nothing AndAlso partyEmail.Key = 0) OrElse partyEmail.Value.Count <= 0) Then
                                    If (Not partyEmail.Value Is Nothing AndAlso partyEmail.Key > 0) Then
                                        partiesEmailAddressToBeAssociated.Remove(partyEmail)
                                    End If
                                    If Not addedAttorneyPart.Party Is Nothing AndAlso Not addedAttorneyPart.Party.PartyEMails Is Nothing AndAlso addedAttorneyPart.Party.PartyEMails.Count > 0 Then
                                        Dim attorneyPartyEmailIDs As New List(Of Integer)
                                        For Each email In fe
                                            Dim k2 As String = email
                                            Dim partyattorneyEmail = addedAttorneyPart.Party.PartyEMails.FirstOrDefault(Function(x) String.Compare(x.EMailAddress, k2, True) = 0)
                                            If Not partyattorneyEmail Is Nothing AndAlso partyattorneyEmail.PartyEMailID > 0 Then
                                                attorneyPartyEmailIDs.Add(partyattorneyEmail.PartyEMailID)
                                            End If
                                        Next
                                        partyEmail = New KeyValuePair(Of Integer, List(Of Integer))(addedAttorneyPart.PartyID, attorneyPartyEmailIDs)
                                        partiesEmailAddressToBeAssociated.Add(partyEmail)
                                    End If
                                End If
                            End If
                        End If

                    End If
                End If

            Next


            Dim foundPublisher As Boolean = False
            ' check for publication parties
            Dim lawFirm As cPartyLawFirm = Nothing
            ' Looks for a case party whose parent is a known law firm that has a publisher agency.
            ' It adds one "PUB" case party for that agency unless the case already has it.
            For Each tcp As cCaseParty In tCase.CaseParties
                ' see if part has a law firm for a parent
                If tcp.Party IsNot Nothing AndAlso tcp.Party.PartyID > 0 AndAlso tcp.Party.DefaultParentPartyID > 0 Then
                    'load law firm 

                    If GlobalClass.PartyLawFirms.Contains(tcp.Party.DefaultParentPartyID) Then
                        ' lawFirm is declared outside the loop, so a value found for one case
                        ' party is still set while later case parties are checked.
                        lawFirm = GlobalClass.PartyLawFirms.Item(tcp.Party.DefaultParentPartyID)
                    End If

                    If lawFirm IsNot Nothing AndAlso GlobalClass.PartyPublishers.Contains((lawFirm.AgencyID)) Then

                        ' see if case alerady has publisher
                        Dim existingPublisher As cCaseParty = tCase.CaseParties.GetByPartyIDCasePartyType(lawFirm.AgencyID, "PUB")
                        If existingPublisher Is Nothing Then

                            ' not found so add, need to by correct agency
                            casePartyNew = tCase.CaseParties.CreateNew("PUB")
                            casePartyNew.PartyID = lawFirm.AgencyID


                            ' The scan stops at the first law firm with a publisher agency,
                            ' whether a publisher was added or already present.
                            Exit For
                        Else

                            Exit For
                        End If
                    End If

                End If

            Next

            ' wrap up first copy in checking and adding party emails
            If Not tCase Is Nothing Then
                ' For each case party, every email id queued under its PartyID becomes a
                ' case-party email address row. A party on the case under several types gets links
                ' on each.
                For Each tcp1 In tCase.CaseParties
                    If Not partiesEmailAddressToBeAssociated Is Nothing AndAlso partiesEmailAddressToBeAssociated.Count > 0 Then
                        Dim partyEmail As KeyValuePair(Of Integer, List(Of Integer)) = partiesEmailAddressToBeAssociated.FirstOrDefault(Function(x) x.Key = tcp1.PartyID)
                        If Not partyEmail.Value Is Nothing AndAlso partyEmail.Value.Count > 0 Then
                            For Each email In partyEmail.Value
                                Using partyEmailAddress As cCasePartyEmailAddress = tcp1.CasePartyEmailAddresss.CreateNew()
                                    partyEmailAddress.PartyEMailID = email
                                    partyEmailAddress.Save()
                                End Using
                            Next

                        End If

                    End If
                Next

            End If

            Dim tCaseFcl As cCaseForeclosure = Nothing
            Dim tCasePrcl As cCaseParcel = Nothing
            Dim tCaseRcdg As cCaseRecording = Nothing
            Dim tLookup As cLookup

            ' Recordings use the "deedoftrust" lookup's code, or "DOT" when that lookup is
            ' missing.
            tLookup = GlobalClass.Lookups.GetByLookupGroupLookupKey("RecordDocumentType", "deedoftrust")

            For Each tEFP As cEFileParcel In Me.EFileParcels
                ' A case keeps one foreclosure record, either its first existing one or a new one.
                ' Each parcel overwrites its loan fields, so with several parcels the last
                ' parcel's values remain.
                If (tCaseFcl Is Nothing) Then
                    If (tCase.CaseForeclosures.Count() = 0) Then
                        tCaseFcl = tCase.CaseForeclosures.CreateNew()
                    Else
                        tCaseFcl = tCase.CaseForeclosures.Items(0)
                    End If
                End If
                With tCaseFcl
                    .AttorneyFileNumber = tEFP.AttorneyFileNumber
                    .BreachDescription = tEFP.BreachStatement
                    .LoanNumber = tEFP.LoanNumber
                    .LoanType = tEFP.LoanType
                    .OriginalLoanAmount = tEFP.OriginalNoteAmount
                    .InterestRate = tEFP.InterestRate
                    .DateOfDeedOfTrust = tEFP.DateOfDeedOfTrust
                    .UnpaidPrincipalBalance = tEFP.UnpaidPrincipalBalance
                    .Save()
                End With
                ' Each eFile parcel adds its own case parcel and recording. Two parcels give two
                ' parcels and two recordings but still one foreclosure record.
                tCasePrcl = tCase.CaseParcels.CreateNew()
                With tCasePrcl
                    .PropertyType = tEFP.PropertyType
                    .CountyCode = tEFP.County
                    .StateCode = tEFP.State
                    .LegalDescription = tEFP.LegalDescription
                    .StateParcelNumber = tEFP.StateParcelNumber
                    .CountyParcelNumber = tEFP.CountyParcelNumber
                    .PropertyAddress1 = tEFP.PropertyAddress
                    .PropertyAddress2 = tEFP.PropertyAddress2
                    .PropertyCity = tEFP.City
                    .PropertyState = tEFP.State
                    .PropertyZip = tEFP.Zip
                    .Portion = tEFP.Portion
                    .Subdivision = tEFP.Subdivision
                    .Save()
                End With
                tCaseRcdg = tCase.CaseRecordings.CreateNew()
                With tCaseRcdg
                    .CountyCode = tEFP.County
                    If tLookup Is Nothing Then
                        .RecordDocumentType = "DOT"
                    Else
                        .RecordDocumentType = tLookup.Code
                    End If
                    .InstrumentNumber = tEFP.ReceptionNumber
                    .RecordingDate = tEFP.RecordingDate
                    .Save()
                End With
            Next

            ' Re-recordings add recordings flagged ReRecorded. They get no county code, unlike
            ' parcel recordings.
            For Each tEFRr As cEFileReRecording In Me.EFileReRecordings
                tCaseRcdg = tCase.CaseRecordings.CreateNew()
                With tCaseRcdg
                    If tLookup Is Nothing Then
                        .RecordDocumentType = "DOT"
                    Else
                        .RecordDocumentType = tLookup.Code
                    End If
                    .InstrumentNumber = tEFRr.ReRecordingNumber
                    .RecordingDate = tEFRr.ReRecordingDate
                    .ReRecorded = True
                    .Save()
                End With
            Next


            Dim tEFileDocument As cEfileDocument
            Dim temporaryCaseDocket As cCaseDocket
            Dim tDocketCode As cDocketCode = Nothing
            ' Documents are taken in SequenceNumber order, so docket sequence numbers for the same
            ' date follow the filing's order.
            For Each tEFileDocument In (From x In Me.EfileDocuments Order By x.SequenceNumber).ToList
                GlobalClass.LogMessage(debugLogPrefix + String.Format(":  Processing eFileDocumentID {0}.", tEFileDocument.EfileDocumentID), Nothing, TraceEventType.Information, False)
                tDocketCode = Nothing
                ' The docket code is found by id when set, otherwise by treating the document
                ' description as a docket code. It may stay Nothing.
                If (tEFileDocument.DocketCodeID > 0) Then
                    tDocketCode = GlobalClass.DocketCodes.GetByID(tEFileDocument.DocketCodeID)
                Else
                    tDocketCode = GlobalClass.DocketCodes.GetByDocketCode(tEFileDocument.EFileDescription)
                End If


                ' Evidence documents become case evidence and create no docket entry.
                If (tEFileDocument.Type = enmEfileDocumentType.Evidence) Then
                    'Evidences are processed separately from documents
                    ProcessEFileDocumentEvidence(tEFileDocument, tCase, tDocketCode)

                    Continue For
                End If

                temporaryCaseDocket = tCase.CaseDockets.CreateNew()
                With temporaryCaseDocket
                    .CaseID = tCase.CaseID
                    .DocketDate = Me.FACCSubmissionDate
                    ' The next sequence number is the highest for that docket date plus one. For
                    ' example, dockets numbered 1 to 3 on that date give this one 4.
                    .DocketSequenceNumber = tCase.CaseDockets.GetMaxSequenceNumber(.DocketDate) + 1
                    If (tDocketCode Is Nothing) Then
                        .DocketCodeID = 0
                    Else
                        .DocketCodeID = tDocketCode.DocketCodeID
                    End If
                    ' Docket text comes from the eFile document text when it is non-blank, then
                    ' the docket code's text, then the document description. DocketText must be
                    ' non-null for Trim to run.
                    If (tEFileDocument.DocketText.Trim.Length > 0) Then
                        .DocketText = tEFileDocument.DocketText
                    Else
                        If (tDocketCode Is Nothing) Then
                            .DocketText = tEFileDocument.EFileDescription
                        Else
                            .DocketText = tDocketCode.DocketText
                        End If
                    End If

                    .Save()
                    ' The docket is saved first so its CaseDocketID exists before the eFile
                    ' document records it.
                    tEFileDocument.CaseDocketID = temporaryCaseDocket.CaseDocketID
                    tEFileDocument.Save()

                    'Assign Reference Number
                    Dim assignReferenceNumber As Boolean = False
                    ' A reference number is assigned only when both the docket code and the case's
                    ' court type opt in. This runs after Save, so CaseDocketID is known.
                    If (tDocketCode IsNot Nothing) Then
                        If (tDocketCode.AssignReferenceNumbers) Then
                            If (tCase.CourtType IsNot Nothing) Then
                                If (tCase.CourtType.AssignReferenceNumbers) Then
                                    assignReferenceNumber = True
                                End If
                            End If
                        End If
                    End If
                    If (assignReferenceNumber) Then
                        .ReferenceNumber = cDocketRefNumber.UpdateCaseDocketRefNum(tCase.CaseID, .CaseDocketID, .DocketDate, .DocketSequenceNumber)
                    End If
                End With
                ' Assumes the first document collection exists. Each of its documents is moved
                ' under the new docket row.
                If (tEFileDocument.Documents(0).Count() > 0) Then
                    For Each tBaseDocument In tEFileDocument.Documents(0)
                        GlobalClass.LogMessage(debugLogPrefix + String.Format(":  Processing DocumentID {0}, eFileDocumentID {1}.", tBaseDocument.DocumentID, tEFileDocument.EfileDocumentID), Nothing, TraceEventType.Information, False)
                        Dim extension As String = String.Empty
                        ' The extension is whatever follows the last '.'. For "scan.pdf" it is
                        ' "pdf", and a path with no dot gives the whole path.
                        Dim iStart As Integer = tBaseDocument.DocumentPath.LastIndexOf(".")
                        Try
                            extension = tBaseDocument.DocumentPath.Substring(iStart + 1)
                        Catch ex As Exception
                            ' After the message the loop goes on, and the document is saved with
                            ' an empty extension.
                            GlobalClass.ShowMessageBox(String.Format("Document {0} has a bad extension in DocumentPath", tBaseDocument.ID), "Cannot Determine Extension", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try

                        tBaseDocument.DocumentExtension = extension
                        tBaseDocument.SourceTableName = "tblCaseDocket"
                        tBaseDocument.SourceTableID = temporaryCaseDocket.CaseDocketID
                        tBaseDocument.FileDate = Me.FACCSubmissionDate
                        tBaseDocument.FiledByUserID = Me.FilingPartyId

                        Select Case tEFileDocument.FileType
                            Case "application/msword"
                                ' Word uploads are stored with the "docf" extension instead of the
                                ' one taken from the path.
                                tBaseDocument.DocumentExtension = "docf"
                            Case Else
                        End Select
                        ' Under the ImageConversionOnDark structure, PDFs are saved as "pdfmoving"
                        ' until after the docket images are re-saved. The block near the end turns
                        ' them back into "pdf".
                        If (GlobalClass.Settings.DefaultImageDirectoryStructure = enmImageDirectoryStructure.ImageConversionOnDark) Then
                            If tBaseDocument.DocumentExtension.ToLower.Trim = "pdf" Then
                                GlobalClass.LogMessage(debugLogPrefix + String.Format(":  Setting pdfmoving extension for DocumentID {0}, eFileDocumentID {1}.", tBaseDocument.DocumentID, tEFileDocument.EfileDocumentID), Nothing, TraceEventType.Information, False)
                                tBaseDocument.DocumentExtension = "pdfmoving"
                            End If
                        End If
                        tBaseDocument.Save()
                    Next
                    ' Reloads the docket's documents by source table and id so the icon update
                    ' sees the rebound documents.
                    temporaryCaseDocket.Documents(0).LoadBySourceTableIDSourceTableName(temporaryCaseDocket.CaseDocketID, "tblCaseDocket", 1)
                    temporaryCaseDocket.UpdateDocketIcon()
                    temporaryCaseDocket.Save()
                End If
            Next

            If (isForNewCase) Then
                ' A CaseID already on the eFile is kept. Otherwise the new case's id is stored
                ' before the eFile is saved at the end.
                If (Me.CaseID = 0) Then
                    Me.CaseID = tCase.CaseID
                End If

                If Not firstPlaintiff Is Nothing Then
                    If firstPlaintiff.PartyID > 0 Then
                        ' The first plaintiff and defendant captured in the party loop become the
                        ' case's first parties, and inactive parties are reactivated.
                        tCase.FirstPlaintiffID = firstPlaintiff.PartyID
                        If Not tCase.FirstPlaintiff.Party.Active Then
                            tCase.FirstPlaintiff.Party.Active = True
                            tCase.FirstPlaintiff.Party.Save()
                        End If
                    End If
                End If

                If Not firstDefendant Is Nothing Then
                    If firstDefendant.PartyID > 0 Then
                        tCase.FirstDefendantID = firstDefendant.PartyID
                        If Not tCase.FirstDefendant.Party.Active Then
                            tCase.FirstDefendant.Party.Active = True
                            tCase.FirstDefendant.Party.Save()
                        End If
                    End If
                End If

                If (tCase.CaseStyle.ToLower.Contains("not assigned") OrElse tCase.CaseStyle.ToLower.Contains("no party names")) Then
                    tCase.CaseStyle = String.Empty 'calling CaseStyle make in get it automatically
                End If

                'assign court(s)/judge(s) Responsible...
                If (tCase.JudgeID = 0 OrElse tCase.DivisionID = 0) Then tCase.AssignJudge()

            End If
            'reset the image name for dockets that were imaged earlier due to caseparty changes above(Attorney added) during eFile Accept
            Try
                GlobalClass.LogMessage(debugLogPrefix + String.Format(":  Re-saving docket images as needed for eFileID {0}.", Me.EfileID), Nothing, TraceEventType.Information, False)
                ' Failures here are logged and do not stop acceptance.
                tCase.ResaveDocketImagesIfNecessary(0)

            Catch ex As Exception
                GlobalClass.LogMessage(debugLogPrefix + String.Format(":  Exception encountered! -> {0}.", ex.ToString), Nothing, TraceEventType.Information, False)
            End Try

            ' reset the pdfmoving extensions back to pdf
            If (GlobalClass.Settings.DefaultImageDirectoryStructure = enmImageDirectoryStructure.ImageConversionOnDark) Then
                GlobalClass.LogMessage(debugLogPrefix + String.Format(":  Resetting pdf extension on documents for eFileID {0}.", Me.EfileID), Nothing, TraceEventType.Information, False)
                For Each tempcaseDocket As cCaseDocket In tCase.CaseDockets
                    For Each t As cDocument In tempcaseDocket.Documents(0)
                        ' Turns the temporary "pdfmoving" extension back into "pdf" on every
                        ' docket document of the case.
                        If t.DocumentExtension.Trim.ToLower = "pdfmoving" Then
                            t.DocumentExtension = "pdf"
                            t.Save()
                        End If
                    Next
                Next
                'try save docket collection, tends to throw a checksum on a case from time to time
                Try
                    ' Errors from this collection save are swallowed, so the case save and eFile
                    ' stamping still run.
                    tCase.CaseDockets.Save()
                Catch ex As Exception
                End Try

            End If

            ' The case is saved before the eFile, so CaseNumber is read from the saved case.
            tCase.Save()

            'Update the EFile with the Accepted date and other necessary legacy
            Me.CaseNumber = tCase.CaseNumber
            ' AcceptedDate is the database time taken at the start. The reviewer is the logged-in
            ' party, and this takes the eFile out of the Pending state.
            Me.AcceptedDate = currentTime
            Me.ReviewedByUserID = Me.GlobalClass.LoggedInParty.PartyID
            Me.Save()

        Catch ex As Exception
            'Ensure to bubble up error to calling form to error handle properly
            Throw
        Finally
            'Unload the global case
            If (tCase IsNot Nothing) Then
                ' Runs on success and on failure, so the case opened at the start is always
                ' released. The Finally block also logs the end.
                GlobalClass.CloseGlobalCase(tCase, False)
            End If

            GlobalClass.LogMessage(debugLogPrefix + String.Format(":  Ending eFile Accept Process for eFileID {0}.", Me.EfileID), Nothing, TraceEventType.Information, False)
        End Try
    End Sub

    ''' <summary>
    ''' Files an evidence document as case evidence instead of a docket entry, and moves its
    ''' documents under the evidence record.
    ''' </summary>
    Private Sub ProcessEFileDocumentEvidence(ByVal eFileDocument As cEfileDocument, ByVal tCase As cCase, ByVal docketCode As cDocketCode)
        Dim tCaseEvidence As cCaseEvidence = tCase.CaseEvidences.CreateNew()
        ' The case evidence is saved before CreateNewEvidenceRecord, then saved again after its
        ' fields are set.
        tCaseEvidence.Save()
        tCaseEvidence.CreateNewEvidenceRecord()
        tCaseEvidence.Evidence.SubmitDate = Me.FACCSubmissionDate
        tCaseEvidence.Evidence.SubmitByPartyID = Me.FilingPartyId
        Dim evidenceType As cEvidenceType = Nothing
        ' The evidence type comes from the docket code's TemplateKey. Without a docket code or
        ' key, the type, biohazard flag and description stay unset.
        If (docketCode IsNot Nothing AndAlso Not String.IsNullOrEmpty(docketCode.TemplateKey)) Then
            evidenceType = GlobalClass.EvidenceTypes.GetByCode(docketCode.TemplateKey)
        End If
        If (evidenceType IsNot Nothing) Then
            If (evidenceType.EvidenceTypeID > 0) Then
                tCaseEvidence.Evidence.EvidenceTypeID = evidenceType.EvidenceTypeID
                tCaseEvidence.Evidence.Biohazard = evidenceType.BioHazard
                tCaseEvidence.Evidence.Description = evidenceType.Description
                tCaseEvidence.Description = evidenceType.Description
            End If
        End If
        tCaseEvidence.Save()
        If (eFileDocument.Documents(0) IsNot Nothing) Then
            If eFileDocument.Documents(0).Count() > 0 Then
                For Each tmpDoc In eFileDocument.Documents(0)
                    tmpDoc.SourceTableName = "tblEvidence"
                    tmpDoc.SourceTableID = tCaseEvidence.EvidenceID
                    ' Each document is rebound to the evidence row, and its extension is prefixed
                    ' with "MEDIA.", for example "pdf" becomes "MEDIA.pdf".
                    tmpDoc.DocumentExtension = String.Format("MEDIA.{0}", tmpDoc.DocumentExtension)
                    tmpDoc.Save()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records the reason, the database time and the reviewing party, then saves. AcceptedDate is
    ''' left unchanged.
    ''' </summary>
    Public Sub RejectFiling(ByVal reason As String)
        Me.RejectedReason = reason
        Me.RejectedDate = GlobalClass.Database.GetCurrentDateTime()
        Me.ReviewedByUserID = Me.GlobalClass.LoggedInParty.PartyID
        Me.Save()
    End Sub

    Public ReadOnly Property ConfirmationNumber() As String
        Get
            ' Joins the eFile id and case id with a dash, for example EfileID 1234 with CaseID 0
            ' gives "1234-0". After acceptance of a new filing the case id part changes.
            Return String.Format("{0}-{1}", Me.EfileID.ToString, Me.CaseID.ToString)
        End Get
    End Property

    Public ReadOnly Property AcceptedMessage() As String
        Get
            Dim message As New System.Text.StringBuilder()
            Dim assignedCaseNumber As String
            ' The first line shows the accepted date and time, and the second the confirmation
            ' number.
            message.AppendLine(String.Format("ON {0} {1}", AcceptedDate.ToShortDateString, AcceptedDate.ToShortTimeString))
            message.AppendLine(String.Format("e-File #{0} has been accepted", ConfirmationNumber))
            If (String.Equals(Me.EfileType, "new", StringComparison.CurrentCultureIgnoreCase)) Then
                ' Only new-case filings add the case number line, which is looked up from CaseID.
                assignedCaseNumber = cCase.CaseNumberFromCaseID(Me.CaseID)
                message.AppendLine(String.Format("Case # {0} has been assigned to your filing", assignedCaseNumber))
            End If
            Return message.ToString
        End Get
    End Property

    Public ReadOnly Property RejectedMessage() As String
        Get
            Dim message As New System.Text.StringBuilder()
            Dim reason As String = "REJECT REASON NOT STATED"
            ' A blank or whitespace-only reason is replaced with the default text. RejectedReason
            ' must not be Nothing, because Trim is called on it.
            If (Me.RejectedReason.Trim.Length > 0) Then reason = Me.RejectedReason
            message.AppendLine(String.Format("ON {0} {1}", Me.RejectedDate.ToShortDateString, Me.RejectedDate.ToShortTimeString))
            message.AppendLine(String.Format("e-File #{0} has been rejected for the following reason(s)", ConfirmationNumber))
            message.AppendLine("")
            message.AppendLine(reason)
            Return message.ToString
        End Get
    End Property

    Public Function GetPartiesByPartyType(ByVal partyType As String) As List(Of cEfileParty)
        ' Filters eFile parties by type code with VB's = operator, so letter case follows the
        ' project's Option Compare setting.
        Return (From x In Me.EfilePartys Where x.PartyTypeCode = partyType).ToList()
    End Function

    Public Shared Function Pending(ByVal efileId As Integer) As Boolean
        ' Loads the eFile without database or global context and disposes it after the check.
        Using tEFile As New cEfile(Nothing, Nothing)
            tEFile.Load(efileId)
            ' A filing is pending while both AcceptedDate and RejectedDate are still
            ' DateTime.MinValue.
            If tEFile.AcceptedDate = Nothing AndAlso tEFile.RejectedDate = Nothing Then
                Return True
            Else
                Return False
            End If
        End Using
    End Function

End Class
