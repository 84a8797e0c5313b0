Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblCaseRedemption: one field per column that cCaseRedemption and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCaseRedemption", _
              "tblCaseRedemption", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cCaseRedemption", _
              CollectionClassName:="cCaseRedemptions", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblCaseRedemption Table")> _
Public MustInherit Class cBaseCaseRedemption
    Inherits FENRIZABaseClassItem

    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backs both ID and CaseRedemptionID. The child collection getters read it through ID and
    ''' treat 0, its starting value, or any negative value as a row with nothing to load.
    ''' </summary>
    Protected _CaseRedemptionID As Integer = 0
    Protected _CaseID As Integer = 0
    ''' <summary>
    ''' Money columns start at 0D. Decimal equality compares the numeric value and not the scale, so
    ''' assigning 0D, 0.0D or 0.00D to a fresh instance counts as no change.
    ''' </summary>
    Protected _FinalRedemptionAmountDue As Decimal = 0D
    Protected _InterestPerDiem As Decimal = 0D
    Protected _LienAmount As Decimal = 0D
    Protected _Priority As Integer = 0
    Protected _PublicTrusteeFees As Decimal = 0D
    ''' <summary>
    ''' Date columns start at Date.MinValue. The setters compare it like any other date, so
    ''' assigning Date.MinValue to a fresh instance records nothing and raises no event.
    ''' </summary>
    Protected _RedemptionEndDate As Date = Date.MinValue
    Protected _RedemptionPaymentReceivedDate As Date = Date.MinValue
    Protected _PartyID As Integer = 0
    Protected _InterestDays As Integer = 0
    Protected _AccruedInterestAmount As Decimal = 0D
    Protected _PurchaseAmount As Decimal = 0D
    Protected _FinalizeDate As Date = Date.MinValue
    Protected _FinalizeByUserID As Integer = 0

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Returns the instance's own cGlobal when one was stored, else GlobalsShared, so the
            ' result is Nothing only when both are Nothing.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    ''' <summary>
    ''' Passes pDB to the base constructor first, keeps pDB and pGlobal on the instance only when
    ''' they differ from the shared objects, and calls Init last so it runs after both fields are in
    ''' place.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Example: New(db, GlobalsShared) leaves _GlobalClass as Nothing. GlobalClass still
        ' returns GlobalsShared, but the child collection getters, which pass _GlobalClass itself,
        ' build their collections with Nothing.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' A Nothing or shared pDB leaves _DB_ as the base constructor left it. _DB_ is the
        ' database object the child collection getters hand to each new collection.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        Me.Init()
    End Sub

    ''' <summary>
    ''' Builds an instance with no cGlobal of its own, so GlobalClass returns GlobalsShared. Init
    ''' still runs, after the base constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseRedemptions() As cCaseRedemptions
        Get
            ' Casts the base class's ParentCollection. The result is Nothing when there is no
            ' parent collection, and CType throws InvalidCastException when the parent is a
            ' collection of another type.
            Return CType(Me.ParentCollection, cCaseRedemptions)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' Reads the same field as CaseRedemptionID, so either property gives the key.
            Return _CaseRedemptionID
        End Get
        Set(ByVal Value As Integer)
            ' Writes the key directly. Unlike the CaseRedemptionID setter, it does not compare,
            ' does not call ValueChanged and does not raise CaseRedemptionIDChanged, even when the
            ' value differs.
            _CaseRedemptionID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CaseRedemptionID" field changes.</summary>
    Public Event CaseRedemptionIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="CaseRedemptionID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseRedemptionID")> _
    Public Overridable Property CaseRedemptionID() As Integer
        Get
            Return _CaseRedemptionID
        End Get
        Set(ByVal Value As Integer)
            ' Equal values leave everything untouched. Otherwise ValueChanged must receive the old
            ' value before the field is overwritten, because the old value is gone after the
            ' assignment. Only the event depends on _bSuppressDirty; the field and ValueChanged
            ' are updated either way. Every column setter below follows this same order.
            If _CaseRedemptionID <> Value Then
                Me.ValueChanged("CaseRedemptionID", _CaseRedemptionID, Value)
                _CaseRedemptionID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CaseRedemptionIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CaseID" field changes.</summary>
    Public Event CaseIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="CaseID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
    Public Overridable Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Integer)
            ' Example: with CaseID at 0, setting 42 calls ValueChanged("CaseID", 0, 42), stores 42
            ' and raises CaseIDChanged unless suppressed. Setting 42 a second time does nothing at
            ' all.
            If _CaseID <> Value Then
                Me.ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "FinalRedemptionAmountDue" field changes.</summary>
    Public Event FinalRedemptionAmountDueChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="FinalRedemptionAmountDue", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="FinalRedemptionAmountDue")> _
    Public Overridable Property FinalRedemptionAmountDue() As Decimal
        Get
            Return _FinalRedemptionAmountDue
        End Get
        Set(ByVal Value As Decimal)
            ' Example: from 100.00D, assigning 100D is no change because Decimal compares values,
            ' so neither ValueChanged nor the event runs. Assigning 100.01D passes 100.00D and
            ' 100.01D to ValueChanged.
            If _FinalRedemptionAmountDue <> Value Then
                Me.ValueChanged("FinalRedemptionAmountDue", _FinalRedemptionAmountDue, Value)
                _FinalRedemptionAmountDue = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent FinalRedemptionAmountDueChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "InterestPerDiem" field changes.</summary>
    Public Event InterestPerDiemChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="InterestPerDiem", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="InterestPerDiem")> _
    Public Overridable Property InterestPerDiem() As Decimal
        Get
            Return _InterestPerDiem
        End Get
        Set(ByVal Value As Decimal)
            If _InterestPerDiem <> Value Then
                Me.ValueChanged("InterestPerDiem", _InterestPerDiem, Value)
                _InterestPerDiem = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent InterestPerDiemChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "LienAmount" field changes.</summary>
    Public Event LienAmountChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="LienAmount", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="LienAmount")> _
    Public Overridable Property LienAmount() As Decimal
        Get
            Return _LienAmount
        End Get
        Set(ByVal Value As Decimal)
            If _LienAmount <> Value Then
                Me.ValueChanged("LienAmount", _LienAmount, Value)
                _LienAmount = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent LienAmountChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Priority" field changes.</summary>
    Public Event PriorityChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="Priority", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Priority")> _
    Public Overridable Property Priority() As Integer
        Get
            Return _Priority
        End Get
        Set(ByVal Value As Integer)
            If _Priority <> Value Then
                Me.ValueChanged("Priority", _Priority, Value)
                _Priority = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PriorityChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PublicTrusteeFees" field changes.</summary>
    Public Event PublicTrusteeFeesChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="PublicTrusteeFees", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="PublicTrusteeFees")> _
    Public Overridable Property PublicTrusteeFees() As Decimal
        Get
            Return _PublicTrusteeFees
        End Get
        Set(ByVal Value As Decimal)
            If _PublicTrusteeFees <> Value Then
                Me.ValueChanged("PublicTrusteeFees", _PublicTrusteeFees, Value)
                _PublicTrusteeFees = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PublicTrusteeFeesChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "RedemptionEndDate" field changes.</summary>
    Public Event RedemptionEndDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="RedemptionEndDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="RedemptionEndDate")> _
    Public Overridable Property RedemptionEndDate() As Date
        Get
            Return _RedemptionEndDate
        End Get
        Set(ByVal Value As Date)
            ' Date comparison includes the time of day, so a value on the same day but at another
            ' time counts as a change and is recorded.
            If _RedemptionEndDate <> Value Then
                Me.ValueChanged("RedemptionEndDate", _RedemptionEndDate, Value)
                _RedemptionEndDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent RedemptionEndDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "RedemptionPaymentReceivedDate" field changes.</summary>
    Public Event RedemptionPaymentReceivedDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="RedemptionPaymentReceivedDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="RedemptionPaymentReceivedDate")> _
    Public Overridable Property RedemptionPaymentReceivedDate() As Date
        Get
            Return _RedemptionPaymentReceivedDate
        End Get
        Set(ByVal Value As Date)
            If _RedemptionPaymentReceivedDate <> Value Then
                Me.ValueChanged("RedemptionPaymentReceivedDate", _RedemptionPaymentReceivedDate, Value)
                _RedemptionPaymentReceivedDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent RedemptionPaymentReceivedDateChanged(Me, System.EventArgs.Empty)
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
            If _PartyID <> Value Then
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "InterestDays" field changes.</summary>
    Public Event InterestDaysChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="InterestDays", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="InterestDays")> _
    Public Overridable Property InterestDays() As Integer
        Get
            Return _InterestDays
        End Get
        Set(ByVal Value As Integer)
            If _InterestDays <> Value Then
                Me.ValueChanged("InterestDays", _InterestDays, Value)
                _InterestDays = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent InterestDaysChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "AccruedInterestAmount" field changes.</summary>
    Public Event AccruedInterestAmountChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="AccruedInterestAmount", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="AccruedInterestAmount")> _
    Public Overridable Property AccruedInterestAmount() As Decimal
        Get
            Return _AccruedInterestAmount
        End Get
        Set(ByVal Value As Decimal)
            If _AccruedInterestAmount <> Value Then
                Me.ValueChanged("AccruedInterestAmount", _AccruedInterestAmount, Value)
                _AccruedInterestAmount = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent AccruedInterestAmountChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PurchaseAmount" field changes.</summary>
    Public Event PurchaseAmountChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="PurchaseAmount", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="PurchaseAmount")> _
    Public Overridable Property PurchaseAmount() As Decimal
        Get
            Return _PurchaseAmount
        End Get
        Set(ByVal Value As Decimal)
            If _PurchaseAmount <> Value Then
                Me.ValueChanged("PurchaseAmount", _PurchaseAmount, Value)
                _PurchaseAmount = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PurchaseAmountChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "FinalizeDate" field changes.</summary>
    Public Event FinalizeDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="FinalizeDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="FinalizeDate")> _
    Public Overridable Property FinalizeDate() As Date
        Get
            Return _FinalizeDate
        End Get
        Set(ByVal Value As Date)
            ' FinalizeDate and FinalizeByUserID each go through their own setter, with their own
            ' ValueChanged call and event. Nothing here updates one when the other changes.
            If _FinalizeDate <> Value Then
                Me.ValueChanged("FinalizeDate", _FinalizeDate, Value)
                _FinalizeDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent FinalizeDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "FinalizeByUserID" field changes.</summary>
    Public Event FinalizeByUserIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="FinalizeByUserID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FinalizeByUserID")> _
    Public Overridable Property FinalizeByUserID() As Integer
        Get
            Return _FinalizeByUserID
        End Get
        Set(ByVal Value As Integer)
            If _FinalizeByUserID <> Value Then
                Me.ValueChanged("FinalizeByUserID", _FinalizeByUserID, Value)
                _FinalizeByUserID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent FinalizeByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

