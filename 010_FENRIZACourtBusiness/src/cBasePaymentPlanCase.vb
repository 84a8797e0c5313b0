Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

''' <summary>(tblPaymentPlanCase table has no MS_Description Extended Property) - Individual Row Class for the tblPaymentPlanCase Table</summary>
<Serializable(),  _
 FENRIZATableInfo("tblPaymentPlanCase", "(tblPaymentPlanCase table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Standard, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPaymentPlanCase", CollectionClassName:="cPaymentPlanCases", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
 Category("Foreign Parents"), _
 DescriptionAttribute("(tblPaymentPlanCase table has no MS_Description Extended Property) - Individual Row Class for the tblPaymentPlanCase Table")> _
Public MustInherit Class cBasePaymentPlanCase
    Inherits FENRIZABaseClassItem

    'Global Class
    ' ReSharper disable InconsistentNaming
    Protected _GlobalClass As cGlobal = Nothing
    ' ReSharper restore InconsistentNaming
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return GlobalsShared
        End Get
    End Property
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing Then
            ' The shared global is never stored, so GlobalClass keeps following GlobalsShared;
            ' only a distinct instance is kept.
            If pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        End If

        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Runs after the database and global fields are set. _HasChildTable is fixed inside Init,
        ' so this call must stay in both constructors.
        Init()
    End Sub


    Public Sub New()
        ' Leaves _GlobalClass empty, so GlobalClass returns GlobalsShared.
        Init()
    End Sub

    Public Overrides Sub Init()
        MyBase.Init()
        ' Set after MyBase.Init so this row class ends up with no child table, whatever the base
        ' set.
        _HasChildTable = False
    End Sub

    'Field Declarations
    ' ReSharper disable InconsistentNaming
    Protected _PaymentPlanCaseID As Int32 = 0
    Protected _PaymentPlanID As Int32 = 0
    Protected _CaseID As Int32 = 0
    ''' <summary>
    ''' Maps to a money column, which keeps four decimal places, so a value such as 10.12345 cannot
    ''' be stored unchanged.
    ''' </summary>
    Protected _SentToCollectionsAmount As Decimal = 0
    Protected _CreateByUserID As Int32 = 0
    ''' <summary>
    ''' Nothing here means the minimum Date value, which lies below the lowest value a SQL Server
    ''' datetime column accepts.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As Date = Nothing
    ' ReSharper restore InconsistentNaming

    <Bindable(False), _
     ListBindable(False), _
     Browsable(False), _
     Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentPaymentPlanCases() As cPaymentPlanCases
        Get
            ' ParentCollection is converted to cPaymentPlanCases on return. This returns Nothing
            ' when there is no parent, and the conversion fails if the item sits in a different
            ' collection type.
            Return ParentCollection
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes the key field directly, bypassing the PaymentPlanCaseID setter. Assigning
    ''' through ID calls no ValueChanged and raises no PaymentPlanCaseIDChanged.
    ''' </summary>
    Public Overrides Property ID() As Int32
        Get
            Return _PaymentPlanCaseID
        End Get
        Set(ByVal Value As Int32)
            _PaymentPlanCaseID = Value
        End Set
    End Property


    ''' <summary>Event fired when the value in the "PaymentPlanCaseID" property changes.    Primary key</summary>
    <Description("Event fired when the value in the ""PaymentPlanCaseID"" property changes."), _
       Category("Field Change Events")> _
    Public Event PaymentPlanCaseIDChanged As EventHandler

    ''' <summary>Event fired when the value in the "PaymentPlanID" property changes.    CollectionID</summary>
    <Description("Event fired when the value in the ""PaymentPlanID"" property changes."), _
       Category("Field Change Events")> _
    Public Event PaymentPlanIDChanged As EventHandler

    ''' <summary>Event fired when the value in the "CaseID" property changes.    CaseID</summary>
    <Description("Event fired when the value in the ""CaseID"" property changes."), _
       Category("Field Change Events")> _
    Public Event CaseIDChanged As EventHandler

    ''' <summary>Event fired when the value in the "SentToCollectionsAmount" property changes.    The amount that was sent to collections for this case.</summary>
    <Description("Event fired when the value in the ""SentToCollectionsAmount"" property changes."), _
       Category("Field Change Events")> _
    Public Event SentToCollectionsAmountChanged As EventHandler

    ''' <summary>Event fired when the value in the "CreateByUserID" property changes.    Party ID that created this record</summary>
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
       Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>Event fired when the value in the "CreateDate" property changes.    The date/time this record was created.</summary>
    <Description("Event fired when the value in the ""CreateDate"" property changes."), _
       Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary>Event fired when the value in the "ModifyByUserID" property changes.    Party ID that last modified this record.</summary>
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
       Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>Event fired when the value in the "ModifyDate" property changes.    The last date/time this record was modified.</summary>
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), _
       Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler


    'Database Columns
    ''' <summary>Primary key</summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentPlanCaseID"), _
 Category("Database Fields"), _
 Description("Primary key")> _
    Public Overridable Property PaymentPlanCaseID() As Int32
        Get
            Return _PaymentPlanCaseID
        End Get
        Set(ByVal Value As Int32)
            ' Assigning the value already held does nothing: no ValueChanged call and no event.
            ' Every setter below follows the same pattern.
            If _PaymentPlanCaseID <> Value Then
                ' Called before the field is overwritten so it receives both the old and the new
                ' value.
                ValueChanged("PaymentPlanCaseID", _PaymentPlanCaseID, Value)
                ' The field is updated before the event so handlers read the new value.
                ' ValueChanged still runs while _bSuppressDirty is set; only the event is skipped.
                _PaymentPlanCaseID = Value
                ' Not Firing events on Load also!
                If Not _bSuppressDirty Then RaiseEvent PaymentPlanCaseIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>CollectionID</summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CollectionID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentPlanID"), _
 Category("Database Fields"), _
 Description("CollectionID")> _
    Public Overridable Property PaymentPlanID() As Int32
        Get
            Return _PaymentPlanID
        End Get
        Set(ByVal Value As Int32)
            If _PaymentPlanID <> Value Then
                ValueChanged("PaymentPlanID", _PaymentPlanID, Value)
                _PaymentPlanID = Value
                ' Not Firing events on Load also!
                If Not _bSuppressDirty Then RaiseEvent PaymentPlanIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>CaseID</summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID"), _
 Category("Database Fields"), _
 Description("CaseID")> _
    Public Overridable Property CaseID() As Int32
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Int32)
            If _CaseID <> Value Then
                ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                ' Not Firing events on Load also!
                If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>The amount that was sent to collections for this case.</summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The amount that was sent to collections for this case.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="SentToCollectionsAmount"), _
 Category("Database Fields"), _
 Description("The amount that was sent to collections for this case.")> _
    Public Overridable Property SentToCollectionsAmount() As Decimal
        Get
            Return _SentToCollectionsAmount
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal compares by value, so setting 5.00 over a held 5 counts as no change and
            ' raises nothing.
            If _SentToCollectionsAmount <> Value Then
                ValueChanged("SentToCollectionsAmount", _SentToCollectionsAmount, Value)
                _SentToCollectionsAmount = Value
                ' Not Firing events on Load also!
                If Not _bSuppressDirty Then RaiseEvent SentToCollectionsAmountChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Party ID that created this record</summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
 Category("Database Fields"), _
 Description("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                ' Not Firing events on Load also!
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>The date/time this record was created.</summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
 Category("Database Fields"), _
 Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' DateTime equality compares ticks only, so a new value that differs only in Kind
            ' counts as unchanged and raises no event.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                ' Not Firing events on Load also!
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Party ID that last modified this record.</summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
 Category("Database Fields"), _
 Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                ' Not Firing events on Load also!
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>The last date/time this record was modified.</summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
 Category("Database Fields"), _
 Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                ' Not Firing events on Load also!
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Only the global pointer is cleared here; the column fields keep their values.
        _GlobalClass = Nothing
    End Sub
End Class
