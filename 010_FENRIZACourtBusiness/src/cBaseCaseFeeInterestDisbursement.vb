Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
''' <summary>
''' Swing table creating relationship between a casefee's disbursements and a source of interest (CaseFeeInterest) - Individual Row Class for the tblCaseFeeInterestDisbursement Table
''' </summary>
<Serializable(), FENRIZATableInfo("tblCaseFeeInterestDisbursement", "Swing table creating relationship between a casefee's disbursements and a source of interest (CaseFeeInterest)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, _
ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseFeeInterestDisbursement", CollectionClassName:="cCaseFeeInterestDisbursements", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<ComponentModel.Category("Foreign Parents"), ComponentModel.Description("Swing table creating relationship between a casefee's disbursements and a source of interest (CaseFeeInterest) - Individual Row Class for the tblCaseFeeInterestDisbursement Table")> _
Public MustInherit Class cBaseCaseFeeInterestDisbursement
    Inherits FENRIZABaseClassItem

#Region " Class Level Variables"
    Protected _GlobalClass As cGlobal = Nothing
    Protected _CaseFeeInterestDisbursementID As Integer = 0
    Protected _CaseFeeInterestID As Integer = 0
    Protected _InterestTypeDisbursementID As Integer = 0
    Protected _CaseFeeDisbursementID As Integer = 0
    ''' <summary>
    ''' Share of the accrued interest that goes to this disbursement; 0D until it is loaded or set.
    ''' </summary>
    Protected _Percentage As Decimal = 0D
    ''' <summary>
    ''' Rotation marker for distributing leftover interest; this class only stores it and applies no
    ''' rotation or range rule.
    ''' </summary>
    Protected _NextToReceiveOverage As Integer = 0
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' Nothing for a Date is Date.MinValue, so an unloaded row reports Date.MinValue rather than an
    ''' empty value.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Nothing

#End Region

#Region " Class Level Events"

#Region " Database Field Change Events "
    ''' <summary>
    ''' Event fired when the value in the "CaseFeeInterestDisbursementID" property changes.
    ''' </summary>
    ''' <remarks>Primary key for tblCaseFeeInterestDisbursement</remarks>
    <ComponentModel.Description("Event fired when the value in the ""CaseFeeInterestDisbursementID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event CaseFeeInterestDisbursementIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CaseFeeInterestID" property changes.
    ''' </summary>
    ''' <remarks>ID from tblCaseFeeInterest to which this record is related</remarks>
    <ComponentModel.Description("Event fired when the value in the ""CaseFeeInterestID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event CaseFeeInterestIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "InterestTypeDisbursementID" property changes.
    ''' </summary>
    ''' <remarks>ID from tblInterestDisbursementType to which this record is related.</remarks>
    <ComponentModel.Description("Event fired when the value in the ""InterestTypeDisbursementID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event InterestTypeDisbursementIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CaseFeeDisbursementID" property changes.
    ''' </summary>
    ''' <remarks>ID from tblCaseFeeDisbursement to which this record is related.</remarks>
    <ComponentModel.Description("Event fired when the value in the ""CaseFeeDisbursementID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event CaseFeeDisbursementIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Percentage" property changes.
    ''' </summary>
    ''' <remarks>Percentage of interest accrued this disbursement represents</remarks>
    <ComponentModel.Description("Event fired when the value in the ""Percentage"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event PercentageChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "NextToReceiveOverage" property changes.
    ''' </summary>
    ''' <remarks>When distributing the interest on the disbursements, if there is money left over then it should be assinged over the interest disbursements in a circular fashion.</remarks>
    <ComponentModel.Description("Event fired when the value in the ""NextToReceiveOverage"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event NextToReceiveOverageChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    ''' <remarks>Party ID that created this record.</remarks>
    <ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    ''' <remarks>The date/time this record was created.</remarks>
    <ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    ''' <remarks>Party ID that last modified this record.</remarks>
    <ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    ''' <remarks>The last date/time this record was modified.</remarks>
    <ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
#End Region

#End Region

#Region " Class Level Properties"

    ''' <summary>
    ''' Returns the instance-specific globals when one was supplied, otherwise whatever
    ''' GlobalsShared holds at the moment of the call.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' _GlobalClass stays Nothing unless the constructor received a non-shared globals
            ' object, so this fallback covers both the parameterless constructor and a row built
            ' with GlobalsShared.
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

#End Region

