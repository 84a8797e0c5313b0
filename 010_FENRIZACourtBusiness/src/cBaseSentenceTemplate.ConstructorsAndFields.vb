' Holds the in-memory state of one sentence template row, with one protected backing field per
' column and the wiring that every template object shares. Either constructor may attach a
' database and a globals object, and both then run Init, which marks the row as having no child
' table. The ID property maps onto the template's own key field, and ParentSentenceTemplates gives
' a typed view of the owning collection. Field-change events are declared with the plain
' EventHandler signature, so handlers receive only the sender and EventArgs, not the old or new
' value.
Imports System
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports CourtConstants
Imports FENRIZA.Common

#Region "Row Based Base Classes"

Partial Public MustInherit Class cBaseSentenceTemplate
    Inherits FENRIZABaseClassItem

#Region "Field Values"
    ''' <summary>
    ''' Backing store for the primary key. The ID property reads and writes this field directly, so
    ''' a newly built template reports ID 0 until something assigns it.
    ''' </summary>
    Protected _SentenceTemplateID As Integer = 0
    Protected _CourtTypeID As Integer = 0
    Protected _StatuteID As Integer = 0
    Protected _TemplateName As String = String.Empty
    Protected _CourtStatuteID As Integer = 0
    Protected _CourtChargeStatus As String = String.Empty
    ''' <summary>
    ''' Date fields start at DateTime.MinValue rather than being nullable. Any reader of a DateTime
    ''' field here sees MinValue, not Nothing, when no date has been assigned, so date comparisons
    ''' need to allow for it.
    ''' </summary>
    Protected _CourtDecisionDate As DateTime = DateTime.MinValue
    Protected _CourtActionTaken As String = String.Empty
    Protected _CourtStatuteDescription As String = String.Empty
    Protected _CourtChargeLevel As String = String.Empty
    Protected _CourtChargeDegree As String = String.Empty
    Protected _CourtGeneralOffenseCharacter As String = String.Empty
    Protected _CourtOffenseActivity As String = String.Empty
    ''' <summary>
    ''' The status is an Integer, while its case number is a String and its charge count an Integer.
    ''' All three start empty or 0 on their own.
    ''' </summary>
    Protected _SentenceStatus As Integer = 0
    Protected _SentenceStatusCaseNumber As String = String.Empty
    Protected _SentenceStatusChargeCount As Integer = 0
    Protected _SentenceNotes As String = String.Empty
    Protected _MinConfinementCode As String = String.Empty
    Protected _MaxConfinementCode As String = String.Empty
    ''' <summary>
    ''' Durations are stored as separate Decimal year, month and day parts rather than one span. The
    ''' three fields are independent, so a value such as 0 years, 18 months, 0 days is held exactly
    ''' as given and does not carry into years.
    ''' </summary>
    Protected _MinConfinementYears As Decimal = 0D
    Protected _MinConfinementMonths As Decimal = 0D
    Protected _MinConfinementDays As Decimal = 0D
    Protected _MaxConfinementYears As Decimal = 0D
    Protected _MaxConfinementMonths As Decimal = 0D
    Protected _MaxConfinementDays As Decimal = 0D
    Protected _ConfinementTypeCode As String = String.Empty
    Protected _SuspendConfinementYears As Decimal = 0D
    Protected _SuspendConfinementMonths As Decimal = 0D
    Protected _SuspendConfinementDays As Decimal = 0D
    Protected _CreditTimeServedCode As String = String.Empty
    Protected _CreditTimeServedYears As Decimal = 0D
    Protected _CreditTimeServedMonths As Decimal = 0D
    Protected _CreditTimeServedDays As Decimal = 0D
    Protected _ProbationTypeCode As String = String.Empty
    Protected _ProbationLengthCode As String = String.Empty
    Protected _ProbationLengthYears As Decimal = 0D
    Protected _ProbationLengthMonths As Decimal = 0D
    Protected _ProbationLengthDays As Decimal = 0D
    Protected _CommunityControlYears As Decimal = 0D
    Protected _CommunityControlMonths As Decimal = 0D
    Protected _CommunityControlDays As Decimal = 0D
    ''' <summary>
    ''' Code fields start as String.Empty rather than Nothing, so calling string methods on them
    ''' does not fail on a new object.
    ''' </summary>
    Protected _DLActionCode As String = String.Empty
    Protected _LicenseSuspendedCode As String = String.Empty
    Protected _LicenseSuspendedYears As Decimal = 0D
    Protected _LicenseSuspendedMonths As Decimal = 0D
    Protected _LicenseSuspendedDays As Decimal = 0D
    Protected _LicenseReceivedByCourt As Boolean = False
    ''' <summary>
    ''' Monetary amounts use Decimal, which keeps base-10 values such as 0.10 exact where Double
    ''' would round them.
    ''' </summary>
    Protected _FineAmount As Decimal = 0D
    Protected _CourtCostAmount As Decimal = 0D
    Protected _RestitutionAmount As Decimal = 0D
    ''' <summary>
    ''' Provisions are fixed numbered slots, five standard and seven special. A slot that is never
    ''' filled stays String.Empty.
    ''' </summary>
    Protected _SentenceProvision1 As String = String.Empty
    Protected _SentenceProvision2 As String = String.Empty
    Protected _SentenceProvision3 As String = String.Empty
    Protected _SentenceProvision4 As String = String.Empty
    Protected _SentenceProvision5 As String = String.Empty
    Protected _SpecialSentenceProvision1 As String = String.Empty
    Protected _SpecialSentenceProvision2 As String = String.Empty
    Protected _SpecialSentenceProvision3 As String = String.Empty
    Protected _SpecialSentenceProvision4 As String = String.Empty
    Protected _SpecialSentenceProvision5 As String = String.Empty
    Protected _SpecialSentenceProvision6 As String = String.Empty
    Protected _SpecialSentenceProvision7 As String = String.Empty
    Protected _DrugTraffickingTermYears As Decimal = 0D
    Protected _DrugTraffickingTermMonths As Decimal = 0D
    Protected _DrugTraffickingTermDays As Decimal = 0D
    Protected _CostOfSupervisionRate As Decimal = 0D
    Protected _CountyOfSupervision As Integer = 0
    ''' <summary>
    ''' Hours and day counts such as this one are Integer, unlike the Decimal duration parts, so
    ''' they can hold whole numbers only.
    ''' </summary>
    Protected _CommunityServiceHours As Integer = 0
    Protected _TrialType As String = String.Empty
    Protected _VerdictTypeCode As String = String.Empty
    Protected _AppearanceTypeCode As String = String.Empty
    Protected _DLRestrictedCode As String = String.Empty
    Protected _LicenseRestrictedCode As String = String.Empty
    Protected _LicenseRestrictedYears As Decimal = 0D
    Protected _LicenseRestrictedMonths As Decimal = 0D
    Protected _LicenseRestrictedDays As Decimal = 0D
    Protected _FailureTermDays As Integer = 0
    Protected _FailureTermCreditTimeServed As Integer = 0
    ''' <summary>
    ''' Boolean flags start False, so a freshly constructed template has every indicator off.
    ''' </summary>
    Protected _GuidelinesWaived As Boolean = False
    Protected _DLReExam As Boolean = False
    Protected _Commitment As String = String.Empty
    Protected _FollowedBy As String = String.Empty
    Protected _JudicialWarning As Boolean = False
    Protected _AlternativeCourtSanction As Boolean = False
    Protected _NonJudicial As Boolean = False
    Protected _VerdictDate As DateTime = DateTime.MinValue
    Protected _IDISchool As Boolean = False
    Protected _ChildRestraintSchool As Boolean = False
    Protected _SentencingSchoolHours As Integer = 0
    Protected _RecommendationDate As DateTime = DateTime.MinValue
    Protected _RecommendedByID As Integer = 0
    ''' <summary>
    ''' The creator and the last modifier are kept as integer user IDs, each with its own date. All
    ''' four start at 0 or MinValue.
    ''' </summary>
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As DateTime = DateTime.MinValue
    Protected _CourtFinalPlea As String = String.Empty
    Protected _DisplayOrder As Integer = 0
    Protected _ProbationConditions As String = String.Empty
    Protected _ConfinementStartDate As DateTime = DateTime.MinValue
    Protected _MandateDate As DateTime = DateTime.MinValue
    Protected _JudgeID As Integer = 0
    ''' <summary>
    ''' Probation start and end are two independent dates. Nothing here checks that the end follows
    ''' the start, and both stay MinValue until assigned.
    ''' </summary>
    Protected _ProbationStartDate As DateTime = DateTime.MinValue
    Protected _ProbationEndDate As DateTime = DateTime.MinValue
#End Region

#Region "Standard Constructors: New(pDB as cFENRIZADatabase, pGlobal as cGlobal), New() "
    ''' <summary>
    ''' Passes pDB to the base constructor, then copies pGlobal and pDB into the instance fields
    ''' only when each is non-Nothing and is not the same object as the shared instance. Passing
    ''' Nothing or the shared object leaves _GlobalClass or _DB_ untouched by this constructor.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing Then
            ' IsNot compares references, so a different cGlobal object holding the same settings
            ' as GlobalsShared is still stored.
            If pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        End If
        ' AndAlso short-circuits, so the Nothing test only runs when pDB differs from
        ' DataBaseShared. Either failing test skips the assignment.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs last so that it sees the database and globals already assigned. Because Init
        ' is overridable, a subclass override runs from this call before the subclass's own field
        ' initializers and constructor body.
        Init()
    End Sub

    ''' <summary>
    ''' Creates a template without passing a database or globals object. Only MyBase.New and Init
    ''' run, so any context comes from what the base constructor sets up.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub
