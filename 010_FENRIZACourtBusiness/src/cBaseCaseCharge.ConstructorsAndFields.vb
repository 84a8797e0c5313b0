#Region "cBaseCaseCharge Class Code Part 2 Of 23"

''' <summary>
''' Stores the charge (statute) information and sentencing for the charge for a case. - Individual Row Class for the tblCaseCharge Table
''' </summary>
''' <remarks>Stores the charge (statute) information and sentencing for the charge for a case.</remarks>
Partial Public MustInherit Class cBaseCaseCharge

    Inherits SharedRemoting.FENRIZABaseClassItem

    ''' <summary>
    ''' Global Class for this class
    ''' </summary>
    ''' <remarks></remarks>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Never returns Nothing just because this row holds no pointer of its own. The stored
    ''' instance wins, and otherwise GlobalsShared is read at the moment of the call, not at
    ''' construction, so a row without its own pointer follows any later change to
    ''' GlobalsShared.
    ''' </summary>
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' _GlobalClass is Nothing after the parameterless constructor, and also when the
            ' other constructor was given Nothing or the shared instance itself.
            If _GlobalClass Is Nothing Then
                ' Shared fallback for rows built without a separate global tree.
                Return GlobalsShared
            Else
                ' A pointer handed in by a parent takes priority over the shared one for the
                ' life of this row.
                Return _GlobalClass
            End If
        End Get
    End Property



    ''' <summary>
    ''' CaseCharge Constructor (requires GlobalClass pointer)
    ''' </summary>
    ''' <param name="pDB">DataBase class connection to attach (optional - if used it should be from a Parent Class)</param>
    ''' <param name="pGlobal">Global Class for this tree connection to attach (optional - if used it should be from a Parent Class)</param>
    ''' <remarks>Can pass Parent Class Pointers - best used when inside a collection</remarks>
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        'Pass the DataBase Connection ot the Parent Class (if already existing)
        MyBase.New(pDB)

        'Set Personal Global Pointer
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            ' Only a pointer that differs from GlobalsShared is kept. Keeping the shared one
            ' here would pin this row to that object, even if GlobalsShared is later pointed
            ' elsewhere.
            _GlobalClass = pGlobal
        End If

        'Set Data Base Pointer - If Different
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            ' Runs only for a non-null connection that is not DataBaseShared. A Nothing or
            ' shared pDB leaves _DB_ as MyBase.New left it, since this constructor does not
            ' write it in that case.
            _DB_ = pDB
        End If

        ' Init is called last so that any override already sees _GlobalClass and _DB_ set.
        ' Init is overridable, so an override in a derived class runs from here before that
        ' class's own field initialisers and constructor body have run.
        Init()
    End Sub


    ''' <summary>
    ''' CaseCharge Constructor (requires GlobalClass pointer)
    ''' </summary>
    ''' <remarks>Should Always pass Parent Class Pointers</remarks>
    Public Sub New()
        ' No pointers are stored, so GlobalClass resolves to GlobalsShared. The base part is
        ' built through its parameterless constructor.
        Init()
    End Sub
    ''' <summary>
    ''' Called from both constructors. An override must keep the MyBase.Init call.
    ''' </summary>
    Public Overrides Sub Init()

        ' The base call comes first, so the flag set below is the value in force once Init
        ' returns, whatever the base step sets.
        MyBase.Init() ' initialize global

        ' Marks this row as a parent of child tables. Those child rows are held in the _FKT_
        ' collections at the end of this part.
        _HasChildTable = True ' Has Child Table

    End Sub




    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ComponentModel.Bindable(False)> <ComponentModel.ListBindable(False)> <ComponentModel.Browsable(False)> <ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseCharges() As cCaseCharges
        Get
            ' Returns Nothing when ParentCollection is Nothing. Throws InvalidCastException if
            ' this row sits in a collection of any other type.
            Return CType(ParentCollection, cCaseCharges)
        End Get
    End Property

    ''' <summary>
    ''' Object ID (override this function to map to the Column name in the table for the ID Column)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Property ID() As Integer
        Get
            ' The ID used by the base class is the tblCaseCharge primary key. Reading ID and
            ' reading _CaseChargeID give the same value.
            Return _CaseChargeID
        End Get
        Set(ByVal value As Integer)
            ' Writes the key field directly and raises no CaseChargeIDChanged event from this
            ' setter. Callers that rely on that event cannot depend on a change made through
            ' ID.
            _CaseChargeID = value
        End Set
    End Property


    ''' <summary>
    ''' Fields for every table
    ''' </summary>
    ''' <remarks></remarks>
#Region "Fields"

    ''' <summary>
    ''' Only these four columns have change events in this part. Setting any other field raises
    ''' nothing from the code here. Handlers sit in each event's delegate field, which is part
    ''' of this Serializable object's state.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CaseChargeID"" property changes.")> <ComponentModel.Category("Field Change Events")> Public Event CaseChargeIDChanged As EventHandler
    ''' <summary>
    ''' Fired for the foreign key to tblCase, which ties this charge to its case.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes.")> <ComponentModel.Category("Field Change Events")> Public Event CaseIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""SAOCaseNumber"" property changes.")> <ComponentModel.Category("Field Change Events")> Public Event SAOCaseNumberChanged As EventHandler
    ''' <summary>
    ''' OffenseDate is a DateTime that starts as Nothing, meaning DateTime.MinValue. An empty
    ''' date therefore shows as MinValue rather than a null.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""OffenseDate"" property changes.")> <ComponentModel.Category("Field Change Events")> Public Event OffenseDateChanged As EventHandler

