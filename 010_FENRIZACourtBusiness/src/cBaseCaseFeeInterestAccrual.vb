' Represents one row of tblCaseFeeInterestAccrual as an in-memory object. Each column has a
' protected backing field and an overridable property whose setter ignores unchanged values,
' passes the old and new value to ValueChanged, stores the value and raises a per-column event
' unless _bSuppressDirty is set. Both constructors finish by calling Init. Child disbursement rows
' are loaded lazily through CaseFeeInterestAccrualDisbursements and cached until the primary key
' changes or the object is disposed. GlobalClass gives the globals object passed to the
' constructor, or the shared one when none was stored.
Imports System
Imports System.Data
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Interfaces
Imports FENRIZA.SharedRemoting.Tools
Imports System.ComponentModel


''' <summary>
''' The table attribute names the single and collection classes for this table and marks the row as
''' audited and modifiable; the class is MustInherit, so only derived classes are instantiated.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCaseFeeInterestAccrual", _
               "Stores the accruals of interest for a source of interest on a case fee. ", _
                FENRIZATableInfo.eClassType.Class, FENRIZATableInfo.eCollectionOrItem.Item, _
                ExcludeAudit:=False, ExcludeModify:=False, _
                SingleClassName:="cCaseFeeInterestAccrual", _
                CollectionClassName:="cCaseFeeInterestAccruals", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents"), _
Description("Stores the accruals of interest for a source of interest on a case fee.  - Individual Row Class for the tblCaseFeeInterestAccrual Table")> _
Public MustInherit Class cBaseCaseFeeInterestAccrual
    Inherits FENRIZABaseClassItem


#Region " Class Level Variables "

    ''' <summary>
    ''' Holds a globals object only when the constructor received one that differs from
    ''' GlobalsShared; otherwise it stays Nothing and GlobalClass falls back to the shared instance.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' The primary key; it starts at 0, which the child-collection property treats as an unsaved
    ''' row and never queries for.
    ''' </summary>
    Protected _CaseFeeInterestAccrualID As Integer = 0
    Protected _CaseFeeInterestID As Integer = 0
    ''' <summary>
    ''' Date fields initialised to Nothing hold Date.MinValue, and Decimal fields hold 0, until a
    ''' value is assigned or loaded.
    ''' </summary>
    Protected _StartDate As Date = Nothing
    Protected _EndDate As Date = Nothing
    Protected _Principal As Decimal = Nothing
    Protected _InterestRate As Decimal = Nothing
    Protected _AccrualAmount As Decimal = Nothing
    Protected _ReverseDate As Date = Nothing
    Protected _ReverseByUserID As Integer = 0
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Nothing

#End Region

#Region " Class Property Bindings "

    ''' <summary>
    ''' Never returns the stored field when it is Nothing, so callers get GlobalsShared on any
    ''' object built without distinct globals, and again after Dispose clears the field.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return GlobalsShared
        End Get
    End Property


#End Region

    ''' <summary>
    ''' Base construction runs first, then the per-instance database and globals are recorded, and
    ''' Init runs last so it sees them.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' Skipping the shared instance keeps _GlobalClass at Nothing, which lets GlobalClass and
        ' the child collection constructor tell a private globals object from the default.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' The database is stored in _DB_ only when it is non-null and not DataBaseShared; in other
        ' cases _DB_ keeps whatever the base constructor left there.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        Init()

    End Sub

    ''' <summary>
    ''' Builds the row with the base class defaults for database and globals, then runs the same
    ''' Init as the other constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Init()

    End Sub

    ''' <summary>
    ''' Calls the base Init before flagging that this row has a child table, so the flag is never
    ''' reset by base initialisation.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()

        _HasChildTable = True

    End Sub

#Region " Base Class Properties Not Inherited "

    ''' <summary>
    ''' Hidden from binding and designers; it exposes the owning collection with its concrete type.
    ''' </summary>
    <Bindable(False), ListBindable(False), Browsable(False), _
    Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseFeeInterestAccruals() As cCaseFeeInterestAccruals
        Get
            ' DirectCast returns Nothing when there is no parent collection and throws
            ' InvalidCastException when the parent is a different collection type.
            Return DirectCast(ParentCollection, cCaseFeeInterestAccruals)
        End Get
    End Property

#End Region

#Region " Concrete IPTGBaseClassItem Interface Properties "

    ''' <summary>
    ''' Writes the key field directly, so unlike the CaseFeeInterestAccrualID setter it calls no
    ''' ValueChanged, raises no event and leaves any cached child collection in place.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CaseFeeInterestAccrualID
        End Get
        Set(ByVal Value As Integer)
            _CaseFeeInterestAccrualID = Value
        End Set
    End Property

