Imports System.Collections.ObjectModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Web
Imports FENRIZA.Core.Extensions

Public MustInherit Partial Class cBaseCourtType
Inherits FENRIZABaseClassItem

#Region "Constructors"
	''' <summary>
	''' Builds an item tied to a given database and globals object. Either argument may be Nothing.
	''' </summary>
	Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The caller's cGlobal is kept only when it is given and differs from GlobalsShared.
		' Otherwise _GlobalClass stays Nothing, so the shared instance is never stored as a
		' per-item copy.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
		' The same rule applies to the database. _DB_ is set only for a non-null pDB other than
		' DataBaseShared. The value was already passed to MyBase.New, so this line only fills the
		' local field.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		' Init runs last so that it sees _GlobalClass and _DB_ already set. Init is overridable,
		' so a derived override runs before the derived class's own field initializers and
		' constructor body.
		Init()
	End Sub
	''' <summary>
	''' Builds an item with no database or globals argument. _GlobalClass stays Nothing and _DB_ is
	''' left to the base constructor.
	''' </summary>
	Sub New()
		MyBase.New()
		Init()
	End Sub

	Public Overrides Sub Init()
		MyBase.Init()
		' This is set after MyBase.Init() so that it is the value in force when Init returns, even
		' if the base Init assigns the same field. Court types always report a child table.
		_HasChildTable = True
	End Sub
#End Region

'This proc would allow you quick access to the Parent Collection of Type Classes, should they exist.
#Region "Parent Collection Pointers"
	''' <summary>
	''' These attributes keep this property out of designers, property grids and list binding.
	''' Binding to the parent would otherwise expose the whole collection through each item.
	''' </summary>
	<Description("Parent Type Collection, if Available")> _
	<Bindable(False)> _
	<ListBindable(False)> _
	<Browsable(False)> _
	Public Overridable ReadOnly Property ParentCourtTypes() As cCourtTypes
		Get
			' If ParentCollection is Nothing, this returns Nothing. If the item sits in a
			' collection of another type, this throws InvalidCastException.
			Return CType(ParentCollection, cCourtTypes)
		End Get
	End Property
#End Region

#Region "Business Methods"
	''' <summary>
	''' The generic ID of the base class maps onto the CourtTypeID primary key, so both names read
	''' and write the same field.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _CourtTypeID
		End Get
		Set(ByVal Value As Integer)
			' This writes the key field directly and does not raise CourtTypeIDChanged.
			_CourtTypeID = Value
		End Set
	End Property
#End Region

