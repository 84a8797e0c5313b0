' Holds one row of tblCaseFeeDisbursement in memory as a MustInherit base for concrete row
' classes, with one protected field per column and an overridable property wrapping each field.
' Every column setter follows the same path: it compares with the stored value, reports the old
' and new values to the base class's ValueChanged, stores the value, then raises the matching
' Changed event unless _bSuppressDirty is set. GLDetails lazily loads the child GL detail rows
' keyed by CaseFeeDisbursementID and caches them. Changing that key or disposing the row drops the
' cache. The constructors choose a database and a global context, keep only ones that differ from
' the shared instances, and finish by calling Init.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Collections.ObjectModel

Imports ElvaRo

''' <summary>
''' The table attribute pairs this row class with the table name and with the item and collection
''' class names cCaseFeeDisbursement and cCaseFeeDisbursements. The DBColumn attribute on each
''' property below records that column's database type, length, default and column name.
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblCaseFeeDisbursement", "Links case fee disbursements to case fees and stores other fee calculation information.", FENRIZATableInfo.eClassType.ClassItem, FENRIZATableInfo.eCollectionOrItem.Collection, _
    SingleClassName:="cCaseFeeDisbursement", CollectionClassName:="cCaseFeeDisbursements", HasGlobalPointer:=True), _
Category("Foreign Parents"), _
Description("Links case fee disbursements to case fees and stores other fee calculation information. - Individual Row Class for the tblCaseFeeDisbursement Table") _
> _
Public MustInherit Class cBaseCaseFeeDisbursement

    Inherits FENRIZABaseClassItem

#Region " Base Variables "
    ''' <summary>
    ''' This stays Nothing whenever the constructor received no global or received GlobalsShared
    ''' itself. Code that needs the effective context should read GlobalClass, which falls back to
    ''' GlobalsShared, rather than this field.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Protected _CaseFeeDisbursementID As Integer = 0
    Protected _CaseFeeID As Integer = 0
    Protected _FeeDisbursementID As Integer = 0
    Protected _MasterGLID As Integer = 0
    ''' <summary>
    ''' The money columns are held as Decimal. Decimal equality ignores scale, so a setter that
    ''' receives 5.00 while 5 is stored sees no difference and records no change.
    ''' </summary>
    Protected _CalculatedAmount As Decimal = 0.0
    Protected _DisburseAmount As Decimal = 0.0
    Protected _AmountPaid As Decimal = 0.0
    Protected _AmountOutstanding As Decimal = 0.0
    Protected _Waived As Boolean = False
    Protected _WaivedReason As String = String.Empty
    Protected _WaivedByID As Integer = 0
    ''' <summary>
    ''' A Date field initialised to Nothing holds Date.MinValue, not a null. The setters treat that
    ''' as an ordinary value, so assigning Nothing over a real date counts as a change and is
    ''' reported like any other.
    ''' </summary>
    Protected _WaivedDate As Date = Nothing
    Protected _WaivedAmount As Decimal = 0.0
    Protected _WaiveAmount_Article5 As Decimal = 0.0
    Protected _LienAmount As Decimal = 0.0
    ''' <summary>
    ''' The priority and type codes are Short to match the smallint columns. A value outside -32768
    ''' to 32767 fails when it is converted, before it reaches the setter.
    ''' </summary>
    Protected _DisbursementPriority As Short = 0
    Protected _PaymentPriority As Short = 0
    Protected _FeeDisbursementType As Short = 0
    Protected _FeeCalculationType As Short = 0
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Nothing
    Protected _InactivePerStatuteFeeChange As Date = Nothing
#End Region

#Region " Declarations "

    ''' <summary>
    ''' Returns the context passed to the constructor if it was kept, and otherwise returns the
    ''' shared GlobalsShared. A row built with the parameterless constructor, or one that has been
    ''' disposed, therefore reports the shared context.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Use this constructor when the row must work against a specific database and global context.
    ''' Passing the shared instances, or Nothing, has the same effect as relying on the defaults.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)

        ' The base constructor always receives pDB, even when it is Nothing or the shared
        ' database.
        MyBase.New(pDB)

        'Set the Global Class variable
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then
            ' The global is kept only when it is a distinct instance. This leaves _GlobalClass
            ' Nothing in the shared case, so the GlobalClass property falls back to GlobalsShared.
            _GlobalClass = pGlobal
        End If

        ' _DB_ is assigned only for a non-null database that is not the shared one. Otherwise it
        ' keeps whatever MyBase.New(pDB) left in it.
        If (Not pDB Is DataBaseShared) AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        ' Init runs only after the database and global fields have been stored, so an override of
        ' Init can read them.
        Init()

    End Sub

    ''' <summary>
    ''' Sets no global, so GlobalClass returns GlobalsShared. The database is left to the base
    ''' class's parameterless constructor, which VB calls implicitly before Init.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' Overrides should call this version so that both the base initialisation and the child-table
    ''' flag are applied.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        ' Set after MyBase.Init, so this value is the one left in place. It marks the row as
        ' owning a child table, namely the GL details exposed by GLDetails.
        _HasChildTable = True
    End Sub

