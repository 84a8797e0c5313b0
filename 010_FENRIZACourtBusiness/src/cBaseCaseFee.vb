Imports FENRIZA.SharedRemoting
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' Base row class for tblCaseFee. It holds one fee charged on a case and lazily loads four child
''' collections keyed on CaseFeeID. It is MustInherit, so instances come from a derived class.
''' </summary>
<Serializable(), FENRIZATableInfo("tblCaseFee", "Links fees to cases and stores other case fee calculation information.", FENRIZATableInfo.eClassType.Item, FENRIZATableInfo.eCollectionOrItem.Both, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseFee", CollectionClassName:="cCaseFees", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Links fees to cases and stores other case fee calculation information. - Individual Row Class for the tblCaseFee Table")> _
<System.ComponentModel.Category("Foreign Parents")> _
Public MustInherit Class cBaseCaseFee
    Inherits FENRIZABaseClassItem


#Region "Class Constructors and Init"

    ''' <summary>
    ''' Derived classes can read and write this field directly because it is Protected. Unlike
    ''' GlobalClass, it stays Nothing whenever the record follows the shared global. The four child
    ''' loaders below pass this raw field, not the property, to each new collection, so they hand on
    ''' exactly what was stored here.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' In this class, the backing field is written only by the two-argument constructor and by
    ''' Dispose. For example, a record built with a private global G returns G here; after Dispose,
    ''' the same call returns CourtDataLayer.GlobalsShared.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to the shared global whenever no private one was passed in, and also
            ' after Dispose has cleared _GlobalClass.
            If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared Else Return _GlobalClass
        End Get
    End Property

    ''' <summary>
    ''' Use this constructor to bind the record to a specific database and global. Passing the
    ''' shared instances or Nothing leaves the record on the shared ones.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)

        ' The base constructor receives pDB exactly as passed, including Nothing or the shared
        ' database. The checks that follow do not change what the base did with it. They only
        ' decide whether _GlobalClass is filled and whether _DB_ is overwritten afterwards.
        MyBase.New(pDB)

        ' The global is stored only when it is a distinct, non-null instance. A record built with
        ' the shared global keeps _GlobalClass as Nothing, so GlobalClass keeps following whatever
        ' CourtDataLayer.GlobalsShared holds at the time of each call.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' The same rule applies to the database: the shared instance and Nothing leave _DB_ as the
        ' base constructor set it.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

        ' Init runs last here, after _GlobalClass and _DB_ are both settled. An Init override in a
        ' derived class therefore already sees the record's chosen global and database when it
        ' runs from this constructor.
        Init()
    End Sub

    ''' <summary>
    ''' This constructor leaves the database and global to the base class and the shared fallback.
    ''' </summary>
    Public Sub New()

        ' No database or global is handed in, so _GlobalClass keeps its Nothing initializer.
        ' GlobalClass then tracks CourtDataLayer.GlobalsShared for the life of the record, unless
        ' a derived class writes the field.
        MyBase.New()
        ' Both constructors call this one setup step. A change to row setup made in Init, such as
        ' the child-table flag, applies to every record, whichever constructor built it.
        Init()

    End Sub

    ''' <summary>
    ''' Init runs from both constructors, after the base constructor.
    ''' </summary>
    Public Overrides Sub Init()

        ' Any derived class that overrides Init needs to call MyBase.Init. Otherwise this method
        ' is skipped and the child-table flag below is never set for that class.
        MyBase.Init()
        ' This is set after MyBase.Init, so it overrides any value the base Init assigns.
        _HasChildTable = True

    End Sub

    ''' <summary>
    ''' These attributes keep the parent link out of data binding and property-grid views. A bound
    ''' list of fees then does not show the parent collection as a column or a browsable property.
    ''' </summary>
    <Bindable(False)> _
    <ListBindable(False)> _
    <Browsable(False)> _
    <System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseFees() As cCaseFees
        Get
            ' ParentCollection comes from the base class. This getter only exposes it under the
            ' cCaseFees type, and because the property is Overridable, a derived class can return
            ' something else.
            Return ParentCollection
        End Get
    End Property

#End Region


