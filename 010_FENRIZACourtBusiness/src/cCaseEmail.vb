''' <summary>
''' Builds and sends an outgoing case email. Service records name the recipients, and email-document
''' records name the dockets whose documents become PDF attachments. Recipients come either from
''' case parties chosen by the email type or from a plain address list, and dockets are added
''' through CreateCaseEmailDocumentRecords; both kinds of record must exist before SendEmail reads
''' them. SendEmail renders the attachments once and sends one message per recipient address. It
''' then stamps the email and each service record as sent, or deletes the email when mail cannot be
''' sent. The parent case is shared with the owning collection when there is one; otherwise it is
''' opened on demand and closed in Dispose.
''' </summary>
<System.ComponentModel.Description("(tblCaseEmail table has no MS_Description Extended Property) - Individual Row Class for the tblCaseEmail Table")>
Public Class cCaseEmail
	Inherits cBaseCaseEmail

#Region "Member Variables"

	''' <summary>
	''' Holds only a case this object opened itself by ID. A case borrowed from the owning
	''' collection is never stored here, so Dispose closes only what this object opened.
	''' </summary>
	Private _ParentCase As cCase

    Private Const _unsubscribe As String = "/Home.aspx/Unsubscribe.aspx?"
    ''' <summary>
    ''' Placed on both sides of the parameter text before hashing in GetDigest, so changing it
    ''' changes every digest produced.
    ''' </summary>
    Private Const SecretSalt As String = "YOUR_SECRET_SALT"

