' Abstract row object for one tblTransactionCase record, which links a transaction to a case and
' stores the amounts and option flags chosen for that case, plus create and modify audit columns.
' Each persisted value sits in a protected backing field and is exposed by an overridable property
' whose DBColumn attribute maps it to a column. Every setter does nothing when the value is
' unchanged; otherwise it calls ValueChanged with the old and new values, stores the new value,
' and raises the matching Changed event unless _bSuppressDirty is set. GlobalClass and the
' constructors fall back to the shared CourtDataLayer globals, keeping a private reference only
' when the caller supplies a different object. Dispose drops that private reference, so
' GlobalClass reverts to the shared instance afterwards.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Data.SqlClient

''' <summary>
''' The table-info attribute names cTransactionCase and cTransactionCases as the single and
''' collection classes for this table; ParentTransactionCases below casts its parent collection to
''' the latter type.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblTransactionCase", "Stores case information for a transaction.", FENRIZATableInfo.eClassType.cBaseOnly, FENRIZATableInfo.eCollectionOrItem.cBaseOnly, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cTransactionCase", CollectionClassName:="cTransactionCases", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents"), Description("Stores case information for a transaction. - Individual Row Class for the tblTransactionCase Table")> _
Public MustInherit Class cBaseTransactionCase

    Inherits FENRIZABaseClassItem

#Region " Variable Declarations "
    ''' <summary>
    ''' Holds a cGlobal only when the constructor received one that is not the shared instance;
    ''' Nothing here means GlobalClass returns CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' One backing field serves both the ID override and the TransactionCaseID property, so a write
    ''' through either is seen by the other.
    ''' </summary>
    Protected _TransactionCaseID As Int32 = 0
    ''' <summary>
    ''' TransactionID and CaseID start at 0 until set or loaded.
    ''' </summary>
    Protected _TransactionID As Int32 = 0
    Protected _CaseID As Int32 = 0
    ''' <summary>
    ''' Money values are held as Decimal, which avoids binary rounding on currency amounts such as
    ''' 0.10.
    ''' </summary>
    Protected _AppliedAmount As Decimal = 0
    Protected _TrafficSchool As Boolean = False
    ''' <summary>
    ''' The three Visible flags are persisted columns alongside the options they accompany, not
    ''' computed values.
    ''' </summary>
    Protected _TrafficSchoolVisible As Boolean = False
    Protected _PartialPaymentFee As Boolean = False
    Protected _ReduceFine As Boolean = False
    Protected _ReduceFineVisible As Boolean = False
    Protected _Dismiss As Boolean = False
    Protected _DismissVisible As Boolean = False
    Protected _UseBondMoney As Boolean = False
    ''' <summary>
    ''' The audit fields start at 0 and Date.MinValue in memory; the column defaults ((0)) and
    ''' (getdate()) in the attributes describe the database side only.
    ''' </summary>
    Protected _CreateByUserID As Int32 = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As Date = Date.MinValue
    ''' <summary>
    ''' Second money field, kept separate from AppliedAmount and compared independently in its own
    ''' setter.
    ''' </summary>
    Protected _PortionApplied As Decimal = 0
    Protected _ExtensionFee As Boolean = False
#End Region