#End Region

    ''' <summary>
    ''' friend fields
    ''' </summary>
    ''' <remarks></remarks>
#Region "Friend Fields Part 1"

    ''' <summary>
    ''' friend field for the column CaseChargeID
    ''' </summary>
    ''' <remarks>Primary Key</remarks>
    Friend _CaseChargeID As Integer = 0
    ''' <summary>
    ''' friend field for the column CaseID
    ''' </summary>
    ''' <remarks>Foreign Key to the tblCase table</remarks>
    Friend _CaseID As Integer = 0
    ''' <summary>
    ''' friend field for the column SAOCaseNumber
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SAOCaseNumber As String = String.Empty
    ''' <summary>
    ''' friend field for the column ArrestingAgencyID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ArrestingAgencyID As Integer = 0
    ''' <summary>
    ''' friend field for the column ArrestingCaseNumber
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ArrestingCaseNumber As String = String.Empty
    ''' <summary>
    ''' friend field for the column OBTSNumber
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSNumber As String = String.Empty
    ''' <summary>
    ''' friend field for the column CitationID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CitationID As Integer = 0
    ''' <summary>
    ''' friend field for the column StatuteID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _StatuteID As Integer = 0
    ''' <summary>
    ''' friend field for the column ChargePhase
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ChargePhase As String = String.Empty
    ''' <summary>
    ''' friend field for the column SetBondAmount
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SetBondAmount As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column InitialSequenceNumber
    ''' </summary>
    ''' <remarks></remarks>
    Friend _InitialSequenceNumber As Integer = 0
    ''' <summary>
    ''' friend field for the column InitialStatuteID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _InitialStatuteID As Integer = 0
    ''' <summary>
    ''' friend field for the column InitialChargeStatus
    ''' </summary>
    ''' <remarks></remarks>
    Friend _InitialChargeStatus As String = String.Empty
    ''' <summary>
    ''' friend field for the column InitialDrugType
    ''' </summary>
    ''' <remarks></remarks>
    Friend _InitialDrugType As String = String.Empty
    ''' <summary>
    ''' friend field for the column InitialChargeWeapons
    ''' </summary>
    ''' <remarks></remarks>
    Friend _InitialChargeWeapons As String = String.Empty
    ''' <summary>
    ''' friend field for the column InitialChargeRange
    ''' </summary>
    ''' <remarks></remarks>
    Friend _InitialChargeRange As String = String.Empty
    ''' <summary>
    ''' friend field for the column InitialChargeAmount
    ''' </summary>
    ''' <remarks></remarks>
    Friend _InitialChargeAmount As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column InitialChargeUnit
    ''' </summary>
    ''' <remarks></remarks>
    Friend _InitialChargeUnit As String = String.Empty
    ''' <summary>
    ''' friend field for the column InitialStatuteDescription
    ''' </summary>
    ''' <remarks></remarks>
    Friend _InitialStatuteDescription As String = String.Empty
    ''' <summary>
    ''' friend field for the column InitialChargeLevel
    ''' </summary>
    ''' <remarks></remarks>
    Friend _InitialChargeLevel As String = String.Empty
    ''' <summary>
    ''' friend field for the column InitialChargeDegree
    ''' </summary>
    ''' <remarks></remarks>
    Friend _InitialChargeDegree As String = String.Empty
    ''' <summary>
    ''' friend field for the column InitialGeneralOffenseCharacter
    ''' </summary>
    ''' <remarks></remarks>
    Friend _InitialGeneralOffenseCharacter As String = String.Empty
    ''' <summary>
    ''' friend field for the column InitialOffenseActivity
    ''' </summary>
    ''' <remarks></remarks>
    Friend _InitialOffenseActivity As String = String.Empty
    ''' <summary>
    ''' friend field for the column ProsecutorSequenceNumber
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProsecutorSequenceNumber As Integer = 0
    ''' <summary>
    ''' friend field for the column ProsecutorStatuteID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProsecutorStatuteID As Integer = 0
    ''' <summary>
    ''' friend field for the column ProsecutorChargeStatus
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProsecutorChargeStatus As String = String.Empty
    ''' <summary>
    ''' friend field for the column ProsecutorDrugType
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProsecutorDrugType As String = String.Empty
    ''' <summary>
    ''' friend field for the column ProsecutorChargeWeapons
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProsecutorChargeWeapons As String = String.Empty
    ''' <summary>
    ''' friend field for the column ProsecutorChargeRange
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProsecutorChargeRange As String = String.Empty
    ''' <summary>
    ''' friend field for the column ProsecutorChargeAmount
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProsecutorChargeAmount As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column ProsecutorChargeUnit
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProsecutorChargeUnit As String = String.Empty
    ''' <summary>
    ''' friend field for the column ProsecutorFinalAction
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProsecutorFinalAction As String = String.Empty
    ''' <summary>
    ''' friend field for the column ProsecutorDefermentType
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProsecutorDefermentType As String = String.Empty
    ''' <summary>
    ''' friend field for the column ProsecutorStatuteDescription
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProsecutorStatuteDescription As String = String.Empty
    ''' <summary>
    ''' friend field for the column ProsecutorChargeLevel
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProsecutorChargeLevel As String = String.Empty
    ''' <summary>
    ''' friend field for the column ProsecutorChargeDegree
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProsecutorChargeDegree As String = String.Empty
    ''' <summary>
    ''' friend field for the column ProsecutorGeneralOffenseCharacter
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProsecutorGeneralOffenseCharacter As String = String.Empty
    ''' <summary>
    ''' friend field for the column ProsecutorOffenseActivity
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProsecutorOffenseActivity As String = String.Empty
    ''' <summary>
    ''' friend field for the column CourtSequenceNumber
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtSequenceNumber As Integer = 0
    ''' <summary>
    ''' friend field for the column CourtStatuteID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtStatuteID As Integer = 0
    ''' <summary>
    ''' friend field for the column CourtChargeStatus
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtChargeStatus As String = String.Empty
    ''' <summary>
    ''' friend field for the column CourtDrugType
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtDrugType As String = String.Empty
    ''' <summary>
    ''' friend field for the column CourtChargeWeapons
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtChargeWeapons As String = String.Empty
    ''' <summary>
    ''' friend field for the column CourtChargeRange
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtChargeRange As String = String.Empty
    ''' <summary>
    ''' friend field for the column CourtChargeAmount
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtChargeAmount As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column CourtChargeUnit
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtChargeUnit As String = String.Empty
    ''' <summary>
    ''' friend field for the column CourtActionTaken
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtActionTaken As String = String.Empty
    ''' <summary>
    ''' friend field for the column CourtFinalPlea
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtFinalPlea As String = String.Empty
    ''' <summary>
    ''' friend field for the column CourtStatuteDescription
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtStatuteDescription As String = String.Empty
    ''' <summary>
    ''' friend field for the column CourtChargeLevel
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtChargeLevel As String = String.Empty
    ''' <summary>
    ''' friend field for the column CourtChargeDegree
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtChargeDegree As String = String.Empty
    ''' <summary>
    ''' friend field for the column CourtGeneralOffenseCharacter
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtGeneralOffenseCharacter As String = String.Empty
    ''' <summary>
    ''' friend field for the column CourtOffenseActivity
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtOffenseActivity As String = String.Empty
    ''' <summary>
    ''' friend field for the column ReOpenReason
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ReOpenReason As String = String.Empty
    ''' <summary>
    ''' friend field for the column ArrestPartyNameID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ArrestPartyNameID As Integer = 0
    ''' <summary>
    ''' friend field for the column DispositionPartyNameID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _DispositionPartyNameID As Integer = 0
    ''' <summary>
    ''' friend field for the column JudgeID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _JudgeID As Integer = 0
    ''' <summary>
    ''' friend field for the column JurisdictionRetained
    ''' </summary>
    ''' <remarks></remarks>
    Friend _JurisdictionRetained As Integer = 0
    ''' <summary>
    ''' friend field for the column SentenceStatus
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SentenceStatus As Integer = 0
    ''' <summary>
    ''' friend field for the column SentenceStatusCaseNumber
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SentenceStatusCaseNumber As String = String.Empty
    ''' <summary>
    ''' friend field for the column SentenceStatusChargeCount
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SentenceStatusChargeCount As Integer = 0
    ''' <summary>
    ''' friend field for the column SentenceNotes
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SentenceNotes As String = String.Empty
    ''' <summary>
    ''' friend field for the column CourtDocketNumber
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtDocketNumber As String = String.Empty
    ''' <summary>
    ''' friend field for the column MinConfinementCode
    ''' </summary>
    ''' <remarks></remarks>
    Friend _MinConfinementCode As String = String.Empty
    ''' <summary>
    ''' friend field for the column MaxConfinementCode
    ''' </summary>
    ''' <remarks></remarks>
    Friend _MaxConfinementCode As String = String.Empty
    ''' <summary>
    ''' friend field for the column MinConfinementYears
    ''' </summary>
    ''' <remarks></remarks>
    Friend _MinConfinementYears As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column MinConfinementMonths
    ''' </summary>
    ''' <remarks></remarks>
    Friend _MinConfinementMonths As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column MinConfinementDays
    ''' </summary>
    ''' <remarks></remarks>
    Friend _MinConfinementDays As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column MaxConfinementYears
    ''' </summary>
    ''' <remarks></remarks>
    Friend _MaxConfinementYears As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column MaxConfinementMonths
    ''' </summary>
    ''' <remarks></remarks>
    Friend _MaxConfinementMonths As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column MaxConfinementDays
    ''' </summary>
    ''' <remarks></remarks>
    Friend _MaxConfinementDays As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column OBTSMinConfinementYears
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSMinConfinementYears As Integer = 0
    ''' <summary>
    ''' friend field for the column OBTSMinConfinementMonths
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSMinConfinementMonths As Integer = 0
    ''' <summary>
    ''' friend field for the column OBTSMinConfinementDays
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSMinConfinementDays As Integer = 0
    ''' <summary>
    ''' friend field for the column OBTSMaxConfinementYears
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSMaxConfinementYears As Integer = 0
    ''' <summary>
    ''' friend field for the column OBTSMaxConfinementMonths
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSMaxConfinementMonths As Integer = 0
    ''' <summary>
    ''' friend field for the column OBTSMaxConfinementDays
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSMaxConfinementDays As Integer = 0
    ''' <summary>
    ''' friend field for the column ConfinementTypeCode
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ConfinementTypeCode As String = String.Empty
    ''' <summary>
    ''' friend field for the column SuspendConfinementYears
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SuspendConfinementYears As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column SuspendConfinementMonths
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SuspendConfinementMonths As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column SuspendConfinementDays
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SuspendConfinementDays As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column OBTSSuspendConfinementYears
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSSuspendConfinementYears As Integer = 0
    ''' <summary>
    ''' friend field for the column OBTSSuspendConfinementMonths
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSSuspendConfinementMonths As Integer = 0
    ''' <summary>
    ''' friend field for the column OBTSSuspendConfinementDays
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSSuspendConfinementDays As Integer = 0
    ''' <summary>
    ''' friend field for the column CreditTimeServedCode
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CreditTimeServedCode As String = String.Empty
    ''' <summary>
    ''' friend field for the column CreditTimeServedYears
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CreditTimeServedYears As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column CreditTimeServedMonths
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CreditTimeServedMonths As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column CreditTimeServedDays
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CreditTimeServedDays As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column OBTSCreditTimeServedHours
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSCreditTimeServedHours As Integer = 0
    ''' <summary>
    ''' friend field for the column ProbationTypeCode
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProbationTypeCode As String = String.Empty
    ''' <summary>
    ''' friend field for the column ProbationLengthCode
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProbationLengthCode As String = String.Empty
    ''' <summary>
    ''' friend field for the column ProbationLengthYears
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProbationLengthYears As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column ProbationLengthMonths
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProbationLengthMonths As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column ProbationLengthDays
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProbationLengthDays As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column OBTSProbationLengthYears
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSProbationLengthYears As Integer = 0
    ''' <summary>
    ''' friend field for the column OBTSProbationLengthMonths
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSProbationLengthMonths As Integer = 0
    ''' <summary>
    ''' friend field for the column OBTSProbationLengthDays
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSProbationLengthDays As Integer = 0
    ''' <summary>
    ''' friend field for the column CommunityControlYears
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CommunityControlYears As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column CommunityControlMonths
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CommunityControlMonths As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column CommunityControlDays
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CommunityControlDays As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column OBTSCommunityControlYears
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSCommunityControlYears As Integer = 0
    ''' <summary>
    ''' friend field for the column OBTSCommunityControlMonths
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSCommunityControlMonths As Integer = 0
    ''' <summary>
    ''' friend field for the column OBTSCommunityControlDays
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSCommunityControlDays As Integer = 0
    ''' <summary>
    ''' friend field for the column DLActionCode
    ''' </summary>
    ''' <remarks></remarks>
    Friend _DLActionCode As String = String.Empty
    ''' <summary>
    ''' friend field for the column LicenseSuspendedCode
    ''' </summary>
    ''' <remarks></remarks>
    Friend _LicenseSuspendedCode As String = String.Empty
    ''' <summary>
    ''' friend field for the column LicenseSuspendedYears
    ''' </summary>
    ''' <remarks></remarks>
    Friend _LicenseSuspendedYears As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column LicenseSuspendedMonths
    ''' </summary>
    ''' <remarks></remarks>
    Friend _LicenseSuspendedMonths As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column LicenseSuspendedDays
    ''' </summary>
    ''' <remarks></remarks>
    Friend _LicenseSuspendedDays As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column LicenseReceivedByCourt
    ''' </summary>
    ''' <remarks></remarks>
    Friend _LicenseReceivedByCourt As Boolean = False
    ''' <summary>
    ''' friend field for the column OBTSLicenseSuspendedYears
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSLicenseSuspendedYears As Integer = 0
    ''' <summary>
    ''' friend field for the column OBTSLicenseSuspendedMonths
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSLicenseSuspendedMonths As Integer = 0
    ''' <summary>
    ''' friend field for the column OBTSLicenseSuspendedDays
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSLicenseSuspendedDays As Integer = 0
    ''' <summary>
    ''' friend field for the column FineAmount
    ''' </summary>
    ''' <remarks></remarks>
    Friend _FineAmount As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column CourtCostAmount
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtCostAmount As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column RestitutionAmount
    ''' </summary>
    ''' <remarks></remarks>
    Friend _RestitutionAmount As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column SentenceProvision1
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SentenceProvision1 As String = String.Empty
    ''' <summary>
    ''' friend field for the column SentenceProvision2
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SentenceProvision2 As String = String.Empty
    ''' <summary>
    ''' friend field for the column SentenceProvision3
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SentenceProvision3 As String = String.Empty
    ''' <summary>
    ''' friend field for the column SentenceProvision4
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SentenceProvision4 As String = String.Empty
    ''' <summary>
    ''' friend field for the column SentenceProvision5
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SentenceProvision5 As String = String.Empty
    ''' <summary>
    ''' friend field for the column SpecialSentenceProvision1
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SpecialSentenceProvision1 As String = String.Empty
    ''' <summary>
    ''' friend field for the column SpecialSentenceProvision2
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SpecialSentenceProvision2 As String = String.Empty
    ''' <summary>
    ''' friend field for the column SpecialSentenceProvision3
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SpecialSentenceProvision3 As String = String.Empty
    ''' <summary>
    ''' friend field for the column SpecialSentenceProvision4
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SpecialSentenceProvision4 As String = String.Empty
    ''' <summary>
    ''' friend field for the column SpecialSentenceProvision5
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SpecialSentenceProvision5 As String = String.Empty
    ''' <summary>
    ''' friend field for the column SpecialSentenceProvision6
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SpecialSentenceProvision6 As String = String.Empty
    ''' <summary>
    ''' friend field for the column SpecialSentenceProvision7
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SpecialSentenceProvision7 As String = String.Empty
    ''' <summary>
    ''' friend field for the column DrugTraffickingTermYears
    ''' </summary>
    ''' <remarks></remarks>
    Friend _DrugTraffickingTermYears As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column DrugTraffickingTermMonths
    ''' </summary>
    ''' <remarks></remarks>
    Friend _DrugTraffickingTermMonths As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column DrugTraffickingTermDays
    ''' </summary>
    ''' <remarks></remarks>
    Friend _DrugTraffickingTermDays As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column OBTSDrugTraffickingTermYears
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSDrugTraffickingTermYears As Integer = 0
    ''' <summary>
    ''' friend field for the column OBTSDrugTraffickingTermMonths
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSDrugTraffickingTermMonths As Integer = 0
    ''' <summary>
    ''' friend field for the column OBTSDrugTraffickingTermDays
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSDrugTraffickingTermDays As Integer = 0
    ''' <summary>
    ''' friend field for the column CostOfSupervisionRate
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CostOfSupervisionRate As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column CountyOfSupervision
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CountyOfSupervision As Integer = 0
    ''' <summary>
    ''' friend field for the column CommunityServiceHours
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CommunityServiceHours As Integer = 0
    ''' <summary>
    ''' friend field for the column RestitutionID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _RestitutionID As Integer = 0
    ''' <summary>
    ''' friend field for the column PlaintiffAttorneyID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _PlaintiffAttorneyID As Integer = 0
    ''' <summary>
    ''' friend field for the column DefendantAttorneyID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _DefendantAttorneyID As Integer = 0
    ''' <summary>
    ''' friend field for the column TrialType
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TrialType As String = String.Empty
    ''' <summary>
    ''' friend field for the column VerdictTypeCode
    ''' </summary>
    ''' <remarks></remarks>
    Friend _VerdictTypeCode As String = String.Empty
    ''' <summary>
    ''' friend field for the column AppearanceTypeCode
    ''' </summary>
    ''' <remarks></remarks>
    Friend _AppearanceTypeCode As String = String.Empty
    ''' <summary>
    ''' friend field for the column DLRestrictedCode
    ''' </summary>
    ''' <remarks></remarks>
    Friend _DLRestrictedCode As String = String.Empty
    ''' <summary>
    ''' friend field for the column LicenseRestrictedCode
    ''' </summary>
    ''' <remarks></remarks>
    Friend _LicenseRestrictedCode As String = String.Empty
    ''' <summary>
    ''' friend field for the column LicenseRestrictedYears
    ''' </summary>
    ''' <remarks></remarks>
    Friend _LicenseRestrictedYears As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column LicenseRestrictedMonths
    ''' </summary>
    ''' <remarks></remarks>
    Friend _LicenseRestrictedMonths As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column LicenseRestrictedDays
    ''' </summary>
    ''' <remarks></remarks>
    Friend _LicenseRestrictedDays As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column OBTSLicenseRestrictedYears
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSLicenseRestrictedYears As Integer = 0
    ''' <summary>
    ''' friend field for the column OBTSLicenseRestrictedMonths
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSLicenseRestrictedMonths As Integer = 0
    ''' <summary>
    ''' friend field for the column OBTSLicenseRestrictedDays
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSLicenseRestrictedDays As Integer = 0
    ''' <summary>
    ''' friend field for the column FailureTermDays
    ''' </summary>
    ''' <remarks></remarks>
    Friend _FailureTermDays As Integer = 0
    ''' <summary>
    ''' friend field for the column FailureTermCreditTimeServed
    ''' </summary>
    ''' <remarks></remarks>
    Friend _FailureTermCreditTimeServed As Integer = 0
    ''' <summary>
    ''' friend field for the column GuidelinesWaived
    ''' </summary>
    ''' <remarks></remarks>
    Friend _GuidelinesWaived As Boolean = False
    ''' <summary>
    ''' friend field for the column DLReExam
    ''' </summary>
    ''' <remarks></remarks>
    Friend _DLReExam As Boolean = False
    ''' <summary>
    ''' friend field for the column IsDocketed
    ''' </summary>
    ''' <remarks></remarks>
    Friend _IsDocketed As Boolean = False
    ''' <summary>
    ''' friend field for the column DocketSentencingChangesOnly
    ''' </summary>
    ''' <remarks></remarks>
    Friend _DocketSentencingChangesOnly As Boolean = False
    ''' <summary>
    ''' friend field for the column CaseProcessActionID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CaseProcessActionID As Integer = 0
    ''' <summary>
    ''' friend field for the column SentencingJudgeID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SentencingJudgeID As Integer = 0
    ''' <summary>
    ''' friend field for the column Commitment
    ''' </summary>
    ''' <remarks></remarks>
    Friend _Commitment As String = String.Empty
    ''' <summary>
    ''' friend field for the column FollowedBy
    ''' </summary>
    ''' <remarks></remarks>
    Friend _FollowedBy As String = String.Empty
    ''' <summary>
    ''' friend field for the column JudicialWarning
    ''' </summary>
    ''' <remarks></remarks>
    Friend _JudicialWarning As Boolean = False
    ''' <summary>
    ''' friend field for the column AlternativeCourtSanction
    ''' </summary>
    ''' <remarks></remarks>
    Friend _AlternativeCourtSanction As Boolean = False
    ''' <summary>
    ''' friend field for the column NonJudicial
    ''' </summary>
    ''' <remarks></remarks>
    Friend _NonJudicial As Boolean = False
    ''' <summary>
    ''' friend field for the column ImpoundmentVIN
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ImpoundmentVIN As String = String.Empty
    ''' <summary>
    ''' friend field for the column ImpoundmentPlateNumber
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ImpoundmentPlateNumber As String = String.Empty
    ''' <summary>
    ''' friend field for the column ImpoundmentVehicleYear
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ImpoundmentVehicleYear As Integer = 0
    ''' <summary>
    ''' friend field for the column ImpoundmentVehicleMake
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ImpoundmentVehicleMake As String = String.Empty
    ''' <summary>
    ''' friend field for the column ImpoundmentVehicleModel
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ImpoundmentVehicleModel As String = String.Empty
    ''' <summary>
    ''' friend field for the column ImpoundmentVehicleColor
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ImpoundmentVehicleColor As String = String.Empty
    ''' <summary>
    ''' friend field for the column ImpoundmentDays
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ImpoundmentDays As Integer = 0
    ''' <summary>
    ''' friend field for the column ImpoundmentOwnerID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ImpoundmentOwnerID As Integer = 0
    ''' <summary>
    ''' friend field for the column ImpoundmentLienHolderID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ImpoundmentLienHolderID As Integer = 0
    ''' <summary>
    ''' friend field for the column IDISchool
    ''' </summary>
    ''' <remarks></remarks>
    Friend _IDISchool As Boolean = False
    ''' <summary>
    ''' friend field for the column ChildRestraintSchool
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ChildRestraintSchool As Boolean = False
    ''' <summary>
    ''' friend field for the column CreateByUserID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CreateByUserID As Integer = 0
    ''' <summary>
    ''' friend field for the column ModifyByUserID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ModifyByUserID As Integer = 0
    ''' <summary>
    ''' friend field for the column OBTSErrorMessages
    ''' </summary>
    ''' <remarks></remarks>
    Friend _OBTSErrorMessages As String = String.Empty
    ''' <summary>
    ''' friend field for the column DispositionJudgeID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _DispositionJudgeID As Integer = 0
    ''' <summary>
    ''' friend field for the column SentencingSchoolHours
    ''' </summary>
    ''' <remarks></remarks>
    Friend _SentencingSchoolHours As Integer = 0
    ''' <summary>
    ''' friend field for the column DisposedByID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _DisposedByID As Integer = 0
    ''' <summary>
    ''' friend field for the column BookingNumber
    ''' </summary>
    ''' <remarks></remarks>
    Friend _BookingNumber As String = String.Empty
    ''' <summary>
    ''' friend field for the column RefNumber
    ''' </summary>
    ''' <remarks></remarks>
    Friend _RefNumber As String = String.Empty
    ''' <summary>
    ''' friend field for the column CommunityControlLengthCode
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CommunityControlLengthCode As String = String.Empty
    ''' <summary>
    ''' friend field for the column WaivedAttorney
    ''' </summary>
    ''' <remarks></remarks>
    Friend _WaivedAttorney As Boolean = False
    ''' <summary>
    ''' friend field for the column AppealBondAmount
    ''' </summary>
    ''' <remarks></remarks>
    Friend _AppealBondAmount As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column AmendedBondAmount
    ''' </summary>
    ''' <remarks></remarks>
    Friend _AmendedBondAmount As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column DirectFiling
    ''' </summary>
    ''' <remarks></remarks>
    Friend _DirectFiling As Boolean = False
    ''' <summary>
    ''' friend field for the column RestitutionAmountSentencing
    ''' </summary>
    ''' <remarks></remarks>
    Friend _RestitutionAmountSentencing As Decimal = 0.0
    ''' <summary>
    ''' friend field for the column ComplaintNumber
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ComplaintNumber As String = String.Empty
    ''' <summary>
    ''' friend field for the column ChargePoints
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ChargePoints As Integer = 0
    ''' <summary>
    ''' friend field for the column DLModificationCode
    ''' </summary>
    ''' <remarks></remarks>
    Friend _DLModificationCode As String = String.Empty
    ''' <summary>
    ''' friend field for the column CourtStatuteModifiedReason
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtStatuteModifiedReason As String = String.Empty
    ''' <summary>
    ''' friend field for the column InitialEssentialFacts
    ''' </summary>
    ''' <remarks></remarks>
    Friend _InitialEssentialFacts As String = String.Empty
    ''' <summary>
    ''' friend field for the column ProsecutorEssentialFacts
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProsecutorEssentialFacts As String = String.Empty
    ''' <summary>
    ''' friend field for the column CourtEssentialFacts
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtEssentialFacts As String = String.Empty
    ''' <summary>
    ''' friend field for the column InitialEssentialFactID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _InitialEssentialFactID As Integer = 0
    ''' <summary>
    ''' friend field for the column ProsecutorEssentialFactID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProsecutorEssentialFactID As Integer = 0
    ''' <summary>
    ''' friend field for the column CourtEssentialFactID
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtEssentialFactID As Integer = 0
    ''' <summary>
    ''' friend field for the column ProsecutorDefermentStatus
    ''' </summary>
    ''' <remarks></remarks>
    Friend _ProsecutorDefermentStatus As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField1
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField1 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField2
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField2 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField3
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField3 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField4
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField4 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField5
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField5 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField6
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField6 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField7
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField7 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField8
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField8 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField9
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField9 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField10
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField10 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField11
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField11 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField12
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField12 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField13
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField13 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField14
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField14 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField15
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField15 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField16
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField16 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField17
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField17 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField18
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField18 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField19
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField19 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField20
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField20 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField21
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField21 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField22
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField22 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField23
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField23 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField24
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField24 As String = String.Empty
    ''' <summary>
    ''' friend field for the column TextField25
    ''' </summary>
    ''' <remarks></remarks>
    Friend _TextField25 As String = String.Empty
    ''' <summary>
    ''' friend field for the column CourtProvision
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CourtProvision As String = String.Empty

#End Region


    ''' <summary>
    ''' friend pointer fields to collections from foreign keys
    ''' </summary>
    ''' <remarks></remarks>
#Region "Friend Pointer Fields"


#End Region


End Class

#End Region