#Region "Fields and Properties"

    ''' <summary>
    ''' The key stays 0 until it is assigned. The child properties treat 0 as not yet saved and skip
    ''' their queries.
    ''' </summary>
    Protected _CaseFeeID As Int32 = 0
    ''' <summary>
    ''' ID is the base class's general key property. The four child loaders test Me.ID &gt; 0 before
    ''' querying but bind their parameter through CaseFeeID. An override of ID in a derived class
    ''' would change when they query, but not which key they query with.
    ''' </summary>
    Public Overrides Property ID() As Int32
        Get
            ' The ID property reads the same field as CaseFeeID.
            Return _CaseFeeID
        End Get
        Set(ByVal Value As Int32)
            ' This writes the key directly. Unlike the CaseFeeID setter, it records no change,
            ' raises no CaseFeeIDChanged event and leaves the child caches in place.
            _CaseFeeID = Value
        End Set
    End Property

    ''' <summary>
    ''' Each of these events fires only after its field has actually changed, and only while
    ''' _bSuppressDirty is False. The ID property raises none of them.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CaseFeeID"" property changes.")> Public Event CaseFeeIDChanged As EventHandler 'Primary Key
    ''' <summary>
    ''' Each event passes this record as sender and EventArgs.Empty as its arguments. A handler
    ''' knows which field changed only from the event it subscribed to, and must read the property
    ''' to get the new value. The old value is not carried in the event at all.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CaseID"" property changes.")> Public Event CaseIDChanged As EventHandler 'Foreign Key
    <Category("Field Change Events"), Description("Event fired when the value in the ""CaseChargeID"" property changes.")> Public Event CaseChargeIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""SentenceID"" property changes.")> Public Event SentenceIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""FeeID"" property changes.")> Public Event FeeIDChanged As EventHandler 'Possible Foreign Key
    <Category("Field Change Events"), Description("Event fired when the value in the ""TotalFee"" property changes.")> Public Event TotalFeeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""BaseFineAmount"" property changes.")> Public Event BaseFineAmountChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""FineReduced"" property changes.")> Public Event FineReducedChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""AmountPaid"" property changes.")> Public Event AmountPaidChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""AmountOutstanding"" property changes.")> Public Event AmountOutstandingChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""Assessed"" property changes.")> Public Event AssessedChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""EffectiveDate"" property changes.")> Public Event EffectiveDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DueDate"" property changes.")> Public Event DueDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""LienDate"" property changes.")> Public Event LienDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""LienPercentage"" property changes.")> Public Event LienPercentageChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""LienAmount"" property changes.")> Public Event LienAmountChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""RestitutionID"" property changes.")> Public Event RestitutionIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""RestitutionDetailID"" property changes.")> Public Event RestitutionDetailIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""RestitutionPaymentPriority"" property changes.")> Public Event RestitutionPaymentPriorityChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""RestitutionTotalFee"" property changes.")> Public Event RestitutionTotalFeeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""RestitutionAmountPaid"" property changes.")> Public Event RestitutionAmountPaidChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""RestitutionAmountOutstanding"" property changes.")> Public Event RestitutionAmountOutstandingChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""WaivedReason"" property changes.")> Public Event WaivedReasonChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""WaivedAmount"" property changes.")> Public Event WaivedAmountChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""WaivedAmount_Article5"" property changes.")> Public Event WaivedAmount_Article5Changed As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""PaymentPlanID"" property changes.")> Public Event PaymentPlanIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""InterestType"" property changes.")> Public Event InterestTypeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""InterestRate"" property changes.")> Public Event InterestRateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""InterestAccrued"" property changes.")> Public Event InterestAccruedChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""InterestPaid"" property changes.")> Public Event InterestPaidChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""InterestAccruedDate"" property changes.")> Public Event InterestAccruedDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ParentCaseFeeID"" property changes.")> Public Event ParentCaseFeeIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> Public Event CreateByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> Public Event CreateDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> Public Event ModifyByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> Public Event ModifyDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ConditionOfProbation"" property changes.")> Public Event ConditionOfProbationChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DisplayPayeePartyID"" property changes.")> Public Event DisplayPayeePartyIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CheckPayeePartyID"" property changes.")> Public Event CheckPayeePartyIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""SourceTableName"" property changes.")> Public Event SourceTableNameChanged As EventHandler
    ''' <summary>
    ''' The events are listed in the same order as the fields and the properties below. A new column
    ''' needs an entry in each of these three places: an event here, a backing field, and a property
    ''' whose setter raises that event.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""SourceTableID"" property changes.")> Public Event SourceTableIDChanged As EventHandler


    ''' <summary>
    ''' Every Int32 key or reference field starts at 0. For CaseID, CaseChargeID, SentenceID and
    ''' FeeID, that matches the ((0)) default declared in their column attributes, so a fresh record
    ''' holds the same values as a row inserted with those defaults.
    ''' </summary>
    Protected _CaseID As Int32 = 0
    Protected _CaseChargeID As Int32 = 0
    Protected _SentenceID As Int32 = 0
    Protected _FeeID As Int32 = 0
    ''' <summary>
    ''' Money amounts are held as Decimal rather than Double. Sums such as 0.10 + 0.20 come out as
    ''' exactly 0.30, and the setters' &lt;&gt; checks compare exact values instead of binary
    ''' approximations.
    ''' </summary>
    Protected _TotalFee As Decimal = 0
    Protected _BaseFineAmount As Decimal = 0
    ''' <summary>
    ''' Boolean flags start False. For FineReduced and Assessed, this matches the ((0)) bit default
    ''' declared on their columns.
    ''' </summary>
    Protected _FineReduced As Boolean = False
    Protected _AmountPaid As Decimal = 0
    Protected _AmountOutstanding As Decimal = 0
    Protected _Assessed As Boolean = False
    ''' <summary>
    ''' Date = Nothing is DateTime.MinValue. An unset date holds MinValue, and the setters compare
    ''' against it, so assigning MinValue to a fresh record counts as no change.
    ''' </summary>
    Protected _EffectiveDate As Date = Nothing
    ''' <summary>
    ''' DueDate, LienDate, InterestAccruedDate, CreateDate and ModifyDate follow the same MinValue
    ''' convention as the effective date. A caller cannot tell "never set" from "set to MinValue" by
    ''' reading these properties.
    ''' </summary>
    Protected _DueDate As Date = Nothing
    Protected _LienDate As Date = Nothing
    ''' <summary>
    ''' LienPercentage and InterestRate map to decimal columns rather than money, but both are
    ''' Decimal here. No scale, sign or range is checked before a value is stored; for example, 250
    ''' or -3 is accepted as given.
    ''' </summary>
    Protected _LienPercentage As Decimal = 0
    Protected _LienAmount As Decimal = 0
    Protected _RestitutionID As Int32 = 0
    Protected _RestitutionDetailID As Int32 = 0
    ''' <summary>
    ''' This priority is a plain number on each fee. Nothing in this class compares it with other
    ''' fees, so two fees can hold the same priority as far as this code is concerned.
    ''' </summary>
    Protected _RestitutionPaymentPriority As Int32 = 0
    Protected _RestitutionTotalFee As Decimal = 0
    Protected _RestitutionAmountPaid As Decimal = 0
    Protected _RestitutionAmountOutstanding As Decimal = 0
    ''' <summary>
    ''' Strings start as String.Empty rather than Nothing, so a fresh record reads back "" and the
    ''' setter comparisons never see a null stored value.
    ''' </summary>
    Protected _WaivedReason As String = String.Empty
    Protected _WaivedAmount As Decimal = 0
    Protected _WaivedAmount_Article5 As Decimal = 0
    Protected _PaymentPlanID As Int32 = 0
    ''' <summary>
    ''' The field is Int16 to match the smallint column. Values are not range-checked here.
    ''' </summary>
    Protected _InterestType As Int16 = 0
    Protected _InterestRate As Decimal = 0
    Protected _InterestAccrued As Decimal = 0
    Protected _InterestPaid As Decimal = 0
    Protected _InterestAccruedDate As Date = Nothing
    ''' <summary>
    ''' ParentCaseFeeID is only a stored Int32 pointing at another fee's key. Unlike the four child
    ''' collections keyed on this fee's own CaseFeeID, it has no cached object or loader here.
    ''' </summary>
    Protected _ParentCaseFeeID As Int32 = 0
    Protected _CreateByUserID As Int32 = 0
    ''' <summary>
    ''' CreateDate starts at MinValue even though its column declares a getdate() default. Until
    ''' something assigns it, a new record holds MinValue rather than the current time, and
    ''' assigning MinValue counts as no change.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As Date = Nothing
    Protected _ConditionOfProbation As Boolean = False
    Protected _DisplayPayeePartyID As Int32 = 0
    Protected _CheckPayeePartyID As Int32 = 0
    Protected _SourceTableName As String = String.Empty
    Protected _SourceTableID As Int32 = 0

    ''' <summary>
    ''' This is the only column marked PrimaryKey:=True. It is also the only one whose first
    ''' DBColumn argument is False rather than True.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, _
                Description:="Primary key/identity field for tblCaseFee.", MaxLength:=4, _
                DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseFeeID")> _
    <Category("Database Fields"), _
    Description("Primary key/identity field for tblCaseFee.")> _
    Public Overridable Property CaseFeeID() As Int32
        Get
            ' This getter and ID both return _CaseFeeID, so the two never disagree. That holds
            ' even after ID's setter has changed the key without recording the change.
            Return _CaseFeeID
        End Get
        Set(ByVal Value As Int32)
            ' Assigning the current value does nothing: no change is recorded, no cache is cleared
            ' and no event fires.
            If _CaseFeeID <> Value Then
                ' All four child caches are reset when the key changes, so they reload under the
                ' new key.
                _FKT_CaseFeeDisbursements = Nothing
                ' The caches are cleared before ValueChanged runs and before the event is raised.
                ' A handler that reads a child collection during CaseFeeIDChanged therefore starts
                ' a fresh load under the new key rather than seeing the old rows.
                _FKT_CaseFeeInterests = Nothing
                _FKT_CaseFeeWaives = Nothing
                _FKT_TransactionDetails = Nothing
                ' ValueChanged is called before the assignment so it still sees the old value next
                ' to the new one.
                ValueChanged("CaseFeeID", _CaseFeeID, Value)
                _CaseFeeID = Value
                ' The event is raised only after the field holds the new value, so handlers read
                ' the updated property. _bSuppressDirty silences only the event; ValueChanged
                ' above has already run.
                If Not _bSuppressDirty Then RaiseEvent CaseFeeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' CaseID, CaseChargeID, SentenceID and FeeID are the only columns flagged Unsigned:=True. The
    ''' setter still accepts any Int32: a negative value passes the inequality test, is recorded,
    ''' stored and reported like any other change.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
                Description:="CaseID from tblCase to link fees to cases.", MaxLength:=4, _
                DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseID", Unsigned:=True)> _
    <Category("Database Fields"), _
    Description("CaseID from tblCase to link fees to cases.")> _
    Public Overridable Property CaseID() As Int32
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Int32)
            ' Setters from here on follow the CaseFeeID pattern: an unchanged value is ignored,
            ' the old value is recorded before the assignment, and the event is raised after it
            ' unless suppressed. Only CaseFeeID also resets the child caches.
            If _CaseID <> Value Then
                ' Worked example: with the field at 10, assigning 10 skips this block entirely.
                ' Assigning 12 calls ValueChanged with 10 and 12, then stores 12, then raises
                ' CaseIDChanged unless _bSuppressDirty is set.
                ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
                Description:="Link to the Case Charge (tblCaseCharge) that requires this fee (If applicable)", MaxLength:=4, _
                DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeID", Unsigned:=True)> _
    <Category("Database Fields"), _
    Description("Link to the Case Charge (tblCaseCharge) that requires this fee (If applicable)")> _
    Public Overridable Property CaseChargeID() As Int32
        Get
            Return _CaseChargeID
        End Get
        Set(ByVal Value As Int32)
            If _CaseChargeID <> Value Then
                ValueChanged("CaseChargeID", _CaseChargeID, Value)
                _CaseChargeID = Value
                If Not _bSuppressDirty Then RaiseEvent CaseChargeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
                Description:="SentenceID from tblSentence to link the fee to the sentence (to be used by fines only).", MaxLength:=4, _
                DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="SentenceID", Unsigned:=True)> _
    <Category("Database Fields"), _
    Description("SentenceID from tblSentence to link the fee to the sentence (to be used by fines only).")> _
    Public Overridable Property SentenceID() As Int32
        Get
            Return _SentenceID
        End Get
        Set(ByVal Value As Int32)
            If _SentenceID <> Value Then
                ValueChanged("SentenceID", _SentenceID, Value)
                _SentenceID = Value
                If Not _bSuppressDirty Then RaiseEvent SentenceIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
                Description:="FeeID from tblFee to indicate what type of fee this is.", MaxLength:=4, _
                DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FeeID", Unsigned:=True)> _
    <Category("Database Fields"), _
    Description("FeeID from tblFee to indicate what type of fee this is.")> _
    Public Overridable Property FeeID() As Int32
        Get
            Return _FeeID
        End Get
        Set(ByVal Value As Int32)
            If _FeeID <> Value Then
                ValueChanged("FeeID", _FeeID, Value)
                _FeeID = Value
                If Not _bSuppressDirty Then RaiseEvent FeeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' No rounding is applied in this property. A value such as 10.12345 is kept in the field
    ''' exactly as given, whatever scale the money column itself has.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, _
                Description:="Total fee amount for this fee.", MaxLength:=8, _
                DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="TotalFee")> _
    <Category("Database Fields"), _
    Description("Total fee amount for this fee.")> _
    Public Overridable Property TotalFee() As Decimal
        Get
            Return _TotalFee
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal comparison ignores trailing zeros. With 5.0 stored, assigning 5.00 compares
            ' equal, so nothing is recorded, no event fires, and the field keeps 5.0 with its
            ' original scale.
            If _TotalFee <> Value Then
                ValueChanged("TotalFee", _TotalFee, Value)
                _TotalFee = Value
                If Not _bSuppressDirty Then RaiseEvent TotalFeeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Currency, PrimaryKey:=False, _
                Description:="Base fine amount for this fee.", MaxLength:=8, _
                DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="BaseFineAmount")> _
    <Category("Database Fields"), _
    Description("Base fine amount for this fee.")> _
    Public Overridable Property BaseFineAmount() As Decimal
        Get
            Return _BaseFineAmount
        End Get
        Set(ByVal Value As Decimal)
            If _BaseFineAmount <> Value Then
                ValueChanged("BaseFineAmount", _BaseFineAmount, Value)
                _BaseFineAmount = Value
                If Not _bSuppressDirty Then RaiseEvent BaseFineAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
                Description:="Indicates if the fine was reduced by electing traffic school.", MaxLength:=1, _
                DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="FineReduced")> _
    <Category("Database Fields"), _
    Description("Indicates if the fine was reduced by electing traffic school.")> _
    Public Overridable Property FineReduced() As Boolean
        Get
            Return _FineReduced
        End Get
        Set(ByVal Value As Boolean)
            ' Only a real flip, False to True or True to False, records a change and raises
            ' FineReducedChanged. Reassigning the current flag is ignored.
            If _FineReduced <> Value Then
                ValueChanged("FineReduced", _FineReduced, Value)
                _FineReduced = Value
                If Not _bSuppressDirty Then RaiseEvent FineReducedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Currency, PrimaryKey:=False, _
                Description:="Amount paid to date on this fee.", MaxLength:=8, _
                DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="AmountPaid")> _
    <Category("Database Fields"), _
    Description("Amount paid to date on this fee.")> _
    Public Overridable Property AmountPaid() As Decimal
        Get
            Return _AmountPaid
        End Get
        Set(ByVal Value As Decimal)
            ' Worked example: with TotalFee 100, AmountOutstanding 100 and AmountPaid 0, setting
            ' AmountPaid to 40 raises only AmountPaidChanged and leaves AmountOutstanding at 100.
            ' No setter here derives one amount from the others, so whoever posts a payment sets
            ' each figure itself.
            If _AmountPaid <> Value Then
                ValueChanged("AmountPaid", _AmountPaid, Value)
                _AmountPaid = Value
                If Not _bSuppressDirty Then RaiseEvent AmountPaidChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Currency, PrimaryKey:=False, _
                Description:="Amount still outstanding on this fee.", MaxLength:=8, _
                DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="AmountOutstanding")> _
    <Category("Database Fields"), _
    Description("Amount still outstanding on this fee.")> _
    Public Overridable Property AmountOutstanding() As Decimal
        Get
            Return _AmountOutstanding
        End Get
        Set(ByVal Value As Decimal)
            If _AmountOutstanding <> Value Then
                ValueChanged("AmountOutstanding", _AmountOutstanding, Value)
                _AmountOutstanding = Value
                If Not _bSuppressDirty Then RaiseEvent AmountOutstandingChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The description gives the business meaning of True and False. This property stores the flag
    ''' only; nothing in this class checks it before other fields such as AmountPaid are changed.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
                Description:="Indicates if the case fee is assessed or pending.  Fees that are assessed (True) must be paid and can be receipted.  Fees that are pending (False) are not owed on the case and can not be receipted.  Pending fees are there for informational purposes only to show what fees are calculated based on the court type, statute, etc.", MaxLength:=1, _
                DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Assessed")> _
    <Category("Database Fields"), _
    Description("Indicates if the case fee is assessed or pending.  Fees that are assessed (True) must be paid and can be receipted.  Fees that are pending (False) are not owed on the case and can not be receipted.  Pending fees are there for informational purposes only to show what fees are calculated based on the court type, statute, etc.")> _
    Public Overridable Property Assessed() As Boolean
        Get
            Return _Assessed
        End Get
        Set(ByVal Value As Boolean)
            If _Assessed <> Value Then
                ValueChanged("Assessed", _Assessed, Value)
                _Assessed = Value
                If Not _bSuppressDirty Then RaiseEvent AssessedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
                Description:="Date that the Fee becomes effective, ie the start time when this fee becomes active", MaxLength:=8, _
                DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="EffectiveDate")> _
    <Category("Database Fields"), _
    Description("Date that the Fee becomes effective, ie the start time when this fee becomes active")> _
    Public Overridable Property EffectiveDate() As Date
        Get
            Return _EffectiveDate
        End Get
        Set(ByVal Value As Date)
            ' DateTime equality compares ticks only. Assigning the same clock time with a
            ' different Kind, for example Utc instead of Local, counts as no change, and the
            ' stored Kind is kept.
            If _EffectiveDate <> Value Then
                ValueChanged("EffectiveDate", _EffectiveDate, Value)
                _EffectiveDate = Value
                If Not _bSuppressDirty Then RaiseEvent EffectiveDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
                Description:="When the fee is due, ie it is considered a late fee after this date.", MaxLength:=8, _
                DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DueDate")> _
    <Category("Database Fields"), _
    Description("When the fee is due, ie it is considered a late fee after this date.")> _
    Public Overridable Property DueDate() As Date
        Get
            Return _DueDate
        End Get
        Set(ByVal Value As Date)
            If _DueDate <> Value Then
                ValueChanged("DueDate", _DueDate, Value)
                _DueDate = Value
                If Not _bSuppressDirty Then RaiseEvent DueDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
                Description:="The date a lien was applied", MaxLength:=8, _
                DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="LienDate")> _
    <Category("Database Fields"), _
    Description("The date a lien was applied")> _
    Public Overridable Property LienDate() As Date
        Get
            Return _LienDate
        End Get
        Set(ByVal Value As Date)
            If _LienDate <> Value Then
                ValueChanged("LienDate", _LienDate, Value)
                _LienDate = Value
                If Not _bSuppressDirty Then RaiseEvent LienDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, _
                Description:="The percentage amount of the lien interest.", MaxLength:=9, _
                DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="LienPercentage")> _
    <Category("Database Fields"), _
    Description("The percentage amount of the lien interest.")> _
    Public Overridable Property LienPercentage() As Decimal
        Get
            Return _LienPercentage
        End Get
        Set(ByVal Value As Decimal)
            ' With 1.5 stored, assigning 1.50 compares equal and nothing happens. Assigning 1.51
            ' records a change from 1.5 to 1.51 and raises LienPercentageChanged.
            If _LienPercentage <> Value Then
                ValueChanged("LienPercentage", _LienPercentage, Value)
                _LienPercentage = Value
                If Not _bSuppressDirty Then RaiseEvent LienPercentageChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Currency, PrimaryKey:=False, _
                Description:="The amount of lien that has been applied to this case fee.", MaxLength:=8, _
                DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="LienAmount")> _
    <Category("Database Fields"), _
    Description("The amount of lien that has been applied to this case fee.")> _
    Public Overridable Property LienAmount() As Decimal
        Get
            Return _LienAmount
        End Get
        Set(ByVal Value As Decimal)
            If _LienAmount <> Value Then
                ValueChanged("LienAmount", _LienAmount, Value)
                _LienAmount = Value
                If Not _bSuppressDirty Then RaiseEvent LienAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' RestitutionID and RestitutionDetailID are set independently. Neither setter checks that the
    ''' detail belongs to the restitution, or that one is nonzero when the other is.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
                Description:="Link to tblRestitution if this fee is associated with a Restitution.", MaxLength:=4, _
                DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="RestitutionID")> _
    <Category("Database Fields"), _
    Description("Link to tblRestitution if this fee is associated with a Restitution.")> _
    Public Overridable Property RestitutionID() As Int32
        Get
            Return _RestitutionID
        End Get
        Set(ByVal Value As Int32)
            If _RestitutionID <> Value Then
                ValueChanged("RestitutionID", _RestitutionID, Value)
                _RestitutionID = Value
                If Not _bSuppressDirty Then RaiseEvent RestitutionIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
                Description:="Link to tblRestitutionDetail.  If this fee is associated with a restitution then it must point to a particular detail of the restitution.", MaxLength:=4, _
                DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="RestitutionDetailID")> _
    <Category("Database Fields"), _
    Description("Link to tblRestitutionDetail.  If this fee is associated with a restitution then it must point to a particular detail of the restitution.")> _
    Public Overridable Property RestitutionDetailID() As Int32
        Get
            Return _RestitutionDetailID
        End Get
        Set(ByVal Value As Int32)
            If _RestitutionDetailID <> Value Then
                ValueChanged("RestitutionDetailID", _RestitutionDetailID, Value)
                _RestitutionDetailID = Value
                If Not _bSuppressDirty Then RaiseEvent RestitutionDetailIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column declares an empty default, while the two restitution keys above declare ((0)).
    ''' The field starts at 0 in both cases, so the difference shows only in the attribute metadata.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
                Description:="Indicates payment priority per victim.  Payment priority will default to the order the restitution details are added to a charge but can be re-ordered.", MaxLength:=4, _
                DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RestitutionPaymentPriority")> _
    <Category("Database Fields"), _
    Description("Indicates payment priority per victim.  Payment priority will default to the order the restitution details are added to a charge but can be re-ordered.")> _
    Public Overridable Property RestitutionPaymentPriority() As Int32
        Get
            Return _RestitutionPaymentPriority
        End Get
        Set(ByVal Value As Int32)
            If _RestitutionPaymentPriority <> Value Then
                ValueChanged("RestitutionPaymentPriority", _RestitutionPaymentPriority, Value)
                _RestitutionPaymentPriority = Value
                If Not _bSuppressDirty Then RaiseEvent RestitutionPaymentPriorityChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Currency, PrimaryKey:=False, _
                Description:="The portion of the total fee that is owed.", MaxLength:=8, _
                DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="RestitutionTotalFee")> _
    <Category("Database Fields"), _
    Description("The portion of the total fee that is owed.")> _
    Public Overridable Property RestitutionTotalFee() As Decimal
        Get
            Return _RestitutionTotalFee
        End Get
        Set(ByVal Value As Decimal)
            If _RestitutionTotalFee <> Value Then
                ValueChanged("RestitutionTotalFee", _RestitutionTotalFee, Value)
                _RestitutionTotalFee = Value
                If Not _bSuppressDirty Then RaiseEvent RestitutionTotalFeeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Currency, PrimaryKey:=False, _
                Description:="The amount of the RestitutionTotalFee that has been paid.", MaxLength:=8, _
                DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="RestitutionAmountPaid")> _
    <Category("Database Fields"), _
    Description("The amount of the RestitutionTotalFee that has been paid.")> _
    Public Overridable Property RestitutionAmountPaid() As Decimal
        Get
            Return _RestitutionAmountPaid
        End Get
        Set(ByVal Value As Decimal)
            If _RestitutionAmountPaid <> Value Then
                ValueChanged("RestitutionAmountPaid", _RestitutionAmountPaid, Value)
                _RestitutionAmountPaid = Value
                If Not _bSuppressDirty Then RaiseEvent RestitutionAmountPaidChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Currency, PrimaryKey:=False, _
                Description:="The amount of the RestitutionTotalFee that is outstanding.", MaxLength:=8, _
                DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="RestitutionAmountOutstanding")> _
    <Category("Database Fields"), _
    Description("The amount of the RestitutionTotalFee that is outstanding.")> _
    Public Overridable Property RestitutionAmountOutstanding() As Decimal
        Get
            Return _RestitutionAmountOutstanding
        End Get
        Set(ByVal Value As Decimal)
            If _RestitutionAmountOutstanding <> Value Then
                ValueChanged("RestitutionAmountOutstanding", _RestitutionAmountOutstanding, Value)
                _RestitutionAmountOutstanding = Value
                If Not _bSuppressDirty Then RaiseEvent RestitutionAmountOutstandingChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter's hard-coded limit of 50 repeats this MaxLength. If either value changes, the
    ''' other has to change with it for the check and the metadata to agree.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                Description:="Reason fee was waived.", MaxLength:=50, _
                DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="WaivedReason")> _
    <Category("Database Fields"), _
    Description("Reason fee was waived.")> _
    Public Overridable Property WaivedReason() As String
        Get
            ' This never returns Nothing. The initializer is String.Empty, and the setter turns
            ' Nothing into String.Empty before it compares or stores anything.
            Return _WaivedReason
        End Get
        Set(ByVal Value As String)
            ' Nothing is stored as an empty string.
            If Value Is Nothing Then Value = String.Empty
            ' The length check and its MaxLengthExceededException come before ValueChanged and the
            ' assignment. A rejected 60-character value leaves the stored reason, the change
            ' record and the event untouched.
            If _WaivedReason <> Value Then
                ' The length check runs on the untrimmed value, so 51 characters are rejected even
                ' if trailing spaces would trim them to 50 or less.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' ValueChanged receives the untrimmed value, but the field stores the trimmed one.
                ' For example, setting "abc " over a stored "abc" passes the inequality test,
                ' records a change to "abc " and still stores "abc".
                ValueChanged("WaivedReason", _WaivedReason, Value)
                _WaivedReason = Value.Trim
                ' The event follows the raw-value comparison, not the stored result. Assigning "
                ' abc" over a stored "abc" raises WaivedReasonChanged even though trimming leaves
                ' the stored text exactly as it was.
                If Not _bSuppressDirty Then RaiseEvent WaivedReasonChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Currency, PrimaryKey:=False, _
                Description:="Amount of fee waived.", MaxLength:=8, _
                DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="WaivedAmount")> _
    <Category("Database Fields"), _
    Description("Amount of fee waived.")> _
    Public Overridable Property WaivedAmount() As Decimal
        Get
            Return _WaivedAmount
        End Get
        Set(ByVal Value As Decimal)
            If _WaivedAmount <> Value Then
                ValueChanged("WaivedAmount", _WaivedAmount, Value)
                _WaivedAmount = Value
                If Not _bSuppressDirty Then RaiseEvent WaivedAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' WaivedAmount_Article5 is a separate figure from WaivedAmount. Neither setter reads or
    ''' updates the other, so the two can differ freely.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, _
                Description:="Amount of fee waived for the purpose of Article 5 reporting.", MaxLength:=8, _
                DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="WaivedAmount_Article5")> _
    <Category("Database Fields"), _
    Description("Amount of fee waived for the purpose of Article 5 reporting.")> _
    Public Overridable Property WaivedAmount_Article5() As Decimal
        Get
            Return _WaivedAmount_Article5
        End Get
        Set(ByVal Value As Decimal)
            If _WaivedAmount_Article5 <> Value Then
                ValueChanged("WaivedAmount_Article5", _WaivedAmount_Article5, Value)
                _WaivedAmount_Article5 = Value
                If Not _bSuppressDirty Then RaiseEvent WaivedAmount_Article5Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
                Description:="The PaymentPlanID of the payment plan to which this casefee is a part.", MaxLength:=4, _
                DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentPlanID")> _
    <Category("Database Fields"), _
    Description("The PaymentPlanID of the payment plan to which this casefee is a part.")> _
    Public Overridable Property PaymentPlanID() As Int32
        Get
            Return _PaymentPlanID
        End Get
        Set(ByVal Value As Int32)
            If _PaymentPlanID <> Value Then
                ValueChanged("PaymentPlanID", _PaymentPlanID, Value)
                _PaymentPlanID = Value
                If Not _bSuppressDirty Then RaiseEvent PaymentPlanIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The description lists 0, 1 and 2, but the property is a raw Int16 with no enumeration behind
    ''' it. Any value from -32768 to 32767 is stored and reported as given.
    ''' </summary>
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, _
                Description:="Type of Interest enumeration 0 = None;1 = Simple; 2 = Compound", MaxLength:=2, _
                DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="InterestType")> _
    <Category("Database Fields"), _
    Description("Type of Interest enumeration 0 = None;1 = Simple; 2 = Compound")> _
    Public Overridable Property InterestType() As Int16
        Get
            Return _InterestType
        End Get
        Set(ByVal Value As Int16)
            If _InterestType <> Value Then
                ValueChanged("InterestType", _InterestType, Value)
                _InterestType = Value
                If Not _bSuppressDirty Then RaiseEvent InterestTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, _
                Description:="The interest rate to charge on this casefee if payed past the due date.", MaxLength:=9, _
                DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="InterestRate")> _
    <Category("Database Fields"), _
    Description("The interest rate to charge on this casefee if payed past the due date.")> _
    Public Overridable Property InterestRate() As Decimal
        Get
            Return _InterestRate
        End Get
        Set(ByVal Value As Decimal)
            If _InterestRate <> Value Then
                ValueChanged("InterestRate", _InterestRate, Value)
                _InterestRate = Value
                If Not _bSuppressDirty Then RaiseEvent InterestRateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' InterestAccrued, InterestPaid and InterestAccruedDate are separate columns. Nothing in this
    ''' class accrues interest or advances the date, so code that computes interest sets each of the
    ''' three itself.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, _
                Description:="The amount of interest accrued by the interest accrued date.", MaxLength:=8, _
                DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="InterestAccrued")> _
    <Category("Database Fields"), _
    Description("The amount of interest accrued by the interest accrued date.")> _
    Public Overridable Property InterestAccrued() As Decimal
        Get
            Return _InterestAccrued
        End Get
        Set(ByVal Value As Decimal)
            If _InterestAccrued <> Value Then
                ValueChanged("InterestAccrued", _InterestAccrued, Value)
                _InterestAccrued = Value
                If Not _bSuppressDirty Then RaiseEvent InterestAccruedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Currency, PrimaryKey:=False, _
                Description:="The amount of interest paid.", MaxLength:=8, _
                DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="InterestPaid")> _
    <Category("Database Fields"), _
    Description("The amount of interest paid.")> _
    Public Overridable Property InterestPaid() As Decimal
        Get
            Return _InterestPaid
        End Get
        Set(ByVal Value As Decimal)
            If _InterestPaid <> Value Then
                ValueChanged("InterestPaid", _InterestPaid, Value)
                _InterestPaid = Value
                If Not _bSuppressDirty Then RaiseEvent InterestPaidChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
                Description:="The last date that interest was calculated and added to the interest accrued for this fee.", MaxLength:=8, _
                DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="InterestAccruedDate")> _
    <Category("Database Fields"), _
    Description("The last date that interest was calculated and added to the interest accrued for this fee.")> _
    Public Overridable Property InterestAccruedDate() As Date
        Get
            Return _InterestAccruedDate
        End Get
        Set(ByVal Value As Date)
            If _InterestAccruedDate <> Value Then
                ValueChanged("InterestAccruedDate", _InterestAccruedDate, Value)
                _InterestAccruedDate = Value
                If Not _bSuppressDirty Then RaiseEvent InterestAccruedDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
                Description:="The created tblCaseFee entry as specified by the tblRelatedFee ChildFeeID relationship.", MaxLength:=4, _
                DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ParentCaseFeeID")> _
    <Category("Database Fields"), _
    Description("The created tblCaseFee entry as specified by the tblRelatedFee ChildFeeID relationship.")> _
    Public Overridable Property ParentCaseFeeID() As Int32
        Get
            Return _ParentCaseFeeID
        End Get
        Set(ByVal Value As Int32)
            If _ParentCaseFeeID <> Value Then
                ValueChanged("ParentCaseFeeID", _ParentCaseFeeID, Value)
                _ParentCaseFeeID = Value
                If Not _bSuppressDirty Then RaiseEvent ParentCaseFeeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' CreateByUserID, CreateDate, ModifyByUserID and ModifyDate are plain setters. This class does
    ''' not stamp them automatically; they change only when something assigns them.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
                Description:="Party ID that created this record.", MaxLength:=4, _
                DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Category("Database Fields"), _
    Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
                Description:="The date/time this record was created.", MaxLength:=8, _
                DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Category("Database Fields"), _
    Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
                Description:="Party ID that last modified this record.", MaxLength:=4, _
                DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Category("Database Fields"), _
    Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
                Description:="The last date/time this record was modified.", MaxLength:=8, _
                DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Category("Database Fields"), _
    Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' Reassigning the same instant is ignored. A stamp that happens to equal the stored
            ' ModifyDate records nothing and raises nothing.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This flag declares an empty default, while FineReduced and Assessed declare ((0)). The field
    ''' starts False either way.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
                Description:="Flag to indicate that the payment of this fee is a condition of probation.", MaxLength:=1, _
                DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ConditionOfProbation")> _
    <Category("Database Fields"), _
    Description("Flag to indicate that the payment of this fee is a condition of probation.")> _
    Public Overridable Property ConditionOfProbation() As Boolean
        Get
            Return _ConditionOfProbation
        End Get
        Set(ByVal Value As Boolean)
            If _ConditionOfProbation <> Value Then
                ValueChanged("ConditionOfProbation", _ConditionOfProbation, Value)
                _ConditionOfProbation = Value
                If Not _bSuppressDirty Then RaiseEvent ConditionOfProbationChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
                Description:="The ID for the Display Payee Party associated to this PaymentPlan", MaxLength:=4, _
                DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DisplayPayeePartyID")> _
    <Category("Database Fields"), _
    Description("The ID for the Display Payee Party associated to this PaymentPlan")> _
    Public Overridable Property DisplayPayeePartyID() As Int32
        Get
            Return _DisplayPayeePartyID
        End Get
        Set(ByVal Value As Int32)
            If _DisplayPayeePartyID <> Value Then
                ValueChanged("DisplayPayeePartyID", _DisplayPayeePartyID, Value)
                _DisplayPayeePartyID = Value
                If Not _bSuppressDirty Then RaiseEvent DisplayPayeePartyIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The display payee and the check payee are independent. Setting one never copies its value
    ''' into the other.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
                Description:="The ID for the Check Payee Party associated to this PaymentPlan", MaxLength:=4, _
                DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckPayeePartyID")> _
    <Category("Database Fields"), _
    Description("The ID for the Check Payee Party associated to this PaymentPlan")> _
    Public Overridable Property CheckPayeePartyID() As Int32
        Get
            Return _CheckPayeePartyID
        End Get
        Set(ByVal Value As Int32)
            If _CheckPayeePartyID <> Value Then
                ValueChanged("CheckPayeePartyID", _CheckPayeePartyID, Value)
                _CheckPayeePartyID = Value
                If Not _bSuppressDirty Then RaiseEvent CheckPayeePartyIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                Description:="If this is an auto-fee record, then the SourceTableName will refer to the underlying table that this fee was based on.", MaxLength:=50, _
                DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SourceTableName")> _
    <Category("Database Fields"), _
    Description("If this is an auto-fee record, then the SourceTableName will refer to the underlying table that this fee was based on.")> _
    Public Overridable Property SourceTableName() As String
        Get
            ' Like WaivedReason, this never returns Nothing. The initializer and the setter both
            ' substitute String.Empty.
            Return _SourceTableName
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            ' Worked example: with "ABC" stored, assigning "ABC  " differs and passes the
            ' 5-character length check. It is recorded as "ABC  " and stored as "ABC", and the
            ' event below still fires.
            If _SourceTableName <> Value Then
                ' Same rules as WaivedReason. The 50-character limit applies before trimming,
                ' Nothing is stored as an empty string, and the value stored is trimmed.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("SourceTableName", _SourceTableName, Value)
                ' The trimmed text is stored while ValueChanged saw the raw text, so the recorded
                ' new value can differ from the field by whitespace.
                _SourceTableName = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent SourceTableNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
                Description:="If this is an auto-fee record, then the SourceTableID will refer to the underlying primary key value in the table that this fee was based on.", MaxLength:=4, _
                DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SourceTableID")> _
    <Category("Database Fields"), _
    Description("If this is an auto-fee record, then the SourceTableID will refer to the underlying primary key value in the table that this fee was based on.")> _
    Public Overridable Property SourceTableID() As Int32
        Get
            Return _SourceTableID
        End Get
        Set(ByVal Value As Int32)
            ' SourceTableID is stored without any check against SourceTableName. Either can be set
            ' alone, so a record can name a table with ID 0, or hold an ID with an empty table
            ' name.
            If _SourceTableID <> Value Then
                ValueChanged("SourceTableID", _SourceTableID, Value)
                _SourceTableID = Value
                If Not _bSuppressDirty Then RaiseEvent SourceTableIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property



    ''' <summary>
    ''' This cache is filled on the first read of CaseFeeDisbursements. It is cleared by the
    ''' CaseFeeID setter and by Dispose.
    ''' </summary>
    Protected _FKT_CaseFeeDisbursements As cCaseFeeDisbursements = Nothing
    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCaseFee (Links fees to cases and stores other case fee calculation information.) based on values of CaseFeeID 
    ''' Cascade Save (Save other table when saving this table)
    ''' </summary>
    ''' <remarks>Auto-generated getter property</remarks>
    <ForeignKeyTable("tblCaseFeeDisbursement", "CaseFeeID", "tblCaseFee", "CaseFeeID", CascadeSave:=True)> _
    <System.ComponentModel.Category("ForeignKeyChildProperty")> _
    <Description("Returns a Collection of rows from dbo.tblCaseFee (Links fees to cases and stores other case fee calculation information.) based on values of CaseFeeID ")> _
    Public Overridable ReadOnly Property CaseFeeDisbursements() As cCaseFeeDisbursements
        Get
            ' The collection is built once and cached. Later reads return the same instance, even
            ' an empty one, until the key setter or Dispose drops it. Rows added to the table
            ' afterwards are not picked up.
            If _FKT_CaseFeeDisbursements Is Nothing Then
                ' The child gets _GlobalClass, not GlobalClass. When this record uses the shared
                ' global, the child is handed Nothing.
                _FKT_CaseFeeDisbursements = New cCaseFeeDisbursements(_DB_, _GlobalClass)

                'Don't query DB for an empty row.
                If Me.ID > 0 Then

                    ' The column list and table name come from the child collection itself, so the
                    ' query follows that class's mapped columns. WITH (NOLOCK) reads without
                    ' shared locks, so rows from uncommitted transactions can appear in the loaded
                    ' collection.
                    Dim strSQALWithPrimaryKeyParams As String = "SELECT " & _FKT_CaseFeeDisbursements.GetCSVListofDBFields & " FROM " & _FKT_CaseFeeDisbursements.GetTableName & " WITH (NOLOCK) WHERE CaseFeeID = @CaseFeeID"

                    ' GetCommand wraps the SQL text. The parameter is attached on the next step,
                    ' and the command then goes to the collection's Load.
                    Dim cmdFKT As System.Data.Common.DbCommand = _DB.GetCommand(strSQALWithPrimaryKeyParams)

                    ' The key goes in as a parameter rather than being concatenated into the SQL
                    ' text. It is read through CaseFeeID, which returns the same field that the ID
                    ' check above used.
                    cmdFKT.Parameters.Add(_DB.Param("@CaseFeeID", CaseFeeID))

                    ' The Try covers the Load call alone. If Load fails, the Catch below drops the
                    ' partly filled collection, so a later read never returns a half-loaded list.
                    Try
                        _FKT_CaseFeeDisbursements.Load(cmdFKT)
                    Catch
                        ' Resetting to Nothing means the next read of CaseFeeDisbursements starts
                        ' over with a new collection and a new query. It does not return an empty
                        ' or partial one.
                        _FKT_CaseFeeDisbursements = Nothing
                        ' A bare Throw rethrows the same exception with its original stack. The
                        ' caller sees the load error, and the Finally still disposes the command.
                        Throw
                    Finally
                        ' The command is needed only for the load.
                        cmdFKT.Dispose()
                    End Try

                End If

                ' Parent links are set after loading so both the loaded and the empty collection
                ' point back to this fee.
                _FKT_CaseFeeDisbursements.ParentItem = Me
                ' Two back-references are set, ParentItem and the typed ParentCaseFee, and both
                ' point to this record. This happens whether the collection was loaded or left
                ' empty because the ID was 0.
                _FKT_CaseFeeDisbursements.ParentCaseFee = Me
                ' InitChildClass runs last, after the rows are in place and both back-references
                ' are set. Whatever it does with the child therefore sees a finished collection.
                InitChildClass(_FKT_CaseFeeDisbursements)
            End If
            ' Every later read returns this same cached instance. Callers share one collection per
            ' fee, so an addition or removal made through one reference shows up for all of them.
            Return _FKT_CaseFeeDisbursements
        End Get
    End Property


    ''' <summary>
    ''' This cache is filled on the first read of CaseFeeInterests. It is cleared by the
    ''' CaseFeeID setter and by Dispose.
    ''' </summary>
    Protected _FKT_CaseFeeInterests As cCaseFeeInterests = Nothing
    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCaseFee (Links fees to cases and stores other case fee calculation information.) based on values of CaseFeeID 
    ''' Cascade Save (Save other table when saving this table)
    ''' </summary>
    ''' <remarks>Auto-generated getter property</remarks>
    <ForeignKeyTable("tblCaseFeeInterest", "CaseFeeID", "tblCaseFee", "CaseFeeID", CascadeSave:=True)> _
    <System.ComponentModel.Category("ForeignKeyChildProperty")> _
    <Description("Returns a Collection of rows from dbo.tblCaseFee (Links fees to cases and stores other case fee calculation information.) based on values of CaseFeeID ")> _
    Public Overridable ReadOnly Property CaseFeeInterests() As cCaseFeeInterests
        Get
            ' Each child property has its own cache field. Reading interests never loads
            ' disbursements, waivers or transaction details, and a failed load here leaves the
            ' other caches as they were.
            If _FKT_CaseFeeInterests Is Nothing Then
                ' Same lazy pattern as CaseFeeDisbursements. Like disbursements, this cache is
                ' reset when CaseFeeID changes.
                _FKT_CaseFeeInterests = New cCaseFeeInterests(_DB_, _GlobalClass)

                'Don't query DB for an empty row.
                If Me.ID > 0 Then

                    ' WITH (NOLOCK) means uncommitted interest rows can be read.
                    Dim strSQALWithPrimaryKeyParams As String = "SELECT " & _FKT_CaseFeeInterests.GetCSVListofDBFields & " FROM " & _FKT_CaseFeeInterests.GetTableName & " WITH (NOLOCK) WHERE CaseFeeID = @CaseFeeID"

                    ' The steps match the disbursement loader. Only the child class differs, and
                    ' with it the column list and the table name put into the SQL.
                    Dim cmdFKT As System.Data.Common.DbCommand = _DB.GetCommand(strSQALWithPrimaryKeyParams)

                    ' The parameter name @CaseFeeID must match the placeholder in the SQL text
                    ' above. Renaming one without the other leaves the query with an unbound
                    ' placeholder.
                    cmdFKT.Parameters.Add(_DB.Param("@CaseFeeID", CaseFeeID))

                    Try
                        ' If Load throws, the next two lines clear the cache and pass the
                        ' exception on. A later read of CaseFeeInterests retries the whole query.
                        _FKT_CaseFeeInterests.Load(cmdFKT)
                    Catch
                        _FKT_CaseFeeInterests = Nothing
                        Throw
                    Finally
                        ' The command is disposed after Load whether it succeeded or failed.
                        cmdFKT.Dispose()
                    End Try

                End If

                _FKT_CaseFeeInterests.ParentItem = Me
                _FKT_CaseFeeInterests.ParentCaseFee = Me
                ' The child is initialized only after both back-references point to this fee. This
                ' keeps the same order as the disbursement loader.
                InitChildClass(_FKT_CaseFeeInterests)
            End If
            ' This returns the cached collection. It stays the same object until CaseFeeID changes
            ' or Dispose clears it.
            Return _FKT_CaseFeeInterests
        End Get
    End Property


    ''' <summary>
    ''' This cache is filled on the first read of CaseFeeWaives. It is cleared by the
    ''' CaseFeeID setter and by Dispose.
    ''' </summary>
    Protected _FKT_CaseFeeWaives As cCaseFeeWaives = Nothing
    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCaseFee (Links fees to cases and stores other case fee calculation information.) based on values of CaseFeeID 
    ''' Cascade Save (Save other table when saving this table)
    ''' </summary>
    ''' <remarks>Auto-generated getter property</remarks>
    <ForeignKeyTable("tblCaseFeeWaive", "CaseFeeID", "tblCaseFee", "CaseFeeID", CascadeSave:=True)> _
    <System.ComponentModel.Category("ForeignKeyChildProperty")> _
    <Description("Returns a Collection of rows from dbo.tblCaseFee (Links fees to cases and stores other case fee calculation information.) based on values of CaseFeeID ")> _
    Public Overridable ReadOnly Property CaseFeeWaives() As cCaseFeeWaives
        Get
            ' Worked example: with CaseFeeID 0, the first read returns an empty cCaseFeeWaives and
            ' caches it. If the key then arrives as 42 through the ID setter, this still returns
            ' that empty list, because only the CaseFeeID setter clears the cache; assigning 42
            ' through CaseFeeID makes the next read query for key 42.
            If _FKT_CaseFeeWaives Is Nothing Then
                ' Same lazy pattern as CaseFeeDisbursements. This cache is also reset when
                ' CaseFeeID changes.
                _FKT_CaseFeeWaives = New cCaseFeeWaives(_DB_, _GlobalClass)

                'Don't query DB for an empty row.
                If Me.ID > 0 Then

                    ' WITH (NOLOCK) means uncommitted waiver rows can be read.
                    Dim strSQALWithPrimaryKeyParams As String = "SELECT " & _FKT_CaseFeeWaives.GetCSVListofDBFields & " FROM " & _FKT_CaseFeeWaives.GetTableName & " WITH (NOLOCK) WHERE CaseFeeID = @CaseFeeID"

                    ' The SQL built just above reads the table name and column list from the new
                    ' waiver collection. A change to that class's mapping changes this query with
                    ' it.
                    Dim cmdFKT As System.Data.Common.DbCommand = _DB.GetCommand(strSQALWithPrimaryKeyParams)

                    ' The key is bound as a typed parameter value. A key such as 42 is sent as the
                    ' number, not as text spliced into the SQL.
                    cmdFKT.Parameters.Add(_DB.Param("@CaseFeeID", CaseFeeID))

                    Try
                        _FKT_CaseFeeWaives.Load(cmdFKT)
                    Catch
                        ' Clearing the cache on failure means a retry creates a new cCaseFeeWaives
                        ' instead of reusing one whose Load threw part way through.
                        _FKT_CaseFeeWaives = Nothing
                        Throw
                    Finally
                        cmdFKT.Dispose()
                    End Try

                End If

                ' The back-references are set even when no query ran. An empty collection for an
                ' unsaved fee still knows its parent.
                _FKT_CaseFeeWaives.ParentItem = Me
                _FKT_CaseFeeWaives.ParentCaseFee = Me
                InitChildClass(_FKT_CaseFeeWaives)
            End If
            Return _FKT_CaseFeeWaives
        End Get
    End Property


    ''' <summary>
    ''' This cache is filled on the first read of TransactionDetails. It is cleared by the
    ''' CaseFeeID setter and by Dispose.
    ''' </summary>
    Protected _FKT_TransactionDetails As cTransactionDetails = Nothing
    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCaseFee (Links fees to cases and stores other case fee calculation information.) based on values of CaseFeeID 
    ''' Cascade Save (Save other table when saving this table)
    ''' </summary>
    ''' <remarks>Auto-generated getter property</remarks>
    <ForeignKeyTable("tblTransactionDetail", "CaseFeeID", "tblCaseFee", "CaseFeeID", CascadeSave:=True)> _
    <System.ComponentModel.Category("ForeignKeyChildProperty")> _
    <Description("Returns a Collection of rows from dbo.tblCaseFee (Links fees to cases and stores other case fee calculation information.) based on values of CaseFeeID ")> _
    Public Overridable ReadOnly Property TransactionDetails() As cTransactionDetails
        Get
            ' A negative key also skips the query. With ID -1, the ID > 0 test fails and an empty
            ' cTransactionDetails is built, linked and cached, just as for 0.
            If _FKT_TransactionDetails Is Nothing Then
                ' Same lazy pattern as CaseFeeDisbursements. This cache is also reset when
                ' CaseFeeID changes.
                _FKT_TransactionDetails = New cTransactionDetails(_DB_, _GlobalClass)

                'Don't query DB for an empty row.
                If Me.ID > 0 Then

                    ' WITH (NOLOCK) means uncommitted transaction lines can be read.
                    Dim strSQALWithPrimaryKeyParams As String = "SELECT " & _FKT_TransactionDetails.GetCSVListofDBFields & " FROM " & _FKT_TransactionDetails.GetTableName & " WITH (NOLOCK) WHERE CaseFeeID = @CaseFeeID"

                    Dim cmdFKT As System.Data.Common.DbCommand = _DB.GetCommand(strSQALWithPrimaryKeyParams)

                    cmdFKT.Parameters.Add(_DB.Param("@CaseFeeID", CaseFeeID))

                    Try
                        ' Load fills the transaction detail collection from the command built
                        ' above. Its failure handling matches the other three loaders.
                        _FKT_TransactionDetails.Load(cmdFKT)
                    Catch
                        ' Dropping the failed collection keeps the cache Nothing, so the next read
                        ' of TransactionDetails repeats the query.
                        _FKT_TransactionDetails = Nothing
                        Throw
                    Finally
                        cmdFKT.Dispose()
                    End Try

                End If

                _FKT_TransactionDetails.ParentItem = Me
                _FKT_TransactionDetails.ParentCaseFee = Me
                ' As in the other loaders, InitChildClass receives the collection only after its
                ' rows and parent links are in place.
                InitChildClass(_FKT_TransactionDetails)
            End If
            ' The same instance comes back on each later read, until the CaseFeeID setter or
            ' Dispose clears the field.
            Return _FKT_TransactionDetails
        End Get
    End Property


#End Region

#Region "Dispose Logic"

    ''' <summary>
    ''' The disposing flag is forwarded to the base class but not tested here. The four caches and
    ''' the private global are cleared whether disposing is True or False.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        ' The base class is disposed first. The child collections are then only dereferenced, not
        ' disposed here. Reading a child property afterwards builds and loads a new collection
        ' with a Nothing global.
        MyBase.Dispose(disposing)

        ' Only references are dropped. A caller that kept one of these collections still holds the
        ' same object; this record just no longer points to it.
        _FKT_CaseFeeDisbursements = Nothing
        _FKT_CaseFeeInterests = Nothing
        _FKT_CaseFeeWaives = Nothing
        _FKT_TransactionDetails = Nothing
        ' Once this is cleared, GlobalClass returns the shared global.
        _GlobalClass = Nothing

    End Sub

#End Region

End Class
