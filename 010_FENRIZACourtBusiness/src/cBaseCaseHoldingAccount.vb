Imports System.Data.Common
Imports FENRIZA.SharedRemoting

''' <summary>
''' Stores information regarding cases and monetary amounts that are in holding status. - Individual Row Class for the tblCaseHoldingAccount Table 
''' </summary>
<Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseHoldingAccount", "Stores information regarding cases and monetary amounts that are in holding status.", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Table, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseHoldingAccount", CollectionClassName:="cCaseHoldingAccounts", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Stores information regarding cases and monetary amounts that are in holding status. - Individual Row Class for the tblCaseHoldingAccount Table")> _
Public MustInherit Class cBaseCaseHoldingAccount
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Parent Global Property"
    ''' <summary>
    ''' Not serialized. A copy that crosses a serialization boundary arrives with this Nothing, so
    ''' GlobalClass returns GlobalsShared.
    ''' </summary>
    <NonSerialized()> Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Pointer to the Global cGlobal class
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Nothing stands for the shared instance. The constructor keeps it Nothing when given
            ' no global or the shared one.
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Main constructor Passes in Collection Reference pointer
    ''' </summary>
    ''' <param name="pDB">Database Reference pointer</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Init runs before _GlobalClass and _DB_ are set below, the reverse of the collection
        ' constructor. Init and any override of it see only the defaults for those two fields.
        Init()
        If pGlobal Is Nothing OrElse pGlobal Is GlobalsShared Then
        Else
            _GlobalClass = pGlobal
        End If

        ' A null or shared database leaves _DB_ as the base constructor set it. Only a distinct
        ' instance is stored.
        If pDB Is DataBaseShared OrElse pDB Is Nothing Then
        Else
            _DB_ = pDB
        End If
    End Sub

    Public Sub New()
        MyBase.New()
        Init()
    End Sub
#End Region

#Region "Private Instance Variables"
''' <summary>
''' These are value types and cannot hold Nothing, so a column documented as NULL has no separate
''' null state here. An unset CaseID or MasterGLID reads as 0 and an unset date as Date.MinValue,
''' the same as those values set explicitly.
''' </summary>
Protected _CaseHoldingAccountID As Int32 = 0
Protected _CaseID As Int32 = 0
Protected _MasterGLID As Int32 = 0
Protected _TotalAmount As Decimal = 0D
Protected _AmountInPendingChecks As Decimal = 0D
Protected _CreateByUserID As Int32 = 0
Protected _CreateDate As Date = Date.MinValue
Protected _ModifyByUserID As Int32 = 0
Protected _ModifyDate As Date = Date.MinValue

#End Region
#Region "Initialization"
    Public Overrides Sub Init()
        MyBase.Init()
' Set after MyBase.Init, so this value holds whatever the base call assigned.
_HasChildTable = False

    End Sub
#End Region



#Region "Parent Type Collection "
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseHoldingAccounts() As cCaseHoldingAccounts
        Get
            Return MyBase.ParentCollection
        End Get
    End Property
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Reads and writes the same field as CaseHoldingAccountID. This setter skips the equality
    ''' check, ValueChanged and CaseHoldingAccountIDChanged, so a key assigned through ID is not
    ''' passed to ValueChanged and raises no event.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CaseHoldingAccountID
        End Get
        Set(ByVal Value As Integer)
            _CaseHoldingAccountID = Value
        End Set
    End Property
#End Region
#Region "Public Events"
#Region "Value Changed Events"
#Region "Value Changed Event: CaseHoldingAccountIDChanged"
    ''' <summary>
    ''' Event fired when the value in the "CaseHoldingAccountID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""CaseHoldingAccountID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseHoldingAccountIDChanged As EventHandler
#End Region

#Region "Value Changed Event: CaseIDChanged"
    ''' <summary>
    ''' Event fired when the value in the "CaseID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseIDChanged As EventHandler
#End Region

#Region "Value Changed Event: MasterGLIDChanged"
    ''' <summary>
    ''' Event fired when the value in the "MasterGLID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""MasterGLID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event MasterGLIDChanged As EventHandler
#End Region

#Region "Value Changed Event: TotalAmountChanged"
    ''' <summary>
    ''' Event fired when the value in the "TotalAmount" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""TotalAmount"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event TotalAmountChanged As EventHandler
