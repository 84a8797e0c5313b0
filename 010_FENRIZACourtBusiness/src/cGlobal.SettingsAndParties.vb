Imports System.ComponentModel

Imports FENRIZA.Shared
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo.Conversion

Imports FENRIZA.Shared.Dapper

Partial Public Class cGlobal
    Implements IDisposable

#Region "Object Declarations and Enumerations"
    ''' <summary>
    ''' Set only by the DataLayer setter: True while an instance data layer handle is assigned,
    ''' which makes Database use that handle instead of the shared one.
    ''' </summary>
    Private _Multithreaded As Boolean
    ''' <summary>
    ''' Backing field for DataLayer; while it is Nothing, Database falls back to
    ''' CourtDataLayer.DataBaseShared.
    ''' </summary>
    Private _DatalayerBackHandle As CourtDataLayer
    ''' <summary>
    ''' Setting group passed to cSettings.Load on the first read of Settings; its value at that
    ''' moment decides which group is cached, and later changes have no effect until the cache is
    ''' cleared through the Settings setter.
    ''' </summary>
    Private _sSettingGroup As String
    Private _ScannerInUse As Boolean
    ''' <summary>
    ''' Backing field for PartyTypes, declared here rather than beside its property; it holds the
    ''' "PartyType" lookup group once loaded.
    ''' </summary>
    Private _PartyTypes As cLookups
#End Region

#Region "Specific Implementations"
    ''' <summary>
    ''' Unlike the other collections, Settings is loaded for one setting group instead of with a
    ''' plain Load. Assigning the property replaces the cache, and assigning Nothing makes the next
    ''' read reload from the database.
    ''' </summary>
    <GlobalItem("tblSetting", False)> _
    Public Property Settings() As cSettings
        Get
            ' The Nothing check is the only cache test: once loaded, the collection is returned as
            ' it is, even if the underlying table changes later.
            If _Settings Is Nothing Then
                ' PreGlobalLoad runs before the Try, so if it throws neither the load nor
                ' PostGlobalLoad runs; once inside the Try, the Finally pairs PostGlobalLoad with
                ' it on success and failure alike.
                PreGlobalLoad()
                Try
                    _Settings = New cSettings(Me.Database)
                    _Settings.Load(_sSettingGroup)
                Catch
                    ' Clearing the half-built collection before rethrowing keeps a failed load
                    ' from being cached, so the next read tries again instead of returning partial
                    ' data.
                    _Settings = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _Settings
        End Get
        Set(ByVal value As cSettings)
            _Settings = value
        End Set
    End Property
    Private _Settings As cSettings
    ''' <summary>
    ''' Same lazy pattern as Settings, but the collection is also handed this cGlobal instance and
    ''' Load takes no filter; the setter replaces or clears the cache.
    ''' </summary>
    <GlobalItem("tblCaseListPartyTracker", False)> _
    Public Property CaseListPartyTracker() As cCaseListPartyTrackers
        Get
            If _CaseListPartyTracker Is Nothing Then
                PreGlobalLoad()
                Try
                    _CaseListPartyTracker = New cCaseListPartyTrackers(Me.Database, Me)
                    _CaseListPartyTracker.Load()
                Catch
                    _CaseListPartyTracker = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _CaseListPartyTracker
        End Get
        Set(ByVal value As cCaseListPartyTrackers)
            _CaseListPartyTracker = value
        End Set
    End Property
    Private _CaseListPartyTracker As cCaseListPartyTrackers
    <GlobalItem("tblRecordingDocumentType", False)> _
    Public Property RecordingDocumentTypes() As cRecordingDocumentTypes
        Get
            If _RecordingDocumentTypes Is Nothing Then
                PreGlobalLoad()
                Try
                    _RecordingDocumentTypes = New cRecordingDocumentTypes(Me.Database, Me)
                    _RecordingDocumentTypes.Load()
                Catch
                    _RecordingDocumentTypes = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _RecordingDocumentTypes
        End Get
        Set(ByVal value As cRecordingDocumentTypes)
            _RecordingDocumentTypes = value
        End Set
    End Property
    Private _RecordingDocumentTypes As cRecordingDocumentTypes
    ''' <summary>
    ''' ServiceSettings and Services below are separate caches with separate backing fields; loading
    ''' or clearing one does not touch the other.
    ''' </summary>
    <GlobalItem("tblServiceSetting", False)> _
    Public Property ServiceSettings() As cServiceSettings
        Get
            If _ServiceSettings Is Nothing Then
                PreGlobalLoad()
                Try
                    _ServiceSettings = New cServiceSettings(Me.Database, Me)
                    _ServiceSettings.Load()
                Catch
                    _ServiceSettings = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _ServiceSettings
        End Get
        Set(ByVal value As cServiceSettings)
            _ServiceSettings = value
        End Set
    End Property
    Private _ServiceSettings As cServiceSettings
    <GlobalItem("tblService", False)> _
    Public Property Services() As cServices
        Get
            If _Services Is Nothing Then
                PreGlobalLoad()
                Try
                    _Services = New cServices(Me.Database, Me)
                    _Services.Load()
                Catch
                    _Services = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _Services
        End Get
        Set(ByVal value As cServices)
            _Services = value
        End Set
    End Property
    Private _Services As cServices
    <GlobalItem("tblStatute", False)> _
    Public Property Statutes() As cStatutes
        Get
            If _Statutes Is Nothing Then
                PreGlobalLoad()
                Try
                    _Statutes = New cStatutes(Me.Database, Me)
                    _Statutes.Load()
                Catch
                    _Statutes = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _Statutes
        End Get
        Set(ByVal value As cStatutes)
            _Statutes = value
        End Set
    End Property
    Private _Statutes As cStatutes
    ''' <summary>
    ''' From here through PartyTypes the caches have no setter, so once loaded they cannot be
    ''' replaced or cleared through the property and live as long as this object.
    ''' </summary>
    <GlobalItem("tblStorageLocation", False)> _
    Public ReadOnly Property StorageLocations() As cStorageLocations
        Get
            If _StorageLocations Is Nothing Then
                PreGlobalLoad()
                Try
                    _StorageLocations = New cStorageLocations(Me.Database, Me)
                    _StorageLocations.Load()
                Catch
                    _StorageLocations = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _StorageLocations
        End Get
    End Property
    Private _StorageLocations As cStorageLocations
    <GlobalItem("tblStorageItemType", False)> _
    Public ReadOnly Property StorageItemTypes() As cStorageItemTypes
        Get
            If _StorageItemTypes Is Nothing Then
                PreGlobalLoad()
                Try
                    _StorageItemTypes = New cStorageItemTypes(Me.Database, Me)
                    _StorageItemTypes.Load()
                Catch
                    _StorageItemTypes = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _StorageItemTypes
        End Get
    End Property
    Private _StorageItemTypes As cStorageItemTypes
    <GlobalItem("tblTaskType", False)> _
    Public ReadOnly Property TaskTypes() As cTaskTypes
        Get
            If _TaskTypes Is Nothing Then
                PreGlobalLoad()
                Try
                    _TaskTypes = New cTaskTypes(Me.Database, Me)
                    _TaskTypes.Load()
                Catch
                    _TaskTypes = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _TaskTypes
        End Get
    End Property
    Private _TaskTypes As cTaskTypes
    ''' <summary>
    ''' Loaded with its own Load call into its own field; clearing is impossible here because the
    ''' property is read-only.
    ''' </summary>
    <GlobalItem("tblTaskTypeDocketCode", False)> _
    Public ReadOnly Property TaskTypeDocketCodes() As cTaskTypeDocketCodes
        Get
            If _TaskTypeDocketCodes Is Nothing Then
                PreGlobalLoad()
                Try
                    _TaskTypeDocketCodes = New cTaskTypeDocketCodes(Me.Database, Me)
                    _TaskTypeDocketCodes.Load()
                Catch
                    _TaskTypeDocketCodes = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _TaskTypeDocketCodes
        End Get
    End Property
    Private _TaskTypeDocketCodes As cTaskTypeDocketCodes
    <GlobalItem("tblValidationRule", False)> _
    Public ReadOnly Property ValidationRules() As cValidationRules
        Get
            If _ValidationRules Is Nothing Then
                PreGlobalLoad()
                Try
                    _ValidationRules = New cValidationRules(Me.Database, Me)
                    _ValidationRules.Load()
                Catch
                    _ValidationRules = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _ValidationRules
        End Get
    End Property
    Private _ValidationRules As cValidationRules
    <GlobalItem("tblComplianceType", False)> _
    Public ReadOnly Property ComplianceTypes() As cComplianceTypes
        Get
            If _ComplianceTypes Is Nothing Then
                PreGlobalLoad()
                Try
                    _ComplianceTypes = New cComplianceTypes(Me.Database, Me)
                    _ComplianceTypes.Load()
                Catch
                    _ComplianceTypes = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _ComplianceTypes
        End Get
    End Property
    Private _ComplianceTypes As cComplianceTypes
    <GlobalItem("tblComplianceTypeDocketCode", False)> _
    Public ReadOnly Property ComplianceTypeDocketCodes() As cComplianceTypeDocketCodes
        Get
            If _ComplianceTypeDocketCodes Is Nothing Then
                PreGlobalLoad()
                Try
                    _ComplianceTypeDocketCodes = New cComplianceTypeDocketCodes(Me.Database, Me)
                    _ComplianceTypeDocketCodes.Load()
                Catch
                    _ComplianceTypeDocketCodes = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _ComplianceTypeDocketCodes
        End Get
    End Property
    Private _ComplianceTypeDocketCodes As cComplianceTypeDocketCodes
    <GlobalItem("tblTemplateObject", False)> _
    Public ReadOnly Property TemplateObjects() As cTemplateObjects
        Get
            If _TemplateObjects Is Nothing Then
                PreGlobalLoad()
                Try
                    _TemplateObjects = New cTemplateObjects(Me.Database, Me)
                    _TemplateObjects.Load()
                Catch
                    _TemplateObjects = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _TemplateObjects
        End Get
    End Property
    Private _TemplateObjects As cTemplateObjects
    <GlobalItem("tblTemplate", False)> _
    Public ReadOnly Property Templates() As cTemplates
        Get
            If _Templates Is Nothing Then
                PreGlobalLoad()
                Try
                    _Templates = New cTemplates(Me.Database, Me)
                    _Templates.Load()
                Catch
                    _Templates = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _Templates
        End Get
    End Property
    Private _Templates As cTemplates
    ''' <summary>
    ''' The only collection in this group filtered by the signed-in user rather than loaded in full.
    ''' </summary>
    <GlobalItem("tblUserPreference", False)> _
    <Description("User Preferences (Only for the current user's PartyID!) for screen settings, etc.")> _
    <Category("Global Collections")> _
    Public ReadOnly Property UserPreferences() As cUserPreferences
        Get

            ' Returns Nothing instead of throwing when no database is available, leaving the cache
            ' untouched, so callers must allow for a Nothing result.
            If Me.Database Is Nothing Then Return Nothing

            ' While Disposing is True no load is started, so a read during teardown returns
            ' whatever is already cached, which may be Nothing.
            If _UserPreferences Is Nothing AndAlso Not Disposing Then
                PreGlobalLoad()
                Try
                    _UserPreferences = New cUserPreferences(Me.Database, Me)
                    ' Filtered by Database.CurrentUser.PartyID at first load; the property has no
                    ' setter, so the cached preferences remain those of that user.
                    _UserPreferences.LoadByUserID(Me.Database.CurrentUser.PartyID)
                Catch
                    _UserPreferences = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _UserPreferences
        End Get
    End Property
    Private _UserPreferences As cUserPreferences
    <GlobalItem("tblWaiveReason", False)> _
    Public ReadOnly Property WaiveReasons() As cWaiveReasons
        Get
            If _WaiveReasons Is Nothing Then
                PreGlobalLoad()
                Try
                    _WaiveReasons = New cWaiveReasons(Me.Database, Me)
                    _WaiveReasons.Load()
                Catch
                    _WaiveReasons = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _WaiveReasons
        End Get
    End Property
    Private _WaiveReasons As cWaiveReasons
    <GlobalItem("tblEssentialFact", False)> _
    Public ReadOnly Property EssentialFacts() As cEssentialFacts
        Get
            If _EssentialFacts Is Nothing Then
                PreGlobalLoad()
                Try
                    _EssentialFacts = New cEssentialFacts(Me.Database, Me)
                    _EssentialFacts.Load()
                Catch
                    _EssentialFacts = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _EssentialFacts
        End Get
    End Property
    Private _EssentialFacts As cEssentialFacts
    ''' <summary>
    ''' Loads only the lookups whose group is "PartyType" into a general cLookups collection rather
    ''' than a dedicated type.
    ''' </summary>
    <GlobalItem("tblLookup", False)> _
    Public ReadOnly Property PartyTypes() As cLookups
        Get

            If _PartyTypes Is Nothing Then
                PreGlobalLoad()
                Try
                    _PartyTypes = New cLookups(Me.Database, Me)
                    _PartyTypes.LoadByLookupGroup("PartyType")
                Catch
                    _PartyTypes = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If

            Return _PartyTypes

        End Get
    End Property
    ''' <summary>
    ''' Attorneys and PartyAttorneys each build their own cPartyAttorneys with the same Load call,
    ''' so they are two independent caches of the same data; replacing or clearing one through its
    ''' setter leaves the other unchanged.
    ''' </summary>
    <GlobalItem("tblParty", False, SubType:="ATT")> _
    Public Property Attorneys As cPartyAttorneys
        Get
            If _Attorneys Is Nothing Then
                PreGlobalLoad()
                Try
                    _Attorneys = New FENRIZA.Court.Business.cPartyAttorneys(Me.Database, Me)
                    _Attorneys.Load()
                Catch
                    _Attorneys = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _Attorneys
        End Get
        Set(ByVal value As cPartyAttorneys)
            _Attorneys = value
        End Set
    End Property
    Private _Attorneys As cPartyAttorneys

    ''' <summary>
    ''' Loads every party whose primary party type is "CTY" as a list, whereas County below loads
    ''' that same type into a single cParty.
    ''' </summary>
    <GlobalItem("tblParty", False, SubType:="CTY")> _
    Public ReadOnly Property PartyCounties() As cParties
        Get
            If _PartyCounties Is Nothing Then
                PreGlobalLoad()
                Try
                    _PartyCounties = New cPartyCounties(Me.Database, Me)
                    _PartyCounties.LoadByPrimaryPartyType("CTY")
                Catch
                    _PartyCounties = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _PartyCounties
        End Get
    End Property
    Private _PartyCounties As cPartyCounties

    ''' <summary>
    ''' Clerks use the general cParties collection filtered by the "CLK" type code rather than a
    ''' dedicated collection class.
    ''' </summary>
    <GlobalItem("tblParty", False, SubType:="CLK")> _
    Public ReadOnly Property PartyClerks() As cParties
        Get
            If _PartyClerks Is Nothing Then
                PreGlobalLoad()
                Try
                    _PartyClerks = New cParties(Me.Database, Me)
                    _PartyClerks.LoadByPrimaryPartyType("CLK")
                Catch
                    _PartyClerks = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _PartyClerks
        End Get
    End Property
    Private _PartyClerks As cParties

    ''' <summary>
    ''' Same approach as PartyClerks with the "MAG" type code.
    ''' </summary>
    <GlobalItem("tblParty", False, SubType:="MAG")> _
    Public ReadOnly Property PartyMagistrates() As cParties
        Get
            If _PartyMagistrates Is Nothing Then
                PreGlobalLoad()
                Try
                    _PartyMagistrates = New cParties(Me.Database, Me)
                    _PartyMagistrates.LoadByPrimaryPartyType("MAG")
                Catch
                    _PartyMagistrates = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _PartyMagistrates
        End Get
    End Property
    Private _PartyMagistrates As cParties

    ''' <summary>
    ''' A single party rather than a list; which party is taken when several have the "CTY" primary
    ''' type is decided by cParty.LoadByPrimaryPartyType.
    ''' </summary>
    <GlobalItem("tblParty", False, SubType:="CTY")> _
    <Description("County party from the party table")> _
    Public ReadOnly Property County() As cParty
        Get
            If _County Is Nothing Then
                PreGlobalLoad()
                Try
                    _County = New cParty(Me.Database, Me)
                    _County.LoadByPrimaryPartyType("CTY")
                Catch
                    _County = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _County
        End Get
    End Property
    Private _County As cParty
    ''' <summary>
    ''' Uses the combined code "CTYCLK", which differs from both "CTY" and "CLK", and builds its own
    ''' cParty instead of reading from PartyCounties or PartyClerks.
    ''' </summary>
    <GlobalItem("tblParty", False, SubType:="CTYCLK")> _
    <Description("County Clerk party from the party table")> _
    Public ReadOnly Property CountyClerk() As cParty
        Get
            If _CountyClerk Is Nothing Then
                PreGlobalLoad()
                Try
                    _CountyClerk = New cParty(Me.Database, Me)
                    _CountyClerk.LoadByPrimaryPartyType("CTYCLK")
                Catch
                    _CountyClerk = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _CountyClerk
        End Get
    End Property
    Private _CountyClerk As cParty

    ''' <summary>
    ''' Agencies, unlike counties or clerks, use a dedicated collection type whose Load takes no
    ''' type code.
    ''' </summary>
    <GlobalItem("tblParty", False, SubType:="AGCY")> _
    <Description("List of Agencies from the party table")> _
    Public Property PartyAgencies() As cPartyAgencies
        Get
            If _PartyAgencies Is Nothing Then
                PreGlobalLoad()
                Try
                    _PartyAgencies = New cPartyAgencies(Me.Database, Me)
                    _PartyAgencies.Load()
                Catch
                    _PartyAgencies = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _PartyAgencies
        End Get
        Set(ByVal value As cPartyAgencies)
            _PartyAgencies = value
        End Set
    End Property
    Private _PartyAgencies As cPartyAgencies
    <GlobalItem("tblParty", False, SubType:="ATT")> _
    <Description("List of Attorneys from the party table")> _
    Public Property PartyAttorneys() As cPartyAttorneys
        Get
            If _PartyAttorneys Is Nothing Then
                PreGlobalLoad()
                Try
                    _PartyAttorneys = New cPartyAttorneys(Me.Database, Me)
                    _PartyAttorneys.Load()
                Catch
                    _PartyAttorneys = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _PartyAttorneys
        End Get
        Set(ByVal value As cPartyAttorneys)
            _PartyAttorneys = value
        End Set
    End Property
    Private _PartyAttorneys As cPartyAttorneys
    ''' <summary>
    ''' Bond depositors and bond insurances below each get their own collection type and cache; both
    ''' can be replaced through their setters.
    ''' </summary>
    <GlobalItem("tblParty", False, SubType:="BD")> _
    Public Property PartyBondDepositors() As cPartyBondDepositors
        Get
            If _PartyBondDepositors Is Nothing Then
                PreGlobalLoad()
                Try
                    _PartyBondDepositors = New cPartyBondDepositors(Me.Database, Me)
                    _PartyBondDepositors.Load()
                Catch
                    _PartyBondDepositors = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _PartyBondDepositors
        End Get
        Set(ByVal value As cPartyBondDepositors)
            _PartyBondDepositors = value
        End Set
    End Property
    Private _PartyBondDepositors As cPartyBondDepositors
    <GlobalItem("tblParty", False, SubType:="BI")> _
    Public Property PartyBondInsurances() As cPartyBondInsurances
        Get
            If _PartyBondInsurances Is Nothing Then
                PreGlobalLoad()
                Try
                    _PartyBondInsurances = New cPartyBondInsurances(Me.Database, Me)
                    _PartyBondInsurances.Load()
                Catch
                    _PartyBondInsurances = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _PartyBondInsurances
        End Get
        Set(ByVal value As cPartyBondInsurances)
            _PartyBondInsurances = value
        End Set
    End Property
    Private _PartyBondInsurances As cPartyBondInsurances
    ''' <summary>
    ''' Source collection for PartyJudges_Active; assigning a new value here does not rebuild that
    ''' derived list.
    ''' </summary>
    <GlobalItem("tblParty", False, SubType:="JDG")> _
    Public Property PartyJudges() As cPartyJudges
        Get
            If _PartyJudges Is Nothing Then
                PreGlobalLoad()
                Try
                    _PartyJudges = New cPartyJudges(Me.Database, Me)
                    _PartyJudges.Load()
                Catch
                    _PartyJudges = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _PartyJudges
        End Get
        Set(ByVal value As cPartyJudges)
            _PartyJudges = value
        End Set
    End Property
    Private _PartyJudges As cPartyJudges

    ''' <summary>
    ''' Derived from PartyJudges rather than loaded from the database directly: reading it forces
    ''' PartyJudges to load first, which nests a second PreGlobalLoad/PostGlobalLoad pair inside
    ''' this one.
    ''' </summary>
    <GlobalItem("tblParty", False, SubType:="JDG")> _
    Public ReadOnly Property PartyJudges_Active() As cPartyJudges
        Get
            If _PartyJudges_Active Is Nothing Then
                PreGlobalLoad()
                Try
                    ' There is no Catch here; if LoadActive throws the assignment never happens,
                    ' so the field stays Nothing and the next read retries.
                    _PartyJudges_Active = Me.PartyJudges.LoadActive()
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _PartyJudges_Active
        End Get
    End Property
    Private _PartyJudges_Active As cPartyJudges

    <GlobalItem("tblParty", False, SubType:="LF")> _
    Public Property PartyLawFirms() As cPartyLawFirms
        Get
            If _PartyLawFirms Is Nothing Then
                PreGlobalLoad()
                Try
                    _PartyLawFirms = New cPartyLawFirms(Me.Database, Me)
                    _PartyLawFirms.Load()
                Catch
                    _PartyLawFirms = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _PartyLawFirms
        End Get
        Set(ByVal value As cPartyLawFirms)
            _PartyLawFirms = value
        End Set
    End Property
    Private _PartyLawFirms As cPartyLawFirms

    ''' <summary>
    ''' Source for both PartyOfficers_Active and PartyOfficers_ActiveCombo; replacing it through the
    ''' setter leaves those two cached lists as they were.
    ''' </summary>
    <GlobalItem("tblParty", False, SubType:="OFF")> _
    Public Property PartyOfficers() As cPartyOfficers
        Get
            If _PartyOfficers Is Nothing Then
                PreGlobalLoad()
                Try
                    _PartyOfficers = New cPartyOfficers(Me.Database, Me)
                    _PartyOfficers.Load()
                Catch
                    _PartyOfficers = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _PartyOfficers
        End Get
        Set(ByVal value As cPartyOfficers)
            _PartyOfficers = value
        End Set
    End Property
    Private _PartyOfficers As cPartyOfficers

    ''' <summary>
    ''' Same derivation as PartyJudges_Active: forces PartyOfficers to load, then caches the result
    ''' of LoadActive.
    ''' </summary>
    <GlobalItem("tblParty", False, SubType:="OFF")> _
    Public ReadOnly Property PartyOfficers_Active() As cPartyOfficers
        Get
            If _PartyOfficers_Active Is Nothing Then
                PreGlobalLoad()
                Try
                    _PartyOfficers_Active = Me.PartyOfficers.LoadActive()
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _PartyOfficers_Active
        End Get
    End Property
    Private _PartyOfficers_Active As cPartyOfficers

    ''' <summary>
    ''' Combo items for active officers, cached separately from PartyOfficers_Active although both
    ''' come from PartyOfficers; unlike the neighbouring party caches it carries no GlobalItem
    ''' attribute.
    ''' </summary>
    Public ReadOnly Property PartyOfficers_ActiveCombo As List(Of cPartyComboItem)
        Get
            If _PartyOfficers_ActiveCombo Is Nothing Then
                PreGlobalLoad()
                Try
                    _PartyOfficers_ActiveCombo = Me.PartyOfficers.LoadActiveCombo()
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _PartyOfficers_ActiveCombo
        End Get
    End Property
    Private _PartyOfficers_ActiveCombo As List(Of cPartyComboItem)

    <GlobalItem("tblParty", False, SubType:="Users")> _
    Public Property PartyUsers() As cPartyUsers
        Get
            If _PartyUsers Is Nothing Then
                PreGlobalLoad()
                Try
                    _PartyUsers = New cPartyUsers(Me.Database, Me)
                    _PartyUsers.Load()
                Catch
                    _PartyUsers = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _PartyUsers
        End Get
        Set(ByVal value As cPartyUsers)
            _PartyUsers = value
        End Set
    End Property
    Private _PartyUsers As cPartyUsers

    ''' <summary>
    ''' Publishers, like clerks and magistrates, use the general cParties collection filtered by a
    ''' type code.
    ''' </summary>
    <GlobalItem("tblParty", False, SubType:="PUB")> _
    Public ReadOnly Property PartyPublishers() As cParties
        Get
            If _PartyPublishers Is Nothing Then
                PreGlobalLoad()
                Try
                    _PartyPublishers = New cParties(Me.Database, Me)
                    _PartyPublishers.LoadByPrimaryPartyType("PUB")
                Catch
                    _PartyPublishers = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _PartyPublishers
        End Get
    End Property
    Private _PartyPublishers As cParties

#End Region
#Region "Functions"
    ''' <summary>
    ''' Field-default registry keyed by FieldTableName, each value holding that table's
    ''' cFieldDefault rows; it must already exist before InstantiateFieldDefaults runs, since that
    ''' method reads its Keys without a Nothing check.
    ''' </summary>
    Private FieldDefaultManager As SortedList(Of String, cFieldDefaults)
    ''' <summary>
    ''' Index from a positive FieldIdentifier to a "table|field" string, e.g. 12 to
    ''' "tblCase|CaseNumber"; FieldDefaults_GetByFieldIdentifier splits it back into the two names.
    ''' </summary>
    Private IdentifierCollection As SortedList(Of Integer, String)


    ''' <summary>
    ''' Builds both indexes from one query over tblFieldDefault and runs only once: if the registry
    ''' already holds any table it returns at once, so rows added to the table afterwards are not
    ''' picked up.
    ''' </summary>
    Public Sub InstantiateFieldDefaults()
        If FieldDefaultManager.Keys.Count > 0 Then
            Exit Sub
        End If

        Dim oFieldDefaults As New cFieldDefaults(Me.Database, Me)
        ' Ordering by table then field name fixes which row is seen first for a shared identifier,
        ' which decides the pair IdentifierCollection keeps; NOLOCK reads without waiting on
        ' locks, so uncommitted rows can be included.
        oFieldDefaults.Load("SELECT * FROM tblFieldDefault WITH(NOLOCK) ORDER BY FieldTableName,FieldName")
        For Each fieldDefault As cFieldDefault In oFieldDefaults
            ' A table gets its collection on the first row that names it; later rows for the same
            ' table are appended to that collection.
            If Not FieldDefaultManager.ContainsKey(fieldDefault.FieldTableName) Then
                FieldDefaultManager.Add(fieldDefault.FieldTableName, New cFieldDefaults(Me.Database, Me))
            End If
            ' A row is skipped when the table's collection already reports containing its ID, so a
            ' repeated ID does not produce a second entry.
            If Not FieldDefaultManager.Item(fieldDefault.FieldTableName).Contains(fieldDefault.ID) Then
                FieldDefaultManager.Item(fieldDefault.FieldTableName).Add(fieldDefault)
            End If
            ' Zero or negative identifiers are not indexed, so such rows can be found only by
            ' table and field name.
            If fieldDefault.FieldIdentifier > 0 Then
                ' First row wins: rows (tblCase, CaseNumber, 12) and (tblCase, FiledDate, 12)
                ' arrive in that order, so 12 maps to "tblCase|CaseNumber" and the second is
                ' ignored rather than raising a duplicate-key error.
                If Not IdentifierCollection.ContainsKey(fieldDefault.FieldIdentifier) Then
                    Dim s As String = String.Format("{0}|{1}", fieldDefault.FieldTableName, fieldDefault.FieldName)
                    IdentifierCollection.Add(fieldDefault.FieldIdentifier, s)
                End If
            End If
        Next
        ' The temporary collection is cleared and disposed once its rows have been distributed
        ' into the per-table collections, which are what the lookups read.
        oFieldDefaults.Clear()
        oFieldDefaults.Dispose()
        oFieldDefaults = Nothing
    End Sub
    ''' <summary>
    ''' Looks the identifier up in IdentifierCollection and resolves the stored pair through the
    ''' table/field lookup; an unknown identifier returns Nothing, but unlike the other lookups
    ''' there is no guard for IdentifierCollection being Nothing.
    ''' </summary>
    Public Function FieldDefaults_GetByFieldIdentifier(ByVal ident As Integer) As cFieldDefault
        If IdentifierCollection.ContainsKey(ident) Then
            Dim s As String = IdentifierCollection.Item(ident)
            ' Element 0 is the table and element 1 the field, e.g. "tblCase|CaseNumber" gives
            ' tblCase and CaseNumber; a name that itself contained "|" would shift the parts.
            Dim ss() As String = Split(s, "|")
            Dim fieldName As String = ss(1)
            Dim tableName As String = ss(0)
            Return FieldDefaults_GetByTableNameFieldName(tableName, fieldName)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Returns Nothing when the registry is missing or has no entry for the table; the table key is
    ''' matched with the SortedList's default string comparer, which is case-sensitive.
    ''' </summary>
    Public Function FieldDefaults_GetByTableNameFieldName(ByVal tablename As String, ByVal fieldname As String) As cFieldDefault
        If FieldDefaultManager Is Nothing Then
            Return Nothing

        ElseIf Not FieldDefaultManager.ContainsKey(tablename) Then
            Return Nothing
        Else
            Dim def As cFieldDefault
            ' The field name is compared with the VB = operator, so its case handling follows the
            ' project's Option Compare setting; FirstOrDefault yields the first matching row or
            ' Nothing.
            Dim fieldDefault = From fd In FieldDefaultManager.Item(tablename) Where fd.FieldName = fieldname

            def = fieldDefault.FirstOrDefault()

            Return def
        End If
    End Function
    ''' <summary>
    ''' Same lookup with the arguments in field-then-table order; it forwards them swapped.
    ''' </summary>
    Public Function FieldDefaults_GetByFieldNameFieldTableName(ByVal pFieldName As String, pFieldTableName As String) As cFieldDefault
        Return FieldDefaults_GetByTableNameFieldName(pFieldTableName, pFieldName)
    End Function
    ''' <summary>
    ''' False both when the registry has not been created and when the table has no field defaults.
    ''' </summary>
    Public Function TableExistsInFieldDefaults(ByVal tablename As String) As Boolean
        Dim result As Boolean = False
        If Not FieldDefaultManager Is Nothing Then
            result = FieldDefaultManager.ContainsKey(tablename)
        End If
        Return result
    End Function
    ''' <summary>
    ''' Returns the table's own collection from the registry, so edits made through it are seen by
    ''' FieldDefaults_IsDirty and saved by FieldDefaults_Save.
    ''' </summary>
    Public Function FieldDefaults_GetByTablename(ByVal tablename As String) As cFieldDefaults
        If FieldDefaultManager Is Nothing Then
            Return Nothing
        ElseIf Not FieldDefaultManager.ContainsKey(tablename) Then
            Return Nothing

        Else
            Return FieldDefaultManager.Item(tablename)
        End If
    End Function
    ''' <summary>
    ''' Stops at the first table whose collection reports IsDirty; False when the registry is
    ''' missing or empty.
    ''' </summary>
    Public Function FieldDefaults_IsDirty() As Boolean
        If FieldDefaultManager Is Nothing Then Return False

        Dim isDirty As Boolean = False
        For Each key As String In FieldDefaultManager.Keys
            If FieldDefaultManager.Item(key).IsDirty Then
                isDirty = True
                Exit For
            End If
        Next
        Return isDirty
    End Function
    ''' <summary>
    ''' Calls Save on every table's collection, dirty or not, and sums the returned counts, e.g. 2
    ''' in one table and 3 in another give 5; with no registry it returns 0, and an exception from
    ''' one table's Save stops the loop before later tables.
    ''' </summary>
    Public Function FieldDefaults_Save() As Integer
        If FieldDefaultManager Is Nothing Then Return 0


        Dim rowCount As Integer
        For Each key As String In FieldDefaultManager.Keys
            rowCount += FieldDefaultManager.Item(key).Save

        Next

        Return rowCount
    End Function

    ''' <summary>
    ''' -1 marks the value as not yet computed; a Short field starts at 0, so the computation runs
    ''' only after something sets it to -1.
    ''' </summary>
    Private _interestpaymentpriority As Short
    Public ReadOnly Property InterestPaymentPriority() As Short
        Get
            ' Once computed the result is cached, so later changes to Fees or their disbursements
            ' do not move it.
            If _interestpaymentpriority = -1 Then
                ' Collects the distinct PaymentPriority of every disbursement under every fee,
                ' highest first, e.g. priorities 1, 3, 3 and 2 give [3, 2, 1].
                Dim disbursementPriorities As List(Of Int16) = Me.Fees.SelectMany(Function(x) x.FeeDisbursements).Select(Function(x) CShort(x.PaymentPriority)).Distinct().OrderByDescending(Function(x) x).ToList()
                If disbursementPriorities.Count > 0 Then
                    ' Interest is placed one step after the highest disbursement priority: with
                    ' [3, 2, 1] the result is 4. With no disbursements the field keeps -1 and the
                    ' query repeats on the next read.
                    _interestpaymentpriority = CShort(disbursementPriorities(0) + 1)
                End If
                disbursementPriorities.Clear()
                disbursementPriorities = Nothing
            End If
            Return _interestpaymentpriority
        End Get
    End Property


#Region ""


    ''' <summary>
    ''' Scans every disbursement of every fee in order and reports whether any has the given ID;
    ''' nothing is indexed, so the cost grows with the total number of disbursements.
    ''' </summary>
    Public Function FeeDisbursements_Contains(ByVal feeDisbursementID As Integer) As Boolean
        Dim fd = (From fds In Me.Fees.SelectMany(Function(x) x.FeeDisbursements)
                  Where fds.FeeDisbursementID = feeDisbursementID).FirstOrDefault

        Return Not fd Is Nothing
    End Function


    ''' <summary>
    ''' Same scan as FeeDisbursements_Contains, but returns the first matching disbursement, or
    ''' Nothing when none matches.
    ''' </summary>
    Public Function FeeDisbursements_Get(ByVal feeDisbursementID As Integer) As cFeeDisbursement
        Dim fd = (From fds In Me.Fees.SelectMany(Function(x) x.FeeDisbursements)
                  Where fds.FeeDisbursementID = feeDisbursementID).FirstOrDefault


        Return fd
    End Function

#End Region

#End Region
#Region "Properties"

    ''' <summary>
    ''' The value is read once per cGlobal, so later edits to the setting need a new instance to be
    ''' seen.
    ''' </summary>
    Private _alternateErecordStoredProcedure_1 As String
    ''' <summary>
    ''' A separate flag marks the lookup as done because an empty string is a valid cached result;
    ''' without it an empty setting would be re-queried on every read.
    ''' </summary>
    Private _alternate_1_set As Boolean
    Public ReadOnly Property AlternateErecordStoredProcedure_1() As String
        Get
            If _alternate_1_set = False Then
                ' ISNULL turns a NULL SettingValue into an empty string before CStrFromObj
                ' converts the scalar.
                Dim query As String = "Select ISNULL(SettingValue,'') from tblSetting WHERE SettingKey = 'ERecordSP1'"
                _alternateErecordStoredProcedure_1 = CStrFromObj(Database.ExecuteScalar(query))
                _alternate_1_set = True
            End If
            Return _alternateErecordStoredProcedure_1
        End Get

    End Property
    Private _alternateErecordStoredProcedure_2 As String
    Private _alternate_2_set As Boolean

    Public ReadOnly Property AlternateErecordStoredProcedure_2() As String
        Get
            If _alternate_2_set = False Then
                ' Same single-read pattern as AlternateErecordStoredProcedure_1, keyed on
                ' ERecordSP2 with its own flag, so each setting is fetched independently.
                Dim query As String = "Select ISNULL(SettingValue,'') from tblSetting WHERE SettingKey = 'ERecordSP2'"
                _alternateErecordStoredProcedure_2 = CStrFromObj(Database.ExecuteScalar(query))
                _alternate_2_set = True
            End If
            Return _alternateErecordStoredProcedure_2
        End Get

    End Property

    ''' <summary>
    ''' Flag-and-value pair as with the e-record settings, so a False result is cached too rather
    ''' than re-queried.
    ''' </summary>
    Private _reviewStampedImages As Boolean
    Private _reviewStampedImages_set As Boolean
    Public ReadOnly Property ReviewStampedImages() As Boolean
        Get
            If _reviewStampedImages_set = False Then
                ' The CASE gives 1 only when a RevieweRecordedImages row exists and its value
                ' equals 'True'; a missing row or any other value gives 0, so the property falls
                ' back to False.
                Dim query As String = "SELECT CASE WHEN EXISTS(SELECT 1 FROM tblSetting WHERE SettingKey = 'RevieweRecordedImages') THEN (SELECT (CASE WHEN ISNULL(SettingValue,0) = 'True' THEN 1 ELSE 0 END) FROM tblsetting WHERE SettingKey = 'RevieweRecordedImages') ELSE 0 END"
                _reviewStampedImages = CBoolFromObj(Database.ExecuteScalar(query))
                _reviewStampedImages_set = True
            End If
            Return _reviewStampedImages
        End Get

    End Property
    ''' <summary>
    ''' Plain in-memory flag with no database access; each cGlobal instance holds its own value and
    ''' nothing here persists it.
    ''' </summary>
    Public Property ScannerInUse() As Boolean
        Get

            Return _ScannerInUse
        End Get
        Set(ByVal value As Boolean)

            _ScannerInUse = value

        End Set
    End Property

    ''' <summary>
    ''' Ensures that any method calling "CourtData" goes through here.  This property will handle the most basic of functionality by scoping
    ''' the object.  If the object is not mutlithreaded, it WILL use the static instance of the datalayer and if it is mutlithreaded, it will use the 
    ''' supplied datalayer.
    ''' </summary>
    Public ReadOnly Property Database() As FENRIZA.SharedRemoting.FENRIZADataBase
        Get

            ' _Multithreaded is True exactly when a DataLayer handle is assigned, so this branch
            ' only runs with a handle present.
            If _Multithreaded Then
                Return DataLayer.DataBase

            Else

                ' Without an instance handle every cGlobal uses the same static database;
                ' collections cached earlier were built with whichever database was current then,
                ' and switching DataLayer does not rebuild them.
                Return CourtDataLayer.DataBaseShared


            End If

        End Get

    End Property


    ''' <summary>
    ''' Datalayer handle for use by "stand-alone" or multi-threaded applications.  Contains the backing field.
    ''' </summary>
    Public Property DataLayer() As CourtDataLayer
        Get
            Return _DatalayerBackHandle
        End Get
        Set(ByVal value As CourtDataLayer)
            ' The flag is derived from the value, so assigning Nothing switches Database back to
            ' the shared instance.
            _Multithreaded = value IsNot Nothing
            _DatalayerBackHandle = value
        End Set
    End Property


    ''' <summary>
    ''' Reports whether a DataLayer handle is currently assigned, i.e. whether Database uses the
    ''' instance handle.
    ''' </summary>
    Public ReadOnly Property IsMultithreaded() As Boolean
        Get

            Return _Multithreaded

        End Get

    End Property

    Private _LoggedInParty As FENRIZA.Court.Business.cParty

    ''' <summary>
    ''' Retrieves the logged in party.
    ''' </summary>
    Public ReadOnly Property LoggedInParty As FENRIZA.Court.Business.cParty
        Get
            ' Opened once through OpenGlobalParty for the current user's PartyID and cached;
            ' RefreshLoggedInParty forces the next read to reopen it.
            If _LoggedInParty Is Nothing Then
                _LoggedInParty = OpenGlobalParty(Me.Database.CurrentUser.PartyID)
            End If
            Return _LoggedInParty

        End Get

    End Property
    ''' <summary>
    ''' Closes the cached party through CloseGlobalParty and clears it so the next LoggedInParty
    ''' read reopens it; does nothing if none was loaded, and leaves the document-template caches
    ''' below, built with the earlier party's ID, in place.
    ''' </summary>
    Public Sub RefreshLoggedInParty()
        If _LoggedInParty IsNot Nothing Then
            CloseGlobalParty(_LoggedInParty)
            _LoggedInParty = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Built on the first read from the logged-in party's ID and kept for the life of this object.
    ''' </summary>
    Private _sharedWithParties As List(Of AssignParty)
    Public ReadOnly Property DocumentTemplateSharedWithParties() As List(Of AssignParty)
        Get
            If _sharedWithParties Is Nothing Then
                ' The Using block disposes the connection after the query; ToList materialises the
                ' rows before that happens.
                Using connection = Me.Database.GetConnection
                    ' The anonymous object passes a PartyID parameter to the stored procedure;
                    ' rows with a blank DisplayName are dropped, then only the first row per
                    ' PartyId is kept, e.g. (5,'A'), (5,'B'), (7,' ') gives just (5,'A').
                    _sharedWithParties = connection.Query(Of AssignParty)("Web_GetDocumentTemplateSharedWithParties", New With {Me.LoggedInParty.PartyID}, commandType:=CommandType.StoredProcedure).Where(Function(x) Not String.IsNullOrWhiteSpace(x.DisplayName)).GroupBy(Function(x) x.PartyId).Select(Function(x) x.First()).ToList()
                End Using
            End If
            Return _sharedWithParties
        End Get
    End Property

    Private _templateAccess As List(Of DocumentTemplateAccess)
    Public ReadOnly Property DocumentTemplateAccess() As List(Of DocumentTemplateAccess)
        Get
            If _templateAccess Is Nothing Then
                Using connection = Me.Database.GetConnection
                    ' Keeps every row the procedure returns for the logged-in party's ID, with no
                    ' filtering or de-duplication, cached after the first read.
                    _templateAccess = connection.Query(Of DocumentTemplateAccess)("Web_GetDocumentTemplateAccess", New With {Me.LoggedInParty.PartyID}, commandType:=CommandType.StoredProcedure).ToList()
                End Using
            End If
            Return _templateAccess
        End Get
    End Property

    Private _documentTemplateFields As DocumentTemplateFields
    Public ReadOnly Property DocumentTemplateFields() As DocumentTemplateFields
        Get
            If _documentTemplateFields Is Nothing Then
                ' The empty container is cached before the query runs, so if the query throws,
                ' later reads return this empty object instead of retrying.
                _documentTemplateFields = New DocumentTemplateFields
                Using connection = Me.Database.GetConnection
                    Dim results = connection.Query(Of DocumentTemplateField)("Web_GetDocumentTemplateFields", New With {Me.LoggedInParty.PartyID}, commandType:=CommandType.StoredProcedure)
                    ' AddRange runs inside the Using block, while the connection is still open.
                    _documentTemplateFields.AddRange(results)
                End Using
            End If
            Return _documentTemplateFields
        End Get
    End Property

    Private _documentTemplatePrompts As cDocumentTemplatePrompts
    Public ReadOnly Property DocumentTemplatePrompts() As cDocumentTemplatePrompts
        Get
            ' Built without PreGlobalLoad/PostGlobalLoad, unlike the collections above; the
            ' instance is stored before Load, so a failing Load leaves an unloaded collection
            ' cached.
            If _documentTemplatePrompts Is Nothing Then
                _documentTemplatePrompts = New cDocumentTemplatePrompts(Me.Database, Me)
                _documentTemplatePrompts.Load()
            End If
            Return _documentTemplatePrompts
        End Get
    End Property


    ''' <summary>
    ''' Exposes DateTime.MinValue as an instance member; it reads no state and always returns the
    ''' same value.
    ''' </summary>
    Public ReadOnly Property DateTimeMinValue() As DateTime
        Get
            Return DateTime.MinValue
        End Get
    End Property


#End Region

End Class