#End Region

	Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
		_ParentCase = Nothing
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
	Public Sub New()
		_ParentCase = Nothing
	End Sub

	''' <summary>
	''' Resolution order is the owning collection's parent case first, returned without caching.
	''' Otherwise, for a saved row with CaseID above zero, the case is opened by ID and cached for
	''' later calls and for Dispose. Otherwise the result is Nothing.
	''' </summary>
	Public ReadOnly Property ParentCase As cCase
		Get
			If _ParentCase Is Nothing Then
				If ParentCaseEmails IsNot Nothing AndAlso ParentCaseEmails.ParentCase IsNot Nothing Then
					Return ParentCaseEmails.ParentCase
				End If
			End If
			If _ParentCase Is Nothing AndAlso Me.CaseID > 0 Then
				_ParentCase = GlobalClass.OpenGlobalCase(Me.CaseID)
			End If
			Return _ParentCase
		End Get
	End Property

    ''' <summary>
    ''' Each recipient's address is the service record's own address, falling back to the linked
    ''' party's primary email when the record has none and a party ID is set. Records yielding no
    ''' address are skipped. Every address is followed by "; ", so recipients A and B give "A; B; "
    ''' with a trailing separator, and no recipients give an empty string.
    ''' </summary>
    Public ReadOnly Property ToAddresses_SemiDelimited As String
        Get
            Dim vRtn As String = String.Empty
            If CaseDocumentServices IsNot Nothing AndAlso CaseDocumentServices.Count > 0 Then
                For Each oDoc In CaseDocumentServices
                    Dim vEmail As String = String.Empty
                    If Not String.IsNullOrEmpty(oDoc.ToEmailAddress) Then
                        vEmail = oDoc.ToEmailAddress
                    ElseIf oDoc.PartyID > 0 Then
                        Using pty As New cParty(GlobalClass.Database, GlobalClass)
                            pty.Load(oDoc.PartyID)
                            If pty IsNot Nothing AndAlso Not String.IsNullOrEmpty(pty.PrimaryEmailAddress) Then
                                vEmail = pty.PrimaryEmailAddress
                            End If
                        End Using
                    End If
                    If Not String.IsNullOrEmpty(vEmail) Then
                        If Not String.IsNullOrEmpty(vRtn) Then
                            vRtn = vRtn & vEmail & "; "
                        Else
                            vRtn = vEmail & "; "
                        End If
                    End If
                Next
            End If
            Return vRtn
        End Get
    End Property

    ''' <summary>
    ''' Only the exact "&lt;br/&gt;" token becomes a line break, and other markup is left as is. The
    ''' footer follows after a blank line, so an empty body with a footer yields text starting with
    ''' two line breaks.
    ''' </summary>
    Public ReadOnly Property BodyNonHTML() As String
        Get
            Dim vRtn As String = String.Empty
            If Not String.IsNullOrEmpty(Body) Then
                vRtn = Body.Replace("<br/>", Environment.NewLine)
            End If

            If Not String.IsNullOrEmpty(Footer) Then
                vRtn = vRtn & Environment.NewLine & Environment.NewLine & Footer.Replace("<br/>", Environment.NewLine)
            End If
            Return vRtn
        End Get
    End Property

    ''' <summary>
    ''' Recipients are resolved the same way as in ToAddresses_SemiDelimited, and one SMTP message
    ''' is sent per collected address. Attachments are built once up front and disposed at the end
    ''' on both the sent and the not-sent path.
    ''' </summary>
    Public Sub SendEmail()
        Dim vAttachmentList As List(Of System.Net.Mail.Attachment) = GetAttachmentListForEmail()
        Dim ToAddresses As New List(Of String)
        For Each oDoc In CaseDocumentServices
            Dim vEmail As String = oDoc.ToEmailAddress
            If String.IsNullOrEmpty(vEmail) AndAlso oDoc.PartyID > 0 Then
                Using pty As New cParty(GlobalClass.Database, GlobalClass)
                    pty.Load(oDoc.PartyID)
                    If pty IsNot Nothing AndAlso Not String.IsNullOrEmpty(pty.PrimaryEmailAddress) Then
                        vEmail = pty.PrimaryEmailAddress
                    End If
                End Using
            End If
            If Not String.IsNullOrEmpty(vEmail) Then ToAddresses.Add(vEmail)
        Next
        Dim vSmtpConfig As SMTPConfig = GlobalClass.GetSMTPConfig
        Dim vFrom As System.Net.Mail.MailAddress = Nothing
        ' The sender defaults to the configured SMTP from address. A different FromAddress,
        ' compared case-insensitively, always becomes the reply-to and replaces the sender only
        ' when custom senders are allowed.
        If Not String.IsNullOrEmpty(GlobalClass.Settings.SmtpFromAddress) Then vFrom = New System.Net.Mail.MailAddress(GlobalClass.Settings.SmtpFromAddress)
        Dim vReplyTo As System.Net.Mail.MailAddress = Nothing
        If Not String.IsNullOrEmpty(FromAddress) AndAlso String.Compare(FromAddress, GlobalClass.Settings.SmtpFromAddress, True) <> 0 Then
            If GlobalClass.Settings.SmtpAllowCustomEmailFrom = True Then vFrom = New System.Net.Mail.MailAddress(FromAddress)
            vReplyTo = New System.Net.Mail.MailAddress(FromAddress)
        End If

        ' Without a valid SMTP configuration and a sender address, nothing is sent and the email
        ' record is deleted instead of being marked sent.
        If vSmtpConfig.IsValid AndAlso vFrom IsNot Nothing AndAlso Not String.IsNullOrEmpty(vFrom.Address) Then
            For Each vTOAddress As String In ToAddresses
                ' With an override address configured, every message goes to it instead, still one
                ' per collected recipient, so three recipients give three copies at the override
                ' address.
                If Not String.IsNullOrEmpty(GlobalClass.Settings.OverrideEmailToAddress) Then vTOAddress = GlobalClass.Settings.OverrideEmailToAddress
                Dim vTo As New System.Net.Mail.MailAddress(vTOAddress)
                ' Each message gets fresh copies of the attachments. The source streams are
                ' rewound and copied, so they stay readable for the next recipient and are
                ' disposed only after the loop.
                Dim vAttachmentCopyList As New List(Of System.Net.Mail.Attachment)
                For Each vAtt In vAttachmentList
                    Dim vCopy As New System.IO.MemoryStream()
                    vAtt.ContentStream.Position = 0
                    vAtt.ContentStream.CopyTo(vCopy)
                    vCopy.Position = 0
                    vAttachmentCopyList.Add(New System.Net.Mail.Attachment(vCopy, vAtt.ContentType))
                Next
                cGlobal.SendEmailUsingSMTP(vSmtpConfig.SmtpHost, vSmtpConfig.SmtpPort, vSmtpConfig.SmtpUser, vSmtpConfig.SmtpPassword, vSmtpConfig.SmtpDomain, vFrom, vTo, vReplyTo, Subject, Body & "<br /><br />" & Footer, vAttachmentCopyList, vSmtpConfig.SmtpEnableSsl)
            Next
            ' Sent stamps are written after the loop and are applied even when no recipient
            ' address was collected.
            Me.SentByUserID = GlobalClass.Database.CurrentUser.PartyID
            Me.SentDate = GlobalClass.Database.GetCurrentDateTime
            Save()
            ' Every service record gets a sent date, including records that produced no address.
            For Each oDoc In CaseDocumentServices
                oDoc.ServiceEmailSentDate = GlobalClass.GetCurrentDateTime
                oDoc.Save()
            Next
        Else
            Delete(True)
        End If
        For Each vAtt In vAttachmentList
            vAtt.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Attachments are built from the owning collection's parent case, not from ParentCase, so
    ''' nothing is attached when this email is not held in a collection with a parent case. Dockets
    ''' that are missing, or whose first document set is empty, are skipped.
    ''' </summary>
    Private Function GetAttachmentListForEmail() As List(Of System.Net.Mail.Attachment)
        Dim vRtn As New List(Of System.Net.Mail.Attachment)
        If CaseEmailDocuments IsNot Nothing AndAlso CaseEmailDocuments.Count > 0 Then
            For Each oDoc In CaseEmailDocuments
                If ParentCaseEmails IsNot Nothing AndAlso ParentCaseEmails.ParentCase IsNot Nothing Then
                    Dim oCaseDocket As cCaseDocket = ParentCaseEmails.ParentCase.CaseDockets.GetByID(oDoc.CaseDocketID)
                    If oCaseDocket IsNot Nothing AndAlso oCaseDocket.Documents(0) IsNot Nothing AndAlso oCaseDocket.Documents(0).Count > 0 Then
                        Dim vAttachmentName As String = "Untitled"
                        ' Names are the base name plus a running number over the whole list. A
                        ' first docket yielding a report and a bundle gives Untitled_1.pdf and
                        ' Untitled_2.pdf, and the next docket starts at 3.
                        If GlobalClass.Settings.UseDocketTextAsAttachmentName Then vAttachmentName = oDoc.DocumentName

                        ' When a saved query header points at this docket, its attachment is
                        ' produced by running that query's report rather than from the stored
                        ' document the header references.
                        Dim oQuerySaveHeader As cQuerySaveHeader = (From x In ParentCaseEmails.ParentCase.QuerySaveHeaders Where x.SourceTableName = oCaseDocket.GetTableName AndAlso x.SourceTableID = oCaseDocket.CaseDocketID).FirstOrDefault
                        If oQuerySaveHeader IsNot Nothing Then
                            Using rptQuery As New cQuery(GlobalClass.Database, GlobalClass)
                                rptQuery.Load(oQuerySaveHeader.QueryID)
                                Dim vSQLBaseobjects As New List(Of FENRIZA.SharedRemoting.FENRIZABaseClassItem) From {ParentCaseEmails.ParentCase}
                                Dim vSQLBaseobjectNames As New List(Of String) From {""}
                                Dim tmpQuery As cQuery = GlobalClass.Queries(oQuerySaveHeader.QueryID)
                                ' Field values from the globally held query are copied onto the
                                ' freshly loaded one, so the report runs with the same parameters;
                                ' the values are copied only when that query reports its fields as
                                ' set.
                                If tmpQuery IsNot Nothing AndAlso tmpQuery.QueryFields.FieldsAreSet Then
                                    For Each qf As cQueryField In tmpQuery.QueryFields
                                        With rptQuery.QueryFields.GetByID(qf.QueryFieldID)
                                            .FieldValue = qf.FieldValue
                                            .FieldValueSet = True
                                        End With
                                    Next
                                End If
                                Dim vAttachment As New System.Net.Mail.Attachment(GlobalClass.PDFStreamFromReport(ParentCaseEmails.ParentCase, rptQuery, vSQLBaseobjects, vSQLBaseobjectNames), New System.Net.Mime.ContentType("application/pdf"))
                                vAttachment.Name = String.Format("{0}_{1}.pdf", vAttachmentName, vRtn.Count + 1)
                                vRtn.Add(vAttachment)
                            End Using

                            ' The docket's other documents, excluding the one the header
                            ' references, are merged into a single additional PDF.
                            Dim oDocList As IEnumerable(Of cDocument) = oCaseDocket.Documents(0).Where(Function(x) x.DocumentID <> oQuerySaveHeader.DocumentID)
                            If oDocList IsNot Nothing AndAlso oDocList.Count > 0 Then
                                Using colDocs As New cDocuments(GlobalClass.Database, GlobalClass)
                                    For Each orec As cDocument In oDocList
                                        colDocs.AddItemNoEvents(orec)
                                    Next
                                    Dim vAttachment As New System.Net.Mail.Attachment(New System.IO.MemoryStream(colDocs.GetPDF), New System.Net.Mime.ContentType("application/pdf"))
                                    vAttachment.Name = String.Format("{0}_{1}.pdf", vAttachmentName, vRtn.Count + 1)
                                    vRtn.Add(vAttachment)
                                    ' Removes the borrowed documents from the temporary collection
                                    ' before it is disposed, iterating backwards so each removal
                                    ' does not shift the indices still to visit.
                                    For ict As Integer = colDocs.Count - 1 To 0 Step -1
                                        Dim orec As cDocument = colDocs.ByIndex(ict)
                                        colDocs.RemoveNoEvent(orec.DocumentID)
                                    Next
                                End Using
                            End If

                        Else
                            ' Without a query header, the whole first document set is merged into
                            ' one PDF.
                            Dim vAttachment As New System.Net.Mail.Attachment(New System.IO.MemoryStream(oCaseDocket.Documents(0).GetPDF), New System.Net.Mime.ContentType("application/pdf"))
                            vAttachment.Name = String.Format("{0}_{1}.pdf", vAttachmentName, vRtn.Count + 1)
                            vRtn.Add(vAttachment)
                        End If

                    End If
                End If
            Next
        End If
        Return vRtn
    End Function
    ''' <summary>
    ''' The salt is wrapped around both ends of the text, the UTF-8 bytes are MD5-hashed, and the
    ''' 16-byte hash is Base64-encoded with its padding removed. The result is therefore always 22
    ''' characters (24 with the two trailing "=" signs trimmed), and equal input always gives an
    ''' equal digest.
    ''' </summary>
    Private Function GetDigest(tamperProofParams As String) As String

        Dim Digest As String = String.Empty

        Dim rdigest As String = SecretSalt & tamperProofParams & SecretSalt

        Dim result As Byte() = Nothing
        Dim encoder = New System.Text.UTF8Encoding()
        Dim md5Hasher = New System.Security.Cryptography.MD5CryptoServiceProvider()
        result = md5Hasher.ComputeHash(encoder.GetBytes(rdigest))

        Digest = Convert.ToBase64String(result).TrimEnd("=".ToCharArray())

        Return Digest


    End Function

    ''' <summary>
    ''' Returns Nothing when there is no email type, no parent case, or the type is not found.
    ''' SendToCasePartyTypes is a comma list: an empty list selects every case party, and otherwise
    ''' only parties whose type is listed are selected. Entries that parse as integers are also read
    ''' as party IDs, and each such party with a primary email is added as an unsaved case party of
    ''' type OTH. For example, A,B,42 selects parties of types A and B plus party 42.
    ''' </summary>
    Public Function GetCasePartiesToSendTo() As List(Of cCaseParty)
        Dim vRtn As List(Of cCaseParty) = Nothing
        If Me.EmailTypeID > 0 AndAlso Me.ParentCase IsNot Nothing Then
            Dim vEmailType As cEmailType = GlobalClass.EmailTypes.GetByID(Me.EmailTypeID)
            If vEmailType IsNot Nothing Then
                Dim vSendTo As String = vEmailType.SendToCasePartyTypes
                Dim vSendToList As List(Of String) = vSendTo.Split(","c).ToList
                If vSendToList IsNot Nothing AndAlso vSendToList.Count > 0 AndAlso Not String.IsNullOrEmpty(vSendTo) Then
                    vRtn = (From x In Me.ParentCase.CaseParties Where vSendToList.Contains(x.CasePartyType)).ToList
                Else
                    vRtn = Me.ParentCase.CaseParties.ToList
                End If

                'Check to see if we should only send to active parties
                If vEmailType.DisallowEmailstoInactiveParties = True Then
                    ' A party counts as inactive when its deactivate date is anything other than
                    ' Date.MinValue. This filter runs before the ID entries are appended, so
                    ' parties added by ID are never filtered out.
                    vRtn = vRtn.Where(Function(x) x.DeactivateDate = Date.MinValue).ToList
                End If

                For Each strPartyID As String In vSendToList
                    Dim partyID As Integer
                    If Integer.TryParse(strPartyID, partyID) = True Then
                        Using vParty As New cParty(GlobalClass.Database, GlobalClass)
                            vParty.Load(partyID)
                            If vParty.PartyID > 0 AndAlso vParty.PrimaryEmailAddress IsNot Nothing AndAlso vParty.PrimaryEmailAddress <> "" Then
                                Dim vCaseParty As New cCaseParty(GlobalClass.Database, GlobalClass)
                                vCaseParty.PartyID = partyID
                                vCaseParty.CasePartyType = "OTH"
                                vRtn.Add(vCaseParty)
                            End If
                        End Using
                    End If
                Next
            End If
        End If
        Return vRtn
    End Function

    ''' <summary>
    ''' Adds a service record for each chosen case party that has a primary email, linking every
    ''' record to the first email document when one exists. Each new record is saved on creation and
    ''' again through the collection save once its address, party and document link are filled in.
    ''' </summary>
    Public Sub CreateCaseDocumentServiceRecordsForCaseParties()
        Dim vCaseEmailDocumentID As Integer = 0
        If CaseEmailDocuments IsNot Nothing AndAlso CaseEmailDocuments.Count > 0 Then vCaseEmailDocumentID = CaseEmailDocuments.FirstOrDefault.CaseEmailDocumentID
        Dim CasePartiesToSendTo As List(Of cCaseParty) = GetCasePartiesToSendTo()
        If CasePartiesToSendTo IsNot Nothing AndAlso CasePartiesToSendTo.Count > 0 Then
            For Each caseParty As cCaseParty In CasePartiesToSendTo
                Dim vEmailAddress As String = caseParty.Party.PrimaryEmailAddress
                If Not String.IsNullOrEmpty(vEmailAddress) Then
                    With CaseDocumentServices.CreateNew()
                        .Save()
                        .ToEmailAddress = vEmailAddress
                        .PartyID = caseParty.PartyID
                        If vCaseEmailDocumentID > 0 Then
                            .CaseEmailDocumentID = vCaseEmailDocumentID
                        End If
                    End With
                End If
            Next
            CaseDocumentServices.Save()
        End If

    End Sub
    ''' <summary>
    ''' Works like the case-party variant but for bare addresses: empty entries are skipped, no
    ''' party is linked, and the document link is set only for an ID above zero.
    ''' </summary>
    Public Sub CreateCaseDocumentServiceRecordsForEmailAddressList(emailAddressList As List(Of String), Optional caseEmailDocumentID As Integer = 0)
        If emailAddressList IsNot Nothing AndAlso emailAddressList.Count > 0 Then
            For Each emailAddress As String In emailAddressList
                If Not String.IsNullOrEmpty(emailAddress) Then
                    With CaseDocumentServices.CreateNew()
                        .Save()
                        .ToEmailAddress = emailAddress
                        If caseEmailDocumentID > 0 Then
                            .CaseEmailDocumentID = caseEmailDocumentID
                        End If
                    End With
                End If
            Next
            CaseDocumentServices.Save()
        End If
    End Sub
