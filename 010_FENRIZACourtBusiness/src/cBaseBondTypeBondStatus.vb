Option Explicit On
Option Strict On

Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

#Region " Item Class "

''' -----------------------------------------------------------------------------
''' Project	 : BenchMark
''' Class	 : cBaseBondTypeBondStatus
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Holds data relating bond types to bond statuses per court type.
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
<Serializable(), _
FENRIZATableInfo("tblBondTypeBondStatus", "Holds data relating bond types to bond statuses per court type.", FENRIZATableInfo.eClassType.None, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cBondTypeBondStatus", CollectionClassName:="cBondTypeBondStatuses", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
Category("Foreign Parents"), _
Description("Holds data relating bond types to bond statuses per court type. - Individual Row Class for the tblBondTypeBondStatus Table")> _
Public MustInherit Class cBaseBondTypeBondStatus
    Inherits FENRIZABaseClassItem

#Region " Class Level Variables "
    ''' <summary>
    ''' Stays Nothing when the caller passed the shared global, so GlobalClass falls back to
    ''' GlobalsShared instead of holding a second reference to it.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Protected _BondTypeBondStatusID As Int32 = 0
    Protected _BondTypeID As Int32 = 0
    Protected _CourtTypeID As Int32 = 0
    Protected _BondStatusID As Int32 = 0
    Protected _CreateByUserID As Int32 = 0
    ''' <summary>
    ''' Nothing for a DateTime is DateTime.MinValue, not a null, so an unloaded row reports
    ''' MinValue here and in ModifyDate.
    ''' </summary>
    Protected _CreateDate As DateTime = Nothing
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As DateTime = Nothing
#End Region
#Region " Properties "

    ''' <summary>
    ''' Used to access the parent GlobalClass object from any other global class
    ''' </summary>
    ''' <value>GlobalClass object</value>
    ''' <returns>GlobalClass object</returns>
    ''' <remarks>
    ''' </remarks>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Callers always get a cGlobal here: this item's own when one was given, otherwise
            ' the shared one.
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region " Events & Methods "

#Region " Initialization "

    ''' <summary>
    ''' pGlobal and pDB are kept only when they differ from the shared instances. Passing
    ''' Nothing or the shared object leaves this item on the shared defaults.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        '****USER EDIT ALTERABLE REGION OPEN...change data or add lines as needed.
        '** Do NOT Delete or change this line unless you are going to re-gen this class
        If Not pGlobal Is Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' The base constructor already received pDB. This line sets _DB_ again only for a
        ' non-shared, non-Nothing database.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs last, so anything it does sees the global and database chosen above.
        Init()

        '****USER EDIT ALTERABLE REGION CLOSE
        '** Do NOT Delete or change this line unless you are going to re-gen this class
    End Sub

    ''' <summary>
    ''' Uses the shared global and whatever database the base class defaults to.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '****USER EDIT ALTERABLE REGION OPEN...change data or add lines as needed.
        '** Do NOT Delete or change this line unless you are going to re-gen this class

        Init()

        '****USER EDIT ALTERABLE REGION CLOSE
        '** Do NOT Delete or change this line unless you are going to re-gen this class
    End Sub

    ''' <summary>
    ''' Called from both constructors. Calling it again on a live object re-runs MyBase.Init.
    ''' </summary>
    Public Overrides Sub Init()

        '****USER EDIT ALTERABLE REGION OPEN...change data or add lines as needed.
        '** Do NOT Delete or change this line unless you are going to re-gen this class

        MyBase.Init()
        ' Marks that this row has child rows: the tblBondStatusBondAction rows exposed by
        ' BondStatusBondActions.
        _HasChildTable = True

        '****USER EDIT ALTERABLE REGION CLOSE
        '** Do NOT Delete or change this line unless you are going to re-gen this class
    End Sub

#End Region

#Region " Relationship Handlers "

    '****USER EDIT ALTERABLE REGION OPEN...change data or add lines as needed.
    '** Do NOT Delete or change this line unless you are going to re-gen this class

    '** Do NOT Delete or change this line unless you are going to re-gen this class
    '****USER EDIT ALTERABLE REGION CLOSE
#End Region

#Region " Properties "

    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    ''' <value>The parent collection object to which this class belongs</value>
    ''' <returns>The parent collection object to which this class belongs</returns>
    ''' <remarks>
    ''' Will be nothing if the class was loaded on it's own and not from a collection.
    ''' </remarks>
    <Bindable(False), ListBindable(False), Browsable(False), _
    Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentBondTypeBondStatuses() As cBondTypeBondStatuses
        Get
            ' Returns Nothing when the item was loaded on its own. CType fails if the parent
            ' collection is some other collection type.
            Return CType(ParentCollection, cBondTypeBondStatuses)
        End Get
    End Property
    ''' <summary>
    ''' Used to identify the row ID..generally identicle to the PrimaryKey, except in
    ''' certain Date-Effective classes.  
    ''' e.g. cTagLocation rows can change...a tag could move to a learger cell so in those
    ''' classes, ID is set to the currentrow, but TagLocationID holds the Key fields for that
    ''' record in the database.  TagLocationID value is constant, but ID could point to different
    ''' rows as the location changes over time.
    ''' </summary>
    ''' <value>The ID of the current row of data</value>
    ''' <returns>The ID of the current row of data</returns>
    ''' <remarks>
    ''' </remarks>
    Public Overrides Property ID() As Integer
        Get
            ' ID and BondTypeBondStatusID share one backing field.
            Return _BondTypeBondStatusID
        End Get
        Set(ByVal Value As Integer)
            ' Writes the field directly. Unlike the BondTypeBondStatusID setter, this does not
            ' call ValueChanged, does not raise BondTypeBondStatusIDChanged, and keeps any
            ' cached BondStatusBondActions collection.
            _BondTypeBondStatusID = Value
        End Set
    End Property
    ''' <summary>
    ''' Event fired when the value in the "BondTypeBondStatusID" property changes.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""BondTypeBondStatusID"" property changes.")> _
    Public Event BondTypeBondStatusIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "BondTypeID" property changes.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""BondTypeID"" property changes.")> _
    Public Event BondTypeIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CourtTypeID" property changes.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CourtTypeID"" property changes.")> _
    Public Event CourtTypeIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "BondStatusID" property changes.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""BondStatusID"" property changes.")> _
    Public Event BondStatusIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler

    ''' <summary>
    ''' Cache for BondStatusBondActions. Nothing means not built yet. The getter fills it once
    ''' and then returns the same object until the key setter or Dispose clears it.
    ''' </summary>
    Protected _FKT_BondStatusBondActions As cBondStatusBondActions = Nothing

    ''' <summary>
    ''' Primary key/identity field for tblBondTypeBondStatus.
    ''' </summary>
    ''' <value>Primary key/identity field for tblBondTypeBondStatus. (int)</value>
    ''' <returns>Primary key/identity field for tblBondTypeBondStatus. (int)</returns>
    ''' <remarks>
    ''' DataBase type - int, C# type - Int32, DB Column Size - Not Defined(as Int32: -2147483648 to: 2147483647)
    ''' </remarks>
    <DBColumn(False, DbType.Int32, [PrimaryKey]:=True, Description:="Primary key/identity field for tblBondTypeBondStatus.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="BondTypeBondStatusID"), _
    Category("Database Fields"), Description("Primary key/identity field for tblBondTypeBondStatus.")> _
    Public Overridable Property BondTypeBondStatusID() As Integer
        Get
            Return _BondTypeBondStatusID
        End Get
        Set(ByVal Value As Integer)

            ' Assigning the same key is a no-op, so the cached child collection survives it.
            If _BondTypeBondStatusID <> Value Then

                ' Remove the ForeignKeyChildProperty that will no longer be related to this row.
                _FKT_BondStatusBondActions = Nothing

                '*** Turns on the ValueChanged event and fires it...add to all non-key fields...remove from key fields!
                ValueChanged("BondTypeBondStatusID", _BondTypeBondStatusID, Value)
                ' ValueChanged receives the old value, so it must run before the field is
                ' overwritten.
                _BondTypeBondStatusID = Value
                ' While _bSuppressDirty is set, ValueChanged still runs but the changed event
                ' is not raised. The same pattern applies to every field setter below.
                If Not _bSuppressDirty Then RaiseEvent BondTypeBondStatusIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' ID from tblBondType to which this record is related.
    ''' </summary>
    ''' <value>ID from tblBondType to which this record is related. (int)</value>
    ''' <returns>ID from tblBondType to which this record is related. (int)</returns>
    ''' <remarks>
    ''' Default value: ((0))
    ''' DataBase type - int, C# type - Int32, DB Column Size - Not Defined(as Int32: -2147483648 to: 2147483647)
    ''' </remarks>
    <DBColumn(True, DbType.Int32, [PrimaryKey]:=False, Description:="ID from tblBondType to which this record is related.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="BondTypeID"), _
    Category("Database Fields"), Description("ID from tblBondType to which this record is related.")> _
    Public Overridable Property BondTypeID() As Int32
        Get
            Return _BondTypeID
        End Get
        Set(ByVal Value As Int32)

            ' Only a real change is tracked. Re-assigning a loaded value does not mark the row
            ' as changed or raise BondTypeIDChanged.
            If _BondTypeID <> Value Then
                '*** Turns On the ValueChanged event and fires it...add to all non-key fields...remove from key fields!
                ValueChanged("BondTypeID", _BondTypeID, Value)
                _BondTypeID = Value
                If Not _bSuppressDirty Then RaiseEvent BondTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' ID from tblCourtType to which this record is related.
    ''' </summary>
    ''' <value>ID from tblCourtType to which this record is related. (int)</value>
    ''' <returns>ID from tblCourtType to which this record is related. (int)</returns>
    ''' <remarks>
    ''' Default value: ((0))
    ''' DataBase type - int, C# type - Int32, DB Column Size - Not Defined(as Int32: -2147483648 to: 2147483647)
    ''' </remarks>
    <DBColumn(True, DbType.Int32, [PrimaryKey]:=False, Description:="ID from tblCourtType to which this record is related.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID"), _
    Category("Database Fields"), Description("ID from tblCourtType to which this record is related.")> _
    Public Overridable Property CourtTypeID() As Int32
        Get
            Return _CourtTypeID
        End Get
        Set(ByVal Value As Int32)

            If _CourtTypeID <> Value Then
                '*** Turns On the ValueChanged event and fires it...add to all non-key fields...remove from key fields!
                ValueChanged("CourtTypeID", _CourtTypeID, Value)
                _CourtTypeID = Value
                If Not _bSuppressDirty Then RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' ID from tblBondStatus to which this record is related.
    ''' </summary>
    ''' <value>ID from tblBondStatus to which this record is related. (int)</value>
    ''' <returns>ID from tblBondStatus to which this record is related. (int)</returns>
    ''' <remarks>
    ''' Default value: ((0))
    ''' DataBase type - int, C# type - Int32, DB Column Size - Not Defined(as Int32: -2147483648 to: 2147483647)
    ''' </remarks>
    <DBColumn(True, DbType.Int32, [PrimaryKey]:=False, Description:="ID from tblBondStatus to which this record is related.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="BondStatusID"), _
    Category("Database Fields"), Description("ID from tblBondStatus to which this record is related.")> _
    Public Overridable Property BondStatusID() As Int32
        Get
            Return _BondStatusID
        End Get
        Set(ByVal Value As Int32)

            If _BondStatusID <> Value Then
                '*** Turns On the ValueChanged event and fires it...add to all non-key fields...remove from key fields!
                ValueChanged("BondStatusID", _BondStatusID, Value)
                _BondStatusID = Value
                If Not _bSuppressDirty Then RaiseEvent BondStatusIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    ''' <value>Party ID that created this record. (int)</value>
    ''' <returns>Party ID that created this record. (int)</returns>
    ''' <remarks>
    ''' Default value: ((0))
    ''' DataBase type - int, C# type - Int32, DB Column Size - Not Defined(as Int32: -2147483648 to: 2147483647)
    ''' </remarks>
    <DBColumn(True, DbType.Int32, [PrimaryKey]:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
    Category("Database Fields"), Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)

            If _CreateByUserID <> Value Then
                '*** Turns On the ValueChanged event and fires it...add to all non-key fields...remove from key fields!
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' <value>The date/time this record was created. (datetime)</value>
    ''' <returns>The date/time this record was created. (datetime)</returns>
    ''' <remarks>
    ''' Default value: (getdate())
    ''' DataBase type - datetime, C# type - DateTime, DB Column Size - 8 bytes
    ''' </remarks>
    <DBColumn(True, DbType.DateTime, [PrimaryKey]:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
    Category("Database Fields"), Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)

            ' Comparison is by DateTime value, so setting MinValue on a fresh item counts as
            ' no change.
            If _CreateDate <> Value Then
                '*** Turns On the ValueChanged event and fires it...add to all non-key fields...remove from key fields!
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <value>Party ID that last modified this record. (int)</value>
    ''' <returns>Party ID that last modified this record. (int)</returns>
    ''' <remarks>
    ''' Default value: ((0))
    ''' DataBase type - int, C# type - Int32, DB Column Size - Not Defined(as Int32: -2147483648 to: 2147483647)
    ''' </remarks>
    <DBColumn(True, DbType.Int32, [PrimaryKey]:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
    Category("Database Fields"), Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)

            If _ModifyByUserID <> Value Then
                '*** Turns On the ValueChanged event and fires it...add to all non-key fields...remove from key fields!
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <value>The last date/time this record was modified. (datetime)</value>
    ''' <returns>The last date/time this record was modified. (datetime)</returns>
    ''' <remarks>
    ''' Default value: (getdate())
    ''' DataBase type - datetime, C# type - DateTime, DB Column Size - 8 bytes
    ''' </remarks>
    <DBColumn(True, DbType.DateTime, [PrimaryKey]:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
    Category("Database Fields"), Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)

            If _ModifyDate <> Value Then
                '*** Turns On the ValueChanged event and fires it...add to all non-key fields...remove from key fields!
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property



    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblBondTypeBondStatus (Holds data relating bond types to bond statuses per court type.) based on values of BondTypeBondStatusID 
    ''' </summary>
    ''' <value>.</value>
    ''' <returns>Collection of rows from dbo.tblBondStatusBondAction</returns>
    ''' <remarks>
    ''' </remarks>
    <ForeignKeyTable("tblBondStatusBondAction", "BondTypeBondStatusID", "tblBondTypeBondStatus", "BondTypeBondStatusID", CascadeSave:=True), _
     Description("Returns a Collection of rows from dbo.tblBondTypeBondStatus (Holds data relating bond types to bond statuses per court type.) based on values of BondTypeBondStatusID "), _
     Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property BondStatusBondActions() As cBondStatusBondActions
        Get
            ' Lazy load: the query runs at most once per cached collection, on first access.
            If _FKT_BondStatusBondActions Is Nothing Then
                ' Passes the _GlobalClass field, not the GlobalClass property, so the child
                ' gets Nothing when this item is on the shared global.
                _FKT_BondStatusBondActions = New cBondStatusBondActions(_DB_, _GlobalClass)
                ' A row that is not yet saved (ID 0 or less) gets an empty collection with no
                ' query. That empty collection stays cached until the BondTypeBondStatusID
                ' setter changes the key.
                If ID > 0 Then 'Theoretically we may not have an ID if not saved yet
                    ' Field list and table name come from the child collection; only the key
                    ' value is a parameter. WITH (NOLOCK) reads without shared locks and can
                    ' return uncommitted rows.
                    Dim loSQL As String = "SELECT " & _FKT_BondStatusBondActions.GetCSVListofDBFields & " FROM " & _FKT_BondStatusBondActions.GetTableName & " WITH (NOLOCK) WHERE BondTypeBondStatusID = @BondTypeBondStatusID"
                    Dim loCmd As DbCommand = _DB.GetCommand(loSQL)
                    Try
                        ' Reads through the BondTypeBondStatusID property, which returns the same
                        ' field that ID checked above.
                        loCmd.Parameters.Add(_DB.Param("@BondTypeBondStatusID", BondTypeBondStatusID))
                        _FKT_BondStatusBondActions.Load(loCmd)
                    Catch
                        _FKT_BondStatusBondActions = Nothing
                        Throw
                    Finally
                        loCmd.Dispose()
                    End Try
                End If
                ' Parent links are set even when nothing was loaded, so items added to an
                ' unsaved row's collection still point back to this row.
                _FKT_BondStatusBondActions.ParentItem = Me
                ' Requires the runtime type to be cBondTypeBondStatus or derived from it; any
                ' other subclass of this base makes the CType fail.
                _FKT_BondStatusBondActions.ParentBondTypeBondStatus = CType(Me, cBondTypeBondStatus)
                ' Runs after both parent links are set, so child initialisation can see its
                ' parent.
                InitChildClass(_FKT_BondStatusBondActions)
            End If
            Return _FKT_BondStatusBondActions
        End Get
    End Property
#End Region


#End Region

#Region " Base Clean up code "
    ''' <summary>
    ''' The base class is disposed first. Afterwards the cached child collection and the global
    ''' are only dereferenced here, not disposed.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        'REQUIRED BY VB.NET - Do not modify
        ' Do not re-create Dispose clean-up code here.
        'NOTE: You can safely add custom clean-up code after call

        MyBase.Dispose(disposing)

        _FKT_BondStatusBondActions = Nothing
        _GlobalClass = Nothing

    End Sub
#End Region

End Class
#End Region