#End Region

#Region "Init"
    Public Overrides Sub Init()
        ' Base initialisation runs first so that the flag set on the next line is the final value.
        ' If the base Init assigns _HasChildTable, running it second would override this setting.
        MyBase.Init()
        _HasChildTable = False
    End Sub
#End Region

#Region "Public ReadOnly Property ParentSentenceTemplates() As cSentenceTemplates"
    ''' <summary>
    ''' safely casts the Parent Collection Class as its proper Type
    ''' </summary>
    <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentSentenceTemplates() As cSentenceTemplates
        Get
            ' CType returns Nothing when there is no parent collection and throws
            ' InvalidCastException when the parent is some other collection type. The attributes
            ' above keep this property out of data binding and property-grid display.
            Return CType(ParentCollection, cSentenceTemplates)
        End Get
    End Property
#End Region

#Region "Public Overrides Property ID as integer implementation"
    ''' <summary>
    ''' implements the value of the ID field for this table as the primary Key value
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' ID is an alias for _SentenceTemplateID, so code typed as the base class can read and
            ' write this table's key.
            Return _SentenceTemplateID
        End Get
        Set(ByVal value As Integer)
            ' The setter assigns directly. It does no range check and does not raise
            ' SentenceTemplateIDChanged, so setting ID alone notifies no handlers of that event.
            _SentenceTemplateID = value
        End Set
    End Property

#End Region

#Region "Public Event SentenceTemplateIDChanged handler"
    ''' <summary>
    ''' Event is raised after the Value for SentenceTemplateID is successfully Changed.
    ''' </summary>
    <Description("Event fired when the value in the ""SentenceTemplateID"" property changes."), Category("Field Change Events")> _
    Public Event SentenceTemplateIDChanged As EventHandler
