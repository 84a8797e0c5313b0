' Abstract, serializable row item for the statute table, which holds state statutes and municipal
' ordinances. Every column value lives in a protected backing field, and four child collection
' slots are declared alongside them. The parameterized constructor keeps its own database and
' global-class references only when they differ from the shared CourtDataLayer instances, then
' calls Init, which flags the item as owning child tables. GlobalClass later resolves to the
' per-instance global or, failing that, the shared one. ID reads and writes the statute key field.
Imports System.String

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<System.Serializable(), _
 FENRIZATableInfo("tblStatute", "Stores statute information including state statutes and municipal ordinances.", FENRIZATableInfo.eClassType.Standard, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cStatute", CollectionClassName:="cStatutes", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
 System.ComponentModel.Category("Foreign Parents"), _
 System.ComponentModel.Description("Stores statute information including state statutes and municipal ordinances. - Individual Row Class for the tblStatute Table")> _
Partial Public MustInherit Class cBaseStatute
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Variable Declaration "
	'********************************************************************************
	'** Global Class needed for enumeration properties and lookup functionality
	'********************************************************************************
	Protected _GlobalClass As cGlobal = Nothing

	'********************************************************************************
	'** The following section defines private variables that are used internally to
	'** store and manipulate the objects.
	'********************************************************************************
	Protected _StatuteID As Integer = 0
	''' <summary>
	''' String fields start as String.Empty rather than Nothing, so reading them on a fresh,
	''' unloaded item gives an empty value. Boolean fields start as False and numeric fields as 0.
	''' </summary>
	Protected _UserDefinedCode As String = String.Empty
	Protected _StatuteNumber As String = String.Empty
	Protected _StatuteShortDescription As String = String.Empty
	Protected _StatuteLongDescription As String = String.Empty
	Protected _Active As Boolean = False
	Protected _ChargeLevel As String = String.Empty
	Protected _ChargeDegree As String = String.Empty
	Protected _GeneralOffenseCharacter As String = String.Empty
	Protected _Chapter As String = String.Empty
	Protected _Section As String = String.Empty
	Protected _Subsection As String = String.Empty
	Protected _OrdinanceNumber As String = String.Empty
	Protected _StateCode As String = String.Empty
	Protected _OffenseActivity As String = String.Empty
	Protected _ChargeCode As String = String.Empty
	Protected _ViolationCode As String = String.Empty
	Protected _StateStatute As Boolean = False
	Protected _CitationRequired As Boolean = False
	Protected _TemplateID As Integer = 0
	Protected _DefaultCourtTypeID As Integer = 0
	Protected _DefaultCaseTypeID As Integer = 0
	''' <summary>
	''' The fine, cost and fee amounts are independent Decimal fields that all start at 0. This
	''' class keeps no ordering rule between the Min and Max pairs.
	''' </summary>
	Protected _MinFineAmount As Decimal = 0
	Protected _MaxFineAmount As Decimal = 0
	Protected _DiscretionaryFineAmount As Decimal = 0
	Protected _MinCourtCost As Decimal = 0
	Protected _MaxCourtCost As Decimal = 0
	Protected _ServiceFee As Decimal = 0
	Protected _ProratedFineBasedOn As String = String.Empty
	Protected _ProratedFineString As String = String.Empty
	Protected _FineRequirementType As Short = 0
	Protected _AllowSchool As Boolean = False
	Protected _SchoolFineDiscount As Decimal = 0
	Protected _CourtCostFeeID As Integer = 0
	Protected _CaseEventRequired As Short = 0
	Protected _SendToTCATS As Boolean = False
	Protected _ViolationGroup As String = String.Empty
	Protected _ComplaintVerbiage As String = String.Empty
	Protected _AllowedOffenseActivity As String = String.Empty
	Protected _AllowedDrugType As String = String.Empty
	Protected _MinAgeRequired As Integer = 0
	Protected _MinBondAmount As Decimal = 0
	Protected _DefaultBondReleaseOptions As String = String.Empty
	Protected _FDLECode As String = String.Empty
	Protected _MinConfinementLength As String = String.Empty
	Protected _MaxConfinementLength As String = String.Empty
	Protected _CreateByUserID As Integer = 0
	Protected _ModifyByUserID As Integer = 0
       Protected _DrugRelated As Boolean = False
	Protected _WeaponsRelated As Boolean = False
	Protected _FTAStatuteID As Integer = 0
       Protected _FTABondAmount As Decimal = 0
       Protected _ExcludeFromBCCS As Boolean = False
	Protected _TCATSViolationType As String = String.Empty
	''' <summary>
	''' Assigning Nothing to a VB Date gives the type's default value, not a null. Code that tests
	''' for "no effective date" must compare against that default.
	''' </summary>
	Protected _StartEffectiveDate As Date = Nothing
	Protected _EndEffectiveDate As Date = Nothing
	Protected _MergeToStatuteID As Integer = 0
	Protected _StatuteCategoryID As Integer = 0
	Protected _SRSCategory As String = String.Empty
	Protected _StatuteFineGroupID As Integer = 0
       Protected _RequireSpeeds As Boolean = False
       Protected _AdditionalCourtCost As Decimal = 0
       Protected _JuvenileMinCourtCost As Decimal = 0
       Protected _JuvenileAdditionalCourtCost As Decimal = 0
       Protected _CivilHearingMinCourtCost As Decimal = 0
       Protected _ChargePoints As Integer = 0
       Protected _DisallowSchoolOverageAmount As Integer = 0
       Protected _CCISViolationType As String = String.Empty
       Protected _JuvenileServiceFee As Decimal = 0
       Protected _VORRequired As Boolean = False
       Protected _ConstructionZoneModifier As Decimal = 0
       Protected _SchoolZoneModifier As Decimal = 0
       Protected _CCOCSubType As String = String.Empty
	Protected _StatuteCategory2ID As Integer = 0
	Protected _FingerprintRequired As Boolean = False
	Protected _CourtID As Integer = 0

	'********************************************************************************
	'** Public Events declared using the database field name and 'Changed'.
	'********************************************************************************
       <System.ComponentModel.Description("Event fired when the value in the ""StatuteID"" property changes."), _
        System.ComponentModel.Category("Field Change Events")> _
       Public Event StatuteIDChanged As EventHandler
#End Region 'Variable declaration

#Region "Child Variables Declaration"

	''' <summary>
	''' Each child collection starts as Nothing, and nothing in this class fills it. These slots
	''' correspond to the child-table flag set in Init.
	''' </summary>
	Protected _FKT_CourtTypeStatutes As cCourtTypeStatutes = Nothing
	Protected _FKT_StatuteEssentialFacts As cStatuteEssentialFacts = Nothing
	Protected _FKT_StatuteFees As cStatuteFees = Nothing
	Protected _FKT_StatuteFeeGroups As cStatuteFeeGroups = Nothing

#End Region 'Child Variable Declaration

#Region " Constructor/Destructor"
	''' <summary>
	''' pDB is passed to the base constructor first. The instance-specific references are then
	''' chosen before Init runs.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The global is stored only when it is non-null and is not the shared instance. Passing
		' Nothing or CourtDataLayer.GlobalsShared both leave _GlobalClass as Nothing, so
		' GlobalClass returns the shared object.
		If (Not pGlobal Is Nothing) AndAlso (Not pGlobal Is CourtDataLayer.GlobalsShared) Then
			_GlobalClass = pGlobal
		End If
		' The same rule applies to the database. _DB_ is assigned only for a non-null database
		' that is not CourtDataLayer.DataBaseShared; otherwise the field is left as the base
		' constructor set it.
		If (Not pDB Is CourtDataLayer.DataBaseShared) AndAlso (Not pDB Is Nothing) Then
			_DB_ = pDB
		End If
		' Init is called last, after both references are decided.
		Call Init()
	End Sub

	''' <summary>
	''' This constructor supplies no database or global. GlobalClass therefore falls back to
	''' CourtDataLayer.GlobalsShared.
	''' </summary>
	Public Sub New()
		Call Init()
	End Sub

	Public Overrides Sub Init()
		MyBase.Init()
		' _HasChildTable is assigned after MyBase.Init(), so True wins over any value the base
		' Init might set. Moving this line above the base call would lose that guarantee.
		_HasChildTable = True

	End Sub

#End Region 'Constructor/Destructor

#Region " Public Properties "

	''' <summary>
	''' Resolves lazily on each read, so a stored per-instance global takes precedence over the
	''' shared one.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' _GlobalClass is only ever non-Nothing when the constructor received a distinct,
			' non-null global.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property

       ''' <summary>
       ''' Hidden from binding and property grids, so data-bound views do not walk back up to the
       ''' parent collection.
       ''' </summary>
       <System.ComponentModel.Bindable(False), _
        System.ComponentModel.ListBindable(False), _
        System.ComponentModel.Browsable(False), _
        System.ComponentModel.Description("Parent Type Collection, if Available")> _
        Public Overridable ReadOnly Property ParentStatutes() As cStatutes
		Get
               ' CType returns Nothing when ParentCollection is Nothing. It raises an
               ' InvalidCastException when the parent is a collection of another type.
               Return CType(ParentCollection, cStatutes)
		End Get
	End Property

	''' <summary>
	''' ID is the generic key for the base class and maps directly onto _StatuteID.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _StatuteID
		End Get
		Set(ByVal value As Integer)
			' Setting ID writes the field directly and does not raise StatuteIDChanged.
			_StatuteID = value
		End Set
	End Property

#End Region 'Public Properties

#Region " Public Methods "
#End Region 'Public Methods

End Class 'cBaseStatute : FENRIZABaseClassItem
