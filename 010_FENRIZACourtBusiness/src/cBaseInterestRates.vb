Imports System.Data.Common
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

#Region "cInterestRates Base Class"

''' -----------------------------------------------------------------------------
''' Project	 : Schema
''' Class	 : cBaseInterestRates
''' -----------------------------------------------------------------------------
''' <summary>
''' Collection of cInterestRate objects for tblInterestRate Table - (tblInterestRate table has no MS_Description Extended Property)
''' </summary>
''' -----------------------------------------------------------------------------
<Serializable(), _
 FENRIZATableInfo("tblInterestRate", _
    "(tblInterestRate table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Standard, FENRIZATableInfo.eCollectionOrItem.Collection, _
    ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cInterestRate", CollectionClassName:="cInterestRates", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
ComponentModel.Description("Collection of cInterestRate objects for tblInterestRate Table - (tblInterestRate table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseInterestRates : Inherits FENRIZABaseClassCollection(Of cInterestRate)

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Quick access back to the GlobalClass object
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' With no instance-specific global kept, the shared global is read on every call.
            ' The result is whatever CourtDataLayer.GlobalsShared holds at that moment,
            ' including after Dispose has cleared the field.
            If _GlobalClass Is Nothing = False Then : Return _GlobalClass : Else : Return CourtDataLayer.GlobalsShared : End If
        End Get
    End Property

    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' pGlobal is kept only when it is non-null and not the shared instance. Passing the
        ' shared instance leaves the field Nothing, so GlobalClass follows any later
        ' reassignment of CourtDataLayer.GlobalsShared.
        If pGlobal Is Nothing = False AndAlso pGlobal Is CourtDataLayer.GlobalsShared = False Then : _GlobalClass = pGlobal : End If
        ' _DB_ is written only for a non-null database other than
        ' CourtDataLayer.DataBaseShared; otherwise it keeps whatever the base constructor left
        ' there.
        If pDB Is CourtDataLayer.DataBaseShared = False AndAlso pDB Is Nothing = False Then : _DB_ = pDB : End If
        ' Init runs after both fields are set, so an override can use them. Because it is
        ' called from a constructor, an override in a derived class runs before that class's
        ' own field initializers and constructor body.
        Init()
    End Sub
    'this is only for backwards compatability to the original cBaseInterestRates class, we removed the pGlobal from this constructor
    'call because we would like to move to this signature
    Sub New()
        MyBase.New()
        ' Without pGlobal and pDB, the instance relies on the base class defaults, and
        ' GlobalClass always falls back to the shared global.
        Init()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Load a collection based on the PK_tblInterestRate index on the InterestRateID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pInterestRateID">Method generated parameter of the same type (int) as the column - InterestRateID</param>
    ''' -----------------------------------------------------------------------------
    <IndexInfoItem("PK_tblInterestRate", "", True, True, True, "tblInterestRate", "InterestRateID"), _
    ComponentModel.Description("Load a collection based on the PK_tblInterestRate index on the InterestRateID column (PRIMARY KEY)"), _
    ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByInterestRateID(ByVal pInterestRateID As Integer) As Integer
        ' The column list and table name come from the class's own metadata; only the key
        ' value travels as a parameter. WITH (NOLOCK) reads without shared locks, so results
        ' can include uncommitted rows.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE InterestRateID = @InterestRateID"
        Dim cmd As DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@InterestRateID", pInterestRateID))
        ' The function returns whatever Load reports for this command.
        LoadByInterestRateID = [Load](cmd)
        cmd.Dispose()
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Load a collection based on the IX_tblInterestRate_BeginDate index on the BeginDate column
    ''' </summary>
    ''' <param name="pBeginDate">Method generated parameter of the same type (datetime) as the column - BeginDate</param>
    ''' -----------------------------------------------------------------------------
    <IndexInfoItem("IX_tblInterestRate_BeginDate", "", False, False, False, "tblInterestRate", "BeginDate"), _
    ComponentModel.Description("Load a collection based on the IX_tblInterestRate_BeginDate index on the BeginDate column"), _
    ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByBeginDate(ByVal pBeginDate As Date) As Integer
        ' This is equality on a datetime column, so only rows whose BeginDate matches to the
        ' time of day are loaded.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE BeginDate = @BeginDate"
        Dim cmd As DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@BeginDate", pBeginDate))
        LoadByBeginDate = [Load](cmd)
        cmd.Dispose()
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Load a collection based on the IX_tblInterestRate_EndDate index on the EndDate column
    ''' </summary>
    ''' <param name="pEndDate">Method generated parameter of the same type (datetime) as the column - EndDate</param>
    ''' -----------------------------------------------------------------------------
    <IndexInfoItem("IX_tblInterestRate_EndDate", "", False, False, False, "tblInterestRate", "EndDate"), _
    ComponentModel.Description("Load a collection based on the IX_tblInterestRate_EndDate index on the EndDate column"), _
    ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByEndDate(ByVal pEndDate As Date) As Integer
        ' As with BeginDate, the match is exact to the time of day, not to the calendar day.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EndDate = @EndDate"
        Dim cmd As DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@EndDate", pEndDate))
        LoadByEndDate = [Load](cmd)
        cmd.Dispose()
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Load a collection based on the IX_tblInterestRate_BeginDate_EndDate index on the BeginDate,EndDate columns
    ''' </summary>
    ''' <param name="pBeginDate">Method generated parameter of the same type (datetime) as the column - BeginDate</param>
    ''' <param name="pEndDate">Method generated parameter of the same type (datetime) as the column - EndDate</param>
    ''' -----------------------------------------------------------------------------
    <IndexInfoItem("IX_tblInterestRate_BeginDate_EndDate", "", False, False, False, "tblInterestRate", "BeginDate,EndDate"), _
    ComponentModel.Description("Load a collection based on the IX_tblInterestRate_BeginDate_EndDate index on the BeginDate,EndDate columns"), _
    ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByBeginDateEndDate(ByVal pBeginDate As Date, ByVal pEndDate As Date) As Integer
        ' Both dates must match exactly. This is not a range query, so periods that merely
        ' overlap or contain the pair are not loaded.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE BeginDate = @BeginDate AND EndDate = @EndDate"
        Dim cmd As DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@BeginDate", pBeginDate))
        cmd.Parameters.Add(_DB.Param("@EndDate", pEndDate))
        LoadByBeginDateEndDate = [Load](cmd)
        cmd.Dispose()
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Get an object in this collection based on the PK_tblInterestRate index on the InterestRateID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pInterestRateID">Method generated parameter of the same type (int) as the column - InterestRateID</param>
    ''' -----------------------------------------------------------------------------
    <ComponentModel.Description("Get an object in this collection based on the PK_tblInterestRate index on the InterestRateID column (PRIMARY KEY)"), _
    ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByInterestRateID(ByVal pInterestRateID As Integer) As cInterestRate
        ' The field is named by a string, so this has to be kept in step with the column name
        ' if that changes.
        Return DirectCast(GetItemByFieldValue("InterestRateID", pInterestRateID), cInterestRate)
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblInterestRate_BeginDate index on the BeginDate column
    ''' </summary>
    ''' <param name="pBeginDate">Method generated parameter of the same type (datetime) as the column - BeginDate</param>
    ''' -----------------------------------------------------------------------------
    <ComponentModel.Description("Get an object in this collection based on the IX_tblInterestRate_BeginDate index on the BeginDate column"), _
    ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByBeginDate(ByVal pBeginDate As Date) As cInterestRate
        ' BeginDate is not a key (PrimaryKey:=False), so several held items can share it.
        ' GetItemByFieldValue decides which one is returned.
        Return DirectCast(GetItemByFieldValue("BeginDate", pBeginDate), cInterestRate)
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblInterestRate_EndDate index on the EndDate column
    ''' </summary>
    ''' <param name="pEndDate">Method generated parameter of the same type (datetime) as the column - EndDate</param>
    ''' -----------------------------------------------------------------------------
    <ComponentModel.Description("Get an object in this collection based on the IX_tblInterestRate_EndDate index on the EndDate column"), _
    ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByEndDate(ByVal pEndDate As Date) As cInterestRate
        ' EndDate is not a key either; with duplicates, the item returned is decided by
        ' GetItemByFieldValue.
        Return DirectCast(GetItemByFieldValue("EndDate", pEndDate), cInterestRate)
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblInterestRate_BeginDate_EndDate index on the BeginDate,EndDate columns
    ''' </summary>
    ''' <param name="pBeginDate">Method generated parameter of the same type (datetime) as the column - BeginDate</param>
    ''' <param name="pEndDate">Method generated parameter of the same type (datetime) as the column - EndDate</param>
    ''' -----------------------------------------------------------------------------
    <ComponentModel.Description("Get an object in this collection based on the IX_tblInterestRate_BeginDate_EndDate index on the BeginDate,EndDate columns"), _
    ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByBeginDateEndDate(ByVal pBeginDate As Date, ByVal pEndDate As Date) As cInterestRate
        ' Below 25 items the pair is matched by a plain scan of the items this collection
        ' already holds. From 25 up, the search goes to GetItemByFieldsValues. If several
        ' items share the same begin and end dates, the scan returns the first one in
        ' collection order. On the other path, which one comes back is up to
        ' GetItemByFieldsValues.
        If Count() < 25 Then
            Dim oRecord As cInterestRate
            ' The cast selects Collection(Of cInterestRate).GetEnumerator, which is not
            ' overridable, so any GetEnumerator shadowed by the derived collection classes is
            ' bypassed here.
            Using eEnumerator As IEnumerator(Of cInterestRate) = DirectCast(Me, System.Collections.ObjectModel.Collection(Of cInterestRate)).GetEnumerator()
                While eEnumerator.MoveNext()
                    oRecord = eEnumerator.Current
                    ' Date equality compares exact ticks. A stored date that carries a time of
                    ' day does not match the same calendar day passed in at midnight.
                    If oRecord.BeginDate = pBeginDate AndAlso oRecord.EndDate = pEndDate Then : Return oRecord : End If
                End While
            End Using
        Else
            ' Field names and values are paired by position, so both arrays must keep the same
            ' length and the same order.
            Dim sFields() As String = {"BeginDate", "EndDate"}
            Dim sValues() As Object = {pBeginDate, pEndDate}
            Return DirectCast(GetItemByFieldsValues(sFields, sValues), cInterestRate)
        End If
        ' Only the scan path reaches this line, and it means no item matched. A miss gives
        ' Nothing rather than an exception.
        Return Nothing
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base is disposed first. Clearing _GlobalClass afterwards drops the reference,
        ' and GlobalClass then falls back to the shared global instead of returning Nothing.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class

#End Region

#Region "cInterestRate Base Class"

''' -----------------------------------------------------------------------------
''' Project	 : Schema
''' Class	 : cBaseInterestRate
''' -----------------------------------------------------------------------------
''' <summary>
''' Individual Row Class for the tblInterestRate Table
''' </summary>
''' -----------------------------------------------------------------------------
<Serializable(), _
FENRIZATableInfo("tblInterestRate", _
    "(tblInterestRate table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Standard, FENRIZATableInfo.eCollectionOrItem.Item, _
    ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cInterestRate", CollectionClassName:="cInterestRates", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
    ComponentModel.Category("Foreign Parents"), _
ComponentModel.Description("(tblInterestRate table has no MS_Description Extended Property) - Individual Row Class for the tblInterestRate Table")> _
Public MustInherit Class cBaseInterestRate : Inherits FENRIZABaseClassItem

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Quick access back to the GlobalClass object
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass Is Nothing = False Then : Return _GlobalClass : Else : Return CourtDataLayer.GlobalsShared : End If
        End Get
    End Property

    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Same rule as the collection: the shared global or a null is never stored, so
        ' GlobalClass reads the shared one live.
        If pGlobal Is Nothing = False AndAlso pGlobal Is CourtDataLayer.GlobalsShared = False Then : _GlobalClass = pGlobal : End If
        If pDB Is CourtDataLayer.DataBaseShared = False AndAlso pDB Is Nothing = False Then : _DB_ = pDB : End If
        ' Init is overridable, so a derived override runs here before the derived class's
        ' field initializers.
        Init()
    End Sub
    'this is only for backwards compatability to the original cBaseInterestRate class, we removed the pGlobal from this constructor
    'call because we would like to move to this signature
    Sub New()
        MyBase.New()
        Init()
    End Sub

    Public Overrides Sub Init()
        ' The base Init runs first, so _HasChildTable is set afterwards and the base setup
        ' cannot reset it.
        MyBase.Init()
        _HasChildTable = False
    End Sub

    ''' <summary>
    ''' Typed value for parent Collection class if it is assigned
    ''' </summary>
    <ComponentModel.Bindable(False), _
     ComponentModel.ListBindable(False), ComponentModel.Browsable(False), _
     ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentInterestRates() As cInterestRates
        Get
            ' DirectCast returns Nothing when ParentCollection is Nothing, and throws
            ' InvalidCastException when the parent is some other collection type.
            Return DirectCast(ParentCollection, cInterestRates)
        End Get
    End Property
    ''' <summary>
    ''' The key starts at 0 until it is assigned or loaded. ID and InterestRateID both use this
    ''' field.
    ''' </summary>
    Protected _InterestRateID As Integer = 0
    ''' <summary>
    ''' ID reads and writes the same backing field as InterestRateID. Its setter skips the
    ''' equality check, ValueChanged and InterestRateIDChanged, so changing the key through ID
    ''' records no change and raises no event.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _InterestRateID
        End Get
        Set(ByVal value As Integer)
            _InterestRateID = value
        End Set
    End Property
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "InterestRateID" property Changes
    ''' </summary>
    ''' -----------------------------------------------------------------------------
<ComponentModel.Description("Event fired when the value in the ""InterestRateID"" property changes."), _
    ComponentModel.Category("Field Change Events")> _
    Public Event InterestRateIDChanged As EventHandler

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "InterestRate" property Changes
    ''' </summary>
    ''' -----------------------------------------------------------------------------
<ComponentModel.Description("Event fired when the value in the ""InterestRate"" property changes."), _
    ComponentModel.Category("Field Change Events")> _
    Public Event InterestRateChanged As EventHandler

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "BeginDate" property Changes
    ''' </summary>
    ''' -----------------------------------------------------------------------------
<ComponentModel.Description("Event fired when the value in the ""BeginDate"" property changes."), _
    ComponentModel.Category("Field Change Events")> _
    Public Event BeginDateChanged As EventHandler

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "EndDate" property Changes
    ''' </summary>
    ''' -----------------------------------------------------------------------------
<ComponentModel.Description("Event fired when the value in the ""EndDate"" property changes."), _
    ComponentModel.Category("Field Change Events")> _
    Public Event EndDateChanged As EventHandler

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property Changes
    ''' </summary>
    ''' -----------------------------------------------------------------------------
<ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
    ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property Changes
    ''' </summary>
    ''' -----------------------------------------------------------------------------
<ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
    ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property Changes
    ''' </summary>
    ''' -----------------------------------------------------------------------------
<ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
    ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property Changes
    ''' </summary>
    ''' -----------------------------------------------------------------------------
<ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
    ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Primary key/identity field for tblInterestRate
    ''' </summary>
    ''' <remarks>this is a mapped database field</remarks>
    ''' -----------------------------------------------------------------------------
    <ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Primary key/identity field for tblInterestRate"), _
    DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblInterestRate", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="InterestRateID")> _
    Public Overridable Property InterestRateID() As Integer
        Get
            Return _InterestRateID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the value already held returns here, so neither ValueChanged nor the
            ' event runs for a write that changes nothing.
            If _InterestRateID = Value Then : Exit Property : End If
            ' ValueChanged receives the old value before the field is overwritten. Moving this
            ' below the assignment would pass the new value as both old and new.
            ValueChanged("InterestRateID", _InterestRateID, Value)
            _InterestRateID = Value
            ' The event is raised only after the field holds the new value, so handlers read
            ' the new value. While _bSuppressDirty is True the value is still stored and
            ' ValueChanged still runs; only the event is skipped.
            If _bSuppressDirty = False Then : RaiseEvent InterestRateIDChanged(Me, EventArgs.Empty) : End If
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' The rate.
    ''' </summary>
    ''' <remarks>this is a mapped database field</remarks>
    ''' -----------------------------------------------------------------------------
    <ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The rate."), _
    DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="The rate.", MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="InterestRate")> _
    Public Overridable Property InterestRate() As Decimal
        Get
            Return _InterestRate
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal equality ignores scale. Assigning 5.00 when the field holds 5.0 counts
            ' as equal and exits without recording a change.
            If _InterestRate = Value Then : Exit Property : End If
            ' Same order as the other setters: old value reported first, then stored, then the
            ' event.
            ValueChanged("InterestRate", _InterestRate, Value)
            _InterestRate = Value
            If _bSuppressDirty = False Then : RaiseEvent InterestRateChanged(Me, EventArgs.Empty) : End If
        End Set
    End Property
    Protected _InterestRate As Decimal = 0

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Begin date of the period of time for which this interest rate was valid.
    ''' </summary>
    ''' <remarks>this is a mapped database field</remarks>
    ''' -----------------------------------------------------------------------------
    <ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Begin date of the period of time for which this interest rate was valid."), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Begin date of the period of time for which this interest rate was valid.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="BeginDate")> _
    Public Overridable Property BeginDate() As Date
        Get
            Return _BeginDate
        End Get
        Set(ByVal Value As Date)
            If _BeginDate = Value Then : Exit Property : End If
            ValueChanged("BeginDate", _BeginDate, Value)
            _BeginDate = Value
            If _bSuppressDirty = False Then : RaiseEvent BeginDateChanged(Me, EventArgs.Empty) : End If
        End Set
    End Property
    ''' <summary>
    ''' Nothing for a Date is Date.MinValue, not a null. An unset begin date therefore compares
    ''' equal to Date.MinValue, which lies below the range of SQL Server datetime.
    ''' </summary>
    Protected _BeginDate As Date = Nothing

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' End date of the period of time for which this interest rate was valid.
    ''' </summary>
    ''' <remarks>this is a mapped database field</remarks>
    ''' -----------------------------------------------------------------------------
    <ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("End date of the period of time for which this interest rate was valid."), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="End date of the period of time for which this interest rate was valid.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="EndDate")> _
    Public Overridable Property EndDate() As Date
        Get
            Return _EndDate
        End Get
        Set(ByVal Value As Date)
            If _EndDate = Value Then : Exit Property : End If
            ValueChanged("EndDate", _EndDate, Value)
            _EndDate = Value
            If _bSuppressDirty = False Then : RaiseEvent EndDateChanged(Me, EventArgs.Empty) : End If
        End Set
    End Property
    ''' <summary>
    ''' Starts at Date.MinValue like BeginDate, so an unset end date is not distinguishable from
    ''' an explicit Date.MinValue.
    ''' </summary>
    Protected _EndDate As Date = Nothing

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    ''' <remarks>Defaults: ((0)).  this is a mapped database field</remarks>
    ''' -----------------------------------------------------------------------------
    <ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Party ID that created this record."), _
    DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID = Value Then : Exit Property : End If
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If _bSuppressDirty = False Then : RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty) : End If
        End Set
    End Property
    ''' <summary>
    ''' Starts at 0, the same value as the column default given in the attribute.
    ''' </summary>
    Protected _CreateByUserID As Integer = 0

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' <remarks>Defaults: (getdate()).  this is a mapped database field</remarks>
    ''' -----------------------------------------------------------------------------
    <ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The date/time this record was created."), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            If _CreateDate = Value Then : Exit Property : End If
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If _bSuppressDirty = False Then : RaiseEvent CreateDateChanged(Me, EventArgs.Empty) : End If
        End Set
    End Property
    ''' <summary>
    ''' The getdate() default in the attribute is a database-side default. In memory the field
    ''' stays Date.MinValue until a value is loaded or assigned.
    ''' </summary>
    Protected _CreateDate As Date = Nothing

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <remarks>Defaults: ((0)).  this is a mapped database field</remarks>
    ''' -----------------------------------------------------------------------------
    <ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Party ID that last modified this record."), _
    DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID = Value Then : Exit Property : End If
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If _bSuppressDirty = False Then : RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty) : End If
        End Set
    End Property
    Protected _ModifyByUserID As Integer = 0

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <remarks>Defaults: (getdate()).  this is a mapped database field</remarks>
    ''' -----------------------------------------------------------------------------
    <ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The last date/time this record was modified."), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate = Value Then : Exit Property : End If
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = Value
            If _bSuppressDirty = False Then : RaiseEvent ModifyDateChanged(Me, EventArgs.Empty) : End If
        End Set
    End Property
    ''' <summary>
    ''' Same as CreateDate: Date.MinValue in memory until loaded or assigned.
    ''' </summary>
    Protected _ModifyDate As Date = Nothing

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base is disposed first; afterwards GlobalClass falls back to the shared global.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class

#End Region
