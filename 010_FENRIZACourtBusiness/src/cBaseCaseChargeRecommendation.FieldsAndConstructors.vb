' Holds the state of one case charge recommendation record in a must-inherit partial class built
' on FENRIZABaseClassItem. Each column has a protected backing field that starts at a neutral
' default. Both constructors end in Init, which runs the base initialisation first and then marks
' the item as having a child table. The parameterised constructor passes the database to the base
' class. It keeps its own database and global references only when they differ from the shared
' ones, so otherwise GlobalClass falls back to the shared globals.
Imports System.ComponentModel

Imports FENRIZA.SharedRemoting

Partial Public MustInherit Class cBaseCaseChargeRecommendation : Inherits FENRIZABaseClassItem

	'I N S T A N C E   C O D E	 '
	'---------------------------'
	'Instance Variables			 '
	'---------------------------'
       ''' <summary>
       ''' Integer keys start at 0 until the record is loaded or assigned.
       ''' </summary>
       Protected _CaseChargeRecommendationID As Integer = 0
       ''' <summary>
       ''' Neither constructor nor Init assigns CaseChargeID or CourtStatuteID, so a new instance
       ''' keeps them at 0 until a caller or a load sets them.
       ''' </summary>
       Protected _CaseChargeID As Integer = 0
       Protected _CourtStatuteID As Integer = 0
       Protected _Active As Boolean = False
       ''' <summary>
       ''' String fields start as String.Empty rather than Nothing, so code that reads them can call
       ''' string members without a null check unless something later assigns Nothing.
       ''' </summary>
       Protected _CourtChargeStatus As String = String.Empty
       ''' <summary>
       ''' Date is a value type and cannot be Nothing, so Date.MinValue serves as the unset value
       ''' here and in every other date field of this class.
       ''' </summary>
       Protected _CourtDecisionDate As Date = Date.MinValue
       Protected _CourtActionTaken As String = String.Empty
       Protected _CourtStatuteDescription As String = String.Empty
       Protected _CourtChargeLevel As String = String.Empty
       Protected _CourtChargeDegree As String = String.Empty
       Protected _CourtGeneralOffenseCharacter As String = String.Empty
       Protected _CourtOffenseActivity As String = String.Empty
       ''' <summary>
       ''' SentenceStatus is held as an Integer, unlike the string-valued status and code fields
       ''' around it.
       ''' </summary>
       Protected _SentenceStatus As Integer = 0
       Protected _SentenceStatusCaseNumber As String = String.Empty
       Protected _SentenceStatusChargeCount As Integer = 0
       Protected _SentenceNotes As String = String.Empty
       Protected _MinConfinementCode As String = String.Empty
       Protected _MaxConfinementCode As String = String.Empty
       ''' <summary>
       ''' Each length is stored as separate Decimal years, months and days parts. Nothing here
       ''' combines them into one duration, so 1 year 6 months is held as 1, 6 and 0.
       ''' </summary>
       Protected _MinConfinementYears As Decimal = 0
       Protected _MinConfinementMonths As Decimal = 0
       Protected _MinConfinementDays As Decimal = 0
       Protected _MaxConfinementYears As Decimal = 0
       Protected _MaxConfinementMonths As Decimal = 0
       Protected _MaxConfinementDays As Decimal = 0
       Protected _ConfinementTypeCode As String = String.Empty
       Protected _SuspendConfinementYears As Decimal = 0
       Protected _SuspendConfinementMonths As Decimal = 0
       Protected _SuspendConfinementDays As Decimal = 0
       Protected _CreditTimeServedCode As String = String.Empty
       Protected _CreditTimeServedYears As Decimal = 0
       Protected _CreditTimeServedMonths As Decimal = 0
       Protected _CreditTimeServedDays As Decimal = 0
       Protected _ProbationTypeCode As String = String.Empty
       Protected _ProbationLengthCode As String = String.Empty
       Protected _ProbationLengthYears As Decimal = 0
       Protected _ProbationLengthMonths As Decimal = 0
       Protected _ProbationLengthDays As Decimal = 0
       Protected _CommunityControlYears As Decimal = 0
       Protected _CommunityControlMonths As Decimal = 0
       Protected _CommunityControlDays As Decimal = 0
       Protected _DLActionCode As String = String.Empty
       Protected _LicenseSuspendedCode As String = String.Empty
       Protected _LicenseSuspendedYears As Decimal = 0
       Protected _LicenseSuspendedMonths As Decimal = 0
       Protected _LicenseSuspendedDays As Decimal = 0
       Protected _LicenseReceivedByCourt As Boolean = False
       ''' <summary>
       ''' Money amounts use Decimal, so cent values are stored exactly rather than as binary
       ''' floating-point approximations.
       ''' </summary>
       Protected _FineAmount As Decimal = 0
       Protected _CourtCostAmount As Decimal = 0
       Protected _RestitutionAmount As Decimal = 0
       ''' <summary>
       ''' Provisions are fixed numbered slots, five regular and seven special. A further slot needs
       ''' its own field rather than growing a list.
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
       Protected _DrugTraffickingTermYears As Decimal = 0
       Protected _DrugTraffickingTermMonths As Decimal = 0
       Protected _DrugTraffickingTermDays As Decimal = 0
       Protected _CostOfSupervisionRate As Decimal = 0
       Protected _CountyOfSupervision As Integer = 0
       Protected _CommunityServiceHours As Integer = 0
       Protected _TrialType As String = String.Empty
       Protected _VerdictTypeCode As String = String.Empty
       Protected _AppearanceTypeCode As String = String.Empty
       Protected _DLRestrictedCode As String = String.Empty
       Protected _LicenseRestrictedCode As String = String.Empty
       Protected _LicenseRestrictedYears As Decimal = 0
       Protected _LicenseRestrictedMonths As Decimal = 0
       Protected _LicenseRestrictedDays As Decimal = 0
       Protected _FailureTermDays As Integer = 0
       Protected _FailureTermCreditTimeServed As Integer = 0
       Protected _GuidelinesWaived As Boolean = False
       Protected _DLReExam As Boolean = False
       Protected _Commitment As String = String.Empty
       Protected _FollowedBy As String = String.Empty
       Protected _JudicialWarning As Boolean = False
       Protected _AlternativeCourtSanction As Boolean = False
       Protected _NonJudicial As Boolean = False
       Protected _VerdictDate As Date = Date.MinValue
       Protected _IDISchool As Boolean = False
       Protected _ChildRestraintSchool As Boolean = False
       Protected _SentencingSchoolHours As Integer = 0
       Protected _RecommendationDate As Date = Date.MinValue
       Protected _RecommendedByID As Integer = 0
       Protected _CreateByUserID As Integer = 0
       Protected _CreateDate As Date = Date.MinValue
       Protected _ModifyByUserID As Integer = 0
       Protected _ModifyDate As Date = Date.MinValue
       Protected _ProbationConditions As String = String.Empty
       Protected _CourtFinalPlea As String = String.Empty
       Protected _ConfinementStartDate As Date = Date.MinValue
       Protected _MandateDate As Date = Date.MinValue
       Protected _ProbationStartDate As Date = Date.MinValue
       Protected _ProbationEndDate As Date = Date.MinValue
       Protected _ProsecutorDefermentDate As Date = Date.MinValue
       Protected _ProsecutorDefermentEndDate As Date = Date.MinValue
       Protected _ProsecutorDefermentType As String = String.Empty
       Protected _ProsecutorDefermentStatus As String = String.Empty
       ''' <summary>
       ''' The twenty-five generic text slots all start as String.Empty, like the named string
       ''' fields.
       ''' </summary>
       Protected _TextField1 As String = String.Empty
       Protected _TextField2 As String = String.Empty
       Protected _TextField3 As String = String.Empty
       Protected _TextField4 As String = String.Empty
       Protected _TextField5 As String = String.Empty
       Protected _TextField6 As String = String.Empty
       Protected _TextField7 As String = String.Empty
       Protected _TextField8 As String = String.Empty
       Protected _TextField9 As String = String.Empty
       Protected _TextField10 As String = String.Empty
       Protected _TextField11 As String = String.Empty
       Protected _TextField12 As String = String.Empty
       Protected _TextField13 As String = String.Empty
       Protected _TextField14 As String = String.Empty
       Protected _TextField15 As String = String.Empty
       Protected _TextField16 As String = String.Empty
       Protected _TextField17 As String = String.Empty
       Protected _TextField18 As String = String.Empty
       Protected _TextField19 As String = String.Empty
       Protected _TextField20 As String = String.Empty
       Protected _TextField21 As String = String.Empty
       Protected _TextField22 As String = String.Empty
       Protected _TextField23 As String = String.Empty
       Protected _TextField24 As String = String.Empty
       Protected _TextField25 As String = String.Empty

	'Consructors
	'-----------------
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		' The base constructor receives the database first. This class's field initializers run
		' after it returns and before the reference checks below.
		MyBase.New(pDB)

		' The globals are stored only when they are a distinct instance. Passing Nothing or the
		' shared globals leaves _GlobalClass unset, so GlobalClass returns GlobalsShared.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal

		' In the same way, the database is kept in _DB_ only when it is neither Nothing nor the
		' shared database. MyBase.New has already received pDB either way.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

		' Init runs last, so its defaults are applied after the references above are in place.
		Call Init()
	End Sub

	Public Sub New()
		' No base constructor is named here, so the base's parameterless constructor runs
		' implicitly and no database or globals are stored. Unless _GlobalClass is assigned later,
		' GlobalClass returns GlobalsShared.
		Call Init()
	End Sub


	Overrides Sub Init()
		' The base initialisation runs before _HasChildTable is set, so this class's True wins
		' over any value the base assigns during its own Init.
		MyBase.Init()

		'Defaults
		'------------
		_HasChildTable = True
		'EndDefaults
		'------------

	End Sub


	'Properties
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' Any distinct instance stored by the constructor takes precedence. When none was
			' stored, the shared globals are returned, so callers never receive Nothing from this
			' path unless GlobalsShared itself is Nothing.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property

	'User Interface
       <Bindable(False),
        ListBindable(False),
        Browsable(False),
        Description("Parent Type Collection, if Available")>
       Public Overridable ReadOnly Property ParentCaseChargeRecommendations() As cCaseChargeRecommendations
           Get
               ' Returns the base ParentCollection under the case charge recommendations
               ' collection type. The attributes above hide it from data binding and designer
               ' property grids.
               Return ParentCollection
           End Get
       End Property

       '---------------------------
       'Records Primary ID
       Public Overrides Property ID() As Integer
           Get
               ' Maps the base class's generic primary key onto _CaseChargeRecommendationID, so
               ' code working through the base type reads and writes this record's key.
               Return _CaseChargeRecommendationID
           End Get
           Set(ByVal value As Integer)
               ' The setter assigns the field directly and does not raise
               ' CaseChargeRecommendationIDChanged.
               _CaseChargeRecommendationID = value
           End Set
       End Property

       ''' <summary>
       ''' Each field has a matching Changed event using the standard EventHandler signature. The
       ''' Description and Category attributes group these events under Field Change Events in
       ''' designer property grids.
       ''' </summary>
       <Description("Event fired when the value in the ""CaseChargeRecommendationID"" property changes."), Category("Field Change Events")>
       Public Event CaseChargeRecommendationIDChanged As EventHandler
       <Description("Event fired when the value in the ""CaseChargeID"" property changes."), Category("Field Change Events")>
       Public Event CaseChargeIDChanged As EventHandler
       <Description("Event fired when the value in the ""CourtStatuteID"" property changes."), Category("Field Change Events")>
       Public Event CourtStatuteIDChanged As EventHandler
       <Description("Event fired when the value in the ""Active"" property changes."), Category("Field Change Events")>
       Public Event ActiveChanged As EventHandler
       <Description("Event fired when the value in the ""CourtChargeStatus"" property changes."), Category("Field Change Events")>
       Public Event CourtChargeStatusChanged As EventHandler
       <Description("Event fired when the value in the ""CourtDecisionDate"" property changes."), Category("Field Change Events")>
       Public Event CourtDecisionDateChanged As EventHandler
       <Description("Event fired when the value in the ""CourtActionTaken"" property changes."), Category("Field Change Events")>
       Public Event CourtActionTakenChanged As EventHandler
       <Description("Event fired when the value in the ""CourtStatuteDescription"" property changes."), Category("Field Change Events")>
       Public Event CourtStatuteDescriptionChanged As EventHandler
       <Description("Event fired when the value in the ""CourtChargeLevel"" property changes."), Category("Field Change Events")>
       Public Event CourtChargeLevelChanged As EventHandler
       <Description("Event fired when the value in the ""CourtChargeDegree"" property changes."), Category("Field Change Events")>
       Public Event CourtChargeDegreeChanged As EventHandler
       <Description("Event fired when the value in the ""CourtGeneralOffenseCharacter"" property changes."), Category("Field Change Events")>
       Public Event CourtGeneralOffenseCharacterChanged As EventHandler
       <Description("Event fired when the value in the ""CourtOffenseActivity"" property changes."), Category("Field Change Events")>
       Public Event CourtOffenseActivityChanged As EventHandler
       <Description("Event fired when the value in the ""SentenceStatus"" property changes."), Category("Field Change Events")>
       Public Event SentenceStatusChanged As EventHandler
       <Description("Event fired when the value in the ""SentenceStatusCaseNumber"" property changes."), Category("Field Change Events")>
       Public Event SentenceStatusCaseNumberChanged As EventHandler

End Class