#Region " Property:  GlobalClass - read only "

    ''' <summary>
    ''' Read-only accessor that never returns the private field when it is Nothing, so callers get
    ''' the shared globals by default.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Example: an object built with the parameterless constructor never sets _GlobalClass,
            ' so this branch returns the shared instance.
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Constructor for callers that pass a specific database and globals object; either argument
    ''' may be Nothing or the shared instance.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor receives pDB first, before any field of this class is assigned.
        MyBase.New(pDB)
        ' Storing pGlobal only when it differs from the shared instance keeps _GlobalClass Nothing
        ' in the common case, so GlobalClass follows the shared instance. Nothing is also ignored
        ' here.
        If Not pGlobal Is Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' The same rule is applied to the database: _DB_ is assigned only for a non-Nothing
        ' database that is not CourtDataLayer.DataBaseShared.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        ' Init runs last, after the globals and database fields are in place.
        Call Me.Init()
    End Sub

    ''' <summary>
    ''' The parameterless form leaves both _GlobalClass and the base database at their defaults and
    ''' only runs Init.
    ''' </summary>
    Public Sub New()
        Call Me.Init()
    End Sub

    ''' <summary>
    ''' Calls the base Init first, then marks that this table has no child table; moving the flag
    ''' before MyBase.Init would let the base reset it.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        Me._HasChildTable = False
    End Sub

#End Region

#Region " Properties "

#Region " Property:  ParentTransactionCases - Get Only "

    ''' <summary>
    ''' Hidden from property grids and data binding, so this navigation property is not shown as a
    ''' field.
    ''' </summary>
    <Browsable(False), Description("Parent Type Collection, if Available"), Bindable(False), ListBindable(False)> _
    Public Overridable ReadOnly Property ParentTransactionCases() As cTransactionCases
        Get
            ' CType on a ParentCollection that is Nothing returns Nothing; a parent collection of
            ' any other type throws InvalidCastException.
            Return CType(Me.ParentCollection, cTransactionCases)
        End Get
    End Property

#End Region

#Region " Property:  ID "

    ''' <summary>
    ''' ID reads and writes _TransactionCaseID directly; its setter calls no ValueChanged and raises
    ''' no TransactionCaseIDChanged, unlike the TransactionCaseID property.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _TransactionCaseID
        End Get
        Set(ByVal value As Integer)
            _TransactionCaseID = value
        End Set
    End Property

#End Region

#End Region