#End Region

#Region "Public Event CourtTypeIDChanged handler"
    ''' <summary>
    ''' Event is raised after the Value for CourtTypeID is successfully Changed.
    ''' </summary>
    <Description("Event fired when the value in the ""CourtTypeID"" property changes."), Category("Field Change Events")> _
    Public Event CourtTypeIDChanged As EventHandler
#End Region

#Region "Public Event StatuteIDChanged handler"
    ''' <summary>
    ''' Event is raised after the Value for StatuteID is successfully Changed.
    ''' </summary>
    <Description("Event fired when the value in the ""StatuteID"" property changes."), Category("Field Change Events")> _
    Public Event StatuteIDChanged As EventHandler
#End Region

#Region "Public Event TemplateNameChanged handler"
    ''' <summary>
    ''' Event is raised after the Value for TemplateName is successfully Changed.
    ''' </summary>
    <Description("Event fired when the value in the ""TemplateName"" property changes."), Category("Field Change Events")> _
    Public Event TemplateNameChanged As EventHandler
#End Region

#Region "Public Event CourtStatuteIDChanged handler"
    ''' <summary>
    ''' Event is raised after the Value for CourtStatuteID is successfully Changed.
    ''' </summary>
    <Description("Event fired when the value in the ""CourtStatuteID"" property changes."), Category("Field Change Events")> _
    Public Event CourtStatuteIDChanged As EventHandler