#End Region

#Region "Value Changed Event: AmountInPendingChecksChanged"
    ''' <summary>
    ''' Event fired when the value in the "AmountInPendingChecks" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""AmountInPendingChecks"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event AmountInPendingChecksChanged As EventHandler
#End Region

#Region "Value Changed Event: CreateByUserIDChanged"
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
#End Region

#Region "Value Changed Event: CreateDateChanged"
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
#End Region

#Region "Value Changed Event: ModifyByUserIDChanged"
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
#End Region

#Region "Value Changed Event: ModifyDateChanged"
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
#End Region

#End Region
#End Region
#Region "Public Database Field Properties"
#Region "CaseHoldingAccountID As Int32 Field"
    ''' <summary>
    ''' DB Field: CaseHoldingAccountID, Type: int
    ''' Primary key for tblCaseHoldingAccount
    ''' </summary>
    ''' <value>NOT NULL integer</value>
    ''' <returns>NOT NULL integer datatype</returns>
    ''' <remarks>Primary key for tblCaseHoldingAccount</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(False, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Primary key for tblCaseHoldingAccount", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseHoldingAccountID")> _
    <System.ComponentModel.Description("Primary key for tblCaseHoldingAccount")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CaseHoldingAccountID() As Int32
        Get
            Return _CaseHoldingAccountID
        End Get
        Set(ByVal value As Int32)
            ' Assigning the current value does nothing: ValueChanged is not called and no event
            ' fires. ValueChanged runs before the field is overwritten, so it gets both the old
            ' and the new value. The event fires afterwards, so handlers read the new value. While
            ' _bSuppressDirty is True the change still reaches ValueChanged, but the event is not
            ' raised. Every field setter below follows this order.
            If _CaseHoldingAccountID <> value Then
                ValueChanged("CaseHoldingAccountID", _CaseHoldingAccountID, value)
                _CaseHoldingAccountID = value
                If _bSuppressDirty = False Then
                    RaiseEvent CaseHoldingAccountIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "CaseID As Int32 Field"
    ''' <summary>
    ''' DB Field: CaseID, Type: int
    ''' ID from tblCase to which this record is related
    ''' </summary>
    ''' <value>NULL integer</value>
    ''' <returns>NULL integer datatype</returns>
    ''' <remarks>ID from tblCase to which this record is related</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="ID from tblCase to which this record is related", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
    <System.ComponentModel.Description("ID from tblCase to which this record is related")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CaseID() As Int32
        Get
            Return _CaseID
        End Get
        Set(ByVal value As Int32)
            ' Only the number is stored. No check here confirms that a tblCase row with this ID
            ' exists, and the collection's ParentCase is not updated.
            If _CaseID <> value Then
                ValueChanged("CaseID", _CaseID, value)
                _CaseID = value
                If _bSuppressDirty = False Then
                    RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "MasterGLID As Int32 Field"
    ''' <summary>
    ''' DB Field: MasterGLID, Type: int
    ''' ID from tblMasterGL to which this record is related
    ''' </summary>
    ''' <value>NULL integer</value>
    ''' <returns>NULL integer datatype</returns>
    ''' <remarks>ID from tblMasterGL to which this record is related</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="ID from tblMasterGL to which this record is related", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MasterGLID")> _
    <System.ComponentModel.Description("ID from tblMasterGL to which this record is related")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property MasterGLID() As Int32
        Get
            Return _MasterGLID
        End Get
        Set(ByVal value As Int32)
            ' As with CaseID, any Int32 is accepted, including 0 and negatives, with no lookup
            ' against tblMasterGL.
            If _MasterGLID <> value Then
                ValueChanged("MasterGLID", _MasterGLID, value)
                _MasterGLID = value
                If _bSuppressDirty = False Then
                    RaiseEvent MasterGLIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "TotalAmount As Decimal Field"
    ''' <summary>
    ''' DB Field: TotalAmount, Type: money
    ''' Monetary value of funds stored in the holding account.
    ''' </summary>
    ''' <value>NULL Decimal</value>
    ''' <returns>NULL Decimal datatype</returns>
    ''' <remarks>Monetary value of funds stored in the holding account.</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Currency, PrimaryKey:=False, Description:="Monetary value of funds stored in the holding account.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="TotalAmount")> _
    <System.ComponentModel.Description("Monetary value of funds stored in the holding account.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property TotalAmount() As Decimal
        Get
            Return _TotalAmount
        End Get
        Set(ByVal value As Decimal)
            ' Decimal comparison ignores scale. Setting 12.50 when 12.5 is held counts as no
            ' change, and the stored value keeps its original scale.
            If _TotalAmount <> value Then
                ValueChanged("TotalAmount", _TotalAmount, value)
                _TotalAmount = value
                If _bSuppressDirty = False Then
                    RaiseEvent TotalAmountChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "AmountInPendingChecks As Decimal Field"
    ''' <summary>
    ''' DB Field: AmountInPendingChecks, Type: money
    ''' Monetary value of funds that will be drawn from (but have not yet been) from the holding account in the form of checks.
    ''' </summary>
    ''' <value>NULL Decimal</value>
    ''' <returns>NULL Decimal datatype</returns>
    ''' <remarks>Monetary value of funds that will be drawn from (but have not yet been) from the holding account in the form of checks.</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Currency, PrimaryKey:=False, Description:="Monetary value of funds that will be drawn from (but have not yet been) from the holding account in the form of checks.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="AmountInPendingChecks")> _
    <System.ComponentModel.Description("Monetary value of funds that will be drawn from (but have not yet been) from the holding account in the form of checks.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property AmountInPendingChecks() As Decimal
        Get
            Return _AmountInPendingChecks
        End Get
        Set(ByVal value As Decimal)
            ' Nothing here ties this amount to TotalAmount. Either can be set to any Decimal, so a
            ' pending amount above the total, or below zero, is accepted without error.
            If _AmountInPendingChecks <> value Then
                ValueChanged("AmountInPendingChecks", _AmountInPendingChecks, value)
                _AmountInPendingChecks = value
                If _bSuppressDirty = False Then
                    RaiseEvent AmountInPendingChecksChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "CreateByUserID As Int32 Field"
    ''' <summary>
    ''' DB Field: CreateByUserID, Type: int
    ''' Party ID that created this record.
    ''' </summary>
    ''' <value>NULL integer</value>
    ''' <returns>NULL integer datatype</returns>
    ''' <remarks>Party ID that created this record.</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <System.ComponentModel.Description("Party ID that created this record.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Int32)
            ' The field starts at 0, the same value the column default ((0)) gives.
            If _CreateByUserID <> value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If _bSuppressDirty = False Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "CreateDate As Date Field"
    ''' <summary>
    ''' DB Field: CreateDate, Type: datetime
    ''' The date/time this record was created.
    ''' </summary>
    ''' <value>NULL Date</value>
    ''' <returns>NULL Date datatype</returns>
    ''' <remarks>The date/time this record was created.</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <System.ComponentModel.Description("The date/time this record was created.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            ' DateTime equality compares ticks only. A value that differs by one millisecond
            ' counts as a change, while two values with equal ticks but a different Kind do not.
            ' The field starts at Date.MinValue, not at the column default getdate().
            If _CreateDate <> value Then
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If _bSuppressDirty = False Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "ModifyByUserID As Int32 Field"
    ''' <summary>
    ''' DB Field: ModifyByUserID, Type: int
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <value>NULL integer</value>
    ''' <returns>NULL integer datatype</returns>
    ''' <remarks>Party ID that last modified this record.</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <System.ComponentModel.Description("Party ID that last modified this record.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Int32)
            ' Nothing in this class sets ModifyByUserID or ModifyDate when another field changes.
            ' They change only when assigned directly.
            If _ModifyByUserID <> value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If _bSuppressDirty = False Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "ModifyDate As Date Field"
    ''' <summary>
    ''' DB Field: ModifyDate, Type: datetime
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <value>NULL Date</value>
    ''' <returns>NULL Date datatype</returns>
    ''' <remarks>The last date/time this record was modified.</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <System.ComponentModel.Description("The last date/time this record was modified.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            ' Uses the same tick comparison as CreateDate, and also starts at Date.MinValue rather
            ' than the column default.
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If _bSuppressDirty = False Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#End Region
#Region "Public Override Methods"

#Region "Dispose Code"
    ''' <summary>
    ''' After disposal GlobalClass falls back to GlobalsShared instead of returning Nothing.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub
#End Region
#End Region
End Class
