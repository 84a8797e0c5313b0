Imports System.ComponentModel
Imports FENRIZA.Core
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Security.Permissions
Imports System.Reflection
Imports ElvaRo


''' <summary>
''' Collection of cStatuteFineGroup objects for tblStatuteFineGroup Table - Stores fine groups for the purposes of maintaining fines by groups rather than per statute.  The statute table will reference this table to assign a statute to a statute fine group.
''' </summary>
<Description("Collection of cStatuteFineGroup objects for tblStatuteFineGroup Table - Stores fine groups for the purposes of maintaining fines by groups rather than per statute.  The statute table will reference this table to assign a statute to a statute fine group."), _
Serializable(), _
FENRIZATableInfo("tblStatuteFineGroup", "Stores fine groups for the purposes of maintaining fines by groups rather than per statute.  The statute table will reference this table to assign a statute to a statute fine group.", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Collection, SingleClassName:="cStatuteFineGroup", CollectionClassName:="cStatuteFineGroups", HasGlobalPointer:=True, IsAdminClass:=True)> _
Public MustInherit Class cBaseStatuteFineGroups
    Inherits FENRIZABaseClassCollection(Of cStatuteFineGroup)

    ''' <summary>
    ''' Holds a global object only when it differs from the shared one. Nothing here means this
    ''' collection uses GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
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
    ''' Takes the database and global object this collection should use instead of the shared
    ''' ones. Passing Nothing or the shared instances leaves the shared defaults in effect.
    ''' </summary>
    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The shared global is never stored, so the getter above keeps falling back to
        ' GlobalsShared for it.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' _DB_ is reassigned only for a distinct, non-Nothing database. Otherwise it keeps
        ' whatever it already held.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs last so it sees _GlobalClass and _DB_ already set.
        Init()
        Return
    End Sub

    ''' <summary>
    ''' No database or global is set here, so GlobalClass returns GlobalsShared.
    ''' </summary>
    Sub New()
        Init()
        Return
    End Sub

    ''' <summary>
    ''' Load a collection based on the PK_tblStatuteFineGroup index on the StatuteFineGroupID column (PRIMARY KEY)
    ''' </summary>
    <IndexInfoItem("PK_tblStatuteFineGroup", "", True, True, True, "tblStatuteFineGroup", "StatuteFineGroupID"), _
    Description("Load a collection based on the PK_tblStatuteFineGroup index on the StatuteFineGroupID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByStatuteFineGroupID(ByVal pStatuteFineGroupID As Integer) As Integer
        ' Column list and table name come from the class metadata, and the key is bound as a
        ' parameter. WITH (NOLOCK) lets this read see rows that other transactions have not
        ' committed.
        Dim s As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE StatuteFineGroupID = @StatuteFineGroupID"
        Dim c As System.Data.Common.DbCommand = _DB.GetCommand(s)
        c.Parameters.Add(_DB.Param("@StatuteFineGroupID", pStatuteFineGroupID))
        ' Returns whatever Load returns. As a primary key lookup, at most one row can match.
        LoadByStatuteFineGroupID = Me.Load(c)
        c.Dispose()
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblStatuteFineGroup index on the StatuteFineGroupID column (PRIMARY KEY)
    ''' </summary>
    <Description("Get an object in this collection based on the PK_tblStatuteFineGroup index on the StatuteFineGroupID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByStatuteFineGroupID(ByVal pStatuteFineGroupID As Integer) As cStatuteFineGroup
        ' Looks only through items already in this collection and does not query the database.
        ' The field name is a string, so renaming the column means updating it here.
        Return Me.GetItemByFieldValue("StatuteFineGroupID", pStatuteFineGroupID)
    End Function


    ''' <summary>Deterministically dispose of the object instance.  Normally, it is not necessary to call this method due to the CLR's garbage collection.</summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Base cleanup runs first, then this class drops its own global reference.
        MyBase.Dispose(disposing)

        _GlobalClass = Nothing

    End Sub

End Class

''' <summary>
''' Stores fine groups for the purposes of maintaining
'''         fines by groups rather than per statute.  The 
'''         statute table will reference this table to assign
'''         a statute to a statute fine group.  - Individual Row Class for the tblStatuteFineGroup Table
''' </summary>
<Description("Stores fine groups for the purposes of maintaining fines by groups rather than per statute.  The statute table will reference this table to assign a statute to a statute fine group. - Individual Row Class for the tblStatuteFineGroup Table"), _
Serializable(), _
FENRIZATableInfo("tblStatuteFineGroup", "Stores fine groups for the purposes of maintaining fines by groups rather than per statute.  The statute table will reference this table to assign a statute to a statute fine group.", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Item, SingleClassName:="cStatuteFineGroup", CollectionClassName:="cStatuteFineGroups", IsAdminClass:=True, HasGlobalPointer:=True), _
Category("Foreign Parents")> _
Public MustInherit Class cBaseStatuteFineGroup
    Inherits FENRIZABaseClassItem


    ''' <summary>
    ''' Holds a global object only when it differs from the shared one. Nothing means
    ''' GlobalsShared is used.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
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
    ''' Same rules as the collection constructor: shared or Nothing arguments leave the shared
    ''' defaults in place, and Init runs after both are set.
    ''' </summary>
    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Init()
        Return
    End Sub

    Sub New()
        Init()
        Return
    End Sub


    ''' <summary>
    ''' Sets _HasChildTable after MyBase.Init so the base initialization cannot overwrite it.
    ''' The child here is FeeAmountPossibles.
    ''' </summary>
    Public Overrides Sub Init()

        MyBase.Init()
        _HasChildTable = True
        Return
    End Sub

    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentStatuteFineGroups() As cStatuteFineGroups
        Get
            ' Returns Nothing when the item is not in a collection. A parent collection of any
            ' other type makes the cast throw InvalidCastException.
            Return CType(Me.ParentCollection, cStatuteFineGroups)
        End Get
    End Property

#Region " Primary Key Pass Through "
    ''' <summary>
    ''' Reads and writes the key field directly, bypassing the StatuteFineGroupID setter.
    ''' Setting ID records no change through ValueChanged and raises no
    ''' StatuteFineGroupIDChanged.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _StatuteFineGroupID
        End Get
        Set(ByVal value As Integer)
            _StatuteFineGroupID = value
        End Set
    End Property
#End Region
#Region " RECORD EVENTS "
#Region " StatuteFineGroupID "
    ''' <summary>
    ''' Event fired when the value in the "StatuteFineGroupID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""StatuteFineGroupID"" property changes."), Category("Field Change Events")> _
    Public Event StatuteFineGroupIDChanged As EventHandler
#End Region
#Region " FineGroup "
    ''' <summary>
    ''' Event fired when the value in the "FineGroup" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""FineGroup"" property changes."), Category("Field Change Events")> _
    Public Event FineGroupChanged As EventHandler
#End Region
#Region " FineGroupDescription "
    ''' <summary>
    ''' Event fired when the value in the "FineGroupDescription" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""FineGroupDescription"" property changes."), Category("Field Change Events")> _
    Public Event FineGroupDescriptionChanged As EventHandler
#End Region
#Region " CreateByUserID "
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
#End Region
#Region " CreateDate "
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
#End Region
#Region " ModifyByUserID "
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
#End Region
#Region " ModifyDate "
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
#End Region
#End Region

#Region " RECORD FIELDS "

    ' FIELD VARIABLES

    Protected _StatuteFineGroupID As Integer = Nothing
    ''' <summary>
    ''' Strings start empty rather than Nothing. Integers start at 0, and the DateTime fields
    ''' start at DateTime.MinValue.
    ''' </summary>
    Protected _FineGroup As String = String.Empty
    Protected _FineGroupDescription As String = String.Empty
    Protected _CreateByUserID As Integer = Nothing
    Protected _CreateDate As DateTime = Nothing
    Protected _ModifyByUserID As Integer = Nothing
    Protected _ModifyDate As DateTime = Nothing

    ' FIELD PROPERTIES

    ''' <summary>
    ''' Primary Key field for tblStatuteFineGroup
    ''' </summary>
    ''' <value>Type: Int32
    ''' <para>Required: True</para>
    ''' <para>MaxLength: 4</para>
    ''' <para>Default Value: </para></value>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key field for tblStatuteFineGroup", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StatuteFineGroupID"), Category("Database Fields"), Description("Primary Key field for tblStatuteFineGroup")> _
    Public Overridable Property StatuteFineGroupID() As Integer
        Get
            Return _StatuteFineGroupID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value records nothing and raises nothing. ValueChanged
            ' gets the old value before the field is overwritten. The event fires afterwards
            ' so handlers read the new value, and it is skipped while _bSuppressDirty is set.
            If _StatuteFineGroupID <> Value Then
                ValueChanged("StatuteFineGroupID", _StatuteFineGroupID, Value)
                _StatuteFineGroupID = Value
                If Not _bSuppressDirty Then RaiseEvent StatuteFineGroupIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Fine group code
    ''' </summary>
    ''' <value>Type: String
    ''' <para>Required: True</para>
    ''' <para>MaxLength: 250</para>
    ''' <para>Default Value: </para></value>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Fine group code", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FineGroup"), Category("Database Fields"), Description("Fine group code")> _
    Public Overridable Property FineGroup() As String
        Get
            Return _FineGroup
        End Get
        Set(ByVal Value As String)
            ' VB's <> treats Nothing like an empty string, so assigning Nothing while the
            ' field is empty does nothing. The compare uses the untrimmed value: assigning
            ' "ABC " when the field holds "ABC" records a change and raises the event, yet the
            ' stored value stays "ABC".
            If Value Is Nothing Then Value = String.Empty
            If _FineGroup <> Value Then
                ' The limit is checked before trimming. A value of 248 characters plus 3
                ' trailing spaces is 251 long and throws, even though it would fit once
                ' trimmed.
                If Value.Length > 250 Then Throw New MaxLengthExceededException(Value, 250, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                ' ValueChanged receives the untrimmed value, while the field stores the
                ' trimmed one.
                ValueChanged("FineGroup", _FineGroup, Value)
                _FineGroup = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent FineGroupChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Fine group description
    ''' </summary>
    ''' <value>Type: String
    ''' <para>Required: True</para>
    ''' <para>MaxLength: 500</para>
    ''' <para>Default Value: </para></value>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Fine group description", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FineGroupDescription"), Category("Database Fields"), Description("Fine group description")> _
    Public Overridable Property FineGroupDescription() As String
        Get
            Return _FineGroupDescription
        End Get
        Set(ByVal Value As String)
            ' Same comparison rules as FineGroup. Nothing is ignored while the field is empty,
            ' and untrimmed input is compared as given.
            If Value Is Nothing Then Value = String.Empty
            If _FineGroupDescription <> Value Then
                ' Checked before trimming against the 500-character limit, so trailing spaces
                ' count toward it.
                If Value.Length > 500 Then Throw New MaxLengthExceededException(Value, 500, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                ValueChanged("FineGroupDescription", _FineGroupDescription, Value)
                _FineGroupDescription = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent FineGroupDescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record
    ''' </summary>
    ''' <value>Type: Int32
    ''' <para>Required: True</para>
    ''' <para>MaxLength: 4</para>
    ''' <para>Default Value: ((0))</para></value>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Category("Database Fields"), Description("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' <value>Type: DateTime
    ''' <para>Required: True</para>
    ''' <para>MaxLength: 8</para>
    ''' <para>Default Value: (getdate())</para></value>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Category("Database Fields"), Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' Exact DateTime comparison, so a value differing only in ticks still counts as a
            ' change.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <value>Type: Int32
    ''' <para>Required: True</para>
    ''' <para>MaxLength: 4</para>
    ''' <para>Default Value: ((0))</para></value>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Category("Database Fields"), Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <value>Type: DateTime
    ''' <para>Required: True</para>
    ''' <para>MaxLength: 8</para>
    ''' <para>Default Value: (getdate())</para></value>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Category("Database Fields"), Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


#End Region

#Region " RELATIONSHIPS "
#Region " CHILD TABLES "
#Region " FKT_FeeAmountPossibles (tblFeeAmountPossible) "

    ''' <summary>
    ''' Cached child collection, built on first read of FeeAmountPossibles and kept until
    ''' Dispose.
    ''' </summary>
    Protected _FKT_FeeAmountPossibles As cFeeAmountPossibles = Nothing
    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblStatuteFineGroup (Stores fine groups for the purposes of maintaining fines by groups rather than per statute.  The statute table will reference this table to assign a statute to a statute fine group.) based on values of StatuteFineGroupID 
    ''' </summary>
    <ForeignKeyTable("tblFeeAmountPossible", "StatuteFineGroupID", "tblStatuteFineGroup", "StatuteFineGroupID", CascadeSave:=True), Description("Returns a Collection of rows from dbo.tblStatuteFineGroup (Stores fine groups for the purposes of maintaining fines by groups rather than per statute.  The statute table will reference this table to assign a statute to a statute fine group.) based on values of StatuteFineGroupID "), Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property FeeAmountPossibles() As cFeeAmountPossibles
        Get
            ' Built and loaded once. Later reads return the same instance and do not reload
            ' from the database.
            If _FKT_FeeAmountPossibles Is Nothing Then
                ' Passes _GlobalClass, which is Nothing when this item uses the shared global.
                _FKT_FeeAmountPossibles = New cFeeAmountPossibles(_DB_, _GlobalClass)
                ' -- Load the child items of a saved record.
                If Me.ID > 0 Then
                    Dim s As String = "SELECT " & _FKT_FeeAmountPossibles.GetCSVListofDBFields & " FROM " & _FKT_FeeAmountPossibles.GetTableName & " WITH (NOLOCK) WHERE StatuteFineGroupID = @StatuteFineGroupID"
                    Dim c As System.Data.Common.DbCommand = _DB.GetCommand(s)

                    ' Reads the same field as ID, so the filter matches this item's own key.
                    c.Parameters.Add(_DB.Param("@StatuteFineGroupID", StatuteFineGroupID))

                    Try
                        _FKT_FeeAmountPossibles.Load(c)
                    Catch
                        _FKT_FeeAmountPossibles = Nothing
                        Throw
                    Finally
                        c.Dispose()
                    End Try
                End If
                ' -- Set the Matching Parent, since a child table probably has its parent class in the collection BUT not set in the item...
                _FKT_FeeAmountPossibles.ParentItem = Me
                _FKT_FeeAmountPossibles.ParentStatuteFineGroup = Me
                ' -- Set Child Table FENRIZA.Global object, always
                InitChildClass(_FKT_FeeAmountPossibles)
            End If
            Return _FKT_FeeAmountPossibles
        End Get
    End Property
#End Region
#End Region
#End Region

    ''' <summary>Deterministically dispose of the object instance.  Normally, it is not necessary to call this method due to the CLR's garbage collection.</summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Base cleanup runs first. The cached children and the global reference are then
        ' released, and any later FeeAmountPossibles read would build and load a fresh
        ' collection.
        MyBase.Dispose(disposing)

        _FKT_FeeAmountPossibles = Nothing

        _GlobalClass = Nothing


    End Sub

End Class