#End Region

#Region " Class Property Setters / Fields "

    ''' <summary>
    ''' Each Changed event below fires only after its field has been updated, and only while
    ''' _bSuppressDirty is False; ValueChanged is still called when events are suppressed.
    ''' </summary>
    <Description("Event fired when the value in the ""CaseFeeInterestAccrualID"" property changes."), Category("Field Change Events")> _
   Public Event CaseFeeInterestAccrualIDChanged As EventHandler

    <Description("Event fired when the value in the ""CaseFeeInterestID"" property changes."), Category("Field Change Events")> _
   Public Event CaseFeeInterestIDChanged As EventHandler

    <Description("Event fired when the value in the ""StartDate"" property changes."), Category("Field Change Events")> _
   Public Event StartDateChanged As EventHandler

    <Description("Event fired when the value in the ""EndDate"" property changes."), Category("Field Change Events")> _
   Public Event EndDateChanged As EventHandler

    <Description("Event fired when the value in the ""Principal"" property changes."), Category("Field Change Events")> _
   Public Event PrincipalChanged As EventHandler

    <Description("Event fired when the value in the ""InterestRate"" property changes."), Category("Field Change Events")> _
   Public Event InterestRateChanged As EventHandler

    <Description("Event fired when the value in the ""AccrualAmount"" property changes."), Category("Field Change Events")> _
   Public Event AccrualAmountChanged As EventHandler

    <Description("Event fired when the value in the ""ReverseDate"" property changes."), Category("Field Change Events")> _
   Public Event ReverseDateChanged As EventHandler

    <Description("Event fired when the value in the ""ReverseByUserID"" property changes."), Category("Field Change Events")> _
   Public Event ReverseByUserIDChanged As EventHandler

    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
   Public Event CreateByUserIDChanged As EventHandler

    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
   Public Event CreateDateChanged As EventHandler

    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
   Public Event ModifyByUserIDChanged As EventHandler

    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
   Public Event ModifyDateChanged As EventHandler


    ''' <summary>
    ''' The only column marked as primary key; its first DBColumn argument is False, while every
    ''' other column here passes True.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblCaseFeeInterestAccrual.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseFeeInterestAccrualID"), _
     Description("Primary key for tblCaseFeeInterestAccrual."), _
     Category("Database Fields")> _
    Public Overridable Property CaseFeeInterestAccrualID() As Integer
        Get
            Return _CaseFeeInterestAccrualID
        End Get
        Set(ByVal Value As Integer)
            ' Returning early on an equal value keeps a no-op assignment from reporting a change,
            ' raising the event or discarding the loaded child rows.
            If _CaseFeeInterestAccrualID = Value Then Exit Property

            ' Child rows were loaded for the old key, so the cache is dropped and the next read of
            ' CaseFeeInterestAccrualDisbursements queries again with the new key.
            _FKT_CaseFeeInterestAccrualDisbursements = Nothing

            ' ValueChanged receives the old value before the field is overwritten; reordering
            ' these lines would pass the new value as both old and new.
            ValueChanged("CaseFeeInterestAccrualID", _CaseFeeInterestAccrualID, Value)
            _CaseFeeInterestAccrualID = Value
            If Not _bSuppressDirty Then
                RaiseEvent CaseFeeInterestAccrualIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID from tblCaseFeeInterest to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseFeeInterestID"), _
     Description("The ID from tblCaseFeeInterest to which this record is related."), _
     Category("Database Fields")> _
    Public Overridable Property CaseFeeInterestID() As Integer
        Get
            Return _CaseFeeInterestID
        End Get
        Set(ByVal Value As Integer)
            ' The other setters follow the same guard, report, store, notify order; for example,
            ' assigning Date.MinValue to StartDate on a new object exits here because the field
            ' already holds that value.
            If _CaseFeeInterestID = Value Then Exit Property
            ValueChanged("CaseFeeInterestID", _CaseFeeInterestID, Value)
            _CaseFeeInterestID = Value
            If Not _bSuppressDirty Then
                RaiseEvent CaseFeeInterestIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The start date for this accrual.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="StartDate"), _
     Description("The start date for this accrual."), _
     Category("Database Fields")> _
    Public Overridable Property StartDate() As Date
        Get
            Return _StartDate
        End Get
        Set(ByVal Value As Date)
            If _StartDate = Value Then Exit Property
            ValueChanged("StartDate", _StartDate, Value)
            _StartDate = Value
            If Not _bSuppressDirty Then
                RaiseEvent StartDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The end date for this accrual.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="EndDate"), _
     Description("The end date for this accrual."), _
     Category("Database Fields")> _
    Public Overridable Property EndDate() As Date
        Get
            Return _EndDate
        End Get
        Set(ByVal Value As Date)
            If _EndDate = Value Then Exit Property
            ValueChanged("EndDate", _EndDate, Value)
            _EndDate = Value
            If Not _bSuppressDirty Then
                RaiseEvent EndDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Principal and AccrualAmount map to money columns through DbType.Currency, while InterestRate
    ''' maps to a decimal column.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The principal used in this accrual", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Principal"), _
     Description("The principal used in this accrual"), _
     Category("Database Fields")> _
    Public Overridable Property Principal() As Decimal
        Get
            Return _Principal
        End Get
        Set(ByVal Value As Decimal)
            If _Principal = Value Then Exit Property
            ValueChanged("Principal", _Principal, Value)
            _Principal = Value
            If Not _bSuppressDirty Then
                RaiseEvent PrincipalChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="The interest rate used for this accrual.", MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="InterestRate"), _
     Description("The interest rate used for this accrual."), _
     Category("Database Fields")> _
    Public Overridable Property InterestRate() As Decimal
        Get
            Return _InterestRate
        End Get
        Set(ByVal Value As Decimal)
            If _InterestRate = Value Then Exit Property
            ValueChanged("InterestRate", _InterestRate, Value)
            _InterestRate = Value
            If Not _bSuppressDirty Then
                RaiseEvent InterestRateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The total amount of the accrual", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="AccrualAmount"), _
     Description("The total amount of the accrual"), _
     Category("Database Fields")> _
    Public Overridable Property AccrualAmount() As Decimal
        Get
            Return _AccrualAmount
        End Get
        Set(ByVal Value As Decimal)
            If _AccrualAmount = Value Then Exit Property
            ValueChanged("AccrualAmount", _AccrualAmount, Value)
            _AccrualAmount = Value
            If Not _bSuppressDirty Then
                RaiseEvent AccrualAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ReverseDate and ReverseByUserID record the reversal of this accrual; as Date and Integer
    ''' they hold Date.MinValue and 0 until set.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date this accrual was reversed.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ReverseDate"), _
     Description("The date this accrual was reversed."), _
     Category("Database Fields")> _
    Public Overridable Property ReverseDate() As Date
        Get
            Return _ReverseDate
        End Get
        Set(ByVal Value As Date)
            If _ReverseDate = Value Then Exit Property
            ValueChanged("ReverseDate", _ReverseDate, Value)
            _ReverseDate = Value
            If Not _bSuppressDirty Then
                RaiseEvent ReverseDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID from tblParty of the user that reversed this accrual.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ReverseByUserID"), _
     Description("The ID from tblParty of the user that reversed this accrual."), _
     Category("Database Fields")> _
    Public Overridable Property ReverseByUserID() As Integer
        Get
            Return _ReverseByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ReverseByUserID = Value Then Exit Property
            ValueChanged("ReverseByUserID", _ReverseByUserID, Value)
            _ReverseByUserID = Value
            If Not _bSuppressDirty Then
                RaiseEvent ReverseByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
     Description("Party ID that created this record"), _
     Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID = Value Then Exit Property
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If Not _bSuppressDirty Then
                RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column default (getdate()) applies on the database side; the property itself starts at
    ''' Date.MinValue and the setter sets no timestamp.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
     Description("The date/time this record was created."), _
     Category("Database Fields")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            If _CreateDate = Value Then Exit Property
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If Not _bSuppressDirty Then
                RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' CreateByUserID and ModifyByUserID default to 0 in the column definition, matching the
    ''' initial field value.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
     Description("Party ID that last modified this record."), _
     Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID = Value Then Exit Property
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If Not _bSuppressDirty Then
                RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
     Description("The last date/time this record was modified."), _
     Category("Database Fields")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate = Value Then Exit Property
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = Value
            If Not _bSuppressDirty Then
                RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " ForeignKeyChildPropertys "

    ''' <summary>
    ''' Gets a copy of the rows from dbo.tblCaseFeeInterestAccrualDisbursement where CaseFeeInterestAccrualID = _CaseFeeInterestAccrualID
    ''' </summary>
    ''' <value> A Collection of type cCaseFeeInterestAccrualDisbursements </value>
    ''' <remarks>
    ''' Maintains the correct ParentItem / ParentCollection variables
    ''' Initializes the new list
    ''' </remarks>

    <ForeignKeyTable("tblCaseFeeInterestAccrualDisbursement", "CaseFeeInterestAccrualID", _
    "tblCaseFeeInterestAccrual", "CaseFeeInterestAccrualID", CascadeSave:=True), _
     Description("Returns a Collection of rows from dbo.tblCaseFeeInterestAccrual" & _
     " (Stores the accruals of interest for a source of interest on a case fee. " & _
     ") based on values of CaseFeeInterestAccrualID "), _
         Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseFeeInterestAccrualDisbursements() As cCaseFeeInterestAccrualDisbursements
        Get

            ' The collection is built once and reused on later reads until the key setter or
            ' Dispose clears the field.
            If _FKT_CaseFeeInterestAccrualDisbursements Is Nothing Then
                ' The collection is given _DB_ and _GlobalClass, so it receives Nothing for
                ' globals when this row uses the shared globals.
                _FKT_CaseFeeInterestAccrualDisbursements = New cCaseFeeInterestAccrualDisbursements(_DB_, _GlobalClass)

                ' A row whose ID is 0 or negative has not been saved, so the query is skipped and
                ' an empty collection is returned; for example, a freshly constructed object with
                ' ID 0 gets an empty list that new disbursements can be added to.
                If ID > 0 Then
                    ' The column list and table name come from the child collection itself, and
                    ' WITH (NOLOCK) reads without shared locks, so rows uncommitted by other
                    ' transactions can appear.
                    Dim cmdSelect As String = "SELECT " & _FKT_CaseFeeInterestAccrualDisbursements.GetCSVListofDBFields() & _
                                              " FROM " & _FKT_CaseFeeInterestAccrualDisbursements.GetTableName & _
                                              " WITH (NOLOCK) WHERE CaseFeeInterestAccrualID = @CaseFeeInterestAccrualID"
                    Dim lcmd As DbCommand = _DB.GetCommand(cmdSelect)
                    Try
                        ' The key is passed as a command parameter rather than concatenated into
                        ' the SQL text.
                        lcmd.Parameters.Add(_DB.Param("@CaseFeeInterestAccrualID", CaseFeeInterestAccrualID))

                        _FKT_CaseFeeInterestAccrualDisbursements.Load(lcmd)
                    Catch
                        _FKT_CaseFeeInterestAccrualDisbursements = Nothing
                        Throw
                    Finally
                        ' The command is disposed whether loading succeeded or threw.
                        lcmd.Dispose()
                    End Try
                Else
                    'Don't even run the query if we have a new item.  This save a trip to the database.
                End If

                ' Parent links are set for both loaded and empty collections, so rows added to a
                ' new item's collection still point back to this accrual.
                _FKT_CaseFeeInterestAccrualDisbursements.ParentItem = Me
                _FKT_CaseFeeInterestAccrualDisbursements.ParentCaseFeeInterestAccrual = Me
                InitChildClass(_FKT_CaseFeeInterestAccrualDisbursements)

            End If

            Return _FKT_CaseFeeInterestAccrualDisbursements

        End Get
    End Property

    ''' <summary>
    ''' Cache for the lazily loaded child rows; Nothing means not loaded yet or invalidated.
    ''' </summary>
    Protected _FKT_CaseFeeInterestAccrualDisbursements As cCaseFeeInterestAccrualDisbursements = Nothing

#End Region

    ''' <summary>
    ''' Base disposal runs first, then the cached child collection and per-instance globals are
    ''' released by reference only; the child collection is not disposed here.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        _FKT_CaseFeeInterestAccrualDisbursements = Nothing

        ' After this, GlobalClass returns GlobalsShared for this object.
        _GlobalClass = Nothing

    End Sub

End Class