#Region "Field Change Events"
	''' <summary>
	''' Change events are declared only for the fields from CourtTypeID through MaxPlaintiffCount.
	''' The other fields in this class declare none, so handlers cannot watch them. Each event uses
	''' the plain EventHandler signature, which carries no old or new value.
	''' </summary>
	<Description("Event fired when the value in the ""CourtTypeID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CourtTypeIDChanged As EventHandler

	<Description("Event fired when the value in the ""CourtType"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CourtTypeChanged As EventHandler

	<Description("Event fired when the value in the ""CourtTypeDescription"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CourtTypeDescriptionChanged As EventHandler

	<Description("Event fired when the value in the ""UCNCourtType"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event UCNCourtTypeChanged As EventHandler

	<Description("Event fired when the value in the ""SequenceNumberID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event SequenceNumberIDChanged As EventHandler

	<Description("Event fired when the value in the ""CaseNumberFormat"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CaseNumberFormatChanged As EventHandler

	<Description("Event fired when the value in the ""UniformCaseNumberFormat"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event UniformCaseNumberFormatChanged As EventHandler

	<Description("Event fired when the value in the ""AutoAssignCaseNumber"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event AutoAssignCaseNumberChanged As EventHandler

	<Description("Event fired when the value in the ""AutoAssignUniformCaseNumber"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event AutoAssignUniformCaseNumberChanged As EventHandler

	<Description("Event fired when the value in the ""UseDefendantExtension"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event UseDefendantExtensionChanged As EventHandler

	<Description("Event fired when the value in the ""UseBranch"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event UseBranchChanged As EventHandler

	<Description("Event fired when the value in the ""CourtDesignator"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CourtDesignatorChanged As EventHandler

	<Description("Event fired when the value in the ""CaseStyleFormat"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CaseStyleFormatChanged As EventHandler

	''' <summary>
	''' Raised with the DefaultPlaintiffCount field, whose stored default is 0, not the "likely 1 or
	''' 2" in its summary.
	''' </summary>
	<Description("Event fired when the value in the ""DefaultPlaintiffCount"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event DefaultPlaintiffCountChanged As EventHandler

	<Description("Event fired when the value in the ""DefaultDefendantCount"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event DefaultDefendantCountChanged As EventHandler

	''' <summary>
	''' For MaxPlaintiffCount, 0 means no limit. A handler comparing a new count against it must
	''' treat 0 as unlimited, not as a cap of zero.
	''' </summary>
	<Description("Event fired when the value in the ""MaxPlaintiffCount"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event MaxPlaintiffCountChanged As EventHandler
#End Region

#Region "Declarations"
	''' <summary>
	''' This holds a cGlobal only when the constructor received one that is not GlobalsShared. In
	''' every other case it is Nothing.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>The primary key for the table.	Allowed DataTypes:"Int" </summary>
	Private _CourtTypeID As integer = 0

	''' <summary>Allowed DataTypes:"NVarchar" </summary>
	Private _CourtType As string = string.Empty

	''' <summary>Allowed DataTypes:"NVarchar" </summary>
	Private _CourtTypeDescription As string = string.Empty

	''' <summary>Allowed DataTypes:"NVarchar" </summary>
	Private _UCNCourtType As string = string.Empty

	''' <summary>Allowed DataTypes:"Int" </summary>
	Private _SequenceNumberID As integer = 0

	''' <summary>Allowed DataTypes:"NVarchar" </summary>
	Private _CaseNumberFormat As string = string.Empty

	''' <summary>Allowed DataTypes:"NVarchar" </summary>
	Private _UniformCaseNumberFormat As string = string.Empty

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _AutoAssignCaseNumber As Boolean = False

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _AutoAssignUniformCaseNumber As Boolean = False

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _UseDefendantExtension As Boolean = False

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _UseBranch As Boolean = False

	''' <summary>Allowed DataTypes:"NVarchar" </summary>
	Private _CourtDesignator As string = string.Empty

	''' <summary>Uses characters {c} (CaseStyle) and the party index number as each party is added to the case in the CaseStyleDefendant table.  For example, "{c} v. {c}1 & {c}2"  Allowed DataTypes:"NVarchar" </summary>
	Private _CaseStyleFormat As string = string.Empty

	''' <summary>The default number of plaintiffs that should be added to the case when a new case is initiated.  Likely 1 or 2.	Allowed DataTypes:"Int" </summary>
	Private _DefaultPlaintiffCount As integer = 0

	''' <summary>The default number of defendants that should be added to the case when a new case is initiated.  Likely 1 or 2.	Allowed DataTypes:"Int" </summary>
	Private _DefaultDefendantCount As integer = 0

	''' <summary>The maximum allowable plaintiffs that can be added to the case when a new case is initiated.  0 would indicate no limit.	Allowed DataTypes:"Int" </summary>
	Private _MaxPlaintiffCount As integer = 0

	''' <summary>The maximum allowable defendants that can be added to the case when a new case is initiated.  0 would indicate no limit.	Allowed DataTypes:"Int" </summary>
	Private _MaxDefendantCount As integer = 0

	''' <summary>The default plaintiff for this court type if used.  Allowed DataTypes:"Int" </summary>
	Private _DefaultPlaintiffPartyID As integer = 0

	''' <summary>
	''' Like the other ID fields here, 0 is the starting value and marks no default jurisdiction.
	''' </summary>
	Private _DefaultJurisdictionID As integer = 0

	''' <summary>The default agency for this court type if used.  Allowed DataTypes:"Int" </summary>
	Private _DefaultAgencyID As integer = 0

	''' <summary>If true, and the _DefaultPlaintiffPartyID is populated and the _DefaultAgencyID is populated, then the Agency will be added automatically as a plaintiff at the time of instantiation.  Allowed DataTypes:"Bit" </summary>
	Private _UseAgencyAsPlaintiff As Boolean = False

	''' <summary>0=None, 1=AssignAggressive, 2=AssignConservative, 3=AskAssignAggressive, 4=AskAssignConservative.  Allowed DataTypes:"Int" </summary>
	Private _AssignJudgeMethod As Short = 0

	''' <summary>Indicates if Cases of this Court Type will use OpenCase to assign judge if not already assigned.  Allowed DataTypes:"Bit" </summary>
	Private _UseOpenCaseJudge As Boolean = False

	''' <summary>The AttorneyGroup that should be automatically assigned when a plaintiff is first added to a case.  Allowed DataTypes:"NVarchar" </summary>
	Private _AutoAssignPlaintiffAttorneyGroup As string = string.Empty

	''' <summary>The AttorneyGroup that should be automatically assigned when a defendant is first added to a case.  Allowed DataTypes:"NVarchar" </summary>
	Private _AutoAssignDefendantAttorneyGroup As string = string.Empty

	''' <summary>This is the integer value of a Color.ToArgb() call.	Allowed DataTypes:"Int" </summary>
	Private _TabColorArgb As integer = 0

	''' <summary>Allowed DataTypes:"Int" </summary>
	Private _RestitutionCheckAccountID As integer = 0

	''' <summary>Allowed DataTypes:"Int" </summary>
	Private _RegistryCheckAccountID As integer = 0

	''' <summary>Allowed DataTypes:"NVarchar" </summary>
	Private _eRecordUsername As string = string.Empty

	''' <summary>Allowed DataTypes:"NVarchar" </summary>
	Private _eRecordPassword As string = string.Empty

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _eRecordAllowSingleParty As Boolean = False

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _AllowCodefendants As Boolean = False

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _ConsiderJuvenile As Boolean = False

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _ConsiderJuvenileWindows As Boolean = False

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _FilterStatutes As Boolean = False

	''' <summary>If true, then when a statute is added to a case, that does not agree with the court type, then a message is displayed, otherwise this message is not displayed (when false).	Allowed DataTypes:"Bit" </summary>
	Private _WarningCourtTypeStatute As Boolean = False

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _AllowPaymentsPriorToDisposition As Boolean = False

	''' <summary>If this flag is checked, allow editing of cases of this court type after they have been consolidated with another case.	Allowed DataTypes:"Bit" </summary>
	Private _AllowEditForConsolidatedCase As Boolean = False

	''' <summary>Allowed DataTypes:"NVarchar" </summary>
	Private _DocketCodeGroup As string = string.Empty

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _AutoCashierCase As Boolean = False

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _AllowSchoolElection As Boolean = False

	''' <summary>Allowed DataTypes:"NVarchar" </summary>
	Private _Category As string = string.Empty

	''' <summary>Allowed DataTypes:"NVarchar" </summary>
	Private _CCISExportType As string = string.Empty

	''' <summary>Allowed DataTypes:"NVarchar" </summary>
	Private _CCISApplicationType As string = string.Empty

	''' <summary>Bit field on Court Type that determines if titleIV-D parties can be removed </summary>
	Private _AllowDisposeCaseBeforeParties As Boolean = False

	''' <summary>Allow EFile Transmissions and Receipts	Allowed DataTypes:"Bit" </summary>
	Private _AllowEFile As Boolean = False

	''' <summary>
	''' This starts as False. Like every Boolean field in this class, it keeps that value until it
	''' is assigned.
	''' </summary>
	Private _ShowReferenceNumberOnDockets As Boolean = False

	Private _AssignReferenceNumbers As Boolean = False

	Private _AutoPrintDocketLabel As Boolean = False

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _PromptForExpectedPageCount As Boolean = False

	''' <summary>Allowed DataTypes:"Int" </summary>
	Private _DefaultStorageContainerID As integer = 0

	''' <summary>Allowed DataTypes:"NVarchar" </summary>
	Private _AutoAssignJudgeGroup As string = string.Empty

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _CreateStorageItem As Boolean = False

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _NewMenuItem As Boolean = False

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _CashierWarningFutureEvent As Boolean = False

	''' <summary>Allowed DataTypes:"Int" </summary>
	Private _CreateByUserID As Integer = 0

	''' <summary>
	''' DateTime.MinValue is the starting value and marks a date that was never set, in the same way
	''' 0 marks an unset ID field.
	''' </summary>
	Private _CreateDate As DateTime = DateTime.MinValue

	''' <summary>Allowed DataTypes:"Int" </summary>
	Private _ModifyByUserID As Integer = 0

	''' <summary>
	''' This has the same DateTime.MinValue starting value as _CreateDate, so an unmodified record
	''' cannot be told apart from one whose modify date was never assigned.
	''' </summary>
	Private _ModifyDate As DateTime = DateTime.MinValue

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _AlwaysShowImages As Boolean = False

	''' <summary>Allowed DataTypes:"Int" </summary>
	Private _PurgeSequenceID As Integer = 0

	''' <summary>Allowed DataTypes:"NVarchar" </summary>
	Private _PurgeDispositionFormat As string = string.Empty

	''' <summary>Allowed DataTypes:"Int" </summary>
	Private _PurgeStorageContainerID As Integer = 0

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _ValidateOBTS As Boolean = False

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _AutoAssignJudgeOnReopen As Boolean = False

	''' <summary>Allowed DataTypes:"NVarchar" </summary>
	Private _DefaultInitialChargeStatus As string = string.Empty

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _AddSchoolEvent As Boolean = False

	''' <summary>Allowed DataTypes:"Bit"	indicates that the defendant's image should show on the web for iCase or on the hearing notice.</summary>
	Private _ShowMugShotOnWeb As Boolean = False

	''' <summary>Comma Separated list of CaseResults that are allowed when disposing charges and the CaseStatus value is CaseStatusType.NullProsReinitiate.  Sample:  1, 3, 63	Allowed DataTypes:"NVarchar" </summary>
	Private _AllowDispsOnNullPros As String = string.Empty

	''' <summary>To Have the case automaticaly close if all the charges are disposed	Allowed DataTypes:"Bit" </summary>
	Private _CloseCaseIfChargesDisposed As Boolean = False

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _AllowDispsOnCaseReOpenClose As Boolean = False

	''' <summary>Allowed DataTypes:"Bit"	determines if the collection agency will be assigned automatically to a case when the case is saved.</summary>
	Private _AutoAssignCollectionAgency As Boolean = False

	''' <summary>Recalculates the Fee Due Date when a payment plan is created on the case.  Default = false to maintain current behavior.	Allowed DataTypes:"Bit" </summary>
	Private _RecalculateFeeDueDate As Boolean = False

	''' <summary>Update the Case OpenDate when the ArrestDate is changed on the DefendantInfo tab.	Allowed DataTypes:"Bit" </summary>
	Private _UpdateOnArrestDateCaseOpenDate As Boolean = False

	''' <summary>Bit field on Court Type that determines the court type should not be used in Business Case Closure Service.	Allowed DataTypes:"Bit" </summary>
	Private _ExcludeFromBCCS As Boolean = False

	''' <summary>If SchoolElection checked add affadavit fee	Allowed DataTypes:"Bit" </summary>
	Private _AutomaticallyAddAffadavitFeeWhenSchoolElected As Boolean = False

	''' <summary>Allow Cancellation of New Case which is not yet Approved.	Allowed DataTypes:"Bit" </summary>
	Private _AllowCancelNewCase As Boolean = False

	''' <summary>Allowed DataTypes:"Int" </summary>
	Private _GarnishmentCheckAccountID As Integer = 0

	''' <summary>Allows the system to add an event based online SRS Category Code from the query tool (ad hoc query from open case search)	Allowed DataTypes:"Bit" </summary>
	Private _AllowSRSCategoryOnCaseReopen As Boolean = False

	Private _AllowEditForTransferredCase As Boolean = False

	''' <summary>Allowed DataTypes:"Bit"	used to determine if the party's first and last name should be used for the party display name when creating a case from arrest.</summary>
	Private _UseArrestNameAsDisplayName As Boolean = False

	''' <summary>Allowed DataTypes:"Bit"	determines if the Court Type will also automatically add the fees associate with that disposition.</summary>
	Private _AddFeesAtDisposition As Boolean = False

	''' <summary>Allowed DataTypes:"NVarchar" </summary>
	Private _FirstDefendantIdentifier As String = String.Empty

	''' <summary>Allowed DataTypes:"NVarchar" </summary>
	Private _DefaultPaymentLocation As String = String.Empty

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _PurgeDeleteImages As Boolean = False

	''' <summary>Bit field to determine if the court type allows partial payment in BCCS   Allowed DataTypes:"Bit" </summary>
	Private _BCCSAllowPartialPayment As Boolean = False

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _DontSendToRedaction As Boolean = False

	''' <summary>describes the type of case:  0 = Valid, 1 = Test, 2 = Juvenile	Allowed DataTypes:"tint" </summary>
	Private _CCISCaseMatrixType As Integer = 0

	''' <summary>Allowed DataTypes:"Bit" </summary>
	Private _OCROnly As Boolean = False

	''' <summary>denotes which court cases cannot be closed when charges are undisposed.	Allowed DataTypes:"Bit" </summary>
	Private _AllowCloseCaseWithUndisposedCharges As Boolean = False

	''' <summary>Allowed DataTypes:"NVarchar" </summary>
	Private _CCOCSubType As String = String.Empty

	''' <summary>Allowed DataTypes:"NVarchar" </summary>
	Private _Application As String = String.Empty

	''' <summary>AllowEFile Transmission and Receipts for Juvenile & Preserve Files	Allowed DataTypes:"Bit" </summary>
	Private _AllowEFileNew As Boolean = False

	''' <summary>
	''' The ID fields from here down follow the same pattern: 0 is the unset value.
	''' </summary>
	Private _CourtID As Integer = 0

	Private _ProSePartyID As Integer = 0

	''' <summary>
	''' This starts as False. It pairs with _ProSePartyID above, which starts as 0.
	''' </summary>
	Private _DefaultToProSe As Boolean = False

	Private _CreateGarnishmentCheckWhenPaymentIsMade As Boolean = False

	''' <summary>
	''' This starts as an empty string, like every string field in this class, never Nothing.
	''' </summary>
	Private _ExhibitIDFormat As String = String.Empty


	''' <summary>
	''' The child collections for related tables all start as Nothing. _HasChildTable is set True in
	''' Init for this type.
	''' </summary>
	Private _FKT_AutoDispositions As cAutoDispositions = Nothing

	Private _FKT_BondTypeBondStatuses As cBondTypeBondStatuses = Nothing

	Private _FKT_CasePartyTypes As cCasePartyTypes = Nothing

	Private _FKT_CaseTypes As cCaseTypes = Nothing

	Private _FKT_CourtTypeCourtResults As cCourtTypeCourtResults = Nothing

	Private _FKT_CourtTypeDivisions As cCourtTypeDivisions = Nothing

	Private _FKT_CourtTypeEventTypes As cCourtTypeEventTypes = Nothing

	Private _FKT_CourtTypeFees As cCourtTypeFees = Nothing

	Private _FKT_CourtTypePresentations As cCourtTypePresentations = Nothing

	Private _FKT_CourtTypeQueries As cCourtTypeQueries = Nothing

	Private _FKT_CourtTypeStatutes As cCourtTypeStatutes = Nothing

	Private _FKT_DocketGroups As cDocketGroups = Nothing

	Private _FKT_FeeGroups As cFeeGroups = Nothing

#End Region

End Class