#Region " Constructor, Finalizer and Init "

    ''' <summary>
    ''' Builds a row bound to a given database and globals object; shared or Nothing arguments leave
    ''' the row on the shared defaults.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New()
        ' Nothing and GlobalsShared are deliberately not stored, so GlobalClass keeps following
        ' GlobalsShared instead of holding its own reference.
        If pGlobal Is Nothing Then
        ElseIf pGlobal Is GlobalsShared Then
        Else
            _GlobalClass = pGlobal
        End If
        ' Only a database other than DataBaseShared and other than Nothing is kept in _DB_; the
        ' two empty branches leave _DB_ at whatever the base constructor set.
        If pDB Is DataBaseShared Then
        ElseIf pDB Is Nothing Then
        Else
            _DB_ = pDB
        End If
        ' Runs after the globals and database are assigned, so an override of Init can already see
        ' them.
        Init()
    End Sub
    ''' <summary>
    ''' Builds a row on the shared globals and database; VB calls the base parameterless constructor
    ''' before Init.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' MyBase.Init runs first so the setting below wins over any value the base assigns.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        ' This table has no child table, so the row reports none regardless of the base default.
        _HasChildTable = False
    End Sub

#End Region

#Region " Database Fields "

#Region " Related Parent "
    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    ''' <remarks>Parent Type Collection, if Available</remarks>
    <ComponentModel.Browsable(False), ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseFeeInterestDisbursements() As cCaseFeeInterestDisbursements
        Get
            Return ParentCollection
        End Get
    End Property
#End Region

#Region " PRIMARY KEY - NOT AUDITED [tblCaseFeeInterestDisbursement.CaseFeeInterestDisbursementID] "
    ''' <summary>
    ''' Base-class key accessor for this row, backed by _CaseFeeInterestDisbursementID.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CaseFeeInterestDisbursementID
        End Get
        Set(ByVal Value As Integer)
            ' Writes the same backing field as CaseFeeInterestDisbursementID, but skips
            ' ValueChanged and raises no CaseFeeInterestDisbursementIDChanged event, so a key
            ' assigned through ID leaves no change record.
            _CaseFeeInterestDisbursementID = Value
        End Set
    End Property
#End Region
#Region " Primary key for tblCaseFeeInterestDisbursement [tblCaseFeeInterestDisbursement.CaseFeeInterestDisbursementID] "
    ''' <summary>
    ''' Primary key for tblCaseFeeInterestDisbursement
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, _
       Description:="Primary key for tblCaseFeeInterestDisbursement", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseFeeInterestDisbursementID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Primary key for tblCaseFeeInterestDisbursement")> _
    Public Overridable Property CaseFeeInterestDisbursementID() As Integer
        Get
            Return _CaseFeeInterestDisbursementID
        End Get
        Set(ByVal Value As Integer)
            ' An equal value returns before ValueChanged or the event, so assigning the current
            ' value records nothing and raises nothing; every field setter below follows this same
            ' pattern.
            If _CaseFeeInterestDisbursementID = Value Then
            Else
                ' Called while the field still holds the old value, so the old value and the new
                ' value both reach ValueChanged; swapping this with the next line would pass the
                ' new value twice.
                ValueChanged("CaseFeeInterestDisbursementID", _CaseFeeInterestDisbursementID, Value)
                _CaseFeeInterestDisbursementID = Value
                ' _bSuppressDirty only silences the event; ValueChanged above has already run, so
                ' the change is still recorded while the flag is set.
                If _bSuppressDirty Then Else RaiseEvent CaseFeeInterestDisbursementIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region
#Region " ID from tblCaseFeeInterest to which this record is related [tblCaseFeeInterestDisbursement.CaseFeeInterestID] "
    ''' <summary>
    ''' ID from tblCaseFeeInterest to which this record is related
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
       Description:="ID from tblCaseFeeInterest to which this record is related", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseFeeInterestID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("ID from tblCaseFeeInterest to which this record is related")> _
    Public Overridable Property CaseFeeInterestID() As Integer
        Get
            Return _CaseFeeInterestID
        End Get
        Set(ByVal Value As Integer)
            If _CaseFeeInterestID = Value Then
            Else
                ValueChanged("CaseFeeInterestID", _CaseFeeInterestID, Value)
                _CaseFeeInterestID = Value
                If _bSuppressDirty Then Else RaiseEvent CaseFeeInterestIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region
#Region " ID from tblInterestDisbursementType to which this record is related. [tblCaseFeeInterestDisbursement.InterestTypeDisbursementID] "
    ''' <summary>
    ''' ID from tblInterestDisbursementType to which this record is related.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
       Description:="ID from tblInterestDisbursementType to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="InterestTypeDisbursementID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("ID from tblInterestDisbursementType to which this record is related.")> _
    Public Overridable Property InterestTypeDisbursementID() As Integer
        Get
            Return _InterestTypeDisbursementID
        End Get
        Set(ByVal Value As Integer)
            If _InterestTypeDisbursementID = Value Then
            Else
                ValueChanged("InterestTypeDisbursementID", _InterestTypeDisbursementID, Value)
                _InterestTypeDisbursementID = Value
                If _bSuppressDirty Then Else RaiseEvent InterestTypeDisbursementIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region
#Region " ID from tblCaseFeeDisbursement to which this record is related. [tblCaseFeeInterestDisbursement.CaseFeeDisbursementID] "
    ''' <summary>
    ''' ID from tblCaseFeeDisbursement to which this record is related.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
       Description:="ID from tblCaseFeeDisbursement to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseFeeDisbursementID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("ID from tblCaseFeeDisbursement to which this record is related.")> _
    Public Overridable Property CaseFeeDisbursementID() As Integer
        Get
            Return _CaseFeeDisbursementID
        End Get
        Set(ByVal Value As Integer)
            If _CaseFeeDisbursementID = Value Then
            Else
                ValueChanged("CaseFeeDisbursementID", _CaseFeeDisbursementID, Value)
                _CaseFeeDisbursementID = Value
                If _bSuppressDirty Then Else RaiseEvent CaseFeeDisbursementIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region
#Region " Percentage of interest accrued this disbursement represents [tblCaseFeeInterestDisbursement.Percentage] "
    ''' <summary>
    ''' Percentage of interest accrued this disbursement represents
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, _
       Description:="Percentage of interest accrued this disbursement represents", MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="Percentage"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Percentage of interest accrued this disbursement represents")> _
    Public Overridable Property Percentage() As Decimal
        Get
            Return _Percentage
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal equality compares numeric value, not scale, so changing 12.5D to 12.50D
            ' counts as no change and nothing is recorded.
            If _Percentage = Value Then
            Else
                ValueChanged("Percentage", _Percentage, Value)
                _Percentage = Value
                If _bSuppressDirty Then Else RaiseEvent PercentageChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region
#Region " When distributing the interest on the disbursements, if there is money left over then it should be assinged over the interest disbursements in a circular fashion. [tblCaseFeeInterestDisbursement.NextToReceiveOverage] "
    ''' <summary>
    ''' When distributing the interest on the disbursements, if there is money left over then it should be assinged over the interest disbursements in a circular fashion.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
       Description:="When distributing the interest on the disbursements, if there is money left over then it should be assinged over the interest disbursements in a circular fashion.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="NextToReceiveOverage"), ComponentModel.Category("Database Fields"), ComponentModel.Description("When distributing the interest on the disbursements, if there is money left over then it should be assinged over the interest disbursements in a circular fashion.")> _
    Public Overridable Property NextToReceiveOverage() As Integer
        Get
            Return _NextToReceiveOverage
        End Get
        Set(ByVal Value As Integer)
            If _NextToReceiveOverage = Value Then
            Else
                ValueChanged("NextToReceiveOverage", _NextToReceiveOverage, Value)
                _NextToReceiveOverage = Value
                If _bSuppressDirty Then Else RaiseEvent NextToReceiveOverageChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region " Party ID that created this record. [tblCaseFeeInterestDisbursement.CreateByUserID] "
    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
       Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID = Value Then
            Else
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If _bSuppressDirty Then Else RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region
#Region " The date/time this record was created. [tblCaseFeeInterestDisbursement.CreateDate] "
    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
       Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date equality compares ticks only, so a value that differs from the stored one only
            ' in DateTimeKind is treated as unchanged.
            If _CreateDate = Value Then
            Else
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If _bSuppressDirty Then Else RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region
#Region " Party ID that last modified this record. [tblCaseFeeInterestDisbursement.ModifyByUserID] "
    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
       Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID = Value Then
            Else
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If _bSuppressDirty Then Else RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region
#Region " The last date/time this record was modified. [tblCaseFeeInterestDisbursement.ModifyDate] "
    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
       Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate = Value Then
            Else
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If _bSuppressDirty Then Else RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#End Region

#Region " Methods "

    ''' <summary>
    ''' Base disposal runs before the globals reference is dropped, so base cleanup can still reach
    ''' it.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' After disposal GlobalClass returns GlobalsShared, not the globals object passed to the
        ' constructor.
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