#Disable Warning BC42301 ' XML comment block must immediately precede the language element to which it applies.
	''' <summary>
	''' CreateCaseEmailDocumentRecords
	''' Creates a case email document record for the passed in caseDocket
	''' </summary>
	''' <param name="pCaseDocket"></param>
	Public Sub CreateCaseEmailDocumentRecords(pCaseDocket As cCaseDocket)
#Enable Warning BC42301 ' XML comment block must immediately precede the language element to which it applies.
        ' Nothing is created for a null docket. The document name is the docket text cut to at
        ' most 50 characters, so 80 characters of text keep only the first 50.
        If pCaseDocket IsNot Nothing Then
            With CaseEmailDocuments.CreateNew
                .Save()
                .CaseDocketID = pCaseDocket.CaseDocketID
                If pCaseDocket.DocketText.Length > 50 Then
                    .DocumentName = pCaseDocket.DocketText.Substring(0, 50)
                Else
                    .DocumentName = pCaseDocket.DocketText
                End If
                .DocumentPath = String.Empty
                .IsServiceable = False
                .CaseID = pCaseDocket.CaseID
            End With
            CaseEmailDocuments.Save()
        End If
    End Sub

	''' <summary>
	''' Closes the parent case only when this object opened it; a case borrowed from the owning
	''' collection is left open for its owner.
	''' </summary>
	Public Overrides Sub Dispose()
		If _ParentCase IsNot Nothing Then
			GlobalClass.CloseGlobalCase(_ParentCase, False)
		End If
		MyBase.Dispose()
	End Sub

End Class