#End Region

#Region " Interfaces "
    <Bindable(False), ListBindable(False), Browsable(False), _
    Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseFeeDisbursements() As cCaseFeeDisbursements
        Get
            ' DirectCast returns Nothing when ParentCollection is Nothing. It throws
            ' InvalidCastException if the row sits in a collection of any other type.
            ParentCaseFeeDisbursements = DirectCast(ParentCollection, cCaseFeeDisbursements)
        End Get
    End Property


#End Region

#Region " GetID "
    ''' <summary>
    ''' Reads and writes the primary key field directly, bypassing ValueChanged, the
    ''' CaseFeeDisbursementIDChanged event and the GLDetails cache reset. For example, setting ID
    ''' from 5 to 7 after GLDetails was loaded leaves the cached rows of 5 in place. Setting
    ''' CaseFeeDisbursementID to 7 would clear them.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ID = _CaseFeeDisbursementID
        End Get

        Set(ByVal Value As Integer)
            ' The value is stored as is, with no comparison and no change tracking.
            _CaseFeeDisbursementID = Value
        End Set
    End Property
#End Region

#Region " Data Access Properties "

    ''' <summary>
    ''' Each Changed event below is raised only by its own property's setter. It fires only after
    ''' the new value is stored, so handlers read the new value. It does not fire when the value is
    ''' unchanged or while _bSuppressDirty is True.
    ''' </summary>
    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""CaseFeeDisbursementID"" property changes.")> _
    Public Event CaseFeeDisbursementIDChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""CaseFeeID"" property changes.")> _
    Public Event CaseFeeIDChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""FeeDisbursementID"" property changes.")> _
    Public Event FeeDisbursementIDChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""MasterGLID"" property changes.")> _
    Public Event MasterGLIDChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""CalculatedAmount"" property changes.")> _
    Public Event CalculatedAmountChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""DisburseAmount"" property changes.")> _
    Public Event DisburseAmountChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""AmountPaid"" property changes.")> _
    Public Event AmountPaidChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""AmountOutstanding"" property changes.")> _
    Public Event AmountOutstandingChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""Waived"" property changes.")> _
    Public Event WaivedChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""WaivedReason"" property changes.")> _
    Public Event WaivedReasonChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""WaivedByID"" property changes.")> _
    Public Event WaivedByIDChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""WaivedDate"" property changes.")> _
    Public Event WaivedDateChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""WaivedAmount"" property changes.")> _
    Public Event WaivedAmountChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""WaiveAmount_Article5"" property changes.")> _
    Public Event WaiveAmount_Article5Changed As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""LienAmount"" property changes.")> _
    Public Event LienAmountChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""DisbursementPriority"" property changes.")> _
    Public Event DisbursementPriorityChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""PaymentPriority"" property changes.")> _
    Public Event PaymentPriorityChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""FeeDisbursementType"" property changes.")> _
    Public Event FeeDisbursementTypeChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""FeeCalculationType"" property changes.")> _
    Public Event FeeCalculationTypeChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler

    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""InactivePerStatuteFeeChange"" property changes.")> _
    Public Event InactivePerStatuteFeeChangeChanged As EventHandler


    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCaseFeeDisbursement.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseFeeDisbursementID"), _
        Description("Primary key/identity field for tblCaseFeeDisbursement.")> _
    Public Overridable Property CaseFeeDisbursementID() As Integer
        Get
            CaseFeeDisbursementID = _CaseFeeDisbursementID
        End Get

        Set(ByVal Value As Integer)
            ' The comparison makes re-assigning the current key a no-op, so the cached children
            ' survive and no change is recorded.
            If _CaseFeeDisbursementID <> Value Then
                ' The GL detail rows were loaded by the old key. Dropping them makes the next
                ' GLDetails read query again with the new key.
                _FKT_GLDetails = Nothing   'Child Parent Key Field Changed
                ' ValueChanged runs before the assignment, so it still has the old value available
                ' alongside the new one. The same order is used in every setter below.
                ValueChanged("CaseFeeDisbursementID", _CaseFeeDisbursementID, Value)
                _CaseFeeDisbursementID = Value

                ' The event is raised after the field is updated, so a handler reading
                ' CaseFeeDisbursementID or ID sees the new key.
                If Not _bSuppressDirty Then RaiseEvent CaseFeeDisbursementIDChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseFeeID from tblCaseFee to link fee disbursement records to case fee records.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseFeeID", Unsigned:=True), _
        Description("CaseFeeID from tblCaseFee to link fee disbursement records to case fee records.")> _
    Public Overridable Property CaseFeeID() As Integer
        Get
            CaseFeeID = _CaseFeeID
        End Get

        Set(ByVal Value As Integer)
            If _CaseFeeID <> Value Then
                If Value < 0 Then
                End If

                ' Unlike the primary key, changing this link clears no cached collection and
                ' triggers no reload.
                ValueChanged("CaseFeeID", _CaseFeeID, Value)
                _CaseFeeID = Value

                If Not _bSuppressDirty Then RaiseEvent CaseFeeIDChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="FeeDisbursementID from tblFeeDisbursement to link calculation information for disbursement to case fee disbursements.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FeeDisbursementID", Unsigned:=True), _
        Description("FeeDisbursementID from tblFeeDisbursement to link calculation information for disbursement to case fee disbursements.")> _
    Public Overridable Property FeeDisbursementID() As Integer
        Get
            FeeDisbursementID = _FeeDisbursementID
        End Get

        Set(ByVal Value As Integer)
            If _FeeDisbursementID <> Value Then
                If Value < 0 Then
                End If

                ' Only the stored ID changes here; nothing in this class loads or checks a fee
                ' disbursement record for it.
                ValueChanged("FeeDisbursementID", _FeeDisbursementID, Value)
                _FeeDisbursementID = Value

                If Not _bSuppressDirty Then RaiseEvent FeeDisbursementIDChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to tblMasterGL, indicated which record this disbursment affects", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="MasterGLID", Unsigned:=True), _
        Description("Link to tblMasterGL, indicated which record this disbursment affects")> _
    Public Overridable Property MasterGLID() As Integer
        Get
            MasterGLID = _MasterGLID
        End Get

        Set(ByVal Value As Integer)
            If _MasterGLID <> Value Then
                If Value < 0 Then
                End If

                ' As with the other links, only the integer is stored and tracked.
                ValueChanged("MasterGLID", _MasterGLID, Value)
                _MasterGLID = Value

                If Not _bSuppressDirty Then RaiseEvent MasterGLIDChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Amount Calculated to be disbursed", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="CalculatedAmount"), _
        Description("Amount Calculated to be disbursed")> _
    Public Overridable Property CalculatedAmount() As Decimal
        Get
            CalculatedAmount = _CalculatedAmount
        End Get

        Set(ByVal Value As Decimal)
            ' Exact Decimal comparison decides whether anything is recorded. For example, 12.50
            ' replacing 12.5 is skipped, while 12.51 replacing 12.5 calls ValueChanged and raises
            ' CalculatedAmountChanged.
            If _CalculatedAmount <> Value Then
                ValueChanged("CalculatedAmount", _CalculatedAmount, Value)
                _CalculatedAmount = Value

                If Not _bSuppressDirty Then RaiseEvent CalculatedAmountChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Amount actually disbursed to the GL fund account.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="DisburseAmount"), _
        Description("Amount actually disbursed to the GL fund account.")> _
    Public Overridable Property DisburseAmount() As Decimal
        Get
            DisburseAmount = _DisburseAmount
        End Get

        Set(ByVal Value As Decimal)
            ' DisburseAmount is stored independently of CalculatedAmount; neither setter adjusts
            ' the other.
            If _DisburseAmount <> Value Then
                ValueChanged("DisburseAmount", _DisburseAmount, Value)
                _DisburseAmount = Value

                If Not _bSuppressDirty Then RaiseEvent DisburseAmountChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Amount paid for the fee disbursement.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="AmountPaid"), _
        Description("Amount paid for the fee disbursement.")> _
    Public Overridable Property AmountPaid() As Decimal
        Get
            AmountPaid = _AmountPaid
        End Get

        Set(ByVal Value As Decimal)
            ' AmountPaid and AmountOutstanding are separate fields. Setting one does not recompute
            ' the other, so a caller that changes a payment must set both.
            If _AmountPaid <> Value Then
                ValueChanged("AmountPaid", _AmountPaid, Value)
                _AmountPaid = Value

                If Not _bSuppressDirty Then RaiseEvent AmountPaidChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Amount still owed for the fee disbursement.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="AmountOutstanding"), _
        Description("Amount still owed for the fee disbursement.")> _
    Public Overridable Property AmountOutstanding() As Decimal
        Get
            AmountOutstanding = _AmountOutstanding
        End Get

        Set(ByVal Value As Decimal)
            If _AmountOutstanding <> Value Then
                ValueChanged("AmountOutstanding", _AmountOutstanding, Value)
                _AmountOutstanding = Value

                If Not _bSuppressDirty Then RaiseEvent AmountOutstandingChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the disbursement is waived.  Disbursements that are waived will not be included in the case fee total.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Waived"), _
        Description("Indicates if the disbursement is waived.  Disbursements that are waived will not be included in the case fee total.")> _
    Public Overridable Property Waived() As Boolean
        Get
            Waived = _Waived
        End Get

        Set(ByVal Value As Boolean)
            ' Setting Waived changes only this flag. WaivedAmount, WaivedDate, WaivedByID and
            ' WaivedReason keep their values and must be set separately.
            If _Waived <> Value Then
                ValueChanged("Waived", _Waived, Value)
                _Waived = Value

                If Not _bSuppressDirty Then RaiseEvent WaivedChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Indicated what reason the fee was waived (See tblLookup->WaivedReason) Ie. CS - Community Service, TS - Time Served, CJL - Civil Judgement or Lein,  OTH - Other", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="WaivedReason"), _
        Description("Indicated what reason the fee was waived (See tblLookup->WaivedReason) Ie. CS - Community Service, TS - Time Served, CJL - Civil Judgement or Lein,  OTH - Other")> _
    Public Overridable Property WaivedReason() As String
        Get
            WaivedReason = _WaivedReason
        End Get

        Set(ByVal Value As String)
            ' VB string comparison treats Nothing as an empty string. So assigning Nothing while
            ' the field is empty is seen as no change and returns at once.
            If _WaivedReason <> Value Then
                ' Normalising Nothing to an empty string lets the length check and Trim run
                ' without a null reference.
                If Value Is Nothing Then Value = String.Empty
                ' The length is checked before trimming. A 52-character value made of 48
                ' characters plus 4 spaces is rejected even though it would trim to 48, and the
                ' field and events are left untouched.
                If Value.Length > 50 Then
                    ' The exception carries the rejected value, the 50-character limit, the table
                    ' name and the name of the current method, so the caller can report which
                    ' field overflowed.
                    Throw New MaxLengthExceededException(Value, 50, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If

                ValueChanged("WaivedReason", _WaivedReason, Value)
                ' ValueChanged receives the untrimmed value, while the field stores the trimmed
                ' one. For example, "  CS " is reported as given and stored as "CS".
                _WaivedReason = Value.Trim

                If Not _bSuppressDirty Then RaiseEvent WaivedReasonChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that waived this fee disbursement", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="WaivedByID"), _
        Description("Party ID that waived this fee disbursement")> _
    Public Overridable Property WaivedByID() As Integer
        Get
            WaivedByID = _WaivedByID
        End Get

        Set(ByVal Value As Integer)
            ' Only the integer is stored; nothing here checks it against Waived or against a party
            ' record.
            If _WaivedByID <> Value Then
                ValueChanged("WaivedByID", _WaivedByID, Value)
                _WaivedByID = Value

                If Not _bSuppressDirty Then RaiseEvent WaivedByIDChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date and time the fee disbursement was waived.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="WaivedDate"), _
        Description("Date and time the fee disbursement was waived.")> _
    Public Overridable Property WaivedDate() As Date
        Get
            WaivedDate = _WaivedDate
        End Get

        Set(ByVal Value As Date)
            ' Date comparison is exact to the tick, so a value differing only by milliseconds
            ' still counts as a change.
            If _WaivedDate <> Value Then
                ValueChanged("WaivedDate", _WaivedDate, Value)
                _WaivedDate = Value

                If Not _bSuppressDirty Then RaiseEvent WaivedDateChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The total Amount of money that has been waived on this disbursement.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="WaivedAmount"), _
        Description("The total Amount of money that has been waived on this disbursement.")> _
    Public Overridable Property WaivedAmount() As Decimal
        Get
            WaivedAmount = _WaivedAmount
        End Get

        Set(ByVal Value As Decimal)
            ' WaivedAmount is stored as given; nothing in this class derives it from
            ' CalculatedAmount or from Waived.
            If _WaivedAmount <> Value Then
                ValueChanged("WaivedAmount", _WaivedAmount, Value)
                _WaivedAmount = Value

                If Not _bSuppressDirty Then RaiseEvent WaivedAmountChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The total Amount of money that has been waived on this disbursement for the purposes of Article 5 reporting.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="WaiveAmount_Article5"), _
        Description("The total Amount of money that has been waived on this disbursement for the purposes of Article 5 reporting.")> _
    Public Overridable Property WaiveAmount_Article5() As Decimal
        Get
            WaiveAmount_Article5 = _WaiveAmount_Article5
        End Get

        Set(ByVal Value As Decimal)
            ' This amount is kept separately from WaivedAmount; neither setter updates the other.
            If _WaiveAmount_Article5 <> Value Then
                ValueChanged("WaiveAmount_Article5", _WaiveAmount_Article5, Value)
                _WaiveAmount_Article5 = Value

                If Not _bSuppressDirty Then RaiseEvent WaiveAmount_Article5Changed(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The amount added to this disbursement for a lien (lien Percentage is stored on parent casefee).", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="LienAmount"), _
        Description("The amount added to this disbursement for a lien (lien Percentage is stored on parent casefee).")> _
    Public Overridable Property LienAmount() As Decimal
        Get
            LienAmount = _LienAmount
        End Get

        Set(ByVal Value As Decimal)
            ' The lien amount is stored as given. The percentage named in the column description
            ' is not read or applied anywhere in this class.
            If _LienAmount <> Value Then
                ValueChanged("LienAmount", _LienAmount, Value)
                _LienAmount = Value

                If Not _bSuppressDirty Then RaiseEvent LienAmountChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Order in which the disbursements has to be disbursed out.  1 is highest priority.", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="DisbursementPriority"), _
        Description("Order in which the disbursements has to be disbursed out.  1 is highest priority.")> _
    Public Overridable Property DisbursementPriority() As Short
        Get
            DisbursementPriority = _DisbursementPriority
        End Get

        Set(ByVal Value As Short)
            ' Any Short is accepted, including zero and negative values; the setter performs no
            ' range check and does no reordering against sibling rows.
            If _DisbursementPriority <> Value Then
                ValueChanged("DisbursementPriority", _DisbursementPriority, Value)
                _DisbursementPriority = Value

                If Not _bSuppressDirty Then RaiseEvent DisbursementPriorityChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="When paid, apply payments in the order specified by priority.  1 is highest priority.   Ie, the amount will pay priority 1s first until it is out of money or has extra, and then would go through the lower priorities (ie 2, 3, etc)", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="PaymentPriority"), _
        Description("When paid, apply payments in the order specified by priority.  1 is highest priority.   Ie, the amount will pay priority 1s first until it is out of money or has extra, and then would go through the lower priorities (ie 2, 3, etc)")> _
    Public Overridable Property PaymentPriority() As Short
        Get
            PaymentPriority = _PaymentPriority
        End Get

        Set(ByVal Value As Short)
            ' PaymentPriority is independent of DisbursementPriority; changing one does not touch
            ' the other.
            If _PaymentPriority <> Value Then
                ValueChanged("PaymentPriority", _PaymentPriority, Value)
                _PaymentPriority = Value

                If Not _bSuppressDirty Then RaiseEvent PaymentPriorityChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Used for calculating disbursements and calculating fine: 0 - CourtCost, 1 - Fine, 2 - Non-Case Fee, 3 - Restitution, 4 - Bond, 5 - Fine Surcharge, 6 - Crime Stoppers Trust Fund, 7 - % Disburse From BaseFineAmount, 8 - % of Base Fine Add to Total, 9 - Interest, 10 - Flat Fee Add to Total Based on Count", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="FeeDisbursementType"), _
        Description("Used for calculating disbursements and calculating fine: 0 - CourtCost, 1 - Fine, 2 - Non-Case Fee, 3 - Restitution, 4 - Bond, 5 - Fine Surcharge, 6 - Crime Stoppers Trust Fund, 7 - % Disburse From BaseFineAmount, 8 - % of Base Fine Add to Total, 9 - Interest, 10 - Flat Fee Add to Total Based on Count")> _
    Public Overridable Property FeeDisbursementType() As Short
        Get
            FeeDisbursementType = _FeeDisbursementType
        End Get

        Set(ByVal Value As Short)
            ' The stored code is not checked against the list in the attribute, so a value such as
            ' 42 is accepted and tracked like any other.
            If _FeeDisbursementType <> Value Then
                ValueChanged("FeeDisbursementType", _FeeDisbursementType, Value)
                _FeeDisbursementType = Value

                If Not _bSuppressDirty Then RaiseEvent FeeDisbursementTypeChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property


    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Used for calculating disbursements and calculating fine: 0 - CourtCost, 1 - Fine, 2 - Non-Case Fee, 3 - Restitution, 4 - Bond, 5 - Fine Surcharge, 6 - Crime Stoppers Trust Fund, 7 - % Disburse From BaseFineAmount, 8 - % of Base Fine Add to Total, 9 - Interest, 10 - Flat Fee Add to Total Based on Count", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="FeeCalculationType"), _
        Description("Used for calculating disbursements and calculating fine: 0 - CourtCost, 1 - Fine, 2 - Non-Case Fee, 3 - Restitution, 4 - Bond, 5 - Fine Surcharge, 6 - Crime Stoppers Trust Fund, 7 - % Disburse From BaseFineAmount, 8 - % of Base Fine Add to Total, 9 - Interest, 10 - Flat Fee Add to Total Based on Count")> _
    Public Overridable Property FeeCalculationType() As Short
        Get
            FeeCalculationType = _FeeCalculationType
        End Get

        Set(ByVal Value As Short)
            ' This setter accepts the same unchecked Short codes and works independently of
            ' FeeDisbursementType. Unlike that column, its attribute gives no default, so the
            ' field simply starts at zero.
            If _FeeCalculationType <> Value Then
                ValueChanged("FeeCalculationType", _FeeCalculationType, Value)
                _FeeCalculationType = Value

                If Not _bSuppressDirty Then RaiseEvent FeeCalculationTypeChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
        Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            CreateByUserID = _CreateByUserID
        End Get

        Set(ByVal Value As Integer)
            ' Nothing in this class fills in the create or modify stamps. They change only when a
            ' caller sets them, and the getdate() default in the attribute describes the column,
            ' not this field.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value

                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
        Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            CreateDate = _CreateDate
        End Get

        Set(ByVal Value As Date)
            ' Until a value is assigned, CreateDate holds Date.MinValue. Any real date assigned
            ' afterwards counts as a change.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value

                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
        Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            ModifyByUserID = _ModifyByUserID
        End Get

        Set(ByVal Value As Integer)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value

                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
        Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            ModifyDate = _ModifyDate
        End Get

        Set(ByVal Value As Date)
            ' Re-stamping ModifyDate with the current time always counts as a change, because the
            ' clock has moved since the last stamp.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value

                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <Category("Database Fields"), _
        FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date that indicates when this disbursement was deactived due to a statute fee change.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="InactivePerStatuteFeeChange"), _
        Description("Date that indicates when this disbursement was deactived due to a statute fee change.")> _
    Public Overridable Property InactivePerStatuteFeeChange() As Date
        Get
            InactivePerStatuteFeeChange = _InactivePerStatuteFeeChange
        End Get

        Set(ByVal Value As Date)
            ' A row that was never deactivated holds Date.MinValue here, so callers testing for
            ' deactivation must compare against that value rather than against a null.
            If _InactivePerStatuteFeeChange <> Value Then
                ValueChanged("InactivePerStatuteFeeChange", _InactivePerStatuteFeeChange, Value)
                _InactivePerStatuteFeeChange = Value

                If Not _bSuppressDirty Then RaiseEvent InactivePerStatuteFeeChangeChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

