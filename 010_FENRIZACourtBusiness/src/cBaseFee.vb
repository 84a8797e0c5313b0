Option Explicit On
Option Strict Off
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Base class for one tblFee row. Every data property setter follows the same order: leave if
''' unchanged, check the column length for text, record the change, store the value (text
''' trimmed), then raise the matching Changed event unless _bSuppressDirty is set.
''' </summary>
<Serializable(), FENRIZATableInfo("tblFee", "Stores fee type information such as description and base fine amounts.", FENRIZATableInfo.eClassType.PermanentPooledObject, FENRIZATableInfo.eCollectionOrItem.CollectionAndItem, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cFee", CollectionClassName:="cFees", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), System.ComponentModel.Category("Foreign Parents"), System.ComponentModel.Description("Stores fee type information such as description and base fine amounts. - Individual Row Class for the tblFee Table")>
Public MustInherit Class cBaseFee
    Inherits FENRIZABaseClassItem

#Region "Class Level Variable Declarations"
    ''' <summary>
    ''' Nothing here means the shared global is used; see GlobalClass.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Primary key/identity ID field for tblFee.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _FeeID As Int32 = 0
    ''' <summary>
    ''' User defined code to identify the fee type.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _FeeCode As String = String.Empty
    ''' <summary>
    ''' Indicates what type of assessment the fee is:  0 = Court Cost (1 time per case), 1 = Fine (Multiples allowed, must be linked to a CaseCharge), 2 = Non-Case Fee, 3 = Restitution, 4 = Bond, 5 =  Surety Bond, 6 = Service Fee, 7 = Filing Fee, 8 = Filing Fee Require Count, 9 = Fees for Payment Plans.  These have been added to tblLookup.LookupGroup = 'FeeType'
    ''' </summary>
    ''' <remarks></remarks>
    Protected _FeeType As System.Int16 = 0
    ''' <summary>
    ''' Short description of the fee type.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _FeeShortDescription As String = String.Empty
    ''' <summary>
    ''' Long description of the fee type.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _FeeLongDescription As String = String.Empty
    ''' <summary>
    ''' Base fine amount used to calculate this fee.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _FeeBaseAmount As Decimal = 0D
    ''' <summary>
    ''' Determines if this particular fee can only exist once per case or not.  True allows multiple instances, False enforces one per case rule.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _AllowMultiple As Boolean = False
    ''' <summary>
    ''' Allows the modification of the Base Fee Amount on a case fee basis.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _AllowFeeBaseOverride As Boolean = False
    ''' <summary>
    ''' Indicates whether or not the fee should assess automagically after being added to the casefees collection. 
    ''' </summary>
    ''' <remarks></remarks>
    Protected _AutoAssess As Boolean = False
    ''' <summary>
    ''' Indicates that this fee code is stll active and able to be used.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _Active As Boolean = False
    ''' <summary>
    ''' Flag to indicate to hide this receipt on the Receipt report.  Default = 0 (Show on Receipt)
    ''' </summary>
    ''' <remarks></remarks>
    Protected _HideOnReceipt As Boolean = False
    ''' <summary>
    ''' If this field is filled out, any time a fee is added with this it will automatically create a compliance record with the compliance type in this field.  Leave blank if you don't want to create a compliance.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _ComplianceType As String = String.Empty
    ''' <summary>
    ''' Integer Representing Priority that This fee will be paid.  Lower Numbers get Priority.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _FeePaymentPriority As Int32 = 0
    ''' <summary>
    ''' Indicates if payments are allowed on this fee code before the case is disposed.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _AllowPaymentPriorToDisposition As Boolean = False
    ''' <summary>
    ''' Indicates if fee disbursements should be added to a case based on the effective dates.  If true, True, then effective dates in the disbursements will be checked before adding disbursements, if False, only Active disbursements will be added.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _AddBasedOnEffectiveDates As Boolean = False
    ''' <summary>
    ''' Field to compare effective dates to.  Either a field from the charge table or "Today".  A blank will behave like "Today".
    ''' </summary>
    ''' <remarks></remarks>
    Protected _EffectiveDateCompareField As String = String.Empty
    ''' <summary>
    ''' Enables the specification of a different date to use as the default effective date on the case fee, while still using the effective date compare field as the date to determine which disbursements get added to the case.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _DefaultEffectiveDate As String = String.Empty
    ''' <summary>
    ''' Flag to indicate whether or not this record should be available in In Court Processing.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _ICPEnabled As Boolean = False
    ''' <summary>
    ''' For CCOC reporting purposes to allow grouping non-case fees to a particular court type.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _CCOCCourtTypeID As Int32 = 0
    ''' <summary>
    ''' Order in which to display a list of fees for incourt
    ''' </summary>
    ''' <remarks></remarks>
    Protected _DisplayOrder As Int32 = 0
    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _CreateByUserID As Int32 = 0
    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _CreateDate As DateTime = System.DateTime.MinValue
    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _ModifyByUserID As Int32 = 0
    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _ModifyDate As DateTime = System.DateTime.MinValue
    ''' <summary>
    ''' Indicates if cases with this fee should be excluded from the Benchmark Credit Card Service.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _ExcludeFromBCCS As Boolean = False
    ''' <summary>
    ''' date and time of the last time this fee was updated per statute change.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _LastStatuteUpdateDate As DateTime = System.DateTime.MinValue
    ''' <summary>
    ''' Used to indicate if a fee should be included in the possible mandatory CCOC reports.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _CCOCMandatoryCode As System.Int16 = 0
    ''' <summary>
    ''' Category of the fee for use with Draw Down Fees
    ''' </summary>
    ''' <remarks></remarks>
    Protected _FeeCategory As String = String.Empty
    ''' <summary>
    ''' ID from tblCourt to which this record is related.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _CourtID As Int32 = 0
#End Region


    ''' <SUMMARY>
    ''' Read Only Property:  Calls the Global Classes Property to return the current Object Instance.
    ''' </SUMMARY>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' _GlobalClass is Nothing after the shared global or a Nothing argument was
            ' passed, after the parameterless constructor, and after Dispose. Every such case
            ' resolves to CourtDataLayer.GlobalsShared.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Constructor (New Object())
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing Then
            ' The shared global is not stored. GlobalClass falls back to
            ' CourtDataLayer.GlobalsShared whenever _GlobalClass is Nothing, so callers still
            ' get that same object.
            If pGlobal Is CourtDataLayer.GlobalsShared Then
                'the global is the shared global, don't use it (it's the default)
            Else
                _GlobalClass = pGlobal
            End If
        End If
        ' _DB_ is assigned only for a database that is neither the shared one nor Nothing. In
        ' those two cases it keeps whatever MyBase.New left there.
        If pDB Is CourtDataLayer.DataBaseShared Then
            'the db is the shared db, don't use it, use the DefaultDB() mechanism instead
        Else
            If pDB Is Nothing Then
            Else
                _DB_ = pDB
            End If
        End If

        'Immediately Call This Function to Setup Your Child Classes
        Init()

    End Sub

    ''' <summary>
    ''' Thread Safe Constructor (New Object()).
    ''' </summary>
    Public Sub New()
        ' No global and no database are stored here, so GlobalClass resolves to the shared
        ' global.
        MyBase.New()
        Init()
    End Sub

    Public Overrides Sub Init()
        ' _HasChildTable is set after MyBase.Init, so nothing the base initialisation assigns
        ' to it survives.
        MyBase.Init()

        '!!!Custom Finish Event Routines should be placed in a partial class definition so they don't get overwriten during Code Gen.

        'Set Default Value for Caching Control of this Base Class
        _HasChildTable = True
    End Sub

    ''' <summary>
    ''' Returns the Parent Collection of this Item if it was added to a parent collection.
    ''' </summary>
    <System.ComponentModel.Bindable(False)>
    <System.ComponentModel.ListBindable(False)>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.Description("Parent Type Collection, if Available")>
    Public Overridable ReadOnly Property ParentFees() As cFees
        Get
            ' Returns Nothing when the item was never added to a collection. It throws
            ' InvalidCastException if the parent collection is not a cFees.
            Return CType(ParentCollection, cFees)
        End Get
    End Property

    ''' <summary>
    ''' We only store one variable for all items in the Collection Class that is the ID of the Individual Class.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _FeeID
        End Get
        Set(ByVal Value As Integer)
            ' Writing ID sets _FeeID directly. Unlike the FeeID setter, it calls no
            ' ValueChanged and raises no FeeIDChanged.
            _FeeID = Value
        End Set
    End Property


    ''' <SUMMARY>
    ''' Event fired when the value in the ""FeeID"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""FeeID"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event FeeIDChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""FeeCode"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""FeeCode"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event FeeCodeChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""FeeType"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""FeeType"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event FeeTypeChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""FeeShortDescription"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""FeeShortDescription"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event FeeShortDescriptionChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""FeeLongDescription"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""FeeLongDescription"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event FeeLongDescriptionChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""FeeBaseAmount"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""FeeBaseAmount"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event FeeBaseAmountChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""AllowMultiple"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""AllowMultiple"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event AllowMultipleChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""AllowFeeBaseOverride"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""AllowFeeBaseOverride"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event AllowFeeBaseOverrideChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""AutoAssess"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""AutoAssess"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event AutoAssessChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""Active"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""Active"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event ActiveChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""HideOnReceipt"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""HideOnReceipt"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event HideOnReceiptChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""ComplianceType"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""ComplianceType"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event ComplianceTypeChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""FeePaymentPriority"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""FeePaymentPriority"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event FeePaymentPriorityChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""AllowPaymentPriorToDisposition"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""AllowPaymentPriorToDisposition"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event AllowPaymentPriorToDispositionChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""AddBasedOnEffectiveDates"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""AddBasedOnEffectiveDates"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event AddBasedOnEffectiveDatesChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""EffectiveDateCompareField"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""EffectiveDateCompareField"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event EffectiveDateCompareFieldChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""DefaultEffectiveDate"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""DefaultEffectiveDate"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event DefaultEffectiveDateChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""ICPEnabled"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""ICPEnabled"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event ICPEnabledChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""CCOCCourtTypeID"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""CCOCCourtTypeID"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event CCOCCourtTypeIDChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""DisplayOrder"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""DisplayOrder"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event DisplayOrderChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""CreateByUserID"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event CreateByUserIDChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""CreateDate"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event CreateDateChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""ModifyByUserID"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""ModifyDate"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event ModifyDateChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""ExcludeFromBCCS"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""ExcludeFromBCCS"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event ExcludeFromBCCSChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""LastStatuteUpdateDate"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""LastStatuteUpdateDate"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event LastStatuteUpdateDateChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""CCOCMandatoryCode"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""CCOCMandatoryCode"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event CCOCMandatoryCodeChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""FeeCategory"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""FeeCategory"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event FeeCategoryChanged As EventHandler

    ''' <SUMMARY>
    ''' Event fired when the value in the ""CourtID"" property changes.
    ''' </SUMMARY>
    <System.ComponentModel.Description("Event fired when the value in the ""CourtID"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event CourtIDChanged As EventHandler


    '********New Code for the Remoting Service Extensions**********

    ''' <summary>
    ''' Primary key/identity ID field for tblFee.
    ''' </summary>
    ''' <value></value>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity ID field for tblFee.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FeeID")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Primary key/identity ID field for tblFee.")> _
    Public Overridable Property FeeID() As Int32
        Get
            Return _FeeID
        End Get
        Set(ByVal Value As Int32)
            ' Assigning the current value is a no-op: no change is recorded and no event
            ' fires.
            If _FeeID <> Value Then
                ' ValueChanged must run before the assignment so it still sees the old value.
                ' After the next line, both arguments would be the new value.
                ValueChanged("FeeID", _FeeID, Value)
                _FeeID = Value
                ' _bSuppressDirty only stops the event. ValueChanged two lines up runs either
                ' way.
                If Not _bSuppressDirty Then RaiseEvent FeeIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' User defined code to identify the fee type.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="User defined code to identify the fee type.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FeeCode")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("User defined code to identify the fee type.")> _
    Public Overridable Property FeeCode() As String
        Get
            Return _FeeCode
        End Get
        Set(ByVal Value As String)
            If _FeeCode <> Value Then
                ' The limit is checked on the untrimmed value. A 48-character code with three
                ' trailing spaces (51) throws even though the trimmed text would fit. A
                ' Nothing value reaches Length and throws, unless the stored code is empty: VB
                ' treats Nothing as equal to an empty string, so the setter then does nothing.
                If Value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                Else
                    ValueChanged("FeeCode", _FeeCode, Value)
                    ' ValueChanged receives the value as passed, while the field keeps the
                    ' trimmed text. Setting "ABC " over "ABC" therefore records a change and
                    ' raises the event, yet the stored value stays "ABC".
                    _FeeCode = Value.Trim()
                    If Not _bSuppressDirty Then RaiseEvent FeeCodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates what type of assessment the fee is:  0 = Court Cost (1 time per case), 1 = Fine (Multiples allowed, must be linked to a CaseCharge), 2 = Non-Case Fee, 3 = Restitution, 4 = Bond, 5 =  Surety Bond, 6 = Service Fee, 7 = Filing Fee, 8 = Filing Fee Require Count, 9 = Fees for Payment Plans.  These have been added to tblLookup.LookupGroup = 'FeeType'
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Indicates what type of assessment the fee is:  0 = Court Cost (1 time per case), 1 = Fine (Multiples allowed, must be linked to a CaseCharge), 2 = Non-Case Fee, 3 = Restitution, 4 = Bond, 5 =  Surety Bond, 6 = Service Fee, 7 = Filing Fee, 8 = Filing Fee Require Count, 9 = Fees for Payment Plans.  These have been added to tblLookup.LookupGroup = 'FeeType'", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="FeeType")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Indicates what type of assessment the fee is:  0 = Court Cost (1 time per case), 1 = Fine (Multiples allowed, must be linked to a CaseCharge), 2 = Non-Case Fee, 3 = Restitution, 4 = Bond, 5 =  Surety Bond, 6 = Service Fee, 7 = Filing Fee, 8 = Filing Fee Require Count, 9 = Fees for Payment Plans.  These have been added to tblLookup.LookupGroup = 'FeeType'")> _
    Public Overridable Property FeeType() As System.Int16
        Get
            Return _FeeType
        End Get
        Set(ByVal Value As System.Int16)
            ' Any Int16 is accepted. The codes 0 to 9 in the description are not enforced
            ' here.
            If _FeeType <> Value Then
                ValueChanged("FeeType", _FeeType, Value)
                _FeeType = Value
                If Not _bSuppressDirty Then RaiseEvent FeeTypeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short description of the fee type.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Short description of the fee type.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FeeShortDescription")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Short description of the fee type.")> _
    Public Overridable Property FeeShortDescription() As String
        Get
            Return _FeeShortDescription
        End Get
        Set(ByVal Value As String)
            If _FeeShortDescription <> Value Then
                ' The 255 limit is measured before trimming. Nothing throws on Length unless
                ' the stored text is empty.
                If Value.Length > 255 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                Else
                    ValueChanged("FeeShortDescription", _FeeShortDescription, Value)
                    _FeeShortDescription = Value.Trim()
                    If Not _bSuppressDirty Then RaiseEvent FeeShortDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Long description of the fee type.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Long description of the fee type.", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FeeLongDescription")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Long description of the fee type.")> _
    Public Overridable Property FeeLongDescription() As String
        Get
            Return _FeeLongDescription
        End Get
        Set(ByVal Value As String)
            If _FeeLongDescription <> Value Then
                ' The 500 limit is measured before trimming. Nothing throws on Length unless
                ' the stored text is empty.
                If Value.Length > 500 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                Else
                    ValueChanged("FeeLongDescription", _FeeLongDescription, Value)
                    _FeeLongDescription = Value.Trim()
                    If Not _bSuppressDirty Then RaiseEvent FeeLongDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Base fine amount used to calculate this fee.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Base fine amount used to calculate this fee.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="FeeBaseAmount")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Base fine amount used to calculate this fee.")> _
    Public Overridable Property FeeBaseAmount() As Decimal
        Get
            Return _FeeBaseAmount
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal equality ignores scale, so 5 and 5.00 count as the same and nothing is
            ' recorded. No range or precision check is made against the money column, which
            ' keeps four decimal places.
            If _FeeBaseAmount <> Value Then
                ValueChanged("FeeBaseAmount", _FeeBaseAmount, Value)
                _FeeBaseAmount = Value
                If Not _bSuppressDirty Then RaiseEvent FeeBaseAmountChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Determines if this particular fee can only exist once per case or not.  True allows multiple instances, False enforces one per case rule.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Determines if this particular fee can only exist once per case or not.  True allows multiple instances, False enforces one per case rule.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AllowMultiple")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Determines if this particular fee can only exist once per case or not.  True allows multiple instances, False enforces one per case rule.")> _
    Public Overridable Property AllowMultiple() As Boolean
        Get
            Return _AllowMultiple
        End Get
        Set(ByVal Value As Boolean)
            If _AllowMultiple <> Value Then
                ValueChanged("AllowMultiple", _AllowMultiple, Value)
                _AllowMultiple = Value
                If Not _bSuppressDirty Then RaiseEvent AllowMultipleChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Allows the modification of the Base Fee Amount on a case fee basis.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Allows the modification of the Base Fee Amount on a case fee basis.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AllowFeeBaseOverride")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Allows the modification of the Base Fee Amount on a case fee basis.")> _
    Public Overridable Property AllowFeeBaseOverride() As Boolean
        Get
            Return _AllowFeeBaseOverride
        End Get
        Set(ByVal Value As Boolean)
            If _AllowFeeBaseOverride <> Value Then
                ValueChanged("AllowFeeBaseOverride", _AllowFeeBaseOverride, Value)
                _AllowFeeBaseOverride = Value
                If Not _bSuppressDirty Then RaiseEvent AllowFeeBaseOverrideChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates whether or not the fee should assess automagically after being added to the casefees collection. 
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates whether or not the fee should assess automagically after being added to the casefees collection. ", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AutoAssess")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Indicates whether or not the fee should assess automagically after being added to the casefees collection. ")> _
    Public Overridable Property AutoAssess() As Boolean
        Get
            Return _AutoAssess
        End Get
        Set(ByVal Value As Boolean)
            If _AutoAssess <> Value Then
                ValueChanged("AutoAssess", _AutoAssess, Value)
                _AutoAssess = Value
                If Not _bSuppressDirty Then RaiseEvent AutoAssessChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates that this fee code is stll active and able to be used.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates that this fee code is stll active and able to be used.", MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="Active")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Indicates that this fee code is stll active and able to be used.")> _
    Public Overridable Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal Value As Boolean)
            ' The field starts False although the column default is 1. A fee built in memory
            ' is therefore inactive until it is set or loaded.
            If _Active <> Value Then
                ValueChanged("Active", _Active, Value)
                _Active = Value
                If Not _bSuppressDirty Then RaiseEvent ActiveChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Flag to indicate to hide this receipt on the Receipt report.  Default = 0 (Show on Receipt)
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate to hide this receipt on the Receipt report.  Default = 0 (Show on Receipt)", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="HideOnReceipt")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Flag to indicate to hide this receipt on the Receipt report.  Default = 0 (Show on Receipt)")> _
    Public Overridable Property HideOnReceipt() As Boolean
        Get
            Return _HideOnReceipt
        End Get
        Set(ByVal Value As Boolean)
            If _HideOnReceipt <> Value Then
                ValueChanged("HideOnReceipt", _HideOnReceipt, Value)
                _HideOnReceipt = Value
                If Not _bSuppressDirty Then RaiseEvent HideOnReceiptChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' If this field is filled out, any time a fee is added with this it will automatically create a compliance record with the compliance type in this field.  Leave blank if you don't want to create a compliance.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="If this field is filled out, any time a fee is added with this it will automatically create a compliance record with the compliance type in this field.  Leave blank if you don't want to create a compliance.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ComplianceType")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("If this field is filled out, any time a fee is added with this it will automatically create a compliance record with the compliance type in this field.  Leave blank if you don't want to create a compliance.")> _
    Public Overridable Property ComplianceType() As String
        Get
            Return _ComplianceType
        End Get
        Set(ByVal Value As String)
            If _ComplianceType <> Value Then
                ' The 50 limit is measured before trimming. A value of only spaces is stored
                ' as an empty string, which the description treats as creating no compliance
                ' record.
                If Value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                Else
                    ValueChanged("ComplianceType", _ComplianceType, Value)
                    _ComplianceType = Value.Trim()
                    If Not _bSuppressDirty Then RaiseEvent ComplianceTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer Representing Priority that This fee will be paid.  Lower Numbers get Priority.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Integer Representing Priority that This fee will be paid.  Lower Numbers get Priority.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FeePaymentPriority")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Integer Representing Priority that This fee will be paid.  Lower Numbers get Priority.")> _
    Public Overridable Property FeePaymentPriority() As Int32
        Get
            Return _FeePaymentPriority
        End Get
        Set(ByVal Value As Int32)
            ' Any Int32 is accepted, including zero and negatives; lower values mean higher
            ' priority per the description.
            If _FeePaymentPriority <> Value Then
                ValueChanged("FeePaymentPriority", _FeePaymentPriority, Value)
                _FeePaymentPriority = Value
                If Not _bSuppressDirty Then RaiseEvent FeePaymentPriorityChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates if payments are allowed on this fee code before the case is disposed.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if payments are allowed on this fee code before the case is disposed.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AllowPaymentPriorToDisposition")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Indicates if payments are allowed on this fee code before the case is disposed.")> _
    Public Overridable Property AllowPaymentPriorToDisposition() As Boolean
        Get
            Return _AllowPaymentPriorToDisposition
        End Get
        Set(ByVal Value As Boolean)
            If _AllowPaymentPriorToDisposition <> Value Then
                ValueChanged("AllowPaymentPriorToDisposition", _AllowPaymentPriorToDisposition, Value)
                _AllowPaymentPriorToDisposition = Value
                If Not _bSuppressDirty Then RaiseEvent AllowPaymentPriorToDispositionChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates if fee disbursements should be added to a case based on the effective dates.  If true, True, then effective dates in the disbursements will be checked before adding disbursements, if False, only Active disbursements will be added.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if fee disbursements should be added to a case based on the effective dates.  If true, True, then effective dates in the disbursements will be checked before adding disbursements, if False, only Active disbursements will be added.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AddBasedOnEffectiveDates")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Indicates if fee disbursements should be added to a case based on the effective dates.  If true, True, then effective dates in the disbursements will be checked before adding disbursements, if False, only Active disbursements will be added.")> _
    Public Overridable Property AddBasedOnEffectiveDates() As Boolean
        Get
            Return _AddBasedOnEffectiveDates
        End Get
        Set(ByVal Value As Boolean)
            If _AddBasedOnEffectiveDates <> Value Then
                ValueChanged("AddBasedOnEffectiveDates", _AddBasedOnEffectiveDates, Value)
                _AddBasedOnEffectiveDates = Value
                If Not _bSuppressDirty Then RaiseEvent AddBasedOnEffectiveDatesChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Field to compare effective dates to.  Either a field from the charge table or "Today".  A blank will behave like "Today".
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Field to compare effective dates to.  Either a field from the charge table or ""Today"".  A blank will behave like ""Today"".", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EffectiveDateCompareField")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Field to compare effective dates to.  Either a field from the charge table or ""Today"".  A blank will behave like ""Today"".")> _
    Public Overridable Property EffectiveDateCompareField() As String
        Get
            Return _EffectiveDateCompareField
        End Get
        Set(ByVal Value As String)
            If _EffectiveDateCompareField <> Value Then
                ' The text is not checked against charge table field names. A value of only
                ' spaces trims to empty, which the description says behaves like "Today".
                If Value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                Else
                    ValueChanged("EffectiveDateCompareField", _EffectiveDateCompareField, Value)
                    _EffectiveDateCompareField = Value.Trim()
                    If Not _bSuppressDirty Then RaiseEvent EffectiveDateCompareFieldChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Enables the specification of a different date to use as the default effective date on the case fee, while still using the effective date compare field as the date to determine which disbursements get added to the case.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Enables the specification of a different date to use as the default effective date on the case fee, while still using the effective date compare field as the date to determine which disbursements get added to the case.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefaultEffectiveDate")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Enables the specification of a different date to use as the default effective date on the case fee, while still using the effective date compare field as the date to determine which disbursements get added to the case.")> _
    Public Overridable Property DefaultEffectiveDate() As String
        Get
            Return _DefaultEffectiveDate
        End Get
        Set(ByVal Value As String)
            If _DefaultEffectiveDate <> Value Then
                ' The date is held as text of at most 50 characters, measured before trimming.
                ' Nothing here parses it as a date.
                If Value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                Else
                    ValueChanged("DefaultEffectiveDate", _DefaultEffectiveDate, Value)
                    _DefaultEffectiveDate = Value.Trim()
                    If Not _bSuppressDirty Then RaiseEvent DefaultEffectiveDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Flag to indicate whether or not this record should be available in In Court Processing.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this record should be available in In Court Processing.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ICPEnabled")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Flag to indicate whether or not this record should be available in In Court Processing.")> _
    Public Overridable Property ICPEnabled() As Boolean
        Get
            Return _ICPEnabled
        End Get
        Set(ByVal Value As Boolean)
            If _ICPEnabled <> Value Then
                ValueChanged("ICPEnabled", _ICPEnabled, Value)
                _ICPEnabled = Value
                If Not _bSuppressDirty Then RaiseEvent ICPEnabledChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For CCOC reporting purposes to allow grouping non-case fees to a particular court type.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="For CCOC reporting purposes to allow grouping non-case fees to a particular court type.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CCOCCourtTypeID")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("For CCOC reporting purposes to allow grouping non-case fees to a particular court type.")> _
    Public Overridable Property CCOCCourtTypeID() As Int32
        Get
            Return _CCOCCourtTypeID
        End Get
        Set(ByVal Value As Int32)
            If _CCOCCourtTypeID <> Value Then
                ValueChanged("CCOCCourtTypeID", _CCOCCourtTypeID, Value)
                _CCOCCourtTypeID = Value
                If Not _bSuppressDirty Then RaiseEvent CCOCCourtTypeIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Order in which to display a list of fees for incourt
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Order in which to display a list of fees for incourt", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DisplayOrder")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Order in which to display a list of fees for incourt")> _
    Public Overridable Property DisplayOrder() As Int32
        Get
            Return _DisplayOrder
        End Get
        Set(ByVal Value As Int32)
            If _DisplayOrder <> Value Then
                ValueChanged("DisplayOrder", _DisplayOrder, Value)
                _DisplayOrder = Value
                If Not _bSuppressDirty Then RaiseEvent DisplayOrderChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' The field starts at DateTime.MinValue, which lies before the earliest SQL Server
            ' datetime (1753). The column itself defaults to getdate().
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates if cases with this fee should be excluded from the Benchmark Credit Card Service.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if cases with this fee should be excluded from the Benchmark Credit Card Service.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ExcludeFromBCCS")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Indicates if cases with this fee should be excluded from the Benchmark Credit Card Service.")> _
    Public Overridable Property ExcludeFromBCCS() As Boolean
        Get
            Return _ExcludeFromBCCS
        End Get
        Set(ByVal Value As Boolean)
            If _ExcludeFromBCCS <> Value Then
                ValueChanged("ExcludeFromBCCS", _ExcludeFromBCCS, Value)
                _ExcludeFromBCCS = Value
                If Not _bSuppressDirty Then RaiseEvent ExcludeFromBCCSChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' date and time of the last time this fee was updated per statute change.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="date and time of the last time this fee was updated per statute change.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="LastStatuteUpdateDate")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("date and time of the last time this fee was updated per statute change.")> _
    Public Overridable Property LastStatuteUpdateDate() As DateTime
        Get
            Return _LastStatuteUpdateDate
        End Get
        Set(ByVal Value As DateTime)
            ' The field starts at DateTime.MinValue, like CreateDate, while the column
            ' defaults to getdate().
            If _LastStatuteUpdateDate <> Value Then
                ValueChanged("LastStatuteUpdateDate", _LastStatuteUpdateDate, Value)
                _LastStatuteUpdateDate = Value
                If Not _bSuppressDirty Then RaiseEvent LastStatuteUpdateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Used to indicate if a fee should be included in the possible mandatory CCOC reports.
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Used to indicate if a fee should be included in the possible mandatory CCOC reports.", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="CCOCMandatoryCode")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Used to indicate if a fee should be included in the possible mandatory CCOC reports.")> _
    Public Overridable Property CCOCMandatoryCode() As System.Int16
        Get
            Return _CCOCMandatoryCode
        End Get
        Set(ByVal Value As System.Int16)
            If _CCOCMandatoryCode <> Value Then
                ValueChanged("CCOCMandatoryCode", _CCOCMandatoryCode, Value)
                _CCOCMandatoryCode = Value
                If Not _bSuppressDirty Then RaiseEvent CCOCMandatoryCodeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Category of the fee for use with Draw Down Fees
    ''' </summary>
    ''' <value></value>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Category of the fee for use with Draw Down Fees", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FeeCategory")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Category of the fee for use with Draw Down Fees")> _
    Public Overridable Property FeeCategory() As String
        Get
            Return _FeeCategory
        End Get
        Set(ByVal Value As String)
            If _FeeCategory <> Value Then
                ' The 100 limit is measured before trimming. Nothing throws on Length unless
                ' the stored text is empty.
                If Value.Length > 100 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 100, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                Else
                    ValueChanged("FeeCategory", _FeeCategory, Value)
                    _FeeCategory = Value.Trim()
                    If Not _bSuppressDirty Then RaiseEvent FeeCategoryChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' ID from tblCourt to which this record is related.
    ''' </summary>
    ''' <value></value>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="ID from tblCourt to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtID")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("ID from tblCourt to which this record is related.")> _
    Public Overridable Property CourtID() As Int32
        Get
            Return _CourtID
        End Get
        Set(ByVal Value As Int32)
            ' CourtID is marked PrimaryKey together with FeeID in its DBColumn attribute, so
            ' changing it on a saved item changes part of the row's key.
            If _CourtID <> Value Then
                ValueChanged("CourtID", _CourtID, Value)
                _CourtID = Value
                If Not _bSuppressDirty Then RaiseEvent CourtIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblFee (Stores fee type information such as description and base fine amounts.) based on values of FeeID 
    ''' </summary>
    <ForeignKeyTable("tblCourtTypeFee", "FeeID", "tblFee", "FeeID", CascadeSave:=True), System.ComponentModel.Description("Returns a Collection of rows from dbo.tblFee (Stores fee type information such as description and base fine amounts.) based on values of FeeID "), System.ComponentModel.Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CourtTypeFees() As cCourtTypeFees
        Get
            ' The collection is built and loaded once, on first read, and then cached. Later
            ' database changes are not seen until the cache field is set back to Nothing, as
            ' Dispose does.
            If _FKT_CourtTypeFees Is Nothing Then

                ' Create New Collection
                _FKT_CourtTypeFees = New cCourtTypeFees(_DB_, _GlobalClass)

                ' load a new collection with data from the database
                If Me.ID > 0 Then
                    ' Reached only for a saved fee (ID above zero). An unsaved fee keeps an
                    ' empty collection, which is still parented and initialised below. NOLOCK
                    ' lets the read see uncommitted rows instead of waiting on locks. Only the
                    ' column list and table name, both taken from the child collection, are
                    ' concatenated into the SQL; the FeeID goes in as a parameter.
                    Dim dbsql As String = "SELECT " & _FKT_CourtTypeFees.GetCSVListofDBFields() & " FROM " & _FKT_CourtTypeFees.GetTableName & " WITH (NOLOCK) WHERE FeeID = @FeeID"
                    Dim cmd As DbCommand = _DB.GetCommand(dbsql) ' create the command
                    ' The guard above tests ID and the filter uses FeeID. In this class both
                    ' read _FeeID, but each is Overridable.
                    cmd.Parameters.Add(_DB.Param("@FeeID", Me.FeeID)) ' add the FeeID of this child to the where value
                    Try
                        _FKT_CourtTypeFees.Load(cmd) ' Call This Function to Populate the Collection
                    Catch
                        _FKT_CourtTypeFees = Nothing
                        Throw
                    Finally
                        ' The command is disposed only after Load has consumed it.
                        cmd.Dispose()
                    End Try
                End If

                ' Every Collection, once created, must call initChildClass()
                _FKT_CourtTypeFees.ParentItem = Me
                ' The cast goes through Object because cBaseFee is not statically a cFee. An
                ' instance of any other subclass throws InvalidCastException here.
                _FKT_CourtTypeFees.ParentFee = CType(Me, cFee)
                ' ParentItem and ParentFee are assigned first, so both are already in place
                ' when InitChildClass runs.
                InitChildClass(_FKT_CourtTypeFees)
            End If

            Return _FKT_CourtTypeFees
        End Get
    End Property
    ''' <summary>
    ''' Setting this back to Nothing makes the next read of CourtTypeFees build and load the
    ''' collection again.
    ''' </summary>
    Protected _FKT_CourtTypeFees As cCourtTypeFees = Nothing


    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblFee (Stores fee type information such as description and base fine amounts.) based on values of FeeID 
    ''' </summary>
    <ForeignKeyTable("tblFeeAmountPossible", "FeeID", "tblFee", "FeeID", CascadeSave:=True), System.ComponentModel.Description("Returns a Collection of rows from dbo.tblFee (Stores fee type information such as description and base fine amounts.) based on values of FeeID "), System.ComponentModel.Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property FeeAmountPossibles() As cFeeAmountPossibles
        Get
            ' This follows the same load-once pattern as CourtTypeFees, reading
            ' tblFeeAmountPossible rows for this FeeID.
            If _FKT_FeeAmountPossibles Is Nothing Then

                ' Create New Collection
                _FKT_FeeAmountPossibles = New cFeeAmountPossibles(_DB_, _GlobalClass)

                ' load a new collection with data from the database
                If Me.ID > 0 Then
                    ' Reached only for a saved fee. NOLOCK reads may include uncommitted rows.
                    Dim dbsql As String = "SELECT " & _FKT_FeeAmountPossibles.GetCSVListofDBFields() & " FROM " & _FKT_FeeAmountPossibles.GetTableName & " WITH (NOLOCK) WHERE FeeID = @FeeID"
                    Dim cmd As DbCommand = _DB.GetCommand(dbsql) ' create the command
                    cmd.Parameters.Add(_DB.Param("@FeeID", Me.FeeID)) ' add the FeeID of this child to the where value
                    Try
                        _FKT_FeeAmountPossibles.Load(cmd) ' Call This Function to Populate the Collection
                    Catch
                        _FKT_FeeAmountPossibles = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If

                ' Every Collection, once created, must call initChildClass()
                _FKT_FeeAmountPossibles.ParentItem = Me
                ' The cast throws for any subclass other than cFee.
                _FKT_FeeAmountPossibles.ParentFee = CType(Me, cFee)
                InitChildClass(_FKT_FeeAmountPossibles)
            End If

            Return _FKT_FeeAmountPossibles
        End Get
    End Property
    ''' <summary>
    ''' Setting this back to Nothing makes the next read of FeeAmountPossibles reload it.
    ''' </summary>
    Protected _FKT_FeeAmountPossibles As cFeeAmountPossibles = Nothing


    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblFee (Stores fee type information such as description and base fine amounts.) based on values of FeeID 
    ''' </summary>
    <ForeignKeyTable("tblFeeDisbursement", "FeeID", "tblFee", "FeeID", CascadeSave:=True), System.ComponentModel.Description("Returns a Collection of rows from dbo.tblFee (Stores fee type information such as description and base fine amounts.) based on values of FeeID "), System.ComponentModel.Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property FeeDisbursements() As cFeeDisbursements
        Get
            ' This follows the same load-once pattern as CourtTypeFees, reading
            ' tblFeeDisbursement rows for this FeeID.
            If _FKT_FeeDisbursements Is Nothing Then

                ' Create New Collection
                _FKT_FeeDisbursements = New cFeeDisbursements(_DB_, _GlobalClass)

                ' load a new collection with data from the database
                If Me.ID > 0 Then
                    ' Reached only for a saved fee. NOLOCK reads may include uncommitted rows.
                    Dim dbsql As String = "SELECT " & _FKT_FeeDisbursements.GetCSVListofDBFields() & " FROM " & _FKT_FeeDisbursements.GetTableName & " WITH (NOLOCK) WHERE FeeID = @FeeID"
                    Dim cmd As DbCommand = _DB.GetCommand(dbsql) ' create the command
                    cmd.Parameters.Add(_DB.Param("@FeeID", Me.FeeID)) ' add the FeeID of this child to the where value
                    Try
                        _FKT_FeeDisbursements.Load(cmd) ' Call This Function to Populate the Collection
                    Catch
                        _FKT_FeeDisbursements = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If

                ' Every Collection, once created, must call initChildClass()
                _FKT_FeeDisbursements.ParentItem = Me
                ' The cast throws for any subclass other than cFee.
                _FKT_FeeDisbursements.ParentFee = CType(Me, cFee)
                InitChildClass(_FKT_FeeDisbursements)
            End If

            Return _FKT_FeeDisbursements
        End Get
    End Property
    ''' <summary>
    ''' Setting this back to Nothing makes the next read of FeeDisbursements reload it.
    ''' </summary>
    Protected _FKT_FeeDisbursements As cFeeDisbursements = Nothing


    '********New Code for the Remoting Service Extensions**********

    'The Dispose() method is used to clean up any pooled object's resources before they are 
    'put back into the pool.  This method is defined as a member of the IDisposable interface.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base cleanup runs first. The child collections are then only dereferenced here,
        ' so a later read of any of the three child properties builds and loads it again.
        MyBase.Dispose(disposing)

        ' note that classes in the Parent array should be ignored for disposal.  
        ' FENRIZABaseClassCollection will handle that for you.
        _FKT_CourtTypeFees = Nothing
        _FKT_FeeAmountPossibles = Nothing
        _FKT_FeeDisbursements = Nothing
        ' After this, GlobalClass returns the shared global.
        _GlobalClass = Nothing
    End Sub

    ''' <summary>
    ''' How the fee's disbursements are spread over a case's charges (eDisbursementOption: 0 = Normal,
    ''' 1 = AllToFirstChargeOnly).
    ''' </summary>
    Protected _DisbursementOption As System.Int16 = 0
    Public Event DisbursementOptionChanged As EventHandler
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="How the fee's disbursements are spread over the case's charges (0 = Normal, 1 = AllToFirstChargeOnly).", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="DisbursementOption")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property DisbursementOption() As System.Int16
        Get
            Return _DisbursementOption
        End Get
        Set(ByVal Value As System.Int16)
            If _DisbursementOption <> Value Then
                ValueChanged("DisbursementOption", _DisbursementOption, Value)
                _DisbursementOption = Value
                If Not _bSuppressDirty Then RaiseEvent DisbursementOptionChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

End Class