#Region " Events "

    ''' <summary>
    ''' Each Changed event is raised only from its property setter, after the field has the new
    ''' value, and only when the value really changed and _bSuppressDirty is False.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""TransactionCaseID"" property changes.")> Public Event TransactionCaseIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""TransactionID"" property changes.")> Public Event TransactionIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CaseID"" property changes.")> Public Event CaseIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""AppliedAmount"" property changes.")> Public Event AppliedAmountChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""TrafficSchool"" property changes.")> Public Event TrafficSchoolChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""TrafficSchoolVisible"" property changes.")> Public Event TrafficSchoolVisibleChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""PartialPaymentFee"" property changes.")> Public Event PartialPaymentFeeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ReduceFine"" property changes.")> Public Event ReduceFineChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ReduceFineVisible"" property changes.")> Public Event ReduceFineVisibleChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""Dismiss"" property changes.")> Public Event DismissChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DismissVisible"" property changes.")> Public Event DismissVisibleChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""UseBondMoney"" property changes.")> Public Event UseBondMoneyChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> Public Event CreateByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> Public Event CreateDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> Public Event ModifyByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> Public Event ModifyDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""PortionApplied"" property changes.")> Public Event PortionAppliedChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ExtensionFee"" property changes.")> Public Event ExtensionFeeChanged As EventHandler

#End Region

#Region  "Database Fields "

    ''' <summary>
    ''' Identity column for the row; its DBColumn attribute's first argument is False while every
    ''' other column here passes True.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="Primary Key ID Identity field for tblTransactionCase", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TransactionCaseID")> _
    <Category("Database Fields"), Description("Primary Key ID Identity field for tblTransactionCase")> _
    Public Overridable Property TransactionCaseID() As Int32
        Get
            Return _TransactionCaseID
        End Get
        Set(ByVal Value As Int32)
            ' The equality guard means assigning the current value, for example 5 when the field
            ' already holds 5, calls no ValueChanged and raises no event.
            If _TransactionCaseID <> Value Then
                ' ValueChanged is called before the assignment, so it receives the field name with
                ' both the old and the new value.
                Call Me.ValueChanged("TransactionCaseID", _TransactionCaseID, Value)
                _TransactionCaseID = Value
                ' The event is raised after the store, so handlers that read TransactionCaseID see
                ' the new value; with _bSuppressDirty True the value is still stored but no event
                ' fires.
                If Not Me._bSuppressDirty Then RaiseEvent TransactionCaseIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Foreign key to the parent transaction, following the same guard, record, store and raise
    ''' order as every setter in this class.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Parent Transaction ID.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TransactionID")> _
    <Category("Database Fields"), Description("Parent Transaction ID.")> _
    Public Overridable Property TransactionID() As Int32
        Get
            Return _TransactionID
        End Get
        Set(ByVal Value As Int32)
            If _TransactionID <> Value Then
                Call Me.ValueChanged("TransactionID", _TransactionID, Value)
                _TransactionID = Value
                If Not Me._bSuppressDirty Then RaiseEvent TransactionIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Foreign key to the case; 0 remains in the field until a value is set.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Parent Case ID.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
    <Category("Database Fields"), Description("Parent Case ID.")> _
    Public Overridable Property CaseID() As Int32
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Int32)
            If _CaseID <> Value Then
                Call Me.ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                If Not Me._bSuppressDirty Then RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal comparison ignores trailing zeros, so setting 10.00 when the field holds 10.0 counts
    ''' as unchanged and no event is raised.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The amount applied to the case on ucReceiptCase.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="AppliedAmount")> _
    <Category("Database Fields"), Description("The amount applied to the case on ucReceiptCase.")> _
    Public Overridable Property AppliedAmount() As Decimal
        Get
            Return _AppliedAmount
        End Get
        Set(ByVal Value As Decimal)
            If _AppliedAmount <> Value Then
                Call Me.ValueChanged("AppliedAmount", _AppliedAmount, Value)
                _AppliedAmount = Value
                If Not Me._bSuppressDirty Then RaiseEvent AppliedAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean flag; each setter's guard fires only on a real flip between True and False.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Whether or not Attend School was checked on the transaction for this case.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="TrafficSchool")> _
    <Category("Database Fields"), Description("Whether or not Attend School was checked on the transaction for this case.")> _
    Public Overridable Property TrafficSchool() As Boolean
        Get
            Return _TrafficSchool
        End Get
        Set(ByVal Value As Boolean)
            If _TrafficSchool <> Value Then
                Call Me.ValueChanged("TrafficSchool", _TrafficSchool, Value)
                _TrafficSchool = Value
                If Not Me._bSuppressDirty Then RaiseEvent TrafficSchoolChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored visibility flag for the traffic school control, changed independently of
    ''' TrafficSchool itself.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the traffic school control on ucReceiptCase should be visible.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="TrafficSchoolVisible")> _
    <Category("Database Fields"), Description("Flag to indicate whether or not the traffic school control on ucReceiptCase should be visible.")> _
    Public Overridable Property TrafficSchoolVisible() As Boolean
        Get
            Return _TrafficSchoolVisible
        End Get
        Set(ByVal Value As Boolean)
            If _TrafficSchoolVisible <> Value Then
                Call Me.ValueChanged("TrafficSchoolVisible", _TrafficSchoolVisible, Value)
                _TrafficSchoolVisible = Value
                If Not Me._bSuppressDirty Then RaiseEvent TrafficSchoolVisibleChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Flag persisted as a bit column, with its own PartialPaymentFeeChanged event.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Whether or not a partial payment fee was added on the transaction for this case.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PartialPaymentFee")> _
    <Category("Database Fields"), Description("Whether or not a partial payment fee was added on the transaction for this case.")> _
    Public Overridable Property PartialPaymentFee() As Boolean
        Get
            Return _PartialPaymentFee
        End Get
        Set(ByVal Value As Boolean)
            If _PartialPaymentFee <> Value Then
                Call Me.ValueChanged("PartialPaymentFee", _PartialPaymentFee, Value)
                _PartialPaymentFee = Value
                If Not Me._bSuppressDirty Then RaiseEvent PartialPaymentFeeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reduce-fine option for this case; its visibility is stored separately in ReduceFineVisible.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Whether or not Reduce Fine was checked on the transaction for this case.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ReduceFine")> _
    <Category("Database Fields"), Description("Whether or not Reduce Fine was checked on the transaction for this case.")> _
    Public Overridable Property ReduceFine() As Boolean
        Get
            Return _ReduceFine
        End Get
        Set(ByVal Value As Boolean)
            If _ReduceFine <> Value Then
                Call Me.ValueChanged("ReduceFine", _ReduceFine, Value)
                _ReduceFine = Value
                If Not Me._bSuppressDirty Then RaiseEvent ReduceFineChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored visibility flag paired with ReduceFine; setting one does not change the other.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not ReduceFine control on ucReceiptCase should be visible.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ReduceFineVisible")> _
    <Category("Database Fields"), Description("Flag to indicate whether or not ReduceFine control on ucReceiptCase should be visible.")> _
    Public Overridable Property ReduceFineVisible() As Boolean
        Get
            Return _ReduceFineVisible
        End Get
        Set(ByVal Value As Boolean)
            If _ReduceFineVisible <> Value Then
                Call Me.ValueChanged("ReduceFineVisible", _ReduceFineVisible, Value)
                _ReduceFineVisible = Value
                If Not Me._bSuppressDirty Then RaiseEvent ReduceFineVisibleChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Dismiss option for this case, paired with the DismissVisible flag below.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Whether or not Dismiss was checked on the transaction for this case.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Dismiss")> _
    <Category("Database Fields"), Description("Whether or not Dismiss was checked on the transaction for this case.")> _
    Public Overridable Property Dismiss() As Boolean
        Get
            Return _Dismiss
        End Get
        Set(ByVal Value As Boolean)
            If _Dismiss <> Value Then
                Call Me.ValueChanged("Dismiss", _Dismiss, Value)
                _Dismiss = Value
                If Not Me._bSuppressDirty Then RaiseEvent DismissChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored visibility flag paired with Dismiss.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not DismissFine control on ucReceiptCase should be visible.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DismissVisible")> _
    <Category("Database Fields"), Description("Flag to indicate whether or not DismissFine control on ucReceiptCase should be visible.")> _
    Public Overridable Property DismissVisible() As Boolean
        Get
            Return _DismissVisible
        End Get
        Set(ByVal Value As Boolean)
            If _DismissVisible <> Value Then
                Call Me.ValueChanged("DismissVisible", _DismissVisible, Value)
                _DismissVisible = Value
                If Not Me._bSuppressDirty Then RaiseEvent DismissVisibleChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bond-money option for this case; like the other flags it starts False.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Whether or not UseBondMoney was checked on the transaction for this case.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="UseBondMoney")> _
    <Category("Database Fields"), Description("Whether or not UseBondMoney was checked on the transaction for this case.")> _
    Public Overridable Property UseBondMoney() As Boolean
        Get
            Return _UseBondMoney
        End Get
        Set(ByVal Value As Boolean)
            If _UseBondMoney <> Value Then
                Call Me.ValueChanged("UseBondMoney", _UseBondMoney, Value)
                _UseBondMoney = Value
                If Not Me._bSuppressDirty Then RaiseEvent UseBondMoneyChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Audit field; the in-memory default is 0, matching the column default in the attribute.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Category("Database Fields"), Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            If _CreateByUserID <> Value Then
                Call Me.ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not Me._bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime comparison is exact to the tick, so any difference, even one millisecond, counts as
    ''' a change and raises CreateDateChanged.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Category("Database Fields"), Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' A newly created object holds Date.MinValue here, so its first real date always
            ' passes this guard.
            If _CreateDate <> Value Then
                Call Me.ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not Me._bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Audit field for the last modifier, starting at 0 like CreateByUserID.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Category("Database Fields"), Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If _ModifyByUserID <> Value Then
                Call Me.ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not Me._bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same exact-tick comparison as CreateDate; Date.MinValue stays here until a date is set.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Category("Database Fields"), Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If _ModifyDate <> Value Then
                Call Me.ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not Me._bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Second currency amount for the case, with the same Decimal equality rule as AppliedAmount.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The case portion applied field  on ucReceiptCase.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="PortionApplied")> _
    <Category("Database Fields"), Description("The case portion applied field  on ucReceiptCase.")> _
    Public Overridable Property PortionApplied() As Decimal
        Get
            Return _PortionApplied
        End Get
        Set(ByVal Value As Decimal)
            If _PortionApplied <> Value Then
                Call Me.ValueChanged("PortionApplied", _PortionApplied, Value)
                _PortionApplied = Value
                If Not Me._bSuppressDirty Then RaiseEvent PortionAppliedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The only flag here whose attribute also gives a column default of ((0)); in memory it starts
    ''' False like the others.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not an extension has been applied to this case", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ExtensionFee")> _
    <Category("Database Fields"), Description("Flag to indicate whether or not an extension has been applied to this case")> _
    Public Overridable Property ExtensionFee() As Boolean
        Get
            Return _ExtensionFee
        End Get
        Set(ByVal Value As Boolean)
            If _ExtensionFee <> Value Then
                Call Me.ValueChanged("ExtensionFee", _ExtensionFee, Value)
                _ExtensionFee = Value
                If Not Me._bSuppressDirty Then RaiseEvent ExtensionFeeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Base disposal runs first, then the private globals reference is cleared, so GlobalClass
    ''' returns the shared instance after disposal.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
