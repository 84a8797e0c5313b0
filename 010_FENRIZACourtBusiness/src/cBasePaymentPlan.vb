Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblPaymentPlan: one field per column that cPaymentPlan and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblPaymentPlan", _
              "tblPaymentPlan", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cPaymentPlan", _
              CollectionClassName:="cPaymentPlans", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblPaymentPlan Table")> _
Public MustInherit Class cBasePaymentPlan
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Set only for a non-shared cGlobal passed to the constructor. The child collection getters
    ''' below pass this field rather than GlobalClass, so they receive Nothing whenever the shared
    ''' global is in use.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' One backing field serves both ID and PaymentPlanID. Every child collection getter skips its
    ''' query while this value is not above zero.
    ''' </summary>
    Protected _PaymentPlanID As Integer = 0
    Protected _SentToCollections As Boolean = False
    Protected _AccountStatus As String = String.Empty
    Protected _AmountPaid As Integer = 0
    Protected _CaseFeeIDs As String = String.Empty
    ''' <summary>
    ''' Starts at Date.MinValue on a new row. Nothing in this class replaces it until a value is
    ''' assigned.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue
    Protected _InterestRate As Decimal = 0D
    Protected _PaymentPlanType As String = String.Empty
    Protected _PaymentPlanTypeID As Integer = 0
    Protected _PerDiem As Decimal = 0D
    Protected _SentToCollectionAgencyID As Integer = 0
    Protected _SentToCollectionsAmount As Decimal = 0D
    Protected _SentToCollectionsDate As Date = Date.MinValue
    Protected _Status As String = String.Empty
    Protected _TermAmount As Decimal = 0D
    Protected _TotalAmount As Decimal = 0D
    Protected _PartyID As Integer = 0

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Returns the instance's own cGlobal when one was stored, otherwise the shared one.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' pGlobal is kept only when it is neither Nothing nor the shared global; in both of those
        ' cases _GlobalClass stays Nothing.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The base constructor has already received pDB. _DB_ is overwritten here only for a
        ' database that is not Nothing and not the shared one.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs after both fields are chosen, so it sees the selected database and global.
        Me.Init()
    End Sub

    Public Sub New()
        ' Neither field is set on this path, so GlobalClass returns GlobalsShared and the child
        ' getters pass Nothing as the global.
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentPaymentPlans() As cPaymentPlans
        Get
            ' CType yields Nothing when the item has no parent collection. It throws
            ' InvalidCastException when the parent is a collection of another type.
            Return CType(Me.ParentCollection, cPaymentPlans)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' ID reads and writes the same field as PaymentPlanID. However, its setter skips
            ' ValueChanged and the PaymentPlanIDChanged event, so a change made through ID is not
            ' reported the way a PaymentPlanID change is.
            Return _PaymentPlanID
        End Get
        Set(ByVal Value As Integer)
            _PaymentPlanID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PaymentPlanID" field changes.</summary>
    Public Event PaymentPlanIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="PaymentPlanID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentPlanID")> _
    Public Overridable Property PaymentPlanID() As Integer
        Get
            Return _PaymentPlanID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value again does nothing. ValueChanged gets the old value
            ' before the field is overwritten, and the event follows the assignment, so handlers
            ' read the new value.
            If _PaymentPlanID <> Value Then
                Me.ValueChanged("PaymentPlanID", _PaymentPlanID, Value)
                _PaymentPlanID = Value
                ' _bSuppressDirty silences only the event; ValueChanged has already been called
                ' whatever the flag holds.
                If Not Me._bSuppressDirty Then
                    RaiseEvent PaymentPlanIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "SentToCollections" field changes.</summary>
    Public Event SentToCollectionsChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Boolean, PrimaryKey:=False, Description:="SentToCollections", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="SentToCollections")> _
    Public Overridable Property SentToCollections() As Boolean
        Get
            Return _SentToCollections
        End Get
        Set(ByVal Value As Boolean)
            ' On a new row the field starts False. Assigning False therefore calls neither
            ' ValueChanged nor the event, while assigning True calls
            ' ValueChanged("SentToCollections", False, True) and then raises the event.
            If _SentToCollections <> Value Then
                Me.ValueChanged("SentToCollections", _SentToCollections, Value)
                _SentToCollections = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent SentToCollectionsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "AccountStatus" field changes.</summary>
    Public Event AccountStatusChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="AccountStatus", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AccountStatus")> _
    Public Overridable Property AccountStatus() As String
        Get
            Return _AccountStatus
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and "" as equal. Assigning Nothing while the
            ' field holds "" counts as no change and leaves "". Assigning Nothing over "A" stores
            ' Nothing.
            If _AccountStatus <> Value Then
                ' The old string goes first and the new one second; for example, changing "A" to
                ' "B" passes "A", "B".
                Me.ValueChanged("AccountStatus", _AccountStatus, Value)
                _AccountStatus = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent AccountStatusChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "AmountPaid" field changes.</summary>
    Public Event AmountPaidChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="AmountPaid", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AmountPaid")> _
    Public Overridable Property AmountPaid() As Integer
        Get
            Return _AmountPaid
        End Get
        Set(ByVal Value As Integer)
            ' Integer comparison. Going from 0 to 50 calls ValueChanged("AmountPaid", 0, 50),
            ' stores 50 and then raises AmountPaidChanged unless dirty tracking is suppressed.
            If _AmountPaid <> Value Then
                Me.ValueChanged("AmountPaid", _AmountPaid, Value)
                _AmountPaid = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent AmountPaidChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CaseFeeIDs" field changes.</summary>
    Public Event CaseFeeIDsChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="CaseFeeIDs", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CaseFeeIDs")> _
    Public Overridable Property CaseFeeIDs() As String
        Get
            Return _CaseFeeIDs
        End Get
        Set(ByVal Value As String)
            ' The value is stored exactly as given. The setter neither parses the string nor
            ' checks it against the 255-character MaxLength declared on the column.
            If _CaseFeeIDs <> Value Then
                Me.ValueChanged("CaseFeeIDs", _CaseFeeIDs, Value)
                _CaseFeeIDs = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CaseFeeIDsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CreateDate" field changes.</summary>
    Public Event CreateDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="CreateDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date comparison uses the full tick count. Two values on the same day that differ by
            ' one second count as a change and raise the event.
            If _CreateDate <> Value Then
                Me.ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "InterestRate" field changes.</summary>
    Public Event InterestRateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="InterestRate", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="InterestRate")> _
    Public Overridable Property InterestRate() As Decimal
        Get
            Return _InterestRate
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal comparison ignores trailing zeros: 5.0D and 5.00D are equal, so switching
            ' between them calls nothing.
            If _InterestRate <> Value Then
                Me.ValueChanged("InterestRate", _InterestRate, Value)
                _InterestRate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent InterestRateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PaymentPlanType" field changes.</summary>
    Public Event PaymentPlanTypeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="PaymentPlanType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PaymentPlanType")> _
    Public Overridable Property PaymentPlanType() As String
        Get
            Return _PaymentPlanType
        End Get
        Set(ByVal Value As String)
            ' Same string rule as AccountStatus. Setting this does not touch PaymentPlanTypeID,
            ' which is a separate column with its own setter.
            If _PaymentPlanType <> Value Then
                Me.ValueChanged("PaymentPlanType", _PaymentPlanType, Value)
                _PaymentPlanType = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PaymentPlanTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PaymentPlanTypeID" field changes.</summary>
    Public Event PaymentPlanTypeIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="PaymentPlanTypeID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentPlanTypeID")> _
    Public Overridable Property PaymentPlanTypeID() As Integer
        Get
            Return _PaymentPlanTypeID
        End Get
        Set(ByVal Value As Integer)
            ' An independent integer column. Changing it leaves PaymentPlanType as it was.
            If _PaymentPlanTypeID <> Value Then
                Me.ValueChanged("PaymentPlanTypeID", _PaymentPlanTypeID, Value)
                _PaymentPlanTypeID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PaymentPlanTypeIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PerDiem" field changes.</summary>
    Public Event PerDiemChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="PerDiem", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="PerDiem")> _
    Public Overridable Property PerDiem() As Decimal
        Get
            Return _PerDiem
        End Get
        Set(ByVal Value As Decimal)
            ' Stored as assigned. Nothing in this class derives it from InterestRate, TotalAmount
            ' or any other field.
            If _PerDiem <> Value Then
                Me.ValueChanged("PerDiem", _PerDiem, Value)
                _PerDiem = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PerDiemChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "SentToCollectionAgencyID" field changes.</summary>
    Public Event SentToCollectionAgencyIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="SentToCollectionAgencyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SentToCollectionAgencyID")> _
    Public Overridable Property SentToCollectionAgencyID() As Integer
        Get
            Return _SentToCollectionAgencyID
        End Get
        Set(ByVal Value As Integer)
            ' The setter stores any integer, including zero. It does not look up or validate the
            ' agency it refers to.
            If _SentToCollectionAgencyID <> Value Then
                Me.ValueChanged("SentToCollectionAgencyID", _SentToCollectionAgencyID, Value)
                _SentToCollectionAgencyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent SentToCollectionAgencyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "SentToCollectionsAmount" field changes.</summary>
    Public Event SentToCollectionsAmountChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="SentToCollectionsAmount", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="SentToCollectionsAmount")> _
    Public Overridable Property SentToCollectionsAmount() As Decimal
        Get
            Return _SentToCollectionsAmount
        End Get
        Set(ByVal Value As Decimal)
            ' SentToCollections, SentToCollectionsAmount and SentToCollectionsDate are set
            ' separately. Changing one never fills in or clears the other two.
            If _SentToCollectionsAmount <> Value Then
                Me.ValueChanged("SentToCollectionsAmount", _SentToCollectionsAmount, Value)
                _SentToCollectionsAmount = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent SentToCollectionsAmountChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "SentToCollectionsDate" field changes.</summary>
    Public Event SentToCollectionsDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="SentToCollectionsDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="SentToCollectionsDate")> _
    Public Overridable Property SentToCollectionsDate() As Date
        Get
            Return _SentToCollectionsDate
        End Get
        Set(ByVal Value As Date)
            ' Like CreateDate, this starts at Date.MinValue. A change is detected at tick
            ' precision.
            If _SentToCollectionsDate <> Value Then
                Me.ValueChanged("SentToCollectionsDate", _SentToCollectionsDate, Value)
                _SentToCollectionsDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent SentToCollectionsDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Status" field changes.</summary>
    Public Event StatusChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Status", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Status")> _
    Public Overridable Property Status() As String
        Get
            Return _Status
        End Get
        Set(ByVal Value As String)
            ' Status and AccountStatus are distinct columns. Each raises only its own event.
            If _Status <> Value Then
                Me.ValueChanged("Status", _Status, Value)
                _Status = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent StatusChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "TermAmount" field changes.</summary>
    Public Event TermAmountChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="TermAmount", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="TermAmount")> _
    Public Overridable Property TermAmount() As Decimal
        Get
            Return _TermAmount
        End Get
        Set(ByVal Value As Decimal)
            ' TermAmount and TotalAmount are not linked by any setter. For example, setting
            ' TotalAmount to 1200 leaves TermAmount unchanged.
            If _TermAmount <> Value Then
                Me.ValueChanged("TermAmount", _TermAmount, Value)
                _TermAmount = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent TermAmountChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "TotalAmount" field changes.</summary>
    Public Event TotalAmountChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="TotalAmount", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="TotalAmount")> _
    Public Overridable Property TotalAmount() As Decimal
        Get
            Return _TotalAmount
        End Get
        Set(ByVal Value As Decimal)
            ' Same Decimal rule as InterestRate. 1200.00D assigned over 1200D is no change.
            If _TotalAmount <> Value Then
                Me.ValueChanged("TotalAmount", _TotalAmount, Value)
                _TotalAmount = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent TotalAmountChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyID" field changes.</summary>
    Public Event PartyIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="PartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyID")> _
    Public Overridable Property PartyID() As Integer
        Get
            Return _PartyID
        End Get
        Set(ByVal Value As Integer)
            ' Stores any integer without checking that the party exists. A change raises
            ' PartyIDChanged unless dirty tracking is suppressed.
            If _PartyID <> Value Then
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

#Region " Foreign Key Child Collections "

    ''' <summary>
    ''' Cached child collection. It stays Nothing until Transactions is first read, after a failed
    ''' load, and after Dispose.
    ''' </summary>
    Protected _FKT_Transactions As cTransactions = Nothing

    <ForeignKeyTable("tblTransaction", "PaymentPlanID", "tblPaymentPlan", "PaymentPlanID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose PaymentPlanID is this row's PaymentPlanID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property Transactions() As cTransactions
        Get
            ' The first read builds and caches the collection. Later reads return the cached one
            ' without querying again, even if PaymentPlanID has changed since.
            If _FKT_Transactions Is Nothing Then
                _FKT_Transactions = New cTransactions(_DB_, _GlobalClass)
                ' A row whose ID is zero or negative, such as one not yet saved, gets an empty
                ' collection with no database call. That empty collection remains cached.
                If Me.ID > 0 Then
                    ' Uses the child's own column list and table name. The key is bound as a
                    ' parameter rather than written into the SQL text, and NOLOCK reads without
                    ' waiting on locks, so uncommitted rows can appear.
                    Dim strCommandText As String = "SELECT " + _FKT_Transactions.GetCSVListofDBFields() + " FROM " + _FKT_Transactions.GetTableName() + " WITH (NOLOCK) WHERE PaymentPlanID = @PaymentPlanID"
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    dbCmd.Parameters.Add(MyBase._DB.Param("@PaymentPlanID", _PaymentPlanID))
                    Try
                        _FKT_Transactions.Load(dbCmd)
                    Catch
                        ' The field is reset before rethrowing so a partly loaded collection is
                        ' not cached; the next read runs the query again.
                        _FKT_Transactions = Nothing
                        Throw
                    Finally
                        ' The command is disposed whether Load succeeds or throws.
                        dbCmd.Dispose()
                    End Try
                End If
                ' Both the loaded and the empty case reach this point. A new row's children are
                ' therefore linked to it through ParentItem and InitChildClass before it has a
                ' key.
                _FKT_Transactions.ParentItem = Me
                InitChildClass(_FKT_Transactions)
            End If
            Return _FKT_Transactions
        End Get
    End Property

    Protected _FKT_PaymentPlanActionTakens As cPaymentPlanActionTakens = Nothing

    <ForeignKeyTable("tblPaymentPlanActionTaken", "PaymentPlanID", "tblPaymentPlan", "PaymentPlanID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose PaymentPlanID is this row's PaymentPlanID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PaymentPlanActionTakens() As cPaymentPlanActionTakens
        Get
            ' Same lazy, cached pattern as Transactions, built over this plan's action-taken rows.
            If _FKT_PaymentPlanActionTakens Is Nothing Then
                _FKT_PaymentPlanActionTakens = New cPaymentPlanActionTakens(_DB_, _GlobalClass)
                If Me.ID > 0 Then
                    ' For example, a plan with PaymentPlanID 12 loads every child row whose
                    ' PaymentPlanID column is 12. With ID 0, the query is skipped and the
                    ' collection stays empty.
                    Dim strCommandText As String = "SELECT " + _FKT_PaymentPlanActionTakens.GetCSVListofDBFields() + " FROM " + _FKT_PaymentPlanActionTakens.GetTableName() + " WITH (NOLOCK) WHERE PaymentPlanID = @PaymentPlanID"
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    dbCmd.Parameters.Add(MyBase._DB.Param("@PaymentPlanID", _PaymentPlanID))
                    Try
                        _FKT_PaymentPlanActionTakens.Load(dbCmd)
                    Catch
                        ' Resetting before the rethrow means a failed read leaves no cached
                        ' collection behind.
                        _FKT_PaymentPlanActionTakens = Nothing
                        Throw
                    Finally
                        dbCmd.Dispose()
                    End Try
                End If
                ' The parent link is set even when no rows were loaded.
                _FKT_PaymentPlanActionTakens.ParentItem = Me
                InitChildClass(_FKT_PaymentPlanActionTakens)
            End If
            Return _FKT_PaymentPlanActionTakens
        End Get
    End Property

    Protected _FKT_PaymentPlanCaseFees As cPaymentPlanCaseFees = Nothing

    <ForeignKeyTable("tblPaymentPlanCaseFee", "PaymentPlanID", "tblPaymentPlan", "PaymentPlanID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose PaymentPlanID is this row's PaymentPlanID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PaymentPlanCaseFees() As cPaymentPlanCaseFees
        Get
            ' Built once and cached. A second read returns the same instance and its current
            ' in-memory contents.
            If _FKT_PaymentPlanCaseFees Is Nothing Then
                _FKT_PaymentPlanCaseFees = New cPaymentPlanCaseFees(_DB_, _GlobalClass)
                If Me.ID > 0 Then
                    ' Filters the child table by this row's key, taken from the PaymentPlanID
                    ' field.
                    Dim strCommandText As String = "SELECT " + _FKT_PaymentPlanCaseFees.GetCSVListofDBFields() + " FROM " + _FKT_PaymentPlanCaseFees.GetTableName() + " WITH (NOLOCK) WHERE PaymentPlanID = @PaymentPlanID"
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    dbCmd.Parameters.Add(MyBase._DB.Param("@PaymentPlanID", _PaymentPlanID))
                    Try
                        _FKT_PaymentPlanCaseFees.Load(dbCmd)
                    Catch
                        ' A failed load leaves the field Nothing, so the next read tries again.
                        _FKT_PaymentPlanCaseFees = Nothing
                        Throw
                    Finally
                        dbCmd.Dispose()
                    End Try
                End If
                ' The parent link is set after the load, so items read from the database and items
                ' added later share the same parent.
                _FKT_PaymentPlanCaseFees.ParentItem = Me
                InitChildClass(_FKT_PaymentPlanCaseFees)
            End If
            Return _FKT_PaymentPlanCaseFees
        End Get
    End Property

    Protected _FKT_PaymentPlanCases As cPaymentPlanCases = Nothing

    <ForeignKeyTable("tblPaymentPlanCase", "PaymentPlanID", "tblPaymentPlan", "PaymentPlanID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose PaymentPlanID is this row's PaymentPlanID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PaymentPlanCases() As cPaymentPlanCases
        Get
            ' Same pattern: the collection is created with _DB_ and _GlobalClass, then queried
            ' only when ID is above zero.
            If _FKT_PaymentPlanCases Is Nothing Then
                _FKT_PaymentPlanCases = New cPaymentPlanCases(_DB_, _GlobalClass)
                If Me.ID > 0 Then
                    Dim strCommandText As String = "SELECT " + _FKT_PaymentPlanCases.GetCSVListofDBFields() + " FROM " + _FKT_PaymentPlanCases.GetTableName() + " WITH (NOLOCK) WHERE PaymentPlanID = @PaymentPlanID"
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    dbCmd.Parameters.Add(MyBase._DB.Param("@PaymentPlanID", _PaymentPlanID))
                    Try
                        ' Load fills the collection from the command built above. Its result is
                        ' not used here.
                        _FKT_PaymentPlanCases.Load(dbCmd)
                    Catch
                        ' Cleared on failure so a half-filled collection is not returned on the
                        ' next read.
                        _FKT_PaymentPlanCases = Nothing
                        Throw
                    Finally
                        dbCmd.Dispose()
                    End Try
                End If
                _FKT_PaymentPlanCases.ParentItem = Me
                InitChildClass(_FKT_PaymentPlanCases)
            End If
            Return _FKT_PaymentPlanCases
        End Get
    End Property

    Protected _FKT_PaymentPlanSchedules As cPaymentPlanSchedules = Nothing

    <ForeignKeyTable("tblPaymentPlanSchedule", "PaymentPlanID", "tblPaymentPlan", "PaymentPlanID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose PaymentPlanID is this row's PaymentPlanID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PaymentPlanSchedules() As cPaymentPlanSchedules
        Get
            ' First access creates and caches the schedule collection. After that it is returned
            ' as is until Dispose clears it.
            If _FKT_PaymentPlanSchedules Is Nothing Then
                _FKT_PaymentPlanSchedules = New cPaymentPlanSchedules(_DB_, _GlobalClass)
                If Me.ID > 0 Then
                    ' The query shape is identical to the other children: all mapped columns of
                    ' the child table, filtered on PaymentPlanID.
                    Dim strCommandText As String = "SELECT " + _FKT_PaymentPlanSchedules.GetCSVListofDBFields() + " FROM " + _FKT_PaymentPlanSchedules.GetTableName() + " WITH (NOLOCK) WHERE PaymentPlanID = @PaymentPlanID"
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    dbCmd.Parameters.Add(MyBase._DB.Param("@PaymentPlanID", _PaymentPlanID))
                    Try
                        _FKT_PaymentPlanSchedules.Load(dbCmd)
                    Catch
                        ' An exception propagates to the caller of the property after the cache is
                        ' cleared and the command is disposed.
                        _FKT_PaymentPlanSchedules = Nothing
                        Throw
                    Finally
                        dbCmd.Dispose()
                    End Try
                End If
                _FKT_PaymentPlanSchedules.ParentItem = Me
                InitChildClass(_FKT_PaymentPlanSchedules)
            End If
            Return _FKT_PaymentPlanSchedules
        End Get
    End Property

    Protected _FKT_CaseFees As cCaseFees = Nothing

    <ForeignKeyTable("tblCaseFee", "PaymentPlanID", "tblPaymentPlan", "PaymentPlanID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose PaymentPlanID is this row's PaymentPlanID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseFees() As cCaseFees
        Get
            ' This cache holds the case fees whose PaymentPlanID points at this plan. It is
            ' separate from the text in CaseFeeIDs, which nothing here reads.
            If _FKT_CaseFees Is Nothing Then
                _FKT_CaseFees = New cCaseFees(_DB_, _GlobalClass)
                If Me.ID > 0 Then
                    ' The rows returned depend only on the PaymentPlanID column of the child
                    ' table.
                    Dim strCommandText As String = "SELECT " + _FKT_CaseFees.GetCSVListofDBFields() + " FROM " + _FKT_CaseFees.GetTableName() + " WITH (NOLOCK) WHERE PaymentPlanID = @PaymentPlanID"
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    dbCmd.Parameters.Add(MyBase._DB.Param("@PaymentPlanID", _PaymentPlanID))
                    Try
                        _FKT_CaseFees.Load(dbCmd)
                    Catch
                        ' Cleared on failure so the next read retries.
                        _FKT_CaseFees = Nothing
                        Throw
                    Finally
                        dbCmd.Dispose()
                    End Try
                End If
                ' Linked to this row and initialised whether or not a query ran.
                _FKT_CaseFees.ParentItem = Me
                InitChildClass(_FKT_CaseFees)
            End If
            Return _FKT_CaseFees
        End Get
    End Property

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base dispose runs first, then the cached references are dropped. The child
        ' collections are only released here, not disposed, and reading a child property
        ' afterwards would build a new one.
        MyBase.Dispose(disposing)
        _FKT_Transactions = Nothing
        _FKT_PaymentPlanActionTakens = Nothing
        _FKT_PaymentPlanCaseFees = Nothing
        _FKT_PaymentPlanCases = Nothing
        _FKT_PaymentPlanSchedules = Nothing
        _FKT_CaseFees = Nothing
        ' Clearing the field makes GlobalClass fall back to GlobalsShared.
        _GlobalClass = Nothing
    End Sub

End Class