#End Region

#Region "Public Event CourtChargeStatusChanged handler"
    ''' <summary>
    ''' Event is raised after the Value for CourtChargeStatus is successfully Changed.
    ''' </summary>
    <Description("Event fired when the value in the ""CourtChargeStatus"" property changes."), Category("Field Change Events")> _
    Public Event CourtChargeStatusChanged As EventHandler
#End Region

#Region "Public Event CourtDecisionDateChanged handler"
    ''' <summary>
    ''' Event is raised after the Value for CourtDecisionDate is successfully Changed.
    ''' </summary>
    <Description("Event fired when the value in the ""CourtDecisionDate"" property changes."), Category("Field Change Events")> _
    Public Event CourtDecisionDateChanged As EventHandler
#End Region

#Region "Public Event CourtActionTakenChanged handler"
    ''' <summary>
    ''' Event is raised after the Value for CourtActionTaken is successfully Changed.
    ''' </summary>
    <Description("Event fired when the value in the ""CourtActionTaken"" property changes."), Category("Field Change Events")> _
    Public Event CourtActionTakenChanged As EventHandler
#End Region

#Region "Public Event CourtStatuteDescriptionChanged handler"
    ''' <summary>
    ''' Event is raised after the Value for CourtStatuteDescription is successfully Changed.
    ''' </summary>
    <Description("Event fired when the value in the ""CourtStatuteDescription"" property changes."), Category("Field Change Events")> _
    Public Event CourtStatuteDescriptionChanged As EventHandler
#End Region

#Region "Public Event CourtChargeLevelChanged handler"
    ''' <summary>
    ''' Event is raised after the Value for CourtChargeLevel is successfully Changed.
    ''' </summary>
    <Description("Event fired when the value in the ""CourtChargeLevel"" property changes."), Category("Field Change Events")> _
    Public Event CourtChargeLevelChanged As EventHandler
#End Region

#Region "Public Event CourtChargeDegreeChanged handler"
    ''' <summary>
    ''' Event is raised after the Value for CourtChargeDegree is successfully Changed.
    ''' </summary>
    <Description("Event fired when the value in the ""CourtChargeDegree"" property changes."), Category("Field Change Events")> _
    Public Event CourtChargeDegreeChanged As EventHandler
#End Region

#Region "Public Event CourtGeneralOffenseCharacterChanged handler"
    ''' <summary>
    ''' Event is raised after the Value for CourtGeneralOffenseCharacter is successfully Changed.
    ''' </summary>
    <Description("Event fired when the value in the ""CourtGeneralOffenseCharacter"" property changes."), Category("Field Change Events")> _
    Public Event CourtGeneralOffenseCharacterChanged As EventHandler
#End Region

#Region "Public Event CourtOffenseActivityChanged handler"
    ''' <summary>
    ''' Event is raised after the Value for CourtOffenseActivity is successfully Changed.
    ''' </summary>
    <Description("Event fired when the value in the ""CourtOffenseActivity"" property changes."), Category("Field Change Events")> _
    Public Event CourtOffenseActivityChanged As EventHandler
#End Region

#Region "Public Event SentenceStatusChanged handler"
    ''' <summary>
    ''' Event is raised after the Value for SentenceStatus is successfully Changed.
    ''' </summary>
    <Description("Event fired when the value in the ""SentenceStatus"" property changes."), Category("Field Change Events")> _
    Public Event SentenceStatusChanged As EventHandler
#End Region

#Region "Public Event SentenceStatusCaseNumberChanged handler"
    ''' <summary>
    ''' Event is raised after the Value for SentenceStatusCaseNumber is successfully Changed.
    ''' </summary>
    <Description("Event fired when the value in the ""SentenceStatusCaseNumber"" property changes."), Category("Field Change Events")> _
    Public Event SentenceStatusCaseNumberChanged As EventHandler
#End Region

#Region "Public Event SentenceStatusChargeCountChanged handler"
    ''' <summary>
    ''' Event is raised after the Value for SentenceStatusChargeCount is successfully Changed.
    ''' </summary>
    <Description("Event fired when the value in the ""SentenceStatusChargeCount"" property changes."), Category("Field Change Events")> _
    Public Event SentenceStatusChargeCountChanged As EventHandler
#End Region

End Class

#End Region