#Region " Foreign Key Child Collections "

    ''' <summary>
    ''' Cache for the CaseRecordings getter. It is Nothing until first read, and is reset to Nothing
    ''' by a failed load and by Dispose.
    ''' </summary>
    Protected _FKT_CaseRecordings As cCaseRecordings = Nothing

    <ForeignKeyTable("tblCaseRecording", "CaseRedemptionID", "tblCaseRedemption", "CaseRedemptionID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose CaseRedemptionID is this row's CaseRedemptionID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseRecordings() As cCaseRecordings
        Get
            ' Builds the collection only on first read. Later reads return the same object even if
            ' the key has been set since, because setting the key does not clear this cache.
            If _FKT_CaseRecordings Is Nothing Then
                _FKT_CaseRecordings = New cCaseRecordings(_DB_, _GlobalClass)
                ' A row whose key is 0 or below gets an empty collection without a query. That
                ' collection is still parented and passed to InitChildClass below.
                If Me.ID > 0 Then
                    ' The column list and table name come from the child collection, and only the
                    ' key is sent as the @CaseRedemptionID parameter. WITH (NOLOCK) is the SQL
                    ' Server hint that reads without taking shared locks, so uncommitted rows can
                    ' appear in the result.
                    Dim strCommandText As String = "SELECT " + _FKT_CaseRecordings.GetCSVListofDBFields() + " FROM " + _FKT_CaseRecordings.GetTableName() + " WITH (NOLOCK) WHERE CaseRedemptionID = @CaseRedemptionID"
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    dbCmd.Parameters.Add(MyBase._DB.Param("@CaseRedemptionID", _CaseRedemptionID))
                    Try
                        _FKT_CaseRecordings.Load(dbCmd)
                    Catch
                        ' Resets the cache before rethrowing so a failed load is not kept; the
                        ' next read builds a new collection and queries again. Throw with no
                        ' argument rethrows the original exception with its stack trace.
                        _FKT_CaseRecordings = Nothing
                        Throw
                    Finally
                        ' Disposes the command whether the load succeeded or threw.
                        dbCmd.Dispose()
                    End Try
                End If
                ' Runs for new and loaded collections alike. ParentItem links the collection back
                ' to this row before InitChildClass is called on it.
                _FKT_CaseRecordings.ParentItem = Me
                InitChildClass(_FKT_CaseRecordings)
            End If
            Return _FKT_CaseRecordings
        End Get
    End Property

    ''' <summary>
    ''' Cache for CaseRedemptionHolderFees, handled like _FKT_CaseRecordings: built on first read,
    ''' cleared on a failed load and in Dispose.
    ''' </summary>
    Protected _FKT_CaseRedemptionHolderFees As cCaseRedemptionHolderFees = Nothing

    <ForeignKeyTable("tblCaseRedemptionHolderFee", "CaseRedemptionID", "tblCaseRedemption", "CaseRedemptionID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose CaseRedemptionID is this row's CaseRedemptionID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseRedemptionHolderFees() As cCaseRedemptionHolderFees
        Get
            If _FKT_CaseRedemptionHolderFees Is Nothing Then
                _FKT_CaseRedemptionHolderFees = New cCaseRedemptionHolderFees(_DB_, _GlobalClass)
                ' Same key rule as CaseRecordings: only a key above 0 sends the query for holder
                ' fee rows.
                If Me.ID > 0 Then
                    Dim strCommandText As String = "SELECT " + _FKT_CaseRedemptionHolderFees.GetCSVListofDBFields() + " FROM " + _FKT_CaseRedemptionHolderFees.GetTableName() + " WITH (NOLOCK) WHERE CaseRedemptionID = @CaseRedemptionID"
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    dbCmd.Parameters.Add(MyBase._DB.Param("@CaseRedemptionID", _CaseRedemptionID))
                    Try
                        _FKT_CaseRedemptionHolderFees.Load(dbCmd)
                    Catch
                        ' Clearing the field here means the exception leaves no half-loaded
                        ' collection cached for the next read.
                        _FKT_CaseRedemptionHolderFees = Nothing
                        Throw
                    Finally
                        dbCmd.Dispose()
                    End Try
                End If
                _FKT_CaseRedemptionHolderFees.ParentItem = Me
                InitChildClass(_FKT_CaseRedemptionHolderFees)
            End If
            Return _FKT_CaseRedemptionHolderFees
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Calls the base Dispose first, then drops this class's references to both child caches and to
    ''' the instance cGlobal. After that, GlobalClass returns GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_CaseRecordings = Nothing
        _FKT_CaseRedemptionHolderFees = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