#End Region

#Region " GLDetails Property"
    ''' <summary>
    ''' This is the cache behind GLDetails. It is cleared by the CaseFeeDisbursementID setter and by
    ''' Dispose, and on a failed load.
    ''' </summary>
    Protected _FKT_GLDetails As cGLDetails = Nothing

    ''' <summary>
    ''' The attribute links tblGLDetail.CaseFeeDisbursementID to this table's primary key, which is
    ''' the same column that the getter's query filters on.
    ''' </summary>
    <ForeignKeyTable("tblGLDetail", "CaseFeeDisbursementID", "tblCaseFeeDisbursement", "CaseFeeDisbursementID", CascadeSave:=True), _
        Description("Returns a Collection of rows from dbo.tblCaseFeeDisbursement (Links case fee disbursements to case fees and stores other fee calculation information.) based on values of CaseFeeDisbursementID "), Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property GLDetails() As cGLDetails
        Get
            ' The collection is built once and then cached, including an empty one built while
            ' ID is still zero. It is rebuilt only after the CaseFeeDisbursementID setter,
            ' Dispose or a failed load sets the field back to Nothing.
            If _FKT_GLDetails Is Nothing Then
                ' The collection receives the raw _DB_ and _GlobalClass fields, not the
                ' GlobalClass property, so the global it gets is Nothing whenever this row uses
                ' the shared context.
                _FKT_GLDetails = New cGLDetails(_DB_, _GlobalClass)

                'Load is ForeignKeyed based 
                If ID > 0 Then
                    Dim sSQL As String
                    ' The column list and table name come from the child collection itself, and
                    ' the key is bound as a parameter rather than concatenated. WITH (NOLOCK)
                    ' makes SQL Server read without shared locks, so the result can include rows
                    ' from uncommitted transactions.
                    sSQL = "SELECT " & _FKT_GLDetails.GetCSVListofDBFields & " FROM " & _FKT_GLDetails.GetTableName & " WITH (NOLOCK) WHERE CaseFeeDisbursementID = @CaseFeeDisbursementID"
                    ' The command is created from _DB, which is a different member from the _DB_
                    ' field handed to the collection above.
                    Dim cmd As Common.DbCommand = _DB.GetCommand(sSQL)
                    Try
                        ' The parameter value is read through the CaseFeeDisbursementID property,
                        ' so an override of that property decides which key is queried.
                        cmd.Parameters.Add(_DB.Param("@CaseFeeDisbursementID", CaseFeeDisbursementID))
                        _FKT_GLDetails.Load(cmd)
                    Catch
                        _FKT_GLDetails = Nothing
                        ' Throw with no argument rethrows the original exception with its stack
                        ' trace intact.
                        Throw
                    Finally
                        ' The command is disposed on success and on failure alike, but the
                        ' collection it loaded is kept.
                        cmd.Dispose()
                    End Try
                End If
                ' The parent links and InitChildClass are applied to every new collection,
                ' including the empty one built when ID is zero or less. Rows added to it later
                ' can therefore reach this parent.
                _FKT_GLDetails.ParentItem = Me
                _FKT_GLDetails.ParentCaseFeeDisbursement = Me
                Me.InitChildClass(_FKT_GLDetails)
            End If
            ' Every read after the first returns this same cached instance until the field is
            ' cleared.
            GLDetails = _FKT_GLDetails
        End Get

    End Property
#End Region

#Region " Dispose "

    ''' <summary>
    ''' The base class is disposed first, and then the references this class holds are dropped.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        'Make sure you can't use any class after its disposed.
        _FKT_GLDetails = Nothing
        ' Clearing these references does not dispose the child collection. Afterwards GLDetails
        ' would build a fresh collection on its next read, and GlobalClass falls back to
        ' GlobalsShared.
        _GlobalClass = Nothing
    End Sub
#End Region

End Class
