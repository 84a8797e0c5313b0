' Holds the data for one row of the tblParty table, which the attribute links to the item class
' name cParty and the collection name cParties. The class is abstract and serializable. Each
' column gets a protected backing field, each child table that refers to a party gets a protected
' collection field, and several columns get a change event. Derived code can read and write these
' fields directly because they are Protected. GlobalClass supplies the cGlobal context the item
' works against, and falls back to a process-wide shared instance when the item has none of its
' own.
Imports System
Imports System.Collections.Hashtable
Imports System.Runtime.Serialization.Formatters

Imports System.Reflection.BindingFlags

Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports System.Security.Permissions


<Serializable()> _
<SharedRemoting.Attributes.FENRIZATableInfo("tblParty", "Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins." _
 , SharedRemoting.Attributes.FENRIZATableInfo.eClassType.BusClass _
 , SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.ItemClass _
 , ExcludeAudit:=False, ExcludeModify:=False _
 , SingleClassName:="cParty", CollectionClassName:="cParties", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins. - Individual Row Class for the tblParty Table")> Partial Public MustInherit Class cBaseParty
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

    ' Global Object For Class

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' When no per-instance global has been set, the item uses the shared CourtDataLayer
            ' globals, so it can work before a context is assigned.
            If _GlobalClass Is Nothing Then Return FENRIZA.Court.Business.CourtDataLayer.GlobalsShared
            Return _GlobalClass
        End Get
    End Property

    'Primary Key
    Protected _PartyID As Integer
    ''' <summary>
    ''' String fields start as Nothing until they are loaded or assigned, so code that reads them
    ''' must handle Nothing as well as text.
    ''' </summary>
    Protected _PartyCode As String
    Protected _PrimaryPartyType As String
    Protected _PrimaryPartySubType As String
    Protected _Employer As String
    ''' <summary>
    ''' Integer ID fields start at 0 when unset, because a VB Integer field defaults to zero.
    ''' </summary>
    Protected _AgencyID As Integer
    Protected _DivisionID As Integer
    Protected _DepartmentID As Integer
    Protected _Active As Boolean
    ''' <summary>
    ''' DateTime fields that are never set hold DateTime.MinValue (midnight, January 1 of year 1),
    ''' not Nothing.
    ''' </summary>
    Protected _DOB As DateTime
    Protected _DOD As DateTime
    Protected _Gender As String
    Protected _HairColor As String
    Protected _EyeColor As String
    Protected _SSN As String
    Protected _Classification As String
    Protected _DriversLicenseNumber As String
    Protected _DriversLicenseState As String
    Protected _DriversLicenseClass As String
    ''' <summary>
    ''' The expiration year is a plain integer and starts at 0, not a date.
    ''' </summary>
    Protected _DriversLicenseExpirationYear As Integer
    Protected _DLOverride As Boolean
    ''' <summary>
    ''' Height and weight are stored as text, so any numeric comparison has to parse them first.
    ''' </summary>
    Protected _Height As String
    Protected _Weight As String
    Protected _IdentifyingCharacteristics As String
    Protected _Race As String
    Protected _CountryOfBirth As String
    Protected _CountryOfCitizenship As String
    Protected _USCitizen As String
    Protected _NeedsInterpreterLanguage As String
    Protected _StateIDNumber As String
    Protected _DOCNumber As String
    Protected _FBINumber As String
    Protected _BarNumber As String
    Protected _ORINumber As String
    Protected _BadgeNumber As String
    Protected _Comments As String
    Protected _EMailAddress As String
    Protected _ContactName As String
    Protected _DefaultParentPartyID As Integer
    ''' <summary>
    ''' Holds the PartyID of another party as an integer, and defaults to 0 like the other ID
    ''' fields.
    ''' </summary>
    Protected _MergedToPartyID As Integer
    Protected _UserLogin As String
    Protected _UserActive As Boolean
    Protected _UserRoleID As Integer
    Protected _UserPassword As String
    Protected _UserLoginCount As Integer
    ''' <summary>
    ''' This is a 32-bit Integer despite its name, so it cannot hold a System.Guid value.
    ''' </summary>
    Protected _UserGUID As Integer
    Protected _UserLastLogin As DateTime
    Protected _UserDefaultCheckoutLocation As String
    Protected _UserAutoLoginCode As String
    Protected _PIACallDate As DateTime
    Protected _ShowInBatchScan As Boolean
    Protected _CountyBranchID As Integer
    Protected _EscrowAccountID As Integer
    ''' <summary>
    ''' A Short takes values from -32768 to 32767, so values written here must fit that range.
    ''' </summary>
    Protected _ICPConnection As Short
    Protected _ICPEmail As Boolean
    Protected _InmateID As String
    Protected _CreateByUserID As Integer
    Protected _CreateDate As DateTime
    Protected _ModifyByUserID As Integer
    Protected _ModifyDate As DateTime
    Protected _Name As String
    Protected _PasswordLastModified As DateTime
    ''' <summary>
    ''' The password length limits, required-character flags, duplicate count and expiry days are
    ''' stored per party, and the numeric ones default to 0.
    ''' </summary>
    Protected _PasswordMinimumLength As Integer
    Protected _PasswordMaximumLength As Integer
    Protected _PasswordDigitRequired As Boolean
    Protected _PasswordLetterRequired As Boolean
    Protected _PasswordSpecialCharacterRequired As Boolean
    Protected _PasswordDuplicateControlCount As Integer
    Protected _PasswordExpiredDays As Integer
    Protected _eCitationAgencyMap As String
    Protected _JailAgencyMap As String
    Protected _PartyAlertCode As String
    Protected _BondInsurancePartyID As Integer
    Protected _FamilyCode As String
    Protected _DNAObtainedDate As DateTime
    ''' <summary>
    ''' In VB, Date is the same type as DateTime, so this field behaves like the other date fields.
    ''' </summary>
    Protected _OriginalORASDate As Date
    Protected _RiskAssessmentLevel As String
    Protected _CityOfBirth As String
    Protected _StateOfBirth As String
    Protected _FederalTaxID As String
    Protected _WebValidation As String
    Protected _WebValidationExpiration As DateTime
    Protected _Ethnicity As String
    Protected _StatusCode As String
    Protected _StatusDate As DateTime

    'Child Items
    Protected _FKT_Breaches As cBreaches
    ''' <summary>
    ''' Child collection fields stay Nothing until something assigns them.
    ''' </summary>
    Protected _FKT_CaseDocumentServices As cCaseDocumentServices
    ''' <summary>
    ''' Both fields hold cCaseFees but are named for different payee columns, so each one keeps its
    ''' own set of fees.
    ''' </summary>
    Protected _FKT_CaseFeesByDisplayPayeePartyID As cCaseFees
    Protected _FKT_CaseFeesByCheckPayeePartyID As cCaseFees
    Protected _FKT_CaseForeclosures As cCaseForeclosures
    Protected _FKT_CaseListPartyTrackers As cCaseListPartyTrackers
    Protected _FKT_CaseNoteParties As cCaseNoteParties
    Protected _FKT_CaseParties As cCaseParties
    ''' <summary>
    ''' Four cCaseProcessActions fields, one per column that points at a party, keep actions for
    ''' different roles apart even when the same party fills several of those roles.
    ''' </summary>
    Protected _FKT_CaseProcessActionsByArrestPartyAgencyID As cCaseProcessActions
    Protected _FKT_CaseProcessActionsByPartyJudgeID As cCaseProcessActions
    Protected _FKT_CaseProcessActionsByExecuteAgencyPartyID As cCaseProcessActions
    Protected _FKT_CaseProcessActionsByIssuedToPartyID As cCaseProcessActions
    Protected _FKT_CasePublications As cCasePublications
    Protected _FKT_CaseRedemptions As cCaseRedemptions
    Protected _FKT_CaseTasks As cCaseTasks
    ''' <summary>
    ''' Chief-judge and clerk courts are kept in separate cCourts fields for the same reason.
    ''' </summary>
    Protected _FKT_CourtsByChiefJudgeID As cCourts
    Protected _FKT_CourtsByClerkID As cCourts
    Protected _FKT_DocumentTemplatePartys As cDocumentTemplatePartys
    Protected _FKT_Efiles As cEfiles
    Protected _FKT_PartyAddresses As cPartyAddresses
    Protected _FKT_PartyAttributes As cPartyAttributes
    Protected _FKT_PartyEMails As cPartyEMails
    Protected _FKT_PartyEmployments As cPartyEmployments
    Protected _FKT_PartyImages As cPartyImages
    Protected _FKT_PartyMarriages As cPartyMarriages
    Protected _FKT_PartyNames As cPartyNames
    Protected _FKT_PartyNotifications As cPartyNotifications
    Protected _FKT_PartyPasswordHistorys As cPartyPasswordHistorys
    Protected _FKT_PartyPhones As cPartyPhones
    Protected _FKT_PartyPrescriptions As cPartyPrescriptions
    Protected _FKT_PartyRelationships As cPartyRelationships
    Protected _FKT_PartyRoles As cPartyRoles
    Protected _FKT_PartyTests As cPartyTests
    ''' <summary>
    ''' Payment plans are split three ways by the column that links them to this party.
    ''' </summary>
    Protected _FKT_PaymentPlansByPartyID As cPaymentPlans
    Protected _FKT_PaymentPlansByDisplayPayeePartyID As cPaymentPlans
    Protected _FKT_PaymentPlansByCheckPayeePartyID As cPaymentPlans
    ''' <summary>
    ''' Editor and editing links are kept apart, so one party can show up in both.
    ''' </summary>
    Protected _FKT_PersonalEventPartyLinksByEditorPartyID As cPersonalEventPartyLinks
    Protected _FKT_PersonalEventPartyLinksByEditingPartyID As cPersonalEventPartyLinks
    Protected _FKT_QueueJudgeWarrants As cQueueJudgeWarrants

#Region " Events "
    ''' <summary>
    ''' Each event is a plain EventHandler named after one of the later columns, for listeners that
    ''' want to know when that value changes.
    ''' </summary>
    Public Event PasswordSpecialCharacterRequiredChanged As EventHandler
    Public Event PasswordDuplicateControlCountChanged As EventHandler
    Public Event PasswordExpiredDaysChanged As EventHandler
    Public Event eCitationAgencyMapChanged As EventHandler
    Public Event JailAgencyMapChanged As EventHandler
    Public Event PartyAlertCodeChanged As EventHandler
    Public Event BondInsurancePartyIDChanged As EventHandler
    Public Event FamilyCodeChanged As EventHandler
    Public Event DNAObtainedDateChanged As EventHandler
    Public Event OriginalORASDateChanged As EventHandler
    Public Event RiskAssessmentLevelChanged As EventHandler
    Public Event CityOfBirthChanged As EventHandler
    Public Event StateOfBirthChanged As EventHandler
    Public Event FederalTaxIDChanged As EventHandler
    Public Event WebValidationChanged As EventHandler
    Public Event WebValidationExpirationChanged As EventHandler
    Public Event EthnicityChanged As EventHandler
    Public Event StatusCodeChanged As EventHandler
    Public Event StatusDateChanged As EventHandler

#End Region

End Class
