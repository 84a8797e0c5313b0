Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

<Serializable(),
FENRIZATableInfo("tblSentenceTemplate", "(tblSentenceTemplate table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Individual, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeModify:=False, ExcludeAudit:=False, SingleClassName:="cSentenceTemplate", CollectionClassName:="cSentenceTemplates", HasGlobalPointer:=True, IsSettingsClass:=False, IsAdminClass:=False),
Category("Foreign Parents"),
Description("(tblSentenceTemplate table has no MS_Description Extended Property) - Individual Row Class for the tblSentenceTemplate Table")>
Partial Public MustInherit Class cBaseSentenceTemplate
	Inherits FENRIZABaseClassItem

	'Default Fields
	Protected _GlobalClass As cGlobal
#Region " Private Fields "
#End Region

#Region " Global Class Property "
	''' <summary>
	''' This is read-only from outside, and no member of this class sets _GlobalClass. Because
	''' the field is Protected, a derived class can set it, which overrides the shared fallback
	''' for that one instance.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' When no instance has been assigned to _GlobalClass, this returns the shared
			' CourtDataLayer.GlobalsShared object. Callers may therefore be handed an object
			' that other instances also use, so changes made through it are not private to
			' this record.
			If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared Else Return _GlobalClass
		End Get
	End Property
#End Region

#Region " Table Column Properties "

	'Property SentenceTemplateID
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CourtTypeID
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property StatuteID
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property TemplateName
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CourtStatuteID
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CourtChargeStatus
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CourtDecisionDate
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CourtActionTaken
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CourtStatuteDescription
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CourtChargeLevel
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CourtChargeDegree
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CourtGeneralOffenseCharacter
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CourtOffenseActivity
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property SentenceStatus
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property SentenceStatusCaseNumber
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property SentenceStatusChargeCount
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property SentenceNotes
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property MinConfinementCode
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property MaxConfinementCode
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property MinConfinementYears
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property MinConfinementMonths
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property MinConfinementDays
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property MaxConfinementYears
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property MaxConfinementMonths
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property MaxConfinementDays
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property ConfinementTypeCode
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property SuspendConfinementYears
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property SuspendConfinementMonths
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property SuspendConfinementDays
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CreditTimeServedCode
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CreditTimeServedYears
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CreditTimeServedMonths
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CreditTimeServedDays
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property ProbationTypeCode
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property ProbationLengthCode
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property ProbationLengthYears
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property ProbationLengthMonths
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property ProbationLengthDays
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CommunityControlYears
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CommunityControlMonths
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CommunityControlDays
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property DLActionCode
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property LicenseSuspendedCode
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property LicenseSuspendedYears
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property LicenseSuspendedMonths
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property LicenseSuspendedDays
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property LicenseReceivedByCourt
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property FineAmount
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CourtCostAmount
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property RestitutionAmount
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property SentenceProvision1
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property SentenceProvision2
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property SentenceProvision3
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property SentenceProvision4
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property SentenceProvision5
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property SpecialSentenceProvision1
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property SpecialSentenceProvision2
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property SpecialSentenceProvision3
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property SpecialSentenceProvision4
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property SpecialSentenceProvision5
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property SpecialSentenceProvision6
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property SpecialSentenceProvision7
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property DrugTraffickingTermYears
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property DrugTraffickingTermMonths
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property DrugTraffickingTermDays
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CostOfSupervisionRate
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CountyOfSupervision
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CommunityServiceHours
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property TrialType
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property VerdictTypeCode
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property AppearanceTypeCode
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property DLRestrictedCode
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property LicenseRestrictedCode
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property LicenseRestrictedYears
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property LicenseRestrictedMonths
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property LicenseRestrictedDays
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property FailureTermDays
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property FailureTermCreditTimeServed
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property GuidelinesWaived
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property DLReExam
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property Commitment
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property FollowedBy
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property JudicialWarning
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property AlternativeCourtSanction
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property NonJudicial
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property VerdictDate
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property IDISchool
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property ChildRestraintSchool
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property SentencingSchoolHours
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property RecommendationDate
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property RecommendedByID
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CreateByUserID
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CreateDate
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property ModifyByUserID
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property ModifyDate
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property CourtFinalPlea
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property DisplayOrder
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property ProbationConditions
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property ConfinementStartDate
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property MandateDate
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property JudgeID
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property ProbationStartDate
#Region " Events Created for Each Property "
	'Event declaration
#End Region
	'Property ProbationEndDate
#Region " Events Created for Each Property "
	'Event declaration
#End Region

#End Region


End Class
