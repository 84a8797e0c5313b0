' Extends cGlobal with shared utilities for courts, and these helpers hold much of the object's
' state. Dropdown tables are cached per storage item type, and the sealed, expunged and
' confidential reserved parties are loaded lazily. Other helpers check whether a party may join a
' case in a given role, send HTML mail over SMTP, and build "created" and "modified" stamps by
' resolving user IDs through PartyClerks first and then PartyUsers. Payment helpers keep an
' ordered working list of payments in TempPayments across GetNextPayment calls until ResetPayments
' discards it. The nested Open*Info classes pair a case, restitution or party with a reference
' counter that drops the object when it reaches zero.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.DirectoryServices
Imports FENRIZA.SharedRemoting
Imports System.Data.SqlClient
Imports ElvaRo
Imports PTGCSLib
Imports System.Security.Cryptography
Imports System.Text
Imports System.Net
Imports System.Net.Mail
Imports BMDLInterface
Imports System.Windows.Forms
Imports FENRIZA.eRecord
Imports BMDLInterface.cChild
Imports CourtFunctions
Imports CrystalDecisions.CrystalReports.Engine
Imports SydeRen
Imports BMCreditCardInterface
Imports BMTagInterface
Imports BMJailInterface
Imports CourtConstants
Imports Newtonsoft.Json
Imports System.Web.UI
Imports jalraTia
Imports CitePay
Imports GlobalPaymentsLib
Imports SpeedPayLib
Imports eFormsLib

''' <summary>
''' This partial class is indended to contain global utility methods that are not necessarily related to the 
''' database, and may not even be required by On-Line applications etc.
''' 
''' </summary>
''' <remarks>At present, these methods are compiled into the executable and not loadable via interfaces</remarks>
Partial Public Class cGlobal
    Implements IDisposable

#Region "Class Level Declarations"

    ''' <summary>
    ''' Backing fields for the reserved-party properties below; each stays Nothing until its
    ''' property is first read, then holds the loaded party for the life of this cGlobal instance.
    ''' </summary>
    Dim _sealedParty As cParty
    Dim _expungedParty As cParty
    Dim _confidentialParty As cParty


    ''' <summary>
    ''' Retrieves the filtered table of data to build dropdown for parties based on the StorageItemTypeID
    ''' </summary>
    ''' <param name="storageItemTypeID"></param>
    ''' <returns></returns>
    Public Function PartyDropDownDataset(ByVal storageItemTypeID As Integer) As DataTable

        ' Tables are cached per storageItemTypeID, so only the first request for a given ID hits
        ' the database.
        If PartiesCollection IsNot Nothing Then
            If PartiesCollection.ContainsKey(storageItemTypeID) = False Then
                Dim tbl As DataTable = Nothing
                ' Removing table 0 from the DataSet before the Using block disposes the set leaves
                ' the cached table standalone, no longer owned by the disposed DataSet.
                Using ds As DataSet = Database.GetDataSet(cStorageItem.PartySQL(storageItemTypeID), False)
                    tbl = ds.Tables(0)
                    PartiesCollection.Add(storageItemTypeID, ds.Tables(0))
                    ds.Tables.RemoveAt(0)
                End Using
                tbl = Nothing
            End If
            ' Every caller asking for the same ID receives the same DataTable instance, so row
            ' edits made by one caller show up in later dropdowns built from the cache.
            Return PartiesCollection(storageItemTypeID)
        Else
            ' Creating the list first means the recursive call below takes the other branch, so
            ' the recursion goes at most one level deep.
            PartiesCollection = New SortedList(Of Integer, DataTable)
            Return PartyDropDownDataset(storageItemTypeID)
        End If



    End Function

#End Region


#Region "Reserved Parties"

#Region "Sealed Party"
    Public ReadOnly Property SealedParty As cParty
        Get

            ' Loaded once per cGlobal instance: a stored procedure supplies the party ID, and the
            ' loaded cParty is reused on later reads without being refreshed.
            If _sealedParty Is Nothing Then
                _sealedParty = New cParty(Database, Me)
                Dim partyID As Integer = CIntFromObj(Database.ExecuteScalarProcedure("win_GetSealedPartyID_2_4", Nothing))
                _sealedParty.Load(partyID)
            End If
            Return _sealedParty
        End Get

    End Property
#End Region


#Region "Expunged Party"
    Public ReadOnly Property ExpungedParty As cParty
        Get

            ' Same lazy pattern as SealedParty, using its own stored procedure for the ID; the
            ' cached party is never reloaded by this code.
            If _expungedParty Is Nothing Then
                _expungedParty = New cParty(Database, Me)
                Dim partyID As Integer = CIntFromObj(Database.ExecuteScalarProcedure("win_GetExpungedPartyID_2_4", Nothing))
                _expungedParty.Load(partyID)
            End If
            Return _expungedParty
        End Get


    End Property
#End Region


#Region "Confidential Party"
    Public ReadOnly Property ConfidentialParty As cParty
        Get

            ' Same lazy pattern again; once set, the field keeps the confidential party for the
            ' rest of the instance's life.
            If _confidentialParty Is Nothing Then
                _confidentialParty = New cParty(Database, Me)
                Dim partyID As Integer = CIntFromObj(Database.ExecuteScalarProcedure("win_GetConfidentialPartyID", Nothing))
                _confidentialParty.Load(partyID)
            End If
            Return _confidentialParty
        End Get

    End Property
#End Region




#End Region


#Region "Party Validation"


    ''' <summary>
    ''' Returns an empty string when the party may be added, or when any input is missing; otherwise
    ''' it returns a message explaining the refusal, so callers test the result for emptiness.
    ''' </summary>
    Public Function CanAddPartyToCase(ByVal pcase As cCase, ByVal party As cParty, ByVal casePartyType As String) As String
        Dim casePartyTypeDescription = casePartyType
        Dim sb As New StringBuilder
        Dim partytype As cCasePartyType = Nothing

        Dim isPrimary As Boolean = False
        If party Is Nothing OrElse pcase Is Nothing OrElse casePartyTypeDescription.Trim.Length <= 0 Then
            ' error in input params
        Else

            ' The case type's own party types win when it has any; the court type's list is used
            ' only as a fallback, and matching is case-insensitive.
            If pcase.CaseType IsNot Nothing AndAlso pcase.CaseType.CasePartyTypes.Count > 0 Then
                partytype = (From x In pcase.CaseType.CasePartyTypes Where x.Description.ToUpper = casePartyTypeDescription.ToUpper).FirstOrDefault
            ElseIf pcase.CourtType IsNot Nothing Then
                partytype = (From x In pcase.CourtType.CasePartyTypes Where x.Description.ToUpper = casePartyTypeDescription.ToUpper).FirstOrDefault
            End If
            ' When no party type matches the description, isPrimary stays False, so the
            ' primary-type rule below can still reject the party.
            If partytype IsNot Nothing Then
                isPrimary = partytype.AllowPrimaryPartyType
            End If


            ' Builds the lowercased codes of the "primarypartytype" lookup group, which are then
            ' compared against both the party's primary type and the requested description.
            Dim PrimaryPartyTypesByCode As List(Of String) = (From x In Lookups Where String.Compare(x.LookupGroup, "primarypartytype", True) = 0).Select(Function(x) x.Code.ToLower).ToList
            ' No need to check for Primary vs Secondary party iff its a subtype of primary.
            'For example: Sheriff -> trooper 
            If PrimaryPartyTypesByCode.Contains(party.PrimaryPartyType.ToLower) AndAlso Not PrimaryPartyTypesByCode.Contains(casePartyTypeDescription.ToLower) Then
                ' Example: a party whose primary type is "sheriff" (a listed code), added as
                ' "Witness" (not a code) whose party type disallows primary types, is refused with
                ' "...primary party type of SHERIFF and cannot be added to this case as a
                ' WITNESS." The refusal does not apply when the case has no court type or when the
                ' party is that court type's default plaintiff.
                If pcase.CourtType IsNot Nothing Then
                    If isPrimary = False Then
                        If Not pcase.CourtType.DefaultPlaintiffPartyID = party.PartyID Then
                            sb.AppendFormat("This party has primary party type of {0} and cannot be added to this case as a {1}.", party.PrimaryPartyType.ToUpper, casePartyTypeDescription.ToUpper)
                        End If
                    End If
                End If
            End If

        End If


        Return sb.ToString

    End Function

    ''' <summary>
    ''' Sends one HTML message to a single recipient; the message is sent only when a username is
    ''' supplied, and otherwise the method returns without sending.
    ''' </summary>
    Public Shared Sub SendEmailUsingSMTP(ByVal smtpServer As String, ByVal port As String, ByVal username As String, _
                                         ByVal password As String, ByVal domain As String, _
                                         ByVal fromAddress As MailAddress, ByVal toAddresses As MailAddress, ByVal replyToAddress As MailAddress, _
                                         ByVal subject As String, ByVal body As String, _
                                         Optional ByVal attachments As List(Of Attachment) = Nothing, Optional ByVal enableSsl As Boolean = False)
        Using message = New MailMessage
            message.From = fromAddress
            ' MailAddressCollection.Add throws on a null address, so toAddresses must be supplied.
            message.To.Add(toAddresses)


            message.ReplyTo = replyToAddress
            message.Subject = subject
            message.Body = body
            message.IsBodyHtml = True ' This library doesn't support anything else


            ' Disposing the MailMessage at the end of the Using block also disposes these
            ' attachments, so callers cannot reuse them after this call.
            If attachments IsNot Nothing Then
                For Each attachment In attachments
                    message.Attachments.Add(attachment)
                Next
            End If
            ' An empty port falls back to 25, and a non-numeric port makes Convert.ToInt32 throw
            ' before any connection is made.
            Using smtpClient = New SmtpClient(smtpServer, If(String.IsNullOrEmpty(port), 25, Convert.ToInt32(port)))
                If Not String.IsNullOrEmpty(username) Then
                    smtpClient.EnableSsl = enableSsl
                    smtpClient.Credentials = New NetworkCredential(username, password)
                    smtpClient.Send(message)
                End If
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Multi-recipient variant: it adds every To and CC address and uses ReplyToList rather than
    ''' ReplyTo, and the whole message is skipped when no username is given.
    ''' </summary>
    Public Shared Sub SendEmailUsingSMTP2(ByVal smtpServer As String, ByVal port As String, ByVal username As String, _
                                                 ByVal password As String, ByVal domain As String, _
                                                ByVal fromAddress As MailAddress, ByVal toAddresses As MailAddressCollection, ByVal replyToAddress As MailAddress, _
                                                ByVal subject As String, ByVal body As String, _
                                                Optional ByVal attachments As List(Of Attachment) = Nothing, Optional ByVal ccList As MailAddressCollection = Nothing, Optional ByVal enableSsl As Boolean = False)

        If Not String.IsNullOrEmpty(username) Then
            Using message = New MailMessage
                message.From = fromAddress

                For Each address In toAddresses
                    message.To.Add(address)
                Next
                '*Optional no matter what.. replyto or CC

                If ccList IsNot Nothing Then
                    For Each address In ccList
                        message.CC.Add(address)
                    Next
                End If

                ' A missing reply-to address is simply left off rather than being added as a null
                ' entry.
                If replyToAddress IsNot Nothing Then
                    message.ReplyToList.Add(replyToAddress)
                End If

                message.Subject = subject
                message.Body = body
                message.IsBodyHtml = True ' This library doesn't support anything else


                If attachments IsNot Nothing Then
                    For Each attachment In attachments
                        message.Attachments.Add(attachment)
                    Next
                End If




                ' Port handling matches SendEmailUsingSMTP: a blank port means 25, and a
                ' non-numeric port throws.
                Using smtpClient = New SmtpClient(smtpServer, If(String.IsNullOrEmpty(port), 25, Convert.ToInt32(port)))
                    smtpClient.EnableSsl = enableSsl
                    smtpClient.Credentials = New NetworkCredential(username, password)
                    smtpClient.Send(message)
                End Using
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Copies the SMTP values from Settings into a new SMTPConfig on every call, so later changes
    ''' to the settings are not reflected in configs already returned.
    ''' </summary>
    Public Function GetSMTPConfig() As SMTPConfig
        Dim com As New SMTPConfig
        With com
            .SmtpDomain = Settings.SmtpDomain
            .SmtpHost = Settings.SmtpHost
            .SmtpPort = Settings.SmtpPort
            .SmtpUser = Settings.SmtpUser
            .SmtpPassword = Settings.SmtpPassword
            .SmtpFromAddress = Settings.SmtpFromAddress
            .SmtpEnableSsl = Settings.SmtpEnableSsl
        End With
        Return com

    End Function

#End Region


#Region "Properties"

    ''' <summary>
    ''' Returns the modified date, and by whom, for a specific FENRIZABaseClassItem object.
    ''' </summary>
    ''' <param name="baseItem"></param>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property ModifiedStamp(ByVal baseItem As FENRIZABaseClassItem, Optional ByVal addtime As Boolean = False) As String
        Get
            Dim ret As String = String.Empty
            Dim modifiedDate As String = String.Empty
            ' These conversions sit outside the Try below, so a bad ModifyDate or ModifyByUserID
            ' value throws to the caller instead of falling back.
            Dim modifiedDateDateTime As DateTime = Convert.ToDateTime(baseItem.FieldByName("ModifyDate"))
            Dim modifiedbyID As Integer = Convert.ToInt32(baseItem.FieldByName("ModifyByUserID"))

            ' ToShortDateString follows the current culture, and "hh:mm tt" gives a 12-hour clock
            ' with an AM/PM marker.
            modifiedDate = modifiedDateDateTime.ToShortDateString
            If addtime = True Then
                modifiedDate = modifiedDate & " " & modifiedDateDateTime.ToString("hh:mm tt")

            End If

            Try

                ' Lookup order: clerks first, then users. For each, the login is used if present,
                ' else the party code, else the display name; an ID found in neither list is shown
                ' as the bare number.
                If PartyClerks.Contains(modifiedbyID) Then
                    If Not PartyClerks(modifiedbyID).UserLogin = String.Empty Then
                        ret = PartyClerks(modifiedbyID).UserLogin
                    ElseIf Not PartyClerks(modifiedbyID).PartyCode = String.Empty Then
                        ret = PartyClerks(modifiedbyID).PartyCode
                    Else
                        ret = PartyClerks(modifiedbyID).DisplayName
                    End If

                ElseIf PartyUsers.Contains(modifiedbyID) Then
                    If Not PartyUsers(modifiedbyID).UserLogin = String.Empty Then
                        ret = PartyUsers(modifiedbyID).UserLogin
                    ElseIf Not PartyUsers(modifiedbyID).PartyCode = String.Empty Then
                        ret = PartyUsers(modifiedbyID).PartyCode
                    Else
                        ret = PartyUsers(modifiedbyID).DisplayName
                    End If
                Else
                    ret = modifiedbyID.ToString

                End If


            Catch ex As Exception
                ' Some ModifyByID records in the CY_Transaction table should have no associated Person record but they do.
                ' example: TransactionID = 1748147
                ret = modifiedbyID.ToString
            End Try

            ' Arguments are passed as (who, date) but the format places index 1 first, so the date
            ' leads.
            Return String.Format("{1} ({0})", ret, modifiedDate)
        End Get
    End Property

    ''' <summary>
    ''' Returns who last modified a specific FENRIZABaseClassItem object.
    ''' </summary>
    ''' <param name="baseItem"></param>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ModifiedBy(ByVal baseItem As FENRIZABaseClassItem) As String
        Get
            Dim ret As String = String.Empty
            ' Same resolution order as ModifiedStamp but without the date; here too the ID
            ' conversion is outside the Try and can throw.
            Dim modifiedbyID As Integer = Convert.ToInt32(baseItem.FieldByName("ModifyByUserID"))


            Try
                If PartyClerks.Contains(modifiedbyID) Then
                    If Not PartyClerks(modifiedbyID).UserLogin = String.Empty Then
                        ret = PartyClerks(modifiedbyID).UserLogin
                    ElseIf Not PartyClerks(modifiedbyID).PartyCode = String.Empty Then
                        ret = PartyClerks(modifiedbyID).PartyCode
                    Else
                        ret = PartyClerks(modifiedbyID).DisplayName
                    End If

                ElseIf PartyUsers.Contains(modifiedbyID) Then
                    If Not PartyUsers(modifiedbyID).UserLogin = String.Empty Then
                        ret = PartyUsers(modifiedbyID).UserLogin
                    ElseIf Not PartyUsers(modifiedbyID).PartyCode = String.Empty Then
                        ret = PartyUsers(modifiedbyID).PartyCode
                    Else
                        ret = PartyUsers(modifiedbyID).DisplayName
                    End If
                Else
                    ret = modifiedbyID.ToString
                End If


            Catch ex As Exception
                ' Some ModifyByID records in the CY_Transaction table should have no associated Person record but they do.
                ' example: TransactionID = 1748147
                ret = modifiedbyID.ToString
            End Try
            Return ret
        End Get
    End Property

    ''' <summary>
    ''' Returns the created date, and by whom, for a specific FENRIZABaseClassItem object.
    ''' </summary>
    ''' <param name="baseItem"></param>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CreatedStamp(ByVal baseItem As FENRIZABaseClassItem, Optional ByVal addTime As Boolean = False) As String
        Get
            Dim ret As String = String.Empty
            Dim createdDate As String = String.Empty
            ' Mirrors ModifiedStamp using the CreateDate and CreateByUserID fields; the same date
            ' format, lookup order and numeric fallback apply.
            Dim createdDateDateTime As DateTime = Convert.ToDateTime(baseItem.FieldByName("CreateDate"))
            Dim createdbyID As Integer = Convert.ToInt32(baseItem.FieldByName("CreateByUserID"))

            createdDate = createdDateDateTime.ToShortDateString
            If addTime = True Then
                createdDate = createdDate & " " & createdDateDateTime.ToString("hh:mm tt")

            End If

            Try

                If PartyClerks.Contains(createdbyID) Then
                    If Not PartyClerks(createdbyID).UserLogin = String.Empty Then
                        ret = PartyClerks(createdbyID).UserLogin
                    ElseIf Not PartyClerks(createdbyID).PartyCode = String.Empty Then
                        ret = PartyClerks(createdbyID).PartyCode
                    Else
                        ret = PartyClerks(createdbyID).DisplayName
                    End If

                ElseIf PartyUsers.Contains(createdbyID) Then
                    If Not PartyUsers(createdbyID).UserLogin = String.Empty Then
                        ret = PartyUsers(createdbyID).UserLogin
                    ElseIf Not PartyUsers(createdbyID).PartyCode = String.Empty Then
                        ret = PartyUsers(createdbyID).PartyCode
                    Else
                        ret = PartyUsers(createdbyID).DisplayName
                    End If
                Else
                    ret = createdbyID.ToString

                End If


            Catch ex As Exception
                ' Some CreateByID records in the CY_Transaction table should have no associated Person record but they do.
                ' example: TransactionID = 1748147
                ret = createdbyID.ToString
            End Try

            ' The created date comes first, followed by the resolved creator in parentheses.
            Return String.Format("{1} ({0})", ret, createdDate)
        End Get
    End Property


    ''' <summary>
    ''' Returns who created a specific FENRIZABaseClassItem object.
    ''' </summary>
    ''' <param name="baseItem"></param>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CreatedBy(ByVal baseItem As FENRIZABaseClassItem) As String
        Get
            Dim ret As String = String.Empty
            ' Mirrors ModifiedBy for the creator; it returns only the resolved name, or the ID as
            ' text.
            Dim createdbyID As Integer = Convert.ToInt32(baseItem.FieldByName("CreateByUserID"))


            Try
                If PartyClerks.Contains(createdbyID) Then
                    If Not PartyClerks(createdbyID).UserLogin = String.Empty Then
                        ret = PartyClerks(createdbyID).UserLogin
                    ElseIf Not PartyClerks(createdbyID).PartyCode = String.Empty Then
                        ret = PartyClerks(createdbyID).PartyCode
                    Else
                        ret = PartyClerks(createdbyID).DisplayName
                    End If

                ElseIf PartyUsers.Contains(createdbyID) Then
                    If Not PartyUsers(createdbyID).UserLogin = String.Empty Then
                        ret = PartyUsers(createdbyID).UserLogin
                    ElseIf Not PartyUsers(createdbyID).PartyCode = String.Empty Then
                        ret = PartyUsers(createdbyID).PartyCode
                    Else
                        ret = PartyUsers(createdbyID).DisplayName
                    End If
                Else
                    ret = createdbyID.ToString
                End If

            Catch ex As Exception
                ' Some CreateByID records in the CY_Transaction table should have no associated Person record but they do.
                ' example: TransactionID = 1748147
                ret = createdbyID.ToString
            End Try
            Return ret
        End Get
    End Property

#End Region


#Region "Methods"

    ''' returns true if found a bond payment 
    Public Shared Function FoundBondPayment(ByVal pcolPayments As Collection(Of cTransactionPayment)) As Boolean

        ' True only for a payment whose type is "BOND" (compared case-insensitively) that still
        ' has a positive balance; an empty collection gives False.
        For Each Payment As cTransactionPayment In pcolPayments
            If String.Compare(Payment.PaymentType.PaymentType, "BOND", True) = 0 AndAlso _
                    Payment.Balance > 0 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' returns true if found a payment that is not fully allocated that can be applied to this fee (does not promise the payment is sufficient)
    Public Shared Function ThereExistsAPayment(ByVal pcolPayments As Collection(Of cTransactionPayment), ByVal pcFee As cFee) As Boolean

        For Each Payment As cTransactionPayment In pcolPayments
            ' The bond check is recomputed over the whole collection on each pass and handed to
            ' ShouldPayThisFee along with the fee.
            If Payment.Balance > 0 AndAlso Payment.ShouldPayThisFee(pcFee, FoundBondPayment(pcolPayments)) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Working list shared between GetNextPayment calls; it lives on this cGlobal instance until
    ''' ResetPayments sets it back to Nothing.
    ''' </summary>
    Private TempPayments As Collection(Of cTransactionPayment)
    ''' <summary>
    ''' The first call after a reset builds the list for pcFee. Later calls ignore both arguments,
    ''' only prune payments whose balance has reached exactly zero, and return the head of the list,
    ''' or Nothing when the list is empty.
    ''' </summary>
    Public Function GetNextPayment(ByVal pcFee As cFee, ByVal pcolPayments As Collection(Of cTransactionPayment)) As cTransactionPayment

        Const payment_index As Integer = 0

        GetNextPayment = Nothing

        ' if we do not have a current list of available payments, create it now
        If TempPayments Is Nothing Then
            TempPayments = New Collection(Of cTransactionPayment)
            For Each payment As cTransactionPayment In pcolPayments
                ' Payments already marked Checked are skipped, and ones rejected here are marked
                ' Checked, so they also stay out of later rebuilds until ResetPayments clears the
                ' flag.
                If Not payment.Checked Then
                    If payment.Balance > 0 AndAlso _
                            payment.PaymentType.CanPayFee(pcFee) Then

                        Dim bToBeInserted As Boolean = False      ' if not, then append to the list
                        For i As Integer = 0 To TempPayments.Count - 1 'this gets progressively longer
                            ' if this payment should be inserted here in the list, insert it and exit
                            If payment.PaymentOrder(pcFee) <= TempPayments.Item(i).PaymentOrder(pcFee) Then
                                TempPayments.Insert(i, payment)
                                bToBeInserted = True
                                Exit For
                            End If
                        Next
                        If Not bToBeInserted Then TempPayments.Add(payment)
                    Else
                        payment.Checked = True
                    End If
                End If
            Next
        Else
            ' we already have a current list, so remove the items
            ' that no longer have a positive balance
            For i As Integer = TempPayments.Count - 1 To 0 Step -1
                ' Walking backwards keeps the indexes of unvisited items valid while entries are
                ' removed.
                If TempPayments.Item(i).Balance = 0 Then
                    TempPayments.RemoveAt(i)
                End If
            Next
        End If

        If TempPayments.Count > 0 Then
            GetNextPayment = TempPayments.Item(payment_index)
        End If

    End Function


    ''' <summary>
    ''' Must be called before allocating against a different fee or payment set, because
    ''' GetNextPayment otherwise keeps serving its old list. With pbResetBalance, each balance is
    ''' restored to the full PaymentAmount before the Checked flags are recomputed from the
    ''' balances.
    ''' </summary>
    Public Sub ResetPayments(ByRef pcolPayments As Collection(Of cTransactionPayment), _
        Optional ByVal pbResetBalance As Boolean = False)

        For Each Payment As cTransactionPayment In pcolPayments
            If pbResetBalance Then Payment.Balance = Payment.PaymentAmount
            If Payment.Balance > 0 Then
                Payment.Checked = False
            Else
                Payment.Checked = True
            End If
        Next

        If Not TempPayments Is Nothing Then
            TempPayments.Clear()
            TempPayments = Nothing
        End If
    End Sub


#End Region


    ''' <summary>
    ''' Pairs an open case with a usage count; the private parameterless constructor forces every
    ''' instance to start with a case and a count of 1.
    ''' </summary>
    Public Class OpenCaseInfo
        Protected _ReferenceCounter As Integer = 0
        Protected _CaseObject As cCase = Nothing

        Private Sub New()
        End Sub

        Public Sub New(ByVal pCase As cCase)
            _ReferenceCounter = 1
            _CaseObject = pCase
        End Sub

        Public Property ReferenceCounter() As Integer
            Get
                Return _ReferenceCounter
            End Get
            Set(ByVal value As Integer)
                _ReferenceCounter = value
                ' A count set to zero drops the case reference, after which the summary properties
                ' report 0, "N/A" or Nothing.
                If value = 0 Then
                    _CaseObject = Nothing
                End If
            End Set
        End Property

        ''' <summary>
        ''' Bindable(False) tells component data binding not to offer the whole cCase as a bindable
        ''' property.
        ''' </summary>
        <Bindable(False)> _
        Public Property CaseObject() As cCase
            Get
                Return _CaseObject
            End Get
            Set(ByVal value As cCase)
                _CaseObject = value
            End Set
        End Property


        Public ReadOnly Property CaseID As Integer
            Get
                If CaseObject IsNot Nothing Then
                    Return CaseObject.CaseID
                End If
                Return 0
            End Get
        End Property

        Public ReadOnly Property CaseNumber As String
            Get
                If CaseObject IsNot Nothing Then
                    Return CaseObject.CaseNumber
                End If
                Return "N/A"
            End Get
        End Property

        Public ReadOnly Property UniformCaseNumber As String
            Get
                If CaseObject IsNot Nothing Then
                    Return CaseObject.UniformCaseNumber
                End If
                Return "N/A"
            End Get
        End Property

        Public ReadOnly Property CourtTypeCode As String
            Get
                If CaseObject IsNot Nothing Then
                    Return CaseObject.CourtTypeCode
                End If
                Return "N/A"
            End Get
        End Property

        Public ReadOnly Property LastModified As Date
            Get
                If CaseObject IsNot Nothing Then
                    Return CaseObject.ModifyDate
                End If
                ' With no case, Nothing for a Date yields Date.MinValue.
                Return Nothing
            End Get
        End Property


        Public Overrides Function ToString() As String
            Dim myStr As String

            ' For example "CR-100 CIR (42)"; after release it reads "N/A N/A (0)".
            myStr = CaseNumber + " " + CourtTypeCode + " (" & CaseID & ")"

            Return myStr
        End Function
    End Class

    ''' <summary>
    ''' Same reference-counting holder as OpenCaseInfo, but for a restitution and with only its ID
    ''' exposed.
    ''' </summary>
    Public Class OpenRestitutionInfo
        Protected _ReferenceCounter As Integer = 0
        Protected _RestitutionObject As cRestitution = Nothing

        Private Sub New()
        End Sub

        Public Sub New(ByVal pRest As cRestitution)
            _ReferenceCounter = 1
            _RestitutionObject = pRest
        End Sub

        Public Property ReferenceCounter() As Integer
            Get
                Return _ReferenceCounter
            End Get
            Set(ByVal value As Integer)
                _ReferenceCounter = value
                ' A count set to zero drops the restitution reference, after which RestitutionID
                ' returns 0.
                If value = 0 Then
                    _RestitutionObject = Nothing
                End If
            End Set
        End Property

        <Bindable(False)> _
        Public Property RestitutionObject() As cRestitution
            Get
                Return _RestitutionObject
            End Get
            Set(ByVal value As cRestitution)
                _RestitutionObject = value
            End Set
        End Property


        Public ReadOnly Property RestitutionID As Integer
            Get
                If RestitutionObject IsNot Nothing Then
                    Return RestitutionObject.RestitutionID
                End If
                Return 0
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Same reference-counting holder for a party, exposing the ID, modify date, display name and
    ''' primary party type.
    ''' </summary>
    Public Class OpenPartyInfo
        Protected _ReferenceCounter As Integer = 0
        Protected _PartyObject As cParty = Nothing

        Private Sub New()
        End Sub

        Public Sub New(ByVal pParty As cParty)
            _ReferenceCounter = 1
            _PartyObject = pParty
        End Sub

        Public Property ReferenceCounter() As Integer
            Get
                Return _ReferenceCounter
            End Get
            Set(ByVal value As Integer)
                _ReferenceCounter = value
                ' A count set to zero drops the party reference, so the properties below fall back
                ' to 0, Nothing or "N/A".
                If value = 0 Then
                    _PartyObject = Nothing
                End If
            End Set
        End Property

        <Bindable(False)> _
        Public Property PartyObject() As cParty
            Get
                Return _PartyObject
            End Get
            Set(ByVal value As cParty)
                _PartyObject = value
            End Set
        End Property

        Public ReadOnly Property PartyID As Integer
            Get
                If PartyObject IsNot Nothing Then
                    Return PartyObject.PartyID
                End If
                Return 0
            End Get
        End Property

        Public ReadOnly Property LastModified As Date
            Get
                If PartyObject IsNot Nothing Then
                    Return PartyObject.ModifyDate
                End If
                Return Nothing
            End Get
        End Property


        Public ReadOnly Property DisplayName As String
            Get
                If PartyObject IsNot Nothing Then
                    ' Reads the display name only once the party's names have been initialized;
                    ' until then a placeholder text is returned instead.
                    If PartyObject.PartyNamesInitialized Then
                        Return PartyObject.DisplayName
                    Else
                        Return "(Party Names Not Initialized Yet)"
                    End If
                End If
                Return "N/A"
            End Get
        End Property

        Public ReadOnly Property PrimaryPartyType As String
            Get
                If PartyObject IsNot Nothing Then
                    Return PartyObject.PrimaryPartyType
                End If
                Return "N/A"
            End Get
        End Property

        Public Overrides Function ToString() As String
            Dim myStr As String

            ' Joins the display name, primary party type and ID; a released holder gives "N/A N/A
            ' (0)".
            myStr = DisplayName + " " + PrimaryPartyType + " (" & PartyID & ")"

            Return myStr
        End Function
    End Class


End Class
